Imports MySql.Data.MySqlClient
Imports Tamir.SharpSsh
Imports Tamir.SharpSsh.jsch
Imports System.IO
Imports System.ComponentModel
Partial Public Class uploadalbum
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Adds a concert and tags its tracks. Button1_Click validates the album fields through
    ''' savedata, derives the next concert ID for the type and uploader, inserts the albums row and
    ''' then opens the track group. Button5_Click copies the krithi, ragam and composer picks into
    ''' the current grid row. In update mode it also writes the tracks table through trackentry and
    ''' renames the server file with renamefile. startupload checks every row, connects SFTP and
    ''' hands the transfer to bg. All queries share cmd and reader, and each opens the connection
    ''' with dbconn(1) and releases it with dbconn(0).
    ''' </summary>
    Friend WithEvents grid As System.Windows.Forms.DataGridView
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents ComboBox13 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox11 As System.Windows.Forms.ComboBox
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents ComboBox12 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox14 As System.Windows.Forms.ComboBox
    Friend WithEvents Button13 As System.Windows.Forms.Button
    Friend WithEvents status As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents bg As System.ComponentModel.BackgroundWorker

    ''' <summary>
    ''' Every query in the form reuses this one command, so each use sets CommandText and clears
    ''' Parameters before adding its own.
    ''' </summary>
    Dim cmd As New MySqlCommand
    Dim reader As MySqlDataReader
    ''' <summary>
    ''' conid is the concert ID being added or edited. basedir is the server folder, taken from
    ''' TextBox4 in its "./folder" form. usr, pwd and host log in to the SSH and SFTP server.
    ''' </summary>
    Dim query, conid, basedir, usr, pwd, host As String
    ''' <summary>
    ''' Counts successful trackentry calls. startupload sets it back to 0 before starting the
    ''' worker.
    ''' </summary>
    Dim cnti As Integer
    ''' <summary>
    ''' While True, Button5 re-tags a row that already has a file, which adds a database write and a
    ''' server rename to the grid edit.
    ''' </summary>
    Dim updatetrack As Boolean
    ''' <summary>
    ''' uploader and fullname go into the albums and tracks rows. file is the path prefix of the
    ''' artist list files that savedata appends to.
    ''' </summary>
    Dim uploader, fullname, file, schedule As String

    ''' <summary>
    ''' Checks run in order. A row marked as on the server can only be re-tagged in update mode, a
    ''' row must be selected, and composer, ragam and krithi must each be past index 0. Index -1,
    ''' meaning no selection, also fails.
    ''' </summary>
    Private Sub Button5_Click(sender As System.Object, e As System.EventArgs) Handles Button5.Click
        If grid.CurrentRow IsNot Nothing AndAlso grid.Item(1, grid.CurrentRow.Index).Value = "File exists in server" And Not updatetrack Then
            MsgBox("If you are trying to re-tag an existing file, please click on 'Update Track' button.", MsgBoxStyle.Exclamation)
            Me.Refresh()
        ElseIf grid.SelectedRows.Count < 1 Then
            MsgBox("Please select the file for which you want to set details!", MsgBoxStyle.Exclamation)
            Me.Refresh()
        ElseIf ComboBox11.SelectedIndex < 1 Or ComboBox12.SelectedIndex < 1 Or ComboBox13.SelectedIndex < 1 Then
            MsgBox("Select the details properly and then try to set the data", MsgBoxStyle.Critical)
            Me.Refresh()
            ComboBox11.Focus()
        Else
            Dim i As Integer
            i = grid.CurrentRow.Index
            ' The user confirms the update. Yes writes and renames. No keeps update mode on, so
            ' other details can be picked. Cancel leaves the mode and restores the grid.
            If updatetrack Then
                Dim dres As MsgBoxResult
                dres = MsgBox("Do you wish to Refresh the selected track with the following details?" & vbCr & vbCr &
                              "Krithi: " & ComboBox13.Text & vbCr & "Ragam: " & ComboBox12.Text & vbCr & "Composer: " & ComboBox11.Text & vbCr & vbCr &
                              "● Click YES to confirm your Update." & vbCr & "● Click NO to choose different details." & vbCr &
                              "● Click CANCEL to cancel Update.",
                              MsgBoxStyle.Question + MsgBoxStyle.YesNoCancel)
                Me.Refresh()
                If dres = MsgBoxResult.Yes Then
                    Dim success As Boolean
                    status.Text = "Trying to update the file... Please wait... Application may become non-responsive..."
                    grid.Item(3, i).Value = ComboBox13.SelectedItem
                    grid.Item(4, i).Value = ComboBox12.SelectedItem
                    grid.Item(5, i).Value = ComboBox11.SelectedItem
                    ' Column 7 gets the ComboBox14 item at the krithi's index, so ComboBox13 and
                    ' ComboBox14 must stay aligned item for item.
                    grid.Item(7, i).Value = ComboBox14.Items.Item(ComboBox13.SelectedIndex)
                    ' A row marked tagged has its tracks row updated (2). Any other row gets a new
                    ' tracks row inserted (1).
                    If grid.Item(1, grid.CurrentRow.Index).Value = "--File exists (tagged)--" Then
                        success = trackentry(2, grid.CurrentRow.Index)
                    Else
                        success = trackentry(1, grid.CurrentRow.Index)
                    End If

                    ' OrElse skips the rename when the database write failed. The new name is
                    ' track no, krithi, ragam and composer joined by "-", plus the old extension.
                    ' Track "03" with krithi K, ragam R and composer C turns song.mp3 into
                    ' 03-K-R-C.mp3.
                    If Not success OrElse Not renamefile(grid.Item(2, i).Value, grid.Item(0, i).Value & "-" & grid.Item(3, i).Value & "-" & grid.Item(4, i).Value & "-" & grid.Item(5, i).Value _
                                      & Path.GetExtension(grid.Item(2, i).Value)) Then
                        MsgBox("Error while trying to Refresh details! Please try again...", MsgBoxStyle.Critical)
                        Me.Refresh()
                        reader.Close()
                        dbconn(0)
                        Exit Sub
                    End If
                    ' Column 2 changes only after both steps succeed, so until then it keeps the
                    ' server name.
                    grid.Item(2, i).Value = grid.Item(0, i).Value & "-" & grid.Item(3, i).Value & "-" & grid.Item(4, i).Value & "-" & grid.Item(5, i).Value _
                               & Path.GetExtension(grid.Item(2, i).Value)
                    grid.Item(1, i).Value = "--File exists (tagged)--"
                    Me.Refresh()
                    Button13.Enabled = True
                    Button5.Enabled = False
                    grid.Enabled = True
                    ComboBox11.Enabled = False
                    ComboBox12.Enabled = False
                    ComboBox13.Enabled = False
                    updatetrack = False
                ElseIf dres <> MsgBoxResult.No Then
                    grid.Enabled = True
                    ComboBox11.Enabled = False
                    ComboBox12.Enabled = False
                    ComboBox13.Enabled = False
                    Button5.Enabled = False
                    Button13.Enabled = True
                End If
                If dres <> MsgBoxResult.No Then
                    updatetrack = False
                End If
            Else
                ' Outside update mode only the grid row changes. No database or server call is
                ' made.
                grid.Item(3, i).Value = ComboBox13.SelectedItem
                grid.Item(4, i).Value = ComboBox12.SelectedItem
                grid.Item(5, i).Value = ComboBox11.SelectedItem
                grid.Item(7, i).Value = ComboBox14.Items(ComboBox13.SelectedIndex)
                ' Moves to the next row so that rows can be tagged one after another. The last row
                ' stays current.
                If i < grid.Rows.Count - 1 Then
                    grid.CurrentCell = grid.Item(0, i + 1)
                End If
                ComboBox11.Focus()
                ' The ragam and krithi lists are cut back to their placeholder and the composer is
                ' reset to index 0, so the next row starts from a blank choice.
                ComboBox12.Items.Clear()
                ComboBox13.Items.Clear()
                ComboBox12.Items.Add("-Select Raagam-")
                ComboBox13.Items.Add("-Select Krithi-")
                ComboBox11.SelectedIndex = 0
                ComboBox12.SelectedIndex = 0
                ComboBox13.SelectedIndex = 0
            End If
        End If
    End Sub

    ''' <summary>
    ''' Renames a file inside basedir by sending mv through an SSH shell. Each path is wrapped in
    ''' single quotes, with every ' written as '\'', so it's.mp3 becomes 'it'\''s.mp3'. The result
    ''' is True once the command is written; the shell's output is not read. Only a JSchException
    ''' gives False.
    ''' </summary>
    Private Function renamefile(oldname As String, newname As String)
        Try
            oldname = basedir & "/" & oldname
            newname = basedir & "/" & newname
            Dim ss As SshStream = New SshStream(host, usr, pwd)
            ' Regular expression for a shell prompt such as "[user@host dir]# ".
            ss.Prompt = "\[[^@]*@[^]]*]#\s"
            ss.RemoveTerminalEmulationCharacters = True
            ss.Write("mv '" & oldname.Replace("'", "'\''") & "' '" & newname.Replace("'", "'\''") & "'")
            Return True
        Catch jex As JSchException
            MsgBox("An error occured while trying to rename the file in the server." & vbCr & jex.Message, MsgBoxStyle.Critical)
            Me.Refresh()
            Return False
        End Try
    End Function

    ''' <summary>
    ''' savedata returns "False" for a missing mandatory field. It returns Nothing when a new artist
    ''' name is blank or cannot be saved. Either result stops the save.
    ''' </summary>
    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        Dim msave As Object
        msave = savedata()
        If msave IsNot Nothing AndAlso msave <> "False" Then
            Button1.Enabled = False
            status.Text = "Saving concert details into the server..."
            Me.Refresh()
            dbconn(1)
            ' An ID is the cidprefix of the type plus a four-digit number. Because of the padding,
            ' the string MAX also gives the highest number for this type and uploader.
            query = "SELECT MAX(`CONCERT_ID`) FROM `albums` WHERE `CONCERT_TYPE`=@ctype AND `UPLOADER`=@uploader"
            cmd.CommandText = query
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("@ctype", ComboBox1.SelectedItem)
            cmd.Parameters.AddWithValue("@uploader", uploader)
            reader = cmd.ExecuteReader
            Dim nextid As Integer = 0
            reader.Read()
            ' Drops the first character and converts the rest. A NULL MAX, meaning no albums yet,
            ' leaves 0. A highest ID with digits 0041 gives 41, so the new ID ends in 0042.
            If Not IsDBNull(reader(0)) Then nextid = CStr(reader(0)).Substring(1)
            reader.Close()
            conid = cidprefix(ComboBox1.SelectedItem) & (nextid + 1).ToString().PadLeft(4, "0")
            Label16.Text = "Concert ID: " & conid
            dbconn(0)
            Dim urlx As String
            ' Substring(2) drops the "./" prefix of the folder.
            urlx = "http://www.concertarchive.example/" & usr & "/" & TextBox4.Text.Substring(2)
            Dim insquery As String
            ' savedata is called a second time to get the "@d0,...,@d13" list for the middle
            ' columns. The first call already put any new artist into its combo as the selected
            ' item, so this call does not ask for the name again.
            insquery = "INSERT INTO `albums` (`UPLOADER`, `CONCERT_ID`, `CONCERT_TYPE`, `CONCERT_CATEGORY`, `VENUE`, `CONCERT_DATE`, `DESCRIPTION`, `MAIN_ARTIST1`, `MAIN_ARTIST2`, `VIOLIN`, `MRUDANGAM`, `GHATAM`, `KANJIRA`, `MORSING`, `OTHER`, `MEDIA`, `ALBUM_URL`, `DT_ADDED`, `USER`) VALUES (" & _
                    "@uploader" & _
                    ",@conid," & savedata() & _
                    ",@url,@dtadded,@user)"
            ' Month and day are not zero-padded.
            Dim dtadded As String = Now.Year & "-" & Now.Month & "-" & Now.Day
            Try
                dbconn(1)
                cmd.CommandText = insquery
                cmd.Parameters.Clear()
                cmd.Parameters.AddWithValue("@uploader", uploader)
                cmd.Parameters.AddWithValue("@conid", conid)
                cmd.Parameters.AddWithValue("@url", urlx)
                cmd.Parameters.AddWithValue("@dtadded", dtadded)
                cmd.Parameters.AddWithValue("@user", fullname)
                ' Binds @d0 to @d13 to datalist in order. An unset entry (Nothing) is sent as an
                ' empty string.
                For i As Integer = 0 To datalist.Length - 1
                    cmd.Parameters.AddWithValue("@d" & i, If(datalist(i), ""))
                Next
                reader = cmd.ExecuteReader
                ' Any count other than one inserted row counts as failure and re-enables Button1
                ' for another try.
                If reader.RecordsAffected = 1 Then
                    status.Text = "Concert details saved."
                    Me.Refresh()
                    ' No returns to the browser with the form reset. Yes falls through to open the
                    ' track group.
                    If MsgBox("Album successfully added!" & vbCr & "● Click YES to add tracks to this concert?" & vbCr &
                           "● Click NO to go back to Concert Browser.", MsgBoxStyle.YesNo + MsgBoxStyle.Question) <> MsgBoxResult.Yes Then
                        Me.Refresh()
                        browser.Show()
                        GroupBox1.Enabled = True
                        resetfields()
                        Me.Hide()
                        reader.Close()
                        dbconn(0)
                        Exit Sub
                    End If
                Else
                    MsgBox("Album addition unsuccessful")
                    Me.Refresh()
                    Button1.Enabled = True
                End If
                reader.Close()
                dbconn(0)
            Catch ex As Exception
                MsgBox("Error while trying to add album to database. Please send the below given message to admin for further details." & vbCr & "'" & ex.Message & "'", MsgBoxStyle.Critical)
                Me.Refresh()
                dbconn(0)
                Button1.Enabled = True
            End Try
            ' A failed addition leaves the form as it was, to be tried again.
            If Button1.Enabled Then Exit Sub
            GroupBox1.Enabled = False
            GroupBox2.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Opens uploadmenu 2 pixels below the bottom edge of Button4.
    ''' </summary>
    Private Sub Button4_Click(sender As System.Object, e As System.EventArgs) Handles Button4.Click
        Dim px As Point
        px.X = 0
        px.Y = Button4.Height + 2
        uploadmenu.Show(Button4, px)
    End Sub

    ''' <summary>
    ''' Every row must have a ref no in column 7 before anything connects. The first bad row stops
    ''' the run and re-enables Panel1. schd goes to the worker along with the connection.
    ''' </summary>
    Private Sub startupload(ByVal schd As Boolean)
        cnti = 1
        Panel1.Enabled = False
        For i As Integer = 0 To grid.RowCount - 1
            ' A blank or unset cell, or a value below -1, fails. A value of -1 passes.
            If grid.Item(7, i).Value < -1 Or Trim(grid.Item(7, i).Value) = "" Then
                MsgBox("● You have not set the details for one/many entries." & vbCr & "● You may mark a track as untagged using 'No tag' button if you are not aware of its details." & vbCr & "● You will not be able to start/schedule the uploads until all the loaded tracks have been set with details.", MsgBoxStyle.Critical)
                Me.Refresh()
                Me.Cursor = Cursors.Arrow
                Panel1.Enabled = True
                Exit Sub
            End If
        Next
        updatetracklist()
        status.Text = "Connecting to server..."
        Me.Refresh()
        ' A new connection is made on each run. An exception from Connect is shown and ends the
        ' run with Panel1 enabled again.
        sftp = New Sftp(host, usr, pwd)
        Try
            If Not sftp.Connected Then
                sftp.Connect()
            End If
        Catch ex As Exception
            MsgBox("An error occured while trying to connect to the server." & vbCr & vbCr & "Reason:" & ex.Message, MsgBoxStyle.Critical)
            Me.Refresh()
            Panel1.Enabled = True
            Exit Sub
        End Try
        status.Text = "Authenticated..."
        Me.Refresh()

        basedir = TextBox4.Text

        grid.Enabled = False

        Try
            Dim neededvariables As ArrayList
            neededvariables = New ArrayList
            neededvariables.Add("sftp")
            neededvariables.Add(sftp)
            neededvariables.Add(schd)
            cnti = 0

            ' With no rows there is nothing to send, so the form goes straight back to the
            ' browser.
            If grid.RowCount > 0 Then
                bg.RunWorkerAsync(neededvariables)
            Else
                Me.Hide()
                browser.Show()
            End If
        Catch ex As Exception
            MsgBox("An error occured when trying to upload. Please try again later.", MsgBoxStyle.Critical)
            Me.Refresh()
        End Try
    End Sub

    ''' <summary>
    ''' Binds the four track parameters. CInt converts the track no in column 0, so "03" becomes 3.
    ''' </summary>
    Private Sub settrackparams(ByVal concert As Object, ByVal i As Integer)
        cmd.Parameters.Clear()
        cmd.Parameters.AddWithValue("@conid", concert)
        cmd.Parameters.AddWithValue("@uploader", uploader)
        cmd.Parameters.AddWithValue("@refno", grid.Item(7, i).Value)
        cmd.Parameters.AddWithValue("@trackno", CInt(grid.Item(0, i).Value))
    End Sub

    ''' <summary>
    ''' ch picks the statement. 1 inserts a tracks row for conid. 2 updates the ref no and 3 deletes
    ''' the row, both for browser.concertid. The row data comes from grid row i. Success needs at
    ''' least one affected row; it then returns True and adds 1 to cnti. The connection is released
    ''' on every path.
    ''' </summary>
    Function trackentry(ByVal ch As Integer, Optional ByVal i As Integer = 0)
        If ch = 1 Then
            cmd.CommandText = "INSERT INTO `tracks` (`CONCERT_ID`, UPLOADER,`REF_NO`, `TRACK_NO`) VALUES (@conid,@uploader, @refno, @trackno)"
            settrackparams(conid, i)
        ElseIf ch = 2 Then
            cmd.CommandText = "UPDATE `tracks` SET `REF_NO`=@refno WHERE `TRACK_NO`=@trackno AND `CONCERT_ID`=@conid" _
                                 & " AND " & "`UPLOADER`=@uploader"
            settrackparams(browser.concertid, i)
        ElseIf ch = 3 Then
            cmd.CommandText = "DELETE FROM `tracks` WHERE `CONCERT_ID` = @conid AND " & _
                "`UPLOADER` = @uploader AND " & _
                "`REF_NO` = @refno AND " & _
                "`TRACK_NO` = @trackno"
            settrackparams(browser.concertid, i)
        End If

        Try
            dbconn(1)
            reader = cmd.ExecuteReader
            If reader.RecordsAffected < 1 Then
                MsgBox("Unable to update the database! Please try again.", MsgBoxStyle.Critical)
                reader.Close()
                dbconn(0)
                Return False
            Else
                ' Reads the current grid row, not row i. A file still to be uploaded gets no
                ' status message.
                If grid.Item(2, grid.CurrentRow.Index).Value <> "--To be uploaded--" Then
                    status.Text = "Successfully updated the file"
                End If
            End If
        Catch ex As Exception
            MsgBox("Error while trying to access the database.Please send the below given message to admin for further details." & vbCr & "'" & ex.Message & "'", MsgBoxStyle.Critical)
            reader.Close()
            dbconn(0)
            Return False
        End Try
        If Not reader.IsClosed Then
            reader.Close()
        End If
        dbconn(0)
        cnti += 1
        Return True
    End Function

End Class
