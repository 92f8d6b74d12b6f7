' Jobs 9 and 17 to 20 of shared/JOBS.md: edit, delete, mail text and the Krithi Browser.
Imports System.IO

Public Module EditTests
    ''' <summary>
    ''' Files on the server at the loopback host lie in this account's home, so the checks read them
    ''' directly.
    ''' </summary>
    Private ReadOnly folder As String = "/home/" & User & "/edit_test"

    ''' <summary>
    ''' The concert C0005 of the setup's account in ./edit_test: two tagged tracks, one of them an
    ''' .ogg, and an untagged one.
    ''' </summary>
    Private Sub ConcertOnServer()
        Dim ssh As New Tamir.SharpSsh.SshStream("127.0.0.1", User, Password)
        ' Each name is track, krithi, ragam and composer joined by "-", except 03-two.flac;
        ' notes.txt is no audio file, so the track list must skip it and a delete must keep it.
        ' The && chain makes a failing step throw.
        ssh.Write("rm -rf edit_test && mkdir edit_test && cd edit_test && head -c 1000 /dev/zero > '01-Nidhi Chala Sukhama-Kalyani-Thyagaraja.mp3' && head -c 1000 /dev/zero > '02-Chakkani Raja-Kharaharapriya-Thyagaraja.ogg' && head -c 1000 /dev/zero > 03-two.flac && echo notes > notes.txt")
        Sql("DELETE FROM albums WHERE UPLOADER = @0", User)
        Sql("DELETE FROM tracks WHERE UPLOADER = @0", User)
        ' Each field is set so that EditLoadsEveryFieldOfTheConcert can find it on the form; the
        ' address ends in edit_test, the folder the form must show.
        Sql("INSERT INTO albums (UPLOADER, CONCERT_ID, CONCERT_TYPE, CONCERT_CATEGORY, VENUE, DESCRIPTION, CONCERT_DATE, MAIN_ARTIST1, VIOLIN, OTHER, ALBUM_URL, MEDIA, DT_ADDED) " &
            "VALUES (@0, 'C0005', 'Carnatic', 'Vocal', 'Music Hall', 'Evening concert', '12/01/2026', 'Artist One', 'Sample Violinist', 'Tambura', @1, 'A', '2026-12-01')",
            User, "http://www.concertarchive.example/" & User & "/edit_test")
        ' Two track rows for C0005 that the removal and delete tests expect to vanish.
        Sql("INSERT INTO tracks VALUES ('C0005', @0, 1, 1), ('C0005', @0, 3, 2)", User)
    End Sub

    ''' <summary>
    ''' Selects the concert in the browser and clicks Edit.
    ''' </summary>
    Private Function EditConcert() As Global.Ralsanex.uploadalbum
        OpenBrowser()
        ' Column 1 holds the concert id; First throws if C0005 is missing from the grid.
        Forms.browser.grid.CurrentCell = Forms.browser.grid.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells(1).Value = "C0005").Cells(1)
        Forms.browser.Button1.PerformClick()
        WaitFor("the concert loaded", Function() Forms.uploadalbum.Label16.Text = "Concert ID: C0005")
        ' The form's own timer titles it, and hides the browser, shortly after it loads.
        WaitFor("the editing title", Function() Forms.uploadalbum.Text = "Editing concert - Concert ID: C0005 - Ralsanex Uploader")
        Return Forms.uploadalbum
    End Function

    ''' <summary>
    ''' Update / Continue with nothing changed, answering Yes to editing the track list.
    ''' </summary>
    Private Function TrackList() As Global.Ralsanex.uploadalbum
        Dim up = EditConcert()
        ' The Yes is queued before the click that asks whether to edit the track list.
        Answers.Enqueue(MsgBoxResult.Yes)
        up.Button11.PerformClick()
        ' Three rows: the three audio files, without notes.txt.
        WaitFor("the track list", Function() up.grid.RowCount = 3)
        Return up
    End Function

    Public Sub EditLoadsEveryFieldOfTheConcert()
        Sql("DELETE FROM albums WHERE UPLOADER = @0", User)
        OpenBrowser()
        Forms.browser.Button1.PerformClick()
        ' With no albums nothing is selected, so Edit only asks for a selection.
        WaitForDialog("Select a concert and then click on edit button")
        ConcertOnServer()
        Dim up = EditConcert()
        Check(up.ComboBox1.SelectedItem = "Carnatic" AndAlso up.ComboBox2.SelectedItem = "Vocal" AndAlso up.ComboBox3.SelectedItem = "Artist One" AndAlso up.ComboBox5.SelectedItem = "Sample Violinist", "the lists' values")
        Check(up.TextBox1.Text = "Music Hall" AndAlso up.TextBox2.Text = "Evening concert" AndAlso up.TextBox3.Text = "Tambura" AndAlso up.DateTimePicker1.Value = New Date(2026, 12, 1) AndAlso Not up.CheckBox1.Checked AndAlso up.DateTimePicker1.Enabled, "the text fields and date, Unknown unticked")
        ' The Upload Folder is the album address's last segment, prefixed with "./".
        Check(up.TextBox4.Text = "./edit_test", "the Upload Folder from the album's address")
        ' Update is ready, the first button is shut, and the browser is hidden while editing.
        Check(up.Button11.Enabled AndAlso Not up.Button1.Enabled AndAlso Not Forms.browser.Visible, "the form ready to update")
    End Sub

    Public Sub UpdateSavesOnlyTheChangedFieldsAfterItsConfirmation()
        ConcertOnServer()
        Dim up = EditConcert()
        up.TextBox1.Text = "New Hall"
        ' Index 0 must give back the violinist as loaded, since the checks below expect no VIOLIN
        ' change.
        up.ComboBox5.SelectedIndex = 0
        ' No declines the change confirmation, so nothing may be saved.
        Answers.Enqueue(MsgBoxResult.No)
        up.Button11.PerformClick()
        WaitForDialog("You are about to change the following details")
        Check(Sql("SELECT VENUE FROM albums WHERE CONCERT_ID = 'C0005'") = "Music Hall", "nothing saved when declined")
        ' Cleared so that Shown(0) is the next confirmation.
        Shown.Clear()
        Answers.Enqueue(MsgBoxResult.Yes)
        ' Yes confirms the change and No declines editing the track list, so the form closes back
        ' to the browser.
        Answers.Enqueue(MsgBoxResult.No)
        up.Button11.PerformClick()
        WaitFor("the concert browser", Function() Forms.browser.Visible AndAlso Not up.Visible)
        ' The confirmation lists only fields whose values changed, as NAME = value.
        Check(Shown(0).Contains("VENUE = New Hall") AndAlso Not Shown(0).Contains("VIOLIN") AndAlso Not Shown(0).Contains("CONCERT_TYPE"), "only the venue in the confirmation")
        Check(Sql("SELECT CONCAT_WS('|', VENUE, VIOLIN, DESCRIPTION) FROM albums WHERE CONCERT_ID = 'C0005'") = "New Hall|Sample Violinist|Evening concert", "only the venue saved")
    End Sub

    Public Sub TrackListShowsTheServerFilesWithTheirTagsAndUpdateTrackReTags()
        ConcertOnServer()
        Dim up = TrackList()
        ' Column 1 is the file's state, 2 its name and 3 the krithi read from the name.
        Check(up.grid(2, 0).Value = "01-Nidhi Chala Sukhama-Kalyani-Thyagaraja.mp3" AndAlso up.grid(1, 0).Value = "--File exists (tagged)--" AndAlso up.grid(3, 0).Value = "Nidhi Chala Sukhama", "the tagged file with its krithi")
        Check(up.grid(2, 1).Value = "02-Chakkani Raja-Kharaharapriya-Thyagaraja.ogg" AndAlso up.grid(3, 1).Value = "Chakkani Raja", "the tagged .ogg file with its krithi")
        ' A name without the dashed parts gets no tag.
        Check(up.grid(2, 2).Value = "03-two.flac" AndAlso up.grid(1, 2).Value = "--File exists (untagged)--" AndAlso up.grid(3, 2).Value = "--No tag--", "the untagged file; no other file listed")
        up.grid.CurrentCell = up.grid(0, 2)
        up.Button13.PerformClick()
        ' Choosing the composer fills the ragam list with that composer's ragams, which the next
        ' check relies on.
        up.ComboBox11.SelectedItem = "Muthuswami Dikshitar"
        Check(up.ComboBox12.Items.Contains("Hamsadhwani"), "the first composer's ragams")
        up.ComboBox12.SelectedItem = "Hamsadhwani"
        up.ComboBox13.SelectedItem = "Vatapi Ganapatim"
        ' The Yes answers the question about refreshing the selected track.
        Answers.Enqueue(MsgBoxResult.Yes)
        up.Button5.PerformClick()
        WaitForDialog("Do you wish to Refresh the selected track")
        ' The track number and the extension stay, and krithi, ragam and composer replace the rest
        ' of the name.
        Check(File.Exists(folder & "/03-Vatapi Ganapatim-Hamsadhwani-Muthuswami Dikshitar.flac") AndAlso Not File.Exists(folder & "/03-two.flac"), "the file renamed on the server")
        ' Ref no 4 is the song of the krithi list line "4-Muthuswami Dikshitar-Hamsadhwani-Vatapi
        ' Ganapatim".
        Check(Sql("SELECT REF_NO FROM tracks WHERE CONCERT_ID = 'C0005' AND TRACK_NO = 3") = 4, "the track row of the chosen krithi")
        ' A track added after the re-tag is tagged as in a new concert and sent with its row.
        UploadTests.PickTracks(up, New Dictionary(Of String, Integer) From {{"four.mp3", 1000}})
        ' The added file becomes the fourth row, index 3, and so track 04.
        up.grid.CurrentCell = up.grid(0, 3)
        Check(up.ComboBox11.Enabled AndAlso up.ComboBox12.Enabled AndAlso up.ComboBox13.Enabled AndAlso up.Button5.Enabled, "the lists and Set open for the new track")
        up.ComboBox11.SelectedItem = "Thyagaraja"
        up.ComboBox12.SelectedItem = "Kalyani"
        up.ComboBox13.SelectedItem = "Nidhi Chala Sukhama"
        up.Button5.PerformClick()
        Answers.Enqueue(MsgBoxResult.Yes)
        up.uploadnow.PerformClick()
        WaitForDialog("File(s) successfully uploaded in the server!")
        ' One track row for track 4 shows that the new file's row was written only once.
        Check(File.Exists(folder & "/04-Nidhi Chala Sukhama-Kalyani-Thyagaraja.mp3") AndAlso Sql("SELECT COUNT(*) FROM tracks WHERE CONCERT_ID = 'C0005' AND TRACK_NO = 4") = 1, "the new track sent under its tags, with one track row")
    End Sub

    Public Sub RenameAndRemoveWorkOnServerFiles()
        ConcertOnServer()
        Dim up = TrackList()
        up.Button13.PerformClick()
        ' Column 1 of row 2 is the untagged file's state cell.
        ClickCell(up.grid, 1, 2)
        ' An empty answer is what the input box gives on Cancel.
        Answers.Enqueue("")
        up.Button15.PerformClick()
        Check(Not Shown.Any(Function(s) s.Contains("Are you sure you want to rename")) AndAlso File.Exists(folder & "/03-two.flac"), "Cancel renaming nothing")
        Answers.Enqueue("Ragam Tanam")
        Answers.Enqueue(MsgBoxResult.Yes)
        up.Button15.PerformClick()
        ' Spaces in the new name become underscores, and the track number and extension stay.
        WaitFor("the renamed file", Function() File.Exists(folder & "/03-Ragam_Tanam.flac"))
        ' The renamed file first, then the first row of two, then the only remaining row.
        For Each row In {2, 0, 0}
            up.grid.CurrentCell = up.grid(0, row)
            ' Every removal asks first, so one Yes is queued for each.
            Answers.Enqueue(MsgBoxResult.Yes)
            up.Button3.PerformClick()
        Next
        Check(Shown.Where(Function(s) s.Contains("already exist in the server")).Count() = 3, "each removal asked")
        ' The audio files go, and notes.txt, which was never listed, stays.
        Check(Directory.GetFiles(folder).Select(Function(f) Path.GetFileName(f)).SequenceEqual({"notes.txt"}) AndAlso up.grid.RowCount = 0, "the files removed from the server and the list")
        Check(Sql("SELECT COUNT(*) FROM tracks WHERE CONCERT_ID = 'C0005'") = 0, "their track rows removed")
    End Sub

    Public Sub MailTextIsShownAndSaved()
        ConcertOnServer()
        Dim up = TrackList()
        ' A file left by an earlier run is deleted first, so the save has to happen during this
        ' run.
        Dim saved As String = Path.Combine(Path.GetTempPath(), "C0005-mail.txt")
        File.Delete(saved)
        Dim text As String = ""
        ' The handler runs while the mail dialog is open and keeps its text for the checks after
        ' the click.
        WhenShown("Dialog3") =
            Sub(f)
                Dim mail = CType(f, Global.Ralsanex.Dialog3)
                text = mail.TextBox1.Text
                ' The file name is the concert id and the main artist joined by "-".
                Check(mail.fname = "C0005-Artist One", "the file named after the concert")
                WhenShown("DialogForm") =
                    Sub(d)
                        ' The save dialog's owner field holds the dialog, whose file name box and
                        ' save button are reached by their field names.
                        Dim dialog = FieldOf(d, "owner")
                        CType(FieldOf(dialog, "fileNameComboBox"), ComboBox).Text = saved
                        CType(FieldOf(dialog, "openSaveButton"), Button).PerformClick()
                    End Sub
                ' Clicked after this action ends, so that the save dialog gets its own action.
                mail.BeginInvoke(Sub()
                                     mail.Button1.PerformClick()
                                     mail.Button2.PerformClick()
                                 End Sub)
            End Sub
        up.Button10.PerformClick()
        ' The concert date is written in the long date form and ends its line with CR LF.
        Check(text.Contains("http://www.concertarchive.example/" & User & "/edit_test/") AndAlso text.Contains("Concert ID: C0005") AndAlso text.Contains("Venue: Music Hall") AndAlso text.Contains("Concert Date: " & New Date(2026, 12, 1).ToLongDateString & vbCrLf), "the concert's details")
        ' A track line is its two-digit number, a dot and the krithi, then the ragam and composer
        ' on the next line.
        Check(text.Contains("01. Nidhi Chala Sukhama" & vbCrLf & "Ragam: Kalyani, Composer: Thyagaraja"), "the tagged track")
        ' The saved file must hold exactly the text the dialog showed.
        Check(File.ReadAllText(saved) = text, "the text saved")
    End Sub

    Public Sub KrithiBrowserFindsAKrithi()
        ConcertOnServer()
        Dim up = TrackList()
        Dim found As String() = Nothing
        WhenShown("Dialog1") =
            Sub(f)
                Dim krithis = CType(f, Global.Ralsanex.Dialog1)
                krithis.TextBox1.Text = "chakkani"
                krithis.Button1.PerformClick()
                ' Each result row becomes its cells' values joined by "|".
                found = (From r As DataGridViewRow In krithis.grid.Rows Select String.Join("|", r.Cells.Cast(Of DataGridViewCell).Select(Function(c) CStr(c.Value)))).ToArray()
                krithis.Button2.PerformClick()
            End Sub
        up.Button13.PerformClick()
        up.Button17.PerformClick()
        ' One match, with the ref no in the last column.
        Check(found.SequenceEqual({"Chakkani Raja|Kharaharapriya|Thyagaraja|3"}), "the krithi with its ragam, composer and ref no")
    End Sub

    Public Sub DeleteRemovesTheAudioFilesTheRowsAndTheGridRow()
        ConcertOnServer()
        ' C0006 shares the folder but has no track rows.
        Sql("INSERT INTO albums (UPLOADER, CONCERT_ID, ALBUM_URL, DT_ADDED) VALUES (@0, 'C0006', @1, '2026-11-30')", User, "http://www.concertarchive.example/" & User & "/edit_test")
        OpenBrowser()
        Dim browser = Forms.browser
        Dim delete = Sub(concert As String, outcome As String)
                         browser.grid.CurrentCell = browser.grid.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells(1).Value = concert).Cells(1)
                         Answers.Enqueue(MsgBoxResult.Yes)
                         browser.Button4.PerformClick()
                         ' Button4 is back on once the delete has run, so the status can then be
                         ' read.
                         WaitFor("the delete to end", Function() browser.Button4.Enabled)
                         ' The status begins with the outcome followed by the concert id.
                         Check(browser.status.Text.StartsWith(outcome & concert), outcome & concert & ", not: " & browser.status.Text)
                     End Sub
        ' A server that can't be reached: nothing deleted.
        SetFieldOf(browser, "host", "127.0.0.2")
        delete("C0005", "An error occured while trying to delete the Concert ID: ")
        ' Four files, two track rows and two grid rows, as before the failed try.
        Check(Directory.GetFiles(folder).Length = 4 AndAlso Sql("SELECT COUNT(*) FROM tracks WHERE UPLOADER = @0", User) = 2 AndAlso browser.grid.RowCount = 2, "nothing deleted")
        SetFieldOf(browser, "host", "127.0.0.1")
        delete("C0005", "Successfully deleted the Concert ID: ")
        ' Only the audio files are deleted; notes.txt stays in the folder.
        Check(Directory.GetFiles(folder).Select(Function(f) Path.GetFileName(f)).SequenceEqual({"notes.txt"}), "only the audio files removed")
        ' A concert with no track rows.
        delete("C0006", "Successfully deleted the Concert ID: ")
        Check(Sql("SELECT COUNT(*) FROM albums WHERE UPLOADER = @0", User) = 0 AndAlso Sql("SELECT COUNT(*) FROM tracks WHERE UPLOADER = @0", User) = 0, "the album and track rows removed")
        Check(browser.grid.RowCount = 0, "the grid rows removed")
        ' With the grid empty no concert is selected, so Delete only asks for one.
        browser.Button4.PerformClick()
        WaitForDialog("Select a concert and then click on delete button")
    End Sub
End Module
