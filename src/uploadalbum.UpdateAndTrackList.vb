' Saves edited album details, loads the album's track list into the grid and runs the background
' upload step for tracks. Button11_Click compares each field with the stored values in vals and
' turns the differences into one parameterised UPDATE on `albums` for this concert and uploader.
' It then hands over to loadtracks or back to Button9_Click. loadtracks fills editrefno and the
' grid from the folder listing in flist and the reference numbers in `tracks`, matched by track
' number. bg_DoWork takes the grid's first row, using column 6 as the source and column 7 (-1
' means untagged) to build the remote name, and either uploads it or queues it in a per-user
' scheduler file.
Imports System.Text.RegularExpressions

Partial Public Class uploadalbum
    Inherits System.Windows.Forms.Form

    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click
        ' modlist is never filled. modstring collects one "`COLUMN`='value'" entry per changed
        ' field; the entries are later split at "='" into the SET clause and the parameter values.
        Dim modlist As New ArrayList
        Dim modstring As New ArrayList
        If warning = True Then
            artistwarning()
        End If
        ' A combo counts as changed only if its index differs from that of the stored value in
        ' vals and is above 0, so index 0 is never saved. If the stored value is not in the list,
        ' IndexOf gives -1, and any index above 0 counts as a change.
        If ComboBox1.SelectedIndex <> ComboBox1.Items.IndexOf(vals(3)) And ComboBox1.SelectedIndex > 0 Then
            modstring.Add("`CONCERT_TYPE`='" & ComboBox1.SelectedItem & "'")
        End If
        If ComboBox2.SelectedIndex <> ComboBox2.Items.IndexOf(vals(4)) And ComboBox2.SelectedIndex > 0 Then
            modstring.Add("`CONCERT_CATEGORY`='" & ComboBox2.SelectedItem & "'")
        End If
        If TextBox1.Text <> vals(5) Then
            modstring.Add("`VENUE`='" & TextBox1.Text & "'")
        End If
        ' The date is compared as MM/dd/yyyy text with vals(7). It is only considered while
        ' CheckBox1 is unchecked, so a checked box leaves CONCERT_DATE unchanged whatever the
        ' picker shows.
        If CheckBox1.CheckState = Windows.Forms.CheckState.Unchecked And Format(DateTimePicker1.Value, "MM/dd/yyyy") <> vals(7) Then
            modstring.Add("`CONCERT_DATE`='" & Format(DateTimePicker1.Value, "MM/dd/yyyy") & "'")
        End If
        If TextBox2.Text <> vals(6) Then
            modstring.Add("`DESCRIPTION`='" & TextBox2.Text & "'")
        End If
        If ComboBox3.SelectedIndex <> ComboBox3.Items.IndexOf(vals(8)) And ComboBox3.SelectedIndex > 0 Then
            ' Index 1 in each artist combo stands for a new artist. The name from newartist is
            ' saved, added to the combo and selected, then appended to the artist list file. Main
            ' Artist 1 and 2 share both list files, so a new main artist is written to each.
            If ComboBox3.SelectedIndex = 1 Then
                Dim nartist As String
                nartist = newartist("Main Artist 1", ComboBox3)
                modstring.Add("`MAIN_ARTIST1`='" & nartist & "'")
                ComboBox3.Items.Add(nartist)
                ComboBox3.SelectedItem = nartist
                Try
                    IO.File.AppendAllText(file & "main_artist1", nartist & vbCrLf)
                    IO.File.AppendAllText(file & "main_artist2", nartist & vbCrLf)
                Catch ex As Exception
                    MsgBox("Error trying to add the new artist", MsgBoxStyle.Critical)
                    Exit Sub
                End Try
            Else
                modstring.Add("`MAIN_ARTIST1`='" & ComboBox3.SelectedItem & "'")
            End If
        End If
        If ComboBox4.SelectedIndex <> ComboBox4.Items.IndexOf(vals(9)) And ComboBox4.SelectedIndex > 0 Then
            If ComboBox4.SelectedIndex = 1 Then
                Dim nartist As String
                nartist = newartist("Main Artist 2", ComboBox4)
                modstring.Add("`MAIN_ARTIST2`='" & nartist & "'")
                ComboBox4.Items.Add(nartist)
                ComboBox4.SelectedItem = nartist
                Try
                    IO.File.AppendAllText(file & "main_artist1", nartist & vbCrLf)
                    IO.File.AppendAllText(file & "main_artist2", nartist & vbCrLf)
                Catch ex As Exception
                    MsgBox("Error trying to add the new artist", MsgBoxStyle.Critical)
                    Exit Sub
                End Try
            Else
                modstring.Add("`MAIN_ARTIST2`='" & ComboBox4.SelectedItem & "'")
            End If
        End If
        ' The remaining artist combos work the same way, each with its own single list file.
        If ComboBox5.SelectedIndex <> ComboBox5.Items.IndexOf(vals(10)) And ComboBox5.SelectedIndex > 0 Then
            If ComboBox5.SelectedIndex = 1 Then
                Dim nartist As String
                nartist = newartist("Violin Artist", ComboBox5)
                modstring.Add("`VIOLIN`='" & nartist & "'")
                ComboBox5.Items.Add(nartist)
                ComboBox5.SelectedItem = nartist
                Try
                    IO.File.AppendAllText(file & "violin", nartist & vbCrLf)
                Catch ex As Exception
                    MsgBox("Error trying to add the new artist", MsgBoxStyle.Critical)
                    Exit Sub
                End Try
            Else
                modstring.Add("`VIOLIN`='" & ComboBox5.SelectedItem & "'")
            End If
        End If
        If ComboBox6.SelectedIndex <> ComboBox6.Items.IndexOf(vals(11)) And ComboBox6.SelectedIndex > 0 Then
            If ComboBox6.SelectedIndex = 1 Then
                Dim nartist As String
                nartist = newartist("Mrudangam Artist", ComboBox6)
                modstring.Add("`MRUDANGAM`='" & nartist & "'")
                ComboBox6.Items.Add(nartist)
                ComboBox6.SelectedItem = nartist
                Try
                    IO.File.AppendAllText(file & "mrudangam", nartist & vbCrLf)
                Catch ex As Exception
                    MsgBox("Error trying to add the new artist", MsgBoxStyle.Critical)
                    Exit Sub
                End Try
            Else
                modstring.Add("`MRUDANGAM`='" & ComboBox6.SelectedItem & "'")
            End If
        End If
        If ComboBox7.SelectedIndex <> ComboBox7.Items.IndexOf(vals(12)) And ComboBox7.SelectedIndex > 0 Then
            If ComboBox7.SelectedIndex = 1 Then
                Dim nartist As String
                nartist = newartist("Ghatam Artist", ComboBox7)
                modstring.Add("`GHATAM`='" & nartist & "'")
                ComboBox7.Items.Add(nartist)
                ComboBox7.SelectedItem = nartist
                Try
                    IO.File.AppendAllText(file & "ghatam", nartist & vbCrLf)
                Catch ex As Exception
                    MsgBox("Error trying to add the new artist", MsgBoxStyle.Critical)
                    Exit Sub
                End Try
            Else
                modstring.Add("`GHATAM`='" & ComboBox7.SelectedItem & "'")
            End If
        End If
        If ComboBox8.SelectedIndex <> ComboBox8.Items.IndexOf(vals(13)) And ComboBox8.SelectedIndex > 0 Then
            If ComboBox8.SelectedIndex = 1 Then
                Dim nartist As String
                nartist = newartist("Kanjira Artist", ComboBox8)
                modstring.Add("`KANJIRA`='" & nartist & "'")
                ComboBox8.Items.Add(nartist)
                ComboBox8.SelectedItem = nartist
                Try
                    IO.File.AppendAllText(file & "kanjira", nartist & vbCrLf)
                Catch ex As Exception
                    MsgBox("Error trying to add the new artist", MsgBoxStyle.Critical)
                    Exit Sub
                End Try
            Else
                modstring.Add("`KANJIRA`='" & ComboBox8.SelectedItem & "'")
            End If
        End If
        If ComboBox9.SelectedIndex <> ComboBox9.Items.IndexOf(vals(14)) And ComboBox9.SelectedIndex > 0 Then
            If ComboBox9.SelectedIndex = 1 Then
                Dim nartist As String
                nartist = newartist("Morsing Artist", ComboBox9)
                modstring.Add("`MORSING`='" & nartist & "'")
                ComboBox9.Items.Add(nartist)
                ComboBox9.SelectedItem = nartist
                Try
                    IO.File.AppendAllText(file & "morsing", nartist & vbCrLf)
                Catch ex As Exception
                    MsgBox("Error trying to add the new artist", MsgBoxStyle.Critical)
                    Exit Sub
                End Try
            Else
                modstring.Add("`MORSING`='" & ComboBox9.SelectedItem & "'")
            End If
        End If
        If TextBox3.Text <> vals(15) Then
            modstring.Add("`OTHER`='" & TextBox3.Text & "'")
        End If
        Dim sstring As String = ""
        Dim odetail As String = ""
        For i As Integer = 0 To modstring.Count - 1
            ' Keeps the column part before "='" and binds the value as @p0, @p1 and so on. For
            ' example, two changes to VENUE and OTHER give "`VENUE`=@p0,`OTHER`=@p1".
            sstring += CStr(modstring(i)).Substring(0, CStr(modstring(i)).IndexOf("='")) & "=@p" & i
            ' For the confirmation text, backticks and single quotes become spaces, so
            ' "`VENUE`='Hall'" is shown as " VENUE = Hall ".
            odetail += "●" & Regex.Replace(modstring(i), "['`]", " ", RegexOptions.IgnorePatternWhitespace) & vbCr
            If i < modstring.Count - 1 Then sstring += ","
        Next
        ' With no changes, no update is made and the flow goes straight to the track-list
        ' question. Answering No to the confirmation leaves the method entirely and skips that
        ' question.
        If modstring.Count >= 1 Then
            If MsgBox("You are about to change the following details of the album" & vbCr & vbCr & _
                odetail & vbCr & vbCr & "Are you sure?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                Me.Refresh()
                Call dbconn(1)
                ' The WHERE clause limits the update to the current concert and uploader, so it
                ' cannot change another uploader's album with the same CONCERT_ID.
                cmd.CommandText = "UPDATE `albums` SET " & sstring & " WHERE `CONCERT_ID`=@conid AND `UPLOADER`=@uploader"
                cmd.Parameters.Clear()
                For i As Integer = 0 To modstring.Count - 1
                    Dim mstr As String = CStr(modstring(i))
                    ' Takes the text between "='" and the closing quote. For "`VENUE`='Hall'", of
                    ' length 14 with "='" at index 7, the value starts at 9 with length 14 - 7 - 3
                    ' = 4, giving "Hall".
                    cmd.Parameters.AddWithValue("@p" & i, mstr.Substring(mstr.IndexOf("='") + 2, mstr.Length - mstr.IndexOf("='") - 3))
                Next
                cmd.Parameters.AddWithValue("@conid", conid)
                cmd.Parameters.AddWithValue("@uploader", uploader)
                Try
                    status.Text = "Updating album details..."
                    Me.Refresh()
                    ' The UPDATE runs through ExecuteReader. RecordsAffected reports how many rows
                    ' were changed; 0 means no row matched both the concert and the uploader, or
                    ' the values were already the same.
                    reader = cmd.ExecuteReader
                    If reader.RecordsAffected > 0 Then
                        status.Text = "Album details updated successfully."
                        Me.Refresh()
                    Else
                        MsgBox("Unable to update the album details. Please try again later.", MsgBoxStyle.Critical)
                        Me.Refresh()
                    End If
                Catch ex As Exception
                    MsgBox("Error while updating album details." & vbCr & ex.Message, MsgBoxStyle.Critical)
                    Me.Refresh()
                    reader.Close()
                End Try
                reader.Close()
                Call dbconn(0)
            Else
                Exit Sub
            End If
        End If

        If MsgBox("Do you wish to edit the track list?" & vbCr & vbCr & "● Click YES to add/re-tag/delete tracks in this album." & _
                  vbCr & "● Click NO to go back to Concert Browser.", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            Me.Refresh()
            ' loadtracks switches the form from the album-detail group to the track grid for the
            ' same concert.
            Call loadtracks(conid)
        Else
            Call Button9_Click(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Fills the grid with one row per file in the album folder and then asks populatekritis to
    ''' fill in tag data for each row that already has a reference number in `tracks`.
    ''' </summary>
    Private Sub loadtracks(ByVal cid As String)
        Me.Cursor = Cursors.WaitCursor
        Dim flistcount As Integer, i As Integer = 0
        ' This local variable hides the form-level warning flag that Button11_Click checks, so
        ' setting it here only affects the status text chosen below.
        Dim warning As Boolean = False
        Button9.Enabled = True
        conid = cid
        basedir = TextBox4.Text
        GroupBox1.Enabled = False
        GroupBox2.Enabled = True
        Panel2.Enabled = True
        Button12.Enabled = True

        'new approach...

        '1. get the flist
        '2. check whether we have any tracks inserted in the 'tracks' table for this conid and uploader.
        '3. for the ref nos available in 'tracks' table, set the filenames from flist.
        '4. grid fo the tracks in 'tracks' table and also for the remaining tracks in flist. unchecked and empty data, but do not mark it as new.

        status.Text = "Loading track list from the server. Please wait... Application may become non-responsive..."

        ' The composer list is filled first, and "-Select Composer-" is added after it and
        ' selected as the default entry.
        Call populatekritis("composer", ComboBox11, "", "", "", "")
        ComboBox11.Items.Add("-Select Composer-")
        ComboBox11.SelectedIndex = 0
        Call getflist(basedir)                               'get the file list
        Me.Refresh()

        ' editrefno gets one "-1" slot per file in the folder. The slots are filled by track
        ' number below, so -1 marks a file position with no database entry.
        For i = 0 To flist.Count - 1
            editrefno.Add("-1")
        Next

        cmd.CommandText = "SELECT `REF_NO`,`TRACK_NO` FROM `tracks` WHERE `CONCERT_ID`=@cid AND `UPLOADER`=@uploader ORDER BY `TRACK_NO`"
        cmd.Parameters.Clear()
        cmd.Parameters.AddWithValue("@cid", cid)
        cmd.Parameters.AddWithValue("@uploader", uploader)

        Call dbconn(1)
        Try
            reader = cmd.ExecuteReader
            While reader.Read = True
                ' TRACK_NO 1 goes to slot 0 and so on. A track number above the slot count raises
                ' an error, which the Catch below swallows, so slots filled before it are kept.
                editrefno(CInt(reader.Item(1)) - 1) = CInt(reader.Item(0))
            End While

        Catch ex As Exception
            Me.Refresh()
        End Try
        reader.Close()
        Call dbconn(0)

        ' The grid is sized for whichever is larger, the file list or editrefno, so every slot
        ' index passed to populatekritis below has a row.
        If flist.Count > editrefno.Count Then
            flistcount = flist.Count
        Else
            flistcount = editrefno.Count
        End If

        If flistcount > 0 Then grid.Rows.Add(flistcount)

        Dim j As Integer = 0
        For Each fitem As String In flist
            grid(2, j).Value = fitem
            grid(1, j).Value = "--File exists (untagged)--"
            ' Column 0 holds the two-digit track number (row 4 gives "05"). Column 6 "server" and
            ' column 7 -1 mark the row as an untagged file already on the server; bg_DoWork reads
            ' both columns.
            grid(0, j).Value = CStr(j + 1).PadLeft(2, "0")
            grid(5, j).Value = "--No tag--"
            grid(4, j).Value = "--No tag--"
            grid(3, j).Value = "--No tag--"
            grid(6, j).Value = "server"
            grid(7, j).Value = -1
            j += 1
        Next
        If editrefno.Count > 0 Then
            Call dbconn(1)
            Dim l As Integer = 0
            For Each refnos As Integer In editrefno
                ' Only positive reference numbers are looked up. The row index and reference
                ' number are passed together as "row|refno", for example "2|57" for the third
                ' slot.
                If refnos > 0 Then call populatekritis("refno", ComboBox14, "", "", "", l & "|" & refnos)
                l += 1
            Next
            reader.Close()
            Call dbconn(0)
        Else
            ' This branch is reached only when editrefno has no entries at all.
            MsgBox("Cannot find the any database entries for the tracks!!!" & vbCr & vbCr & _
                "This can happen if you have uploaded the songs using some other method and have not tagged them in database." & _
                " Application will now search for the tracks you have already uploaded in this folder (if any). You will be able to tag them now.", MsgBoxStyle.Exclamation)
            status.Text = "Track list loaded. No tracks found!!!"
            warning = True
            Me.Refresh()
            Dim k As Integer = 0
            If flist.Count > 0 Then
                warning = False
                grid.Rows.Add(flist.Count)
                For Each p As String In flist
                    grid(0, k).Value = CStr(k + 1).PadLeft(2, "0")
                    grid(2, k).Value = p
                    grid(6, k).Value = "server"
                    grid(1, k).Value = "--File exists (untagged)--"
                    k += 1
                Next
                MsgBox("Untagged tracks found in this folder!!!" & vbCr & _
                       "Please tag them accordingly, or remove the tracks that doesn't belong to this album.", MsgBoxStyle.Exclamation)
                If warning = False Then status.Text = "Track list loaded. Untagged track(s) found!!!"
            End If
        End If
        If warning = False Then status.Text = "Track list loaded. All tracks are intact."
        Me.Cursor = Cursors.Arrow
    End Sub

    ''' <summary>
    ''' Colours a grid row's cells in columns 0, 1, 3, 4 and 5, leaving columns 2, 6 and 7
    ''' unchanged. col = 1 gives the green tint (R 0x96, G 0xE1, B 0xB4); any other value gives the
    ''' pink tint (R 0xFF, G 0x96, B 0xB4).
    ''' </summary>
    Public Sub setbackcolor(ByVal ind As Integer, ByVal col As Integer)
        If col = 1 Then
            grid(0, ind).Style.BackColor = Color.FromArgb(&HFF, &H96, &HE1, &HB4)
            grid(1, ind).Style.BackColor = Color.FromArgb(&HFF, &H96, &HE1, &HB4)
            grid(3, ind).Style.BackColor = Color.FromArgb(&HFF, &H96, &HE1, &HB4)
            grid(4, ind).Style.BackColor = Color.FromArgb(&HFF, &H96, &HE1, &HB4)
            grid(5, ind).Style.BackColor = Color.FromArgb(&HFF, &H96, &HE1, &HB4)
        Else
            grid(0, ind).Style.BackColor = Color.FromArgb(&HFF, &HFF, &H96, &HB4)
            grid(1, ind).Style.BackColor = Color.FromArgb(&HFF, &HFF, &H96, &HB4)
            grid(3, ind).Style.BackColor = Color.FromArgb(&HFF, &HFF, &H96, &HB4)
            grid(4, ind).Style.BackColor = Color.FromArgb(&HFF, &HFF, &H96, &HB4)
            grid(5, ind).Style.BackColor = Color.FromArgb(&HFF, &HFF, &H96, &HB4)
        End If
    End Sub

    ''' <summary>
    ''' Resets every album-detail combo to index 0 and clears the text boxes. The Count check avoids
    ''' setting SelectedIndex on an empty combo, which would throw.
    ''' </summary>
    Public Sub resetfields()
        If ComboBox1.Items.Count > 0 Then ComboBox1.SelectedIndex = 0
        If ComboBox2.Items.Count > 0 Then ComboBox2.SelectedIndex = 0
        If ComboBox3.Items.Count > 0 Then ComboBox3.SelectedIndex = 0
        If ComboBox4.Items.Count > 0 Then ComboBox4.SelectedIndex = 0
        If ComboBox5.Items.Count > 0 Then ComboBox5.SelectedIndex = 0
        If ComboBox6.Items.Count > 0 Then ComboBox6.SelectedIndex = 0
        If ComboBox7.Items.Count > 0 Then ComboBox7.SelectedIndex = 0
        If ComboBox8.Items.Count > 0 Then ComboBox8.SelectedIndex = 0
        If ComboBox9.Items.Count > 0 Then ComboBox9.SelectedIndex = 0
        TextBox1.Text = ""
        TextBox2.Text = ""
        TextBox3.Text = ""
        TextBox4.Text = ""
    End Sub

    Private Sub uploadalbum_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' The fields are cleared only when the form is not opened for editing, so edits keep the
        ' values loaded into the controls.
        If startedit = False Then
            Call resetfields()
        End If
    End Sub

    ''' <summary>
    ''' Runs on the BackgroundWorker. arg(0) picks the action. For "sftp", arg(1) is passed to
    ''' upload and arg(2) chooses queueing (True) over uploading now (False).
    ''' </summary>
    Private Sub bg_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bg.DoWork
        Dim arg As ArrayList = e.Argument
        Dim fn As String
        Dim qstring As String
        Select Case arg(0)
            Case "sftp"
                curract = "sftp"
                ' An abort requested before this run starts cancels both the worker and the
                ' transfer. The flag is reset so the next run can proceed.
                If abort = True Then
                    bg.CancelAsync()
                    sftp.Cancel()
                    e.Cancel = True
                    abort = False
                    MsgBox("Upload aborted! Please click on 'Upload Track(s)' button to resume.", MsgBoxStyle.Exclamation)
                    Exit Sub
                End If
                fromfile = grid(6, 0).Value

                ' Untagged rows (column 7 = -1) keep their current name minus any leading
                ' "digits-" prefix, renumbered from column 0. For example, "07-Intro.mp3" in row
                ' "03" becomes basedir/03-Intro.mp3. Tagged rows are named track-tag3-tag4-tag5
                ' plus the source file's extension.
                If grid(7, 0).Value = -1 Then
                    fn = Regex.Replace(grid(1, 0).Value, "^[0-9]+-", "")
                    tofile = basedir & "/" & grid(0, 0).Value & "-" & fn
                Else
                    tofile = basedir & "/" & grid(0, 0).Value & "-" & grid(3, 0).Value & "-" & grid(4, 0).Value & "-" & grid(5, 0).Value & IO.Path.GetExtension(grid(6, 0).Value)
                End If

                If arg(2) = False Then
                    Call upload(arg(1), fromfile, tofile)
                    ' A transfer that Abort cut ends the run cancelled, so the track stays first and
                    ' the resume sends it again.
                    If abort = True Then
                        e.Cancel = True
                        abort = False
                        MsgBox("Upload aborted! Please click on 'Upload Track(s)' button to resume.", MsgBoxStyle.Exclamation)
                        Exit Sub
                    End If
                    ' The progress value -1 is a signal, not a percentage. Only tagged rows get
                    ' their database entry through trackentry after the transfer; untagged rows
                    ' simply report success.
                    bg.ReportProgress(-1)
                    If grid(7, 0).Value > -1 Then
                        e.Result = trackentry(1, 0)
                    ElseIf grid(7, 0).Value = -1 Then
                        e.Result = True
                    End If
                Else
                    ' In scheduling mode nothing is sent. A line
                    ' "concert,track,source,target,refcolumn" ending in a carriage return is
                    ' appended to "<username>-scheduler" in the current directory, and the run
                    ' reports success.
                    qstring = conid & "," & grid(0, 0).Value & "," & fromfile & "," & tofile & "," & grid(7, 0).Value & vbCr
                    IO.File.AppendAllText(Environment.CurrentDirectory & "\" & My.Settings.username & "-scheduler", qstring)
                    e.Result = True
                End If

            Case "pop"
                ' "pop" only records the current action and does no work here.
                curract = "pop"
            Case Else
                MsgBox("No work!")
                Me.Refresh()
        End Select
    End Sub
End Class
