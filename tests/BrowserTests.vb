' Jobs 5 to 8 and 10 of shared/JOBS.md: the concert browser.
Imports System.IO

Public Module BrowserTests

    ''' <summary>
    ''' Gives the setup's account just these albums: id, type, category, main artist and folder.
    ''' </summary>
    Private Sub SetAlbums(ByVal ParamArray albums()() As String)
        ' Only this account's rows are replaced, so other uploaders' albums stay for the tests
        ' that need them.
        Sql("DELETE FROM albums WHERE UPLOADER = @0", User)
        For Each a In albums
            ' ALBUM_URL is the fixed base plus the account and the folder in a(4), and every album
            ' gets the same DT_ADDED.
            Sql("INSERT INTO albums (UPLOADER, CONCERT_ID, CONCERT_TYPE, CONCERT_CATEGORY, MAIN_ARTIST1, ALBUM_URL, DT_ADDED) VALUES (@0, @1, @2, @3, @4, @5, '2026-12-01')",
                User, a(0), a(1), a(2), a(3), "http://www.concertarchive.example/" & User & "/" & a(4))
        Next
    End Sub

    Private Function GridColumn(ByVal column As Integer) As String()
        ' Only visible rows count, in grid order, so rows that a search hides drop out of the
        ' result.
        Return (From r As DataGridViewRow In Forms.browser.grid.Rows Where r.Visible Select CStr(r.Cells(column).Value)).ToArray()
    End Function

    Public Sub LocalDatabaseUpdatesAtLoadAndFromTheMenu()
        ' The folder is taken from listfile, so it is exactly the db folder under the current
        ' directory that the update writes to.
        Dim db As String = Path.GetDirectoryName(Global.Ralsanex.waitform.listfile("kritilist"))
        If Directory.Exists(db) Then Directory.Delete(db, True)
        OpenBrowser()
        ' The update at load runs without its success message, so nothing is expected in Shown.
        Check(Not Shown.Any(), "no message at load")
        Check(File.ReadAllLines(Path.Combine(db, "violin")).Contains("Sample Violinist"), "the violin list from the albums column")
        ' The krithi line is REF_NO, COMPOSER, RAGAM and KRITI joined by "-", so this is the song
        ' with ref no 4.
        Check(File.ReadAllLines(Path.Combine(db, "kritilist")).Contains("4-Muthuswami Dikshitar-Hamsadhwani-Vatapi Ganapatim"), "the krithi list from the songs table")
        Directory.Delete(db, True)
        Forms.browser.ToolStripMenuItem1.PerformClick()
        WaitForDialog("Local database updated")
        ' All ten lists that the update downloads must be written again after the folder was
        ' deleted.
        For Each list In {"concert_type", "concert_category", "main_artist1", "main_artist2", "violin", "mrudangam", "ghatam", "kanjira", "morsing", "kritilist"}
            Check(File.Exists(Path.Combine(db, list)), "the list " & list)
        Next
        ' With the address on another port the download throws, and the completion handler shows
        ' the failure text instead of the success one.
        Settings.dbfile = "http://127.0.0.1:8086/member/database.php"
        Try
            Forms.browser.ToolStripMenuItem1.PerformClick()
            WaitForDialog("Unable to update the local database.")
        Finally
            ' Restoring the usual address keeps later tests' updates working even if the wait
            ' above fails.
            Settings.dbfile = "http://127.0.0.1:8085/member/database.php"
        End Try
    End Sub

    Public Sub ConcertListLoadsTheUploadersConcertsAndRefreshes()
        SetAlbums({"C0001", "Carnatic", "Vocal", "Artist One", "one"}, {"H0001", "Hindustani", "Instrumental", "Artist Two", "two"})
        ' Another uploader's concert must not reach this account's list.
        Sql("INSERT INTO albums (UPLOADER, CONCERT_ID, DT_ADDED) VALUES ('someoneelse', 'C0009', '2026-12-01')")
        Try
            OpenBrowser()
            ' Sorted before comparing, since the load order is checked only after the refresh.
            Check(GridColumn(1).OrderBy(Function(s) s).SequenceEqual({"C0001", "H0001"}), "this uploader's two concerts")
            ' Rows are numbered from 0001 with four digits.
            Check(GridColumn(0).OrderBy(Function(s) s).SequenceEqual({"0001", "0002"}), "the numbered rows")
            ' The address splits into the last segment, "one", in column 5 and the rest, with its
            ' trailing slash, in column 6.
            Check(GridColumn(5).Contains("one") AndAlso GridColumn(6).Contains("http://www.concertarchive.example/" & User & "/"), "the folder split from its address")
            ' A later DT_ADDED and an empty ALBUM_URL, added only after the list has loaded, so
            ' just Refresh can show it.
            Sql("INSERT INTO albums (UPLOADER, CONCERT_ID, ALBUM_URL, DT_ADDED) VALUES (@0, 'O0001', '', '2026-12-02')", User)
            Forms.browser.Button3.PerformClick()
            ' Both the count and the final status are awaited, so the checks run on a finished
            ' reload.
            WaitFor("the refreshed list", Function() Forms.browser.grid.RowCount = 3 AndAlso Forms.browser.status.Text = "Finished loading album list.")
            Check(GridColumn(1)(0) = "O0001" AndAlso GridColumn(5)(0) = "", "the newest first, a blank address giving no folder")
        Finally
            Sql("DELETE FROM albums WHERE UPLOADER = 'someoneelse'")
        End Try
    End Sub

    ''' <summary>
    ''' Clicks the middle of the control with the mouse, through X.
    ''' </summary>
    Private Sub ClickOn(ByVal control As Control)
        ' Integer halves of the size give the control's centre in its own coordinates, then in
        ' screen ones.
        Dim p As Point = control.PointToScreen(New Point(control.Width \ 2, control.Height \ 2))
        AppTests.Xdotool("mousemove " & p.X & " " & p.Y & " click 1")
    End Sub

    ''' <summary>
    ''' As a user searches: clicks into the search box, types the words, then presses Enter or
    ''' clicks Search. Mono's message loop hands a key to the focused control's PreProcessMessage,
    ''' which the tests' DoEvents skips, so Enter is given to it as that loop does.
    ''' </summary>
    Private Sub Search(ByVal words As String, Optional ByVal byButton As Boolean = False)
        Dim box = Forms.browser.TextBox1
        ClickOn(box)
        ' Clicking the box clears its placeholder text, so an empty, focused box shows the click
        ' took effect.
        WaitFor("the search box focused", Function() box.Focused AndAlso box.Text = "")
        ' The quotes keep words with spaces as one argument to xdotool.
        AppTests.Xdotool("type """ & words & """")
        WaitFor("the words typed", Function() box.Text = words)
        If byButton Then
            ClickOn(Forms.browser.Button6)
        Else
            ' &H100 is the Windows key-down message, carrying Enter as its key code.
            box.PreProcessMessage(Message.Create(box.Handle, &H100, New IntPtr(Keys.Enter), IntPtr.Zero))
        End If
    End Sub

    Public Sub SearchFindsInAllFieldsOrOneColumn()
        SetAlbums({"C0001", "Carnatic", "Vocal", "Artist One", "one"}, {"H0001", "Hindustani", "Instrumental", "Artist Two (Duo)", "two"})
        OpenBrowser()
        Dim browser = Forms.browser
        browser.searchcat.SelectedIndex = 0
        Search("artist TWO")
        ' Index 0 searches every field, and "artist TWO" must match "Artist Two (Duo)" regardless
        ' of case.
        WaitFor("a case-insensitive match in any field", Function() GridColumn(1).SequenceEqual({"H0001"}))
        browser.searchcat.SelectedIndex = 2
        Search("carnatic", True)
        WaitFor("a match in the Type column only", Function() GridColumn(1).SequenceEqual({"C0001"}))
        browser.searchcat.SelectedIndex = 4
        Search("(duo")
        ' The "(" must be taken as a plain character, not as part of a pattern.
        WaitFor("a bracket matched as it stands", Function() GridColumn(1).SequenceEqual({"H0001"}))
        ' "vocal" appears only in the category, not in the column chosen at index 4, so nothing is
        ' found.
        Search("vocal")
        WaitForDialog("Your search returned no matches")
        Check(browser.TextBox1.Text = "Search Box", "the placeholder back")
        ' A lone space counts as an empty search.
        Search(" ")
        WaitForDialog("Enter a value in the search box")
    End Sub

    ''' <summary>
    ''' With no desktop running, xdg-open hands the address to $BROWSER: a script that records it.
    ''' </summary>
    Public Sub FolderLinkOpensTheAlbumAddress()
        SetAlbums({"C0001", "Carnatic", "Vocal", "Artist One", "one"})
        Dim opener As String = Path.Combine(Path.GetTempPath(), "ralsanex-browser")
        Dim opened As String = opener & ".opened"
        ' A file left by an earlier run would otherwise pass the wait at once.
        File.Delete(opened)
        ' The script writes its first argument, the address it is handed, to the .opened file.
        File.WriteAllText(opener, "#!/bin/sh" & vbLf & "echo ""$1"" > '" & opened & "'" & vbLf)
        Process.Start(New ProcessStartInfo("chmod", "+x '" & opener & "'") With {.UseShellExecute = False}).WaitForExit()
        ' Set in this process, the variable is inherited by the program's xdg-open.
        Environment.SetEnvironmentVariable("BROWSER", opener)
        OpenBrowser()
        ClickCell(Forms.browser.grid, 5, 0)
        ' Non-empty text is awaited as well, since the file can exist before the echo has written
        ' it.
        WaitFor("the web browser to be given the address", Function() File.Exists(opened) AndAlso File.ReadAllText(opened).Trim() <> "")
        Check(File.ReadAllText(opened).Trim() = "http://www.concertarchive.example/" & User & "/one", "the album's address opened")
        Check(Forms.browser.Visible, "the concert browser still open")
    End Sub

    Public Sub ViewSchedulerSaysWorkInProgress()
        OpenBrowser()
        Forms.browser.ToolStripMenuItem2.PerformClick()
        WaitForDialog("Work in progress")
    End Sub
End Module
