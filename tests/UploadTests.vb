' Jobs 11 to 16 of shared/JOBS.md: the upload form, its folder viewer and its tracks.
Imports System.IO

Public Module UploadTests
    ''' <summary>
    ''' File and Directory read this path directly, so these tests need the SSH server on this same
    ''' machine.
    ''' </summary>
    Private ReadOnly home As String = "/home/" & User

    ''' <summary>
    ''' Opens the upload form from the concert browser, the setup's account holding one Carnatic
    ''' concert so that the lists hold its values.
    ''' </summary>
    Private Function OpenUploadForm() As Global.Ralsanex.uploadalbum
        ' Each test starts with the single album C0001 of this account and no tracks; the next
        ' concert it adds is therefore expected as C0002.
        Sql("DELETE FROM albums WHERE UPLOADER = @0", User)
        Sql("DELETE FROM tracks WHERE UPLOADER = @0", User)
        Sql("INSERT INTO albums (UPLOADER, CONCERT_ID, CONCERT_TYPE, CONCERT_CATEGORY, MAIN_ARTIST1, DT_ADDED) VALUES (@0, 'C0001', 'Carnatic', 'Vocal', 'Artist One', '2026-12-01')", User)
        OpenBrowser()
        Forms.browser.Button2.PerformClick()
        WaitFor("the upload form", Function() Forms.uploadalbum.Visible)
        Return Forms.uploadalbum
    End Function

    ''' <summary>
    ''' Fills the mandatory fields and adds the concert, answering Yes to adding its tracks.
    ''' </summary>
    Private Sub AddConcert(ByVal up As Global.Ralsanex.uploadalbum, ByVal folder As String, Optional ByVal artist As Boolean = True)
        up.ComboBox1.SelectedItem = "Carnatic"
        up.ComboBox2.SelectedItem = "Vocal"
        If artist Then up.ComboBox3.SelectedItem = "Artist One"
        up.TextBox4.Text = folder
        ' The Yes is queued before the click because the click can open a modal message box, which
        ' the Watcher timer answers from the queue.
        Answers.Enqueue(MsgBoxResult.Yes)
        up.Button1.PerformClick()
        WaitForDialog("Album successfully added!")
    End Sub

    ''' <summary>
    ''' A folder of the account on the server, made empty, made by the account itself.
    ''' </summary>
    Private Sub ServerFolder(ByVal name As String)
        ' The shell runs as the account, so the folder belongs to it; the path is relative to the
        ' shell's start folder, which the file checks take to be home. With &&, mkdir runs only if
        ' rm succeeds, and rm -rf also succeeds when the folder is missing.
        Dim ssh As New Tamir.SharpSsh.SshStream("127.0.0.1", User, Password)
        ssh.Write("rm -rf '" & name & "' && mkdir '" & name & "'")
    End Sub

    Public Sub UploadNewConcertOpensEmptyWithTheLocalLists()
        Dim up = OpenUploadForm()
        Check(Not Forms.browser.Visible AndAlso up.Button1.Enabled AndAlso Not up.GroupBox2.Enabled, "the form ready to add a concert")
        Check(up.ComboBox1.SelectedIndex = 0 AndAlso CStr(up.ComboBox1.SelectedItem).StartsWith("--Select") AndAlso up.ComboBox1.Items.Contains("Carnatic"), "the types from the db folder, none chosen")
        ' Index 1 is the "--Unavailable in list--" entry, which
        ' NewArtistIsFilteredAndAddedToItsList selects to type a name that is not in the list.
        Check(up.ComboBox3.Items(1) = "--Unavailable in list--" AndAlso up.ComboBox3.Items.Contains("Artist One"), "the artists from the db folder")
        Check(up.TextBox4.Text = "" AndAlso up.TextBox1.Text = "", "empty fields")
    End Sub

    Public Sub AddConcertChecksTheMandatoryFieldsThenStoresTheAlbum()
        Dim up = OpenUploadForm()
        ' Each click with one more field filled must bring the next message in the order type,
        ' category, artist, folder; with no answers queued, each box is closed with OK.
        up.Button1.PerformClick()
        WaitForDialog("Please select the Concert Type. It is mandatory.")
        up.ComboBox1.SelectedItem = "Carnatic"
        up.Button1.PerformClick()
        WaitForDialog("Please select the Concert Category. It is mandatory.")
        up.ComboBox2.SelectedItem = "Vocal"
        up.Button1.PerformClick()
        WaitForDialog("Please select the Main Artist 1. It is mandatory.")
        up.ComboBox3.SelectedItem = "Artist One"
        up.Button1.PerformClick()
        WaitForDialog("Please select the folder in which you want to upload. It is mandatory.")
        ' The count is still 1, the C0001 row from OpenUploadForm, so no failed click stored an
        ' album.
        Check(Sql("SELECT COUNT(*) FROM albums WHERE UPLOADER = @0", User) = 1, "no album stored yet")
        ' The apostrophe in the venue must survive into the stored row checked below.
        up.TextBox1.Text = "Rasika's Hall"
        AddConcert(up, "./concertone")
        Check(up.Label16.Text = "Concert ID: C0002", "the next concert ID of this uploader")
        ' CONCAT_WS joins the stored columns with "|", so one string comparison checks the whole
        ' row.
        Check(Sql("SELECT CONCAT_WS('|', CONCERT_TYPE, CONCERT_CATEGORY, VENUE, MAIN_ARTIST1, ALBUM_URL, USER) FROM albums WHERE UPLOADER = @0 AND CONCERT_ID = 'C0002'", User) =
              "Carnatic|Vocal|Rasika's Hall|Artist One|http://www.concertarchive.example/" & User & "/concertone|Demo User", "the album row")
        Check(up.GroupBox2.Enabled AndAlso Not up.GroupBox1.Enabled, "the track list open")
    End Sub

    Public Sub NewArtistIsFilteredAndAddedToItsList()
        Dim up = OpenUploadForm()
        up.ComboBox1.SelectedItem = "Carnatic"
        up.ComboBox2.SelectedItem = "Vocal"
        ' The answers are taken in the order the dialogs appear: OK for the first message box,
        ' then "Artist One" for the input box, a name already in the list and so refused.
        up.ComboBox3.SelectedIndex = 1
        Answers.Enqueue(MsgBoxResult.Ok)
        Answers.Enqueue("Artist One")
        up.Button1.PerformClick()
        WaitForDialog("The artist name Artist One already exists!!!")
        ' The last dialog must be the request for a 'Main Artist 1' name. Button1 must still be
        ' enabled and the count still 1.
        Check(Shown.Last().Contains("'Main Artist 1' name must be specified") AndAlso up.Button1.Enabled AndAlso Sql("SELECT COUNT(*) FROM albums WHERE UPLOADER = @0", User) = 1, "a name of the list refused, nothing stored")
        up.ComboBox4.SelectedIndex = 1
        Answers.Enqueue(MsgBoxResult.Ok)
        ' The Watcher dequeues a String for an input box and a MsgBoxResult for a message box, so
        ' this list must match the dialogs exactly, one by one; AddConcert then adds its own Yes.
        Answers.Enqueue("J.S.  Bach-")
        Answers.Enqueue(MsgBoxResult.Yes)
        Answers.Enqueue("Second Artist")
        Answers.Enqueue(MsgBoxResult.Yes)
        Answers.Enqueue(MsgBoxResult.Ok)
        AddConcert(up, "./concertone", False)
        Check(Shown.Any(Function(s) s.Contains("NOTE: You are about to enter a new artist name")), "the guidelines shown")
        ' "J.S.  Bach-" is expected back as "JS Bach": the dots and the trailing hyphen dropped
        ' and the double space made single.
        Check(Sql("SELECT CONCAT_WS('|', MAIN_ARTIST1, MAIN_ARTIST2) FROM albums WHERE UPLOADER = @0 AND CONCERT_ID = 'C0002'", User) = "JS Bach|Second Artist", "the filtered names stored")
        Check(up.ComboBox3.Items.Contains("JS Bach"), "the name in the list")
        ' Second Artist was given for ComboBox4, yet the test expects it in the main_artist1 file
        ' too.
        Dim lines As String() = File.ReadAllLines(Global.Ralsanex.waitform.listfile("main_artist1"))
        Check(lines.Contains("JS Bach") AndAlso lines.Contains("Second Artist"), "each name a line of its local list file")
    End Sub

    ''' <summary>
    ''' Double-clicks the folder of that name under the home folder with the mouse, through X.
    ''' </summary>
    Private Function DoubleClick(ByVal tree As TreeView, ByVal name As String) As TreeNode
        ' The search covers only the children of the root node (home); First throws if no child
        ' has that name.
        Dim node As TreeNode = tree.Nodes(0).Nodes.Cast(Of TreeNode).First(Function(n) n.Text = name)
        ' The node's centre is converted to screen coordinates because xdotool moves the real
        ' pointer on the X display.
        Dim p As Point = tree.PointToScreen(New Point(node.Bounds.X + node.Bounds.Width \ 2, node.Bounds.Y + node.Bounds.Height \ 2))
        ' Two clicks of button 1, 100 ms apart, make a real double-click that goes through the
        ' tree's own mouse handling.
        AppTests.Xdotool("mousemove " & p.X & " " & p.Y & " click --repeat 2 --delay 100 1")
        Return node
    End Function

    Public Sub FolderViewerListsMakesAFolderAndPutsItIntoUploadFolder()
        Dim ssh As New Tamir.SharpSsh.SshStream("127.0.0.1", User, Password)
        ' chmod -f 700 first lets rm remove a locked folder left by an earlier run; then listed
        ' gets one child, sub, and locked gets mode 000, so listing it must fail.
        ssh.Write("chmod -f 700 locked; rm -rf listed locked New_Folder && mkdir -p listed/sub locked && chmod 000 locked")
        Dim up = OpenUploadForm()
        Settings.host = "127.0.0.2"
        Forms.folders = Nothing
        Try
            ' WaitFor keeps the viewer's messages flowing for three seconds, then the viewer is
            ' closed; the check below wants exactly one dialog from that time.
            WhenShown("folders") =
                Sub(f)
                    Dim deadline As Date = Now.AddSeconds(3)
                    WaitFor("a while", Function() Now > deadline)
                    f.Close()
                End Sub
            ' Button8 returns once the modal viewer has been closed by the action.
            up.Button8.PerformClick()
            Check(Shown.Count = 1, "an unreachable server's reason shown once: " & String.Join(" | ", Shown))
        Finally
            Settings.host = "127.0.0.1"
            ' Clearing Forms.folders again makes the second Button8 click build a new viewer
            ' rather than reuse this one.
            Forms.folders = Nothing
        End Try
        WhenShown("folders") =
            Sub(f)
                Dim viewer = CType(f, Global.Ralsanex.folders)
                ' The root's children include listed once the home folder has been read from the
                ' server.
                WaitFor("the server folders", Function() viewer.tree.Nodes.Count > 0 AndAlso viewer.tree.Nodes(0).Nodes.Cast(Of TreeNode).Any(Function(n) n.Text = "listed"))
                DoubleClick(viewer.tree, "locked")
                WaitForDialog("Permission denied")
                Dim listed As TreeNode = DoubleClick(viewer.tree, "listed")
                ' Expanding listed must still work after locked failed: it must show exactly one
                ' child, sub.
                WaitFor("a folder listed after one that could not be", Function() listed.Nodes.Count = 1 AndAlso listed.Nodes(0).Text = "sub")
                viewer.tree.SelectedNode = viewer.tree.Nodes(0)
                ' The root is selected as the parent; "New  Folder", with two spaces, is expected
                ' back as New_Folder, the spaces made one underscore.
                Answers.Enqueue("New  Folder")
                viewer.Button2.PerformClick()
                WaitFor("the new folder", Function() viewer.tree.SelectedNode IsNot Nothing AndAlso viewer.tree.SelectedNode.Text = "New_Folder")
                viewer.Button1.PerformClick()
            End Sub
        up.Button8.PerformClick()
        Check(Directory.Exists(home & "/New_Folder"), "the folder made on the server")
        Check(up.TextBox4.Text = "./New_Folder", "the folder put into Upload Folder")
    End Sub

    Public Sub TracksAreCheckedTaggedAndUploaded()
        Dim up = AddTracks("upload_test", New Dictionary(Of String, Integer) From {{"one.mp3", 100000}, {"two.flac", 100000}, {"notes.txt", 100000}})
        Check(Shown.Any(Function(s) s.Contains("The file notes.txt is not an acceptable file type")), "the text file refused")
        ' From these checks, column 1 holds the file name, 2 the status, 3 the tag and 7 the ref
        ' no.
        Check(up.grid.RowCount = 2 AndAlso up.grid(1, 0).Value = "one.mp3" AndAlso up.grid(2, 1).Value = "--To be uploaded--", "the two tracks listed")
        up.grid.CurrentCell = up.grid(0, 0)
        up.ComboBox11.SelectedItem = "Thyagaraja"
        up.ComboBox12.SelectedItem = "Kalyani"
        up.ComboBox13.SelectedItem = "Nidhi Chala Sukhama"
        ' Button5 must set the current row's ref no to 1 and its tag to the chosen ComboBox13
        ' item.
        up.Button5.PerformClick()
        Check(CStr(up.grid(7, 0).Value) = "1" AndAlso up.grid(3, 0).Value = "Nidhi Chala Sukhama", "the chosen krithi's ref no set")
        up.grid.CurrentCell = up.grid(0, 1)
        up.Button14.PerformClick()
        Check(up.grid(7, 1).Value = -1 AndAlso up.grid(3, 1).Value = "--No tag--", "the second track untagged")
        up.grid.CurrentCell = up.grid(0, 0)
        ' Button7 and Button6 move the current row opposite ways, so together they return the
        ' order; the check shows each ref no stayed with its track.
        up.Button7.PerformClick()
        up.Button6.PerformClick()
        Check(CStr(up.grid(7, 0).Value) = "1" AndAlso up.grid(7, 1).Value = -1 AndAlso up.grid(1, 1).Value = "two.flac", "the ref nos moved down and up with their tracks")
        ' The form keeps its own host field, so changing Settings.host would not reach it; the
        ' field is set directly, then put back.
        SetFieldOf(up, "host", "127.0.0.2")
        up.uploadnow.PerformClick()
        WaitForDialog("An error occured while trying to connect to the server.")
        SetFieldOf(up, "host", "127.0.0.1")
        Check(Not up.bg.IsBusy AndAlso up.Button4.Text = "Up&load Track(s)" AndAlso up.grid.RowCount = 2, "no upload without a connection")
        Answers.Enqueue(MsgBoxResult.Yes)
        up.uploadnow.PerformClick()
        WaitForDialog("File(s) successfully uploaded in the server!")
        ' A tagged track is renamed number-krithi-raga-composer with its extension kept; the
        ' untagged one keeps its name behind its number.
        Check(File.Exists(home & "/upload_test/01-Nidhi Chala Sukhama-Kalyani-Thyagaraja.mp3") AndAlso File.Exists(home & "/upload_test/02-two.flac"), "the files on the server under their new names")
        ' ExecuteScalar gives the first row's value, expected as concert C0002, ref no 1, track 1.
        Check(Sql("SELECT CONCAT_WS('|', CONCERT_ID, REF_NO, TRACK_NO) FROM tracks WHERE UPLOADER = @0", User) = "C0002|1|1", "the tagged track's row")
        Shown.Clear()
        PickTracks(up, New Dictionary(Of String, Integer) From {{"three.mp3", 1000}})
        up.grid.CurrentCell = up.grid(0, 0)
        up.Button14.PerformClick()
        ' Unlike the Yes of the first upload, this No must end with the concert browser visible
        ' again.
        Answers.Enqueue(MsgBoxResult.No)
        up.uploadnow.PerformClick()
        WaitForDialog("File(s) successfully uploaded in the server!")
        WaitFor("the concert browser", Function() Forms.browser.Visible)
        ' The numbers of this second batch start again at 01.
        Check(File.Exists(home & "/upload_test/01-three.mp3"), "the second upload of the form on the server")
    End Sub
    ''' <summary>
    ''' Adds a concert in the server folder and lists the local files through Add Track(s).
    ''' </summary>
    Private Function AddTracks(ByVal folder As String, ByVal sizes As Dictionary(Of String, Integer)) As Global.Ralsanex.uploadalbum
        ' Emptying the folder first means the file checks see only this test's uploads.
        ServerFolder(folder)
        Dim up = OpenUploadForm()
        AddConcert(up, "./" & folder)
        PickTracks(up, sizes)
        Return up
    End Function

    ''' <summary>
    ''' Makes the local files and picks them in the file dialog of Add Track(s).
    ''' </summary>
    Friend Sub PickTracks(ByVal up As Global.Ralsanex.uploadalbum, ByVal sizes As Dictionary(Of String, Integer))
        Dim local As String = Path.Combine(Path.GetTempPath(), "ralsanex-tracks")
        Directory.CreateDirectory(local)
        For Each track In sizes
            ' New Byte(n) {} has upper bound n, so each file is one byte longer than its value:
            ' 60000000 gives 60000001 bytes.
            File.WriteAllBytes(Path.Combine(local, track.Key), New Byte(track.Value) {})
        Next
        ' The action fills the file name box of the dialog reached through the form's private
        ' owner field with the quoted full paths, separated by spaces, then clicks the dialog's
        ' open button.
        WhenShown("DialogForm") =
            Sub(f)
                Dim dialog = FieldOf(f, "owner")
                CType(FieldOf(dialog, "fileNameComboBox"), ComboBox).Text = String.Join(" ", sizes.Keys.Select(Function(n) """" & Path.Combine(local, n) & """"))
                CType(FieldOf(dialog, "openSaveButton"), Button).PerformClick()
            End Sub
        ' Button2 returns after the action has picked the files and closed the dialog.
        up.Button2.PerformClick()
    End Sub

    Public Sub RenameAndRemoveWorkOnTracksNotYetUploaded()
        Dim up = AddTracks("rename_test", New Dictionary(Of String, Integer) From {{"one.mp3", 1000}, {"two.flac", 1000}, {"three.ogg", 1000}})
        up.grid.CurrentCell = up.grid(0, 0)
        up.Button3.PerformClick()
        ' The second check shows that removing a row not yet uploaded asks nothing about the
        ' server.
        Check(up.grid.RowCount = 2 AndAlso up.grid(1, 0).Value = "two.flac", "the first row removed")
        Check(Not Shown.Any(Function(s) s.Contains("already exist in the server")), "no question about a server file")
        up.grid.CurrentCell = up.grid(0, 0)
        up.Button14.PerformClick()
        up.Button14.PerformClick()
        up.grid.CurrentCell = up.grid(0, 1)
        Answers.Enqueue("Alapana")
        Answers.Enqueue(MsgBoxResult.Yes)
        up.Button15.PerformClick()
        ' Removing the first row leaves the later rows numbered 02 and 03, and the new name keeps
        ' 03 and the .ogg extension.
        Check(up.grid(1, 1).Value = "03-Alapana.ogg", "the new name with the old extension")
        Answers.Enqueue(MsgBoxResult.No)
        up.uploadnow.PerformClick()
        WaitForDialog("File(s) successfully uploaded in the server!")
        Check(Directory.GetFiles(home & "/rename_test").Select(Function(f) Path.GetFileName(f)).OrderBy(Function(f) f).SequenceEqual({"02-two.flac", "03-Alapana.ogg"}), "the files uploaded under their names")
    End Sub

    Public Sub AbortStopsTheUploadAfterAConfirmation()
        Dim up = AddTracks("abort_test", New Dictionary(Of String, Integer) From {{"big.mp3", 60000000}})
        up.grid.CurrentCell = up.grid(0, 0)
        up.Button14.PerformClick()
        ' The Yes is queued after the first click, so it answers the confirmation that the second
        ' click, made during the upload, brings.
        up.uploadnow.PerformClick()
        Answers.Enqueue(MsgBoxResult.Yes)
        up.uploadnow.PerformClick()
        WaitForDialog("Upload aborted!")
        WaitFor("the upload to stop", Function() Not up.bg.IsBusy)
        ' The file must be shorter than the whole 60000001 bytes.
        Check(New FileInfo(home & "/abort_test/01-big.mp3").Length < 60000001, "the big track stopped")
        Check(up.Button4.Text = "Up&load Track(s)" AndAlso up.grid.RowCount = 1 AndAlso Not Shown.Any(Function(s) s.Contains("successfully uploaded")), "the cut track kept to resume")
        ' The resume sends the cut track again, whole.
        Answers.Enqueue(MsgBoxResult.Yes)
        up.uploadnow.PerformClick()
        WaitForDialog("File(s) successfully uploaded in the server!")
        ' Over both runs the abort message must appear exactly once.
        Check(New FileInfo(home & "/abort_test/01-big.mp3").Length = 60000001 AndAlso Shown.Where(Function(s) s.Contains("Upload aborted!")).Count() = 1, "the whole track on the server")
    End Sub

    Public Sub ScheduleUploadAndViewSchedulerSayWorkInProgress()
        Dim up = AddTracks("schedule_test", New Dictionary(Of String, Integer) From {{"one.mp3", 1000}})
        up.scheduleupload.PerformClick()
        WaitForDialog("Work in progress")
        ' Clearing Shown makes the second wait need a new "Work in progress" box from Button12.
        Shown.Clear()
        up.Button12.PerformClick()
        WaitForDialog("Work in progress")
        ' Neither button may leave a file named after the account with "-scheduler" in the current
        ' folder.
        Check(Not File.Exists(Path.Combine(Environment.CurrentDirectory, User & "-scheduler")), "nothing queued")
    End Sub
End Module
