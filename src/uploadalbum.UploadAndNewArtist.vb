' Lists audio files on an SFTP server and uploads the track grid through the background worker bg,
' one row at a time, and also handles editing grid rows and entering new artist names. Row 0 of
' the grid is the track being sent: ProgressChanged reports on it, and RunWorkerCompleted removes
' it and starts bg again until no rows remain. The string curract picks which branch of the worker
' handlers runs. The text of Button4 doubles as the upload state. Grid cells carry the markers the
' handlers test, such as "--To be uploaded--" in column 2 and a negative value in column 7 for an
' untagged track.
Imports System.Text.RegularExpressions
Imports System.IO
Partial Public Class uploadalbum
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Counts tmr ticks from 0; because the test is cnt &gt; 1, the timer's work runs on the third
    ''' tick and the timer then stops itself.
    ''' </summary>
    Private cnt As Integer
    Private sch As Boolean ' True if this is a scheduled upload and false if it is normal one..
    ''' <summary>
    ''' Picks what tmr_Tick does when it fires; only "pop" has an effect here.
    ''' </summary>
    Private tmract As String
    ''' <summary>
    ''' Selects the branch of the bg event handlers; only "sftp" is handled in this class.
    ''' </summary>
    Private curract As String
    ''' <summary>
    ''' Holds the audio file names that getflist found, sorted; it is cleared at the start of each
    ''' listing.
    ''' </summary>
    Private flist As New ArrayList
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents Label19 As System.Windows.Forms.Label

    ''' <summary>
    ''' Opens its own SFTP session with host, usr and pwd, reads the listing of basedir and closes
    ''' the session before filtering. If the listing throws an SftpException, the message is shown
    ''' and itemsi stays the empty list. Because flist was cleared first, it then ends empty instead
    ''' of keeping an older listing.
    ''' </summary>
    Private Sub getflist(ByRef basedir)
        Dim sftp As Tamir.SharpSsh.Sftp
        sftp = New Tamir.SharpSsh.Sftp(host, usr, pwd)
        If sftp.Connected = False Then
            sftp.Connect()
        End If
        flist.Clear()
        Dim itemsi As New ArrayList
        Try
            itemsi = sftp.GetFileList(basedir)
        Catch ex As Tamir.SharpSsh.jsch.SftpException
            MsgBox(ex.message)
            Refresh()
        End Try
        sftp.Close()
        Dim values As String() = {".wma", ".wav", ".mp3", ".flac", ".ogg"}
        For Each item As String In itemsi
            ' Only .wma, .wav, .mp3, .flac and .ogg are kept, compared in lower case, so "Track01.MP3"
            ' matches. A name with no extension gives "" and is skipped.
            If Array.IndexOf(values, Path.GetExtension(item).ToLower) <> -1 Then
                flist.Add(item)
            End If
        Next
        flist.Sort()
    End Sub

    ''' <summary>
    ''' Non-negative progress shows the shared percent and bts values, not e.ProgressPercentage
    ''' itself. A value of -1 means the transfer finished and the database entry is under way. Any
    ''' other negative value means the upload failed. Both negative cases reset the bar to 0.
    ''' </summary>
    Private Sub bg_ProgressChanged(sender As Object, e As System.ComponentModel.ProgressChangedEventArgs) Handles bg.ProgressChanged
        Select Case curract
            Case "sftp"
                If e.ProgressPercentage >= 0 Then
                    ProgressBar1.Value = percent
                    Label19.Text = CStr(bts) + "MB"
                    status.Text = "File upload in progress. Current File: " & grid.Item(0, 0).Value & "-" & grid.Item(3, 0).Value & " - " & CStr(percent) & "%"
                Else
                    If e.ProgressPercentage = -1 Then
                        status.Text = grid.Item(0, 0).Value & "-" & grid.Item(3, 0).Value & " successfully uploaded. Making database entry. DO NOT ABORT UPLOAD NOW!"
                    Else
                        status.Text = "Error occured while uploading " & grid.Item(0, 0).Value & "-" & grid.Item(3, 0).Value
                    End If
                    ProgressBar1.Value = 0
                End If
        End Select
    End Sub

    ''' <summary>
    ''' A cancelled run resets the button and keeps row 0, so a resume starts from that track. A
    ''' False result stops the chain and also keeps the row. Success removes the row and restarts bg
    ''' for the next one.
    ''' </summary>
    Private Sub bg_RunWorkerCompleted(sender As System.Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bg.RunWorkerCompleted
        Select Case curract
            Case "sftp"
                ' An aborted run gives the button back for a resume.
                If e.Cancelled Then
                    Button4.Text = "Up&load Track(s)"
                    Exit Sub
                End If
                If e.Result = False Then
                    MsgBox("There was an error while uploading last track. Uploading has been aborted.", MsgBoxStyle.Exclamation)
                    Refresh()
                    Exit Sub
                End If
                ' Removing the finished row makes the next track row 0, which the next run and
                ' ProgressChanged both read.
                grid.Rows.RemoveAt(0)
                If grid.RowCount > 0 Then
                    Try
                        Dim ar As New ArrayList
                        ar.Add("sftp")
                        ar.Add(sftp)
                        ar.Add(sch)
                        ' The increment at the end of the handler runs after this, so cnti is 1
                        ' once the handler returns from a restart.
                        cnti = 0
                        bg.RunWorkerAsync(ar)
                    Catch ex As Exception
                        MsgBox("An error occured when trying to upload. Please try again later.", MsgBoxStyle.Critical)
                        Refresh()
                    End Try
                Else
                    ' With the grid empty, the idle state is restored. sch then decides the
                    ' follow-up: a normal run offers another album or a return to the browser,
                    ' while a scheduled run shows Scheduler.
                    Cursor = Cursors.Arrow
                    Button4.Text = "Up&load Track(s)"
                    GroupBox1.Enabled = True
                    Refresh()
                    If sch = False Then
                        status.Text = "File(s) uploaded successfully!"
                        grid.Enabled = True
                        If MsgBox("File(s) successfully uploaded in the server!" & vbCr & "● If you wish to upload another album click YES" & vbCr & "● Else click NO to go back to Concert Browser.", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.No Then
                            Hide()
                            browser.Show()
                        End If
                    Else
                        Scheduler.Show()
                        status.Text = "File(s) successfully scheduled for upload!"
                    End If
                End If
                cnti += 1
        End Select
    End Sub

    Private Sub tmr_Tick(sender As Object, e As System.EventArgs) Handles tmr.Tick
        ' Tick 1 sees cnt 0 and tick 2 sees cnt 1, so only tick 3 enters here. It disables the
        ' timer whatever tmract holds.
        If cnt > 1 Then
            If tmract = "pop" Then
                edit(browser.concertid)
                Me.Text = "Editing concert - Concert ID: " & browser.concertid & " - Ralsanex Uploader"
                browser.Hide()
            End If
            tmr.Enabled = False
        End If
        cnt += 1
    End Sub

    Private Sub Button8_Click(sender As Object, e As System.EventArgs) Handles Button8.Click
        folders.ShowDialog()
    End Sub

    Private Sub Button13_Click(sender As Object, e As System.EventArgs) Handles Button13.Click
        ' Acts once: setting updatetrack and disabling Button13 stop a second click until other
        ' code resets them.
        If updatetrack = False Then
            Panel1.Enabled = True
            ComboBox11.Enabled = True
            ComboBox12.Enabled = True
            ComboBox13.Enabled = True
            updatetrack = True
            Button5.Enabled = True
            Button13.Enabled = False
            ComboBox11.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Drops leading rows until the first track still marked "--To be uploaded--". It relies on
    ''' such a row existing, because row 0 is read on each pass.
    ''' </summary>
    Private Sub updatetracklist()
        While True
            If Not grid.Item(2, 0).Value = "--To be uploaded--" Then
                grid.Rows.RemoveAt(0)
            Else
                Exit While
            End If
        End While
    End Sub

    Private Sub Button12_Click(sender As Object, e As System.EventArgs) Handles Button12.Click
        MsgBox("Scheduler will be updated in the next version. Work in progress... ", MsgBoxStyle.Information)
    End Sub

    ''' <summary>
    ''' Clears the tags of the selected row. A tagged file first goes through trackentry, and a file
    ''' already on the server is marked untagged. Column 7 becomes -1, which is what later lets
    ''' Button15 rename it. The selection then moves down so rows can be cleared one after another.
    ''' </summary>
    Private Sub Button14_Click(sender As Object, e As System.EventArgs) Handles Button14.Click
        Dim r As Integer = grid.CurrentRow.Index
        If grid.Item(1, r).Value = "--File exists (tagged)--" Then
            trackentry(3, r)
        End If
        If Not grid.Item(2, r).Value = "--To be uploaded--" Then
            grid.Item(1, r).Value = "--File exists (untagged)--"
        End If
        grid.Item(3, r).Value = "--No tag--"
        grid.Item(4, r).Value = "--No tag--"
        grid.Item(5, r).Value = "--No tag--"
        grid.Item(7, r).Value = -1
        If r < grid.Rows.Count - 1 Then
            grid.CurrentCell = grid.Item(0, r + 1)
        End If
    End Sub

    Private Sub Button15_Click(sender As Object, e As System.EventArgs) Handles Button15.Click
        Dim c As Integer
        c = grid.CurrentRow.Index
        Dim newn As String
        Dim pattern As String
        ' Only untagged rows may be renamed, meaning column 7 is negative or empty.
        If grid.Item(7, c).Value < 0 Or CStr(grid.Item(7, c).Value) = "" Then
            ' A run of colon, quote, *, ?, <, >, |, line breaks or whitespace becomes one "_", as
            ' does a leading number with a hyphen. For example, "01-My Song" gives "_My_Song", and
            ' with column 0 holding "12" and an .mp3 file, the name becomes "12-_My_Song.mp3".
            pattern = "[\:""*?<>|\r\n\s]+|^[0-9]+-"
            newn = InputBox("Specify a new name for the file (without extension).")
            newn = Regex.Replace(newn, pattern, "_")
            ' Cancel gives an empty name, which renames nothing.
            If newn <> "" AndAlso MsgBox("Are you sure you want to rename " & grid.Item(2, c).Value & " to " & newn & "?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                ' A track not yet uploaded only changes its target name in column 1. A file
                ' already on the server is renamed, and column 2 then holds its new name.
                If grid.Item(2, c).Value = "--To be uploaded--" Then
                    grid.Item(1, c).Value = grid.Item(0, c).Value & "-" & newn & Path.GetExtension(grid.Item(1, c).Value)
                Else
                    renamefile(grid.Item(2, c).Value, grid.Item(0, c).Value & "-" & newn & Path.GetExtension(grid.Item(2, c).Value))
                    ' The extension is read from the old cell value before it is overwritten, so
                    ' it matches the name passed to renamefile.
                    grid.Item(2, c).Value = grid.Item(0, c).Value & "-" & newn & Path.GetExtension(grid.Item(2, c).Value)
                End If
            End If
        Else
            MsgBox("You cannot rename this file! It is a tagged file!", MsgBoxStyle.Critical)
            Refresh()
        End If
    End Sub

    Private Sub Button16_Click(sender As Object, e As System.EventArgs) Handles Button16.Click
        ' Restarting the application is what logs the user out.
        If MsgBox("You are about to logout. Are you sure?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then Application.Restart()
    End Sub

    Private Sub Button17_Click(sender As Object, e As System.EventArgs) Handles Button17.Click
        Dialog1.ShowDialog()
    End Sub

    Private Sub tt_Popup(sender As Object, e As System.Windows.Forms.PopupEventArgs) Handles tt.Popup
        ' The tooltip's title is the text of the control it is shown for.
        tt.ToolTipTitle = e.AssociatedControl.Text
    End Sub

    Private Sub grid_CellContentClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grid.CellContentClick
        ' Renaming is offered only for a row whose file is on the server without tags.
        If grid.Item(1, e.RowIndex).Value = "--File exists (untagged)--" Then
            Button15.Enabled = True
        Else
            Button15.Enabled = False
        End If
    End Sub

    Private Sub uploadnow_Click(sender As System.Object, e As System.EventArgs) Handles uploadnow.Click
        ' The upload label means no upload is running. sch is set only after startupload(False)
        ' returns.
        If Button4.Text = "Up&load Track(s)" Then
            startupload(False)
            sch = False
            ' Only an upload that started can be aborted.
            If bg.IsBusy Then Button4.Text = "&Abort Upload"
        Else
            Dim result As MsgBoxResult
            result = MsgBox("Do you want to cancel uploading? You can resume later from the current track you are uploading.", vbQuestion + MsgBoxStyle.YesNo)
            Refresh()
            If result = MsgBoxResult.Yes Then
                ' Only the shared abort flag is set here. RunWorkerCompleted puts the upload label
                ' back once the run ends cancelled.
                abort = True
            End If
        End If
    End Sub

    Private Sub scheduleupload_Click(sender As System.Object, e As System.EventArgs) Handles scheduleupload.Click
        MsgBox("Scheduler will be updated in the next version. Work in progress... ", MsgBoxStyle.Information)
    End Sub

#Region "Filter and combobox operations"

    ''' <summary>
    ''' Returns the cleaned name, or Nothing on Cancel, on empty input or on a duplicate. Because
    ''' the function has no declared type, its result is an Object.
    ''' </summary>
    Function newartist(ByVal artist As String, ByRef combo As ComboBox)
        Dim name As String
        name = InputBox("Enter the name for the " & artist & ". Press Cancel to make no changes.")
        Dim pattern As String
        ' Removes \ / : " * ? < > | line breaks _ , . and - from the name, then collapses
        ' whitespace runs to one space. For example, "A.R.  Rahman" becomes "AR Rahman". Leading
        ' and trailing spaces are not trimmed from the result.
        pattern = "[\\/:""*?<>|\r\n_,.-]"
        name = Regex.Replace(name, pattern, "")
        pattern = "\s+"
        name = Regex.Replace(name, pattern, " ")
        Dim j As Integer
        For j = 0 To combo.Items.Count - 1
            ' Ordinal equality already implies the case-insensitive match, so only an exact
            ' duplicate is refused. For example, "ar rahman" passes next to "AR Rahman".
            If String.CompareOrdinal(CStr(combo.Items(j)), name) = 0 And String.Compare(CStr(combo.Items(j)), name, True) = 0 Then
                MsgBox("The artist name " & CStr(combo.Items(j)) & " already exists!!!", MsgBoxStyle.Exclamation)
                Exit Function
            End If
        Next
        ' The duplicate check runs first. Then a name that is empty or blank after filtering, as
        ' Cancel gives, returns Nothing.
        If Trim(name) = "" Then
            Exit Function
        End If
        If MsgBox("Are you sure you want to enter " & artist & " name as " & name, MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            newartist = name
        Else
            ' Answering No prompts again through recursion, and the inner call's result becomes
            ' this call's result.
            newartist = newartist(artist, combo)
        End If
    End Function

    Private Sub artistwarning()
        Dim s As String
        s = "NOTE: You are about to enter a new artist name into the database." & vbCr & "To help us maintain consistency in database, please read the following guidelines carefully:" & vbCr & "1. Please make sure that the artist's name does not exist in the list in a different spelling." & vbCr & "2. You are allowed to enter only alphabets. Other characters will be filtered out." & vbCr & "3. First letter of each word must be in capital letters. Do not follow ITRANS format for artist names." & vbCr & "4. Initials must be capitalised and should be separated by a single blank space." & vbCr & "5. If the Main Artist is a pair, choose 'Main Artist 1' for the first artist & 'Main Artist 2' for the second." & vbCr & "6. If you are unsure about the correct spelling of the artist name," & vbCr & "please confirm it with other available sources before entering it into database." & vbCr & "7. If you find any error/repeatition in the artist name list, please inform us with related details." & vbCr & vbCr & "Are you sure you want to enter the name for new artist?"
        ' The box has only an OK button and its result is not read, so it informs and cannot stop
        ' the entry.
        MsgBox(s, MsgBoxStyle.Exclamation)
    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
    End Sub

    Private Sub ComboBox3_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ComboBox3.SelectedIndexChanged
        ' Choosing index 1 in ComboBox3 through ComboBox9 sets the shared warning flag. None of
        ' these handlers clears it.
        If ComboBox3.SelectedIndex = 1 Then
            warning = True
        End If
    End Sub

    Private Sub ComboBox4_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ComboBox4.SelectedIndexChanged
        If ComboBox4.SelectedIndex = 1 Then
            warning = True
        End If
    End Sub

    Private Sub ComboBox5_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ComboBox5.SelectedIndexChanged
        If ComboBox5.SelectedIndex = 1 Then
            warning = True
        End If
    End Sub

    Private Sub ComboBox6_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ComboBox6.SelectedIndexChanged
        If ComboBox6.SelectedIndex = 1 Then
            warning = True
        End If
    End Sub

    Private Sub ComboBox7_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ComboBox7.SelectedIndexChanged
        If ComboBox7.SelectedIndex = 1 Then
            warning = True
        End If
    End Sub

    Private Sub ComboBox8_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ComboBox8.SelectedIndexChanged
        If ComboBox8.SelectedIndex = 1 Then
            warning = True
        End If
    End Sub

    Private Sub ComboBox9_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ComboBox9.SelectedIndexChanged
        If ComboBox9.SelectedIndex = 1 Then
            warning = True
        End If
    End Sub

#End Region

End Class
