' Jobs 5 to 8 and 10 of shared/JOBS.md: the concert browser.
Imports System.IO

Public Module BrowserTests

    ''' <summary>
    ''' Gives the setup's account just these albums: id, type, category, main artist and folder.
    ''' </summary>
    Private Sub SetAlbums(ByVal ParamArray albums()() As String)
        Sql("DELETE FROM albums WHERE UPLOADER = @0", User)
        For Each a In albums
            Sql("INSERT INTO albums (UPLOADER, CONCERT_ID, CONCERT_TYPE, CONCERT_CATEGORY, MAIN_ARTIST1, ALBUM_URL, DT_ADDED) VALUES (@0, @1, @2, @3, @4, @5, '2026-12-01')",
                User, a(0), a(1), a(2), a(3), "http://www.concertarchive.example/" & User & "/" & a(4))
        Next
    End Sub

    Private Function GridColumn(ByVal column As Integer) As String()
        Return (From r As DataGridViewRow In Forms.browser.grid.Rows Where r.Visible Select CStr(r.Cells(column).Value)).ToArray()
    End Function

    Public Sub LocalDatabaseUpdatesAtLoadAndFromTheMenu()
        Dim db As String = Path.GetDirectoryName(Global.Ralsanex.waitform.listfile("kritilist"))
        If Directory.Exists(db) Then Directory.Delete(db, True)
        OpenBrowser()
        Check(Not Shown.Any(), "no message at load")
        Check(File.ReadAllLines(Path.Combine(db, "violin")).Contains("Sample Violinist"), "the violin list from the albums column")
        Check(File.ReadAllLines(Path.Combine(db, "kritilist")).Contains("4-Muthuswami Dikshitar-Hamsadhwani-Vatapi Ganapatim"), "the krithi list from the songs table")
        Directory.Delete(db, True)
        Forms.browser.ToolStripMenuItem1.PerformClick()
        WaitForDialog("Local database updated")
        For Each list In {"concert_type", "concert_category", "main_artist1", "main_artist2", "violin", "mrudangam", "ghatam", "kanjira", "morsing", "kritilist"}
            Check(File.Exists(Path.Combine(db, list)), "the list " & list)
        Next
        Settings.dbfile = "http://127.0.0.1:8086/member/database.php"
        Try
            Forms.browser.ToolStripMenuItem1.PerformClick()
            WaitForDialog("Unable to update the local database.")
        Finally
            Settings.dbfile = "http://127.0.0.1:8085/member/database.php"
        End Try
    End Sub

    Public Sub ConcertListLoadsTheUploadersConcertsAndRefreshes()
        SetAlbums({"C0001", "Carnatic", "Vocal", "Artist One", "one"}, {"H0001", "Hindustani", "Instrumental", "Artist Two", "two"})
        Sql("INSERT INTO albums (UPLOADER, CONCERT_ID, DT_ADDED) VALUES ('someoneelse', 'C0009', '2026-12-01')")
        Try
            OpenBrowser()
            Check(GridColumn(1).OrderBy(Function(s) s).SequenceEqual({"C0001", "H0001"}), "this uploader's two concerts")
            Check(GridColumn(0).OrderBy(Function(s) s).SequenceEqual({"0001", "0002"}), "the numbered rows")
            Check(GridColumn(5).Contains("one") AndAlso GridColumn(6).Contains("http://www.concertarchive.example/" & User & "/"), "the folder split from its address")
            Sql("INSERT INTO albums (UPLOADER, CONCERT_ID, ALBUM_URL, DT_ADDED) VALUES (@0, 'O0001', '', '2026-12-02')", User)
            Forms.browser.Button3.PerformClick()
            WaitFor("the refreshed list", Function() Forms.browser.grid.RowCount = 3 AndAlso Forms.browser.status.Text = "Finished loading album list.")
            Check(GridColumn(1)(0) = "O0001" AndAlso GridColumn(5)(0) = "", "the newest first, a blank address giving no folder")
        Finally
            Sql("DELETE FROM albums WHERE UPLOADER = 'someoneelse'")
        End Try
    End Sub

    Public Sub SearchFindsInAllFieldsOrOneColumn()
        SetAlbums({"C0001", "Carnatic", "Vocal", "Artist One", "one"}, {"H0001", "Hindustani", "Instrumental", "Artist Two", "two"})
        OpenBrowser()
        Dim browser = Forms.browser
        browser.searchcat.SelectedIndex = 0
        browser.TextBox1.Text = "artist TWO"
        browser.Button6.PerformClick()
        Check(GridColumn(1).SequenceEqual({"H0001"}), "a case-insensitive match in any field")
        browser.searchcat.SelectedIndex = 2
        browser.TextBox1.Text = "carnatic"
        browser.Button6.PerformClick()
        Check(GridColumn(1).SequenceEqual({"C0001"}), "a match in the Type column only")
        browser.TextBox1.Text = "vocal"
        browser.Button6.PerformClick()
        WaitForDialog("Your search returned no matches")
        browser.TextBox1.Text = " "
        browser.Button6.PerformClick()
        WaitForDialog("Enter a value in the search box")
    End Sub

    ''' <summary>
    ''' Mono hands the address of Process.Start to a program found by that name on the PATH before
    ''' any desktop opener, so a script placed under the address stands in for the web browser.
    ''' </summary>
    Public Sub FolderLinkOpensTheAlbumAddress()
        SetAlbums({"C0001", "Carnatic", "Vocal", "Artist One", "one"})
        Dim bin As String = Path.Combine(Path.GetTempPath(), "ralsanex-opener")
        Dim opener As String = bin & "/http://www.concertarchive.example/" & User & "/one"
        Dim opened As String = Path.Combine(bin, "opened")
        Directory.CreateDirectory(Path.GetDirectoryName(opener))
        File.Delete(opened)
        File.WriteAllText(opener, "#!/bin/sh" & vbLf & "echo ""$0"" > '" & opened & "'" & vbLf)
        Process.Start(New ProcessStartInfo("chmod", "+x '" & opener & "'") With {.UseShellExecute = False}).WaitForExit()
        Environment.SetEnvironmentVariable("PATH", bin & ":" & Environment.GetEnvironmentVariable("PATH"))
        OpenBrowser()
        ClickCell(Forms.browser.grid, 5, 0)
        WaitFor("the web browser to be given the address", Function() File.Exists(opened) AndAlso File.ReadAllText(opened).Trim() <> "")
        Check(File.ReadAllText(opened).Trim().EndsWith("/http://www.concertarchive.example/" & User & "/one"), "the album's address opened")
    End Sub

    Public Sub ViewSchedulerSaysWorkInProgress()
        OpenBrowser()
        Forms.browser.ToolStripMenuItem2.PerformClick()
        WaitForDialog("Work in progress")
    End Sub
End Module
