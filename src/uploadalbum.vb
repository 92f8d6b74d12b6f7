' Builds an album upload: the user picks media files into a grid and tags each track with a
' composer, ragam and krithi chosen from cascading combo boxes, while the concert detail combos
' fill lazily. Values come from two sources: text files in the db folder under the working
' directory, and the MySQL database through cmd, conn and reader, which populate and dbconn share.
' Load must wire cmd to conn and set the connection string before any database call. Picking files
' loads the composer list. Choosing a composer loads ragams, and choosing a ragam loads krithis
' plus a parallel list of reference numbers in ComboBox14.
Imports System.IO
Imports System.Environment
Imports Tamir.SharpSsh
Imports MySql.Data.MySqlClient
Imports System.Windows.Forms.DialogResult
Imports System.Threading
Imports System.Net.NetworkInformation
Imports System.Security.Cryptography
Imports System.Diagnostics.Process

Partial Public Class uploadalbum
    Inherits System.Windows.Forms.Form

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Button15 As System.Windows.Forms.Button
    Friend WithEvents Button14 As System.Windows.Forms.Button
    Friend WithEvents trackno As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents fname As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents servername As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents song As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Ragam As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Composer As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents fullpath As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents refno As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Button16 As System.Windows.Forms.Button
    Friend WithEvents Button17 As System.Windows.Forms.Button
    Friend WithEvents tt As System.Windows.Forms.ToolTip
    Friend WithEvents uploadmenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents uploadnow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents scheduleupload As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox

    Private WithEvents tmr As New System.Windows.Forms.Timer
    Private WithEvents sftp As Tamir.SharpSsh.Sftp
    Dim conn As New MySqlConnection
    ''' <summary>
    ''' Concatenated once, when the form instance is created, so settings changed later are not
    ''' picked up. It always targets the concerts_db database.
    ''' </summary>
    Dim constr As String = "server=" & My.Settings.host & ";uid=" & My.Settings.dbuser & ";pwd=" & My.Settings.dbpassword & ";database=concerts_db"

    ''' <summary>
    ''' The krithi list that waitform keeps in the db folder, one "refno-composer-ragam-kriti" a line.
    ''' </summary>
    Private ReadOnly Property kritilist As String()
        Get
            ' The file is read again on every access; a For Each over it reads it once per loop.
            Return IO.File.ReadAllLines(waitform.listfile("kritilist"))
        End Get
    End Property

    ''' <summary>
    ''' End stops the whole application at once, so closing this form also quits the hidden browser
    ''' form.
    ''' </summary>
    Private Sub uploadalbum_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        End
    End Sub

    Private Sub uploadalbum_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        My.Settings.currentform = "up"
    End Sub

    Private Sub uploadalbum_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.BringToFront()

        ' Copies the login text and browser values into variables that other members of this class
        ' read.
        usr = Ralsanex.login.UsernameTextBox.Text
        pwd = Ralsanex.login.PasswordTextBox.Text
        host = My.Settings.host
        ' Ends in a backslash, so a file name can be appended directly.
        file = CurrentDirectory & "\db\"
        uploader = Ralsanex.browser.uploader
        fullname = Ralsanex.browser.fullname

        DateTimePicker1.Value = Now.Date
        status.Text = "Logged in as " & usr

        ' The timer ticks every 500 ms once enabled; cnt is reset so any count of ticks starts
        ' from zero.
        tmr.Interval = 500
        cnt = 0

        ' The database overload of populate and dbconn both rely on these three settings, so they
        ' must run before populateall and before any combo is filled from the database.
        cmd.CommandType = CommandType.Text
        cmd.Connection = conn
        conn.ConnectionString = constr

        populateall()
        startedit = True
        browser.Hide()
        ' The timer is started with tmract set to "pop" only when an existing concert with a
        ' non-empty id is being edited; for a new concert it stays off.
        If browser.editconcert And browser.concertid <> "" Then
            tmract = "pop"
            tmr.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Fills a combo with the distinct, sorted values of one column of a table, opening the shared
    ''' connection and closing it on both the success and error paths.
    ''' </summary>
    Private Sub populate(ByVal field As String, ByVal combo As System.Windows.Forms.ComboBox, ByVal tbl As String)
        Me.Cursor = Cursors.WaitCursor
        dbconn(1)
        cmd.CommandText = "SELECT DISTINCT `" & field & "` FROM `" & tbl & "` ORDER BY `" & field & "`"
        Try
            reader = cmd.ExecuteReader()

            While reader.Read
                ' DISTINCT already removes duplicates; this drops the blank and whitespace-only
                ' values that remain.
                If Trim(reader(0)) <> "" Then
                    combo.Items.Add(reader(0))
                End If
            End While
            reader.Close()
            dbconn(0)

        Catch ex As Exception
            MsgBox(ex.Source & " " & ex.Message)
            Me.Refresh()
            ' The reader can still be Nothing here if ExecuteReader threw before assigning it.
            If reader IsNot Nothing Then reader.Close()
            dbconn(0)
        End Try
        Me.Cursor = Cursors.Arrow
    End Sub

    ''' <summary>
    ''' Fills a combo from a db-folder text file named after the field in lower case, e.g.
    ''' "CONCERT_CATEGORY" reads db\concert_category.
    ''' </summary>
    Private Sub populate(ByVal field As String, ByVal combo As System.Windows.Forms.ComboBox)
        'populates combos from the local files in the db folder
        Me.Cursor = Cursors.WaitCursor
        Dim sl As New ArrayList


        ' This read is outside the Try, so a missing file raises out to the calling GotFocus
        ' handler.
        Dim mdb As String() = System.IO.File.ReadAllLines(CurrentDirectory & "\db\" & field.ToLower)
        Dim mdbl As String
        Try
            For Each mdbl In mdb

                ' Lines are trimmed and kept in first-seen order, e.g. "Ann", " Ann ", "-" and ""
                ' give just "Ann".
                If Trim(mdbl) <> "" And Trim(mdbl) <> "-" And Not sl.Contains(Trim(mdbl)) Then
                    sl.Add(Trim(mdbl))
                End If
            Next mdbl
            combo.Items.AddRange(sl.ToArray)
        Catch ex As Exception
            MsgBox(ex.Source & " " & ex.Message)
            Exit Sub
        End Try
        Me.Cursor = Cursors.Arrow
    End Sub

    ''' <summary>
    ''' Works in four modes chosen by field: composer lists every composer; ragam lists the ragams
    ''' of composerName; kriti lists the krithis of that composer and ragam; refno fills one grid
    ''' row.
    ''' </summary>
    Private Sub populatekritis(ByVal field As String, ByVal combo As System.Windows.Forms.ComboBox, Optional ByVal composerName As String = "", Optional ByVal ragamName As String = "", Optional ByVal kriti As String = "", Optional ByVal refno As String = "")
        'populates combos from the loaded song list
        Me.Cursor = Cursors.WaitCursor


        Try
            ' The combo is cleared even in refno mode, where only the grid is written.
            combo.Items.Clear()
            Dim sl As New ArrayList

            For Each mdbl In kritilist
                Dim f1() As String
                If Trim(mdbl) = "" Then

                ElseIf field = "composer" Then
                    ' A line "R1-CompA-RagB-KritC" splits into reference number, composer, ragam
                    ' and krithi at indexes 0 to 3.
                    f1 = mdbl.Split("-")
                    If Not combo.Items.Contains(f1(1)) Then
                        combo.Items.Add(Trim(f1(1)))
                    End If
                ElseIf field = "ragam" Then
                    f1 = mdbl.Split("-")
                    ' The filter compares the untrimmed field with the passed name, so it matches
                    ' only when the file has no spaces around the dash.
                    If Not combo.Items.Contains(f1(2)) And f1(1) = composerName Then
                        combo.Items.Add(Trim(f1(2)))
                    End If
                ElseIf field = "kriti" Then
                    f1 = mdbl.Split("-")
                    If Not combo.Items.Contains(f1(3)) And f1(1) = composerName And f1(2) = ragamName Then
                        ' The reference number goes in at the index where the sorted list put the
                        ' krithi name, giving a parallel list indexed like ComboBox13.
                        ComboBox14.Items.Insert(combo.Items.Add(Trim(f1(3))), Trim(f1(0)))
                    End If
                ElseIf field = "refno" Then
                    f1 = mdbl.Split("-")
                    ' refno carries "rowindex|reference", e.g. "2|R1" writes into grid row 2 with
                    ' track number "03" when a line's reference is R1.
                    Dim d As String() = refno.Split("|")
                    If Trim(f1(0)) = d(1) Then
                        Dim index As Integer = CInt(d(0))
                        grid.Item(0, index).Value = CStr(index + 1).PadLeft(2, "0")
                        grid.Item(5, index).Value = f1(1)
                        grid.Item(4, index).Value = f1(2)
                        grid.Item(3, index).Value = f1(3)
                        grid.Item(1, index).Value = "--File exists (tagged)--"
                        grid.Item(7, index).Value = f1(0)
                        ' Column 6 holds the local path for picked files; "server" here marks a
                        ' track already on the server.
                        grid.Item(6, index).Value = "server"
                    End If

                End If
            Next mdbl


        Catch ex As Exception
            MsgBox(ex.Source & " " & ex.Message)
            Me.Refresh()
        End Try

        Me.Cursor = Cursors.Arrow
    End Sub


    ''' <summary>
    ''' Any act of 0 closes the reader if open and then the connection; any other value opens it.
    ''' </summary>
    Public Sub dbconn(ByVal act As Integer)
        Try
            If act = 0 Then
                If reader IsNot Nothing AndAlso Not reader.IsClosed Then reader.Close()
                conn.Close()

            Else

                Try
                    ' An open failure is shown but not rethrown, so the caller continues and its
                    ' ExecuteReader throws into its own Catch.
                    conn.Open()
                Catch ex As Exception
                    MsgBox(ex.Source & " " & ex.Message)
                    Me.Refresh()
                End Try

            End If

        Catch ex As Exception

            MsgBox(ex.Message)
            Me.Refresh()
        End Try

    End Sub


    ''' <summary>
    ''' Maps a concert type to one letter; "Other" and any unlisted text, empty text included, both
    ''' give "O".
    ''' </summary>
    Private Function cidprefix(ByVal ctp As String)
        Select Case ctp
            Case "Carnatic"
                Return "C"
            Case "Jugalbandi"
                Return "J"
            Case "Devotional"
                Return "D"
            Case "LecDem"
                Return "L"
            Case "M.Discourse"
                Return "M"
            Case "Hindustani"
                Return "H"
            Case "Other"
                Return "O"
            Case Else

                Return "O"


        End Select
    End Function

    Private Sub ComboBox2_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox2.GotFocus
        ' The populated flags make each combo load once per form. If the file read throws, the
        ' flag stays False and the next focus retries.
        If populated(1) = False Then populate("CONCERT_CATEGORY", CType(sender, ComboBox))
        populated(1) = True
    End Sub

    Private Sub ComboBox3_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox3.GotFocus
        ' The artist combos draw from both artist files, so a name can be picked for either artist
        ' slot.
        If populated(2) = False Then
            populate("MAIN_ARTIST1", CType(sender, ComboBox))
            populate("MAIN_ARTIST2", CType(sender, ComboBox))
        End If

        populated(2) = True
    End Sub

    Private Sub ComboBox4_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox4.GotFocus
        If populated(3) = False Then
            populate("MAIN_ARTIST1", CType(sender, ComboBox))
            populate("MAIN_ARTIST2", CType(sender, ComboBox))
        End If
        populated(3) = True
    End Sub

    Private Sub ComboBox5_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox5.GotFocus
        If populated(4) = False Then populate("VIOLIN", CType(sender, ComboBox))
        populated(4) = True
    End Sub

    Private Sub ComboBox6_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox6.GotFocus
        If populated(5) = False Then populate("MRUDANGAM", CType(sender, ComboBox))
        populated(5) = True
    End Sub

    Private Sub ComboBox7_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox7.GotFocus
        If populated(6) = False Then populate("GHATAM", CType(sender, ComboBox))
        populated(6) = True
    End Sub

    Private Sub ComboBox8_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox8.GotFocus
        If populated(7) = False Then populate("KANJIRA", CType(sender, ComboBox))
        populated(7) = True
    End Sub

    Private Sub ComboBox9_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox9.GotFocus
        If populated(8) = False Then populate("MORSING", CType(sender, ComboBox))
        populated(8) = True
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim ofd As New OpenFileDialog
        ofd.Title = "Select file(s) or folder to upload - Ralsanex"
        ofd.Filter = "Media Files [MP3, WMA, FLAC, OGG]|*.mp3;*.wma;*.flac;*.ogg"
        ofd.Multiselect = True

        Dim containsokfiles As Boolean = True
        Dim c As String
        Dim ac() As String

        ' Nothing changes if the dialog is cancelled.
        If ofd.ShowDialog = Windows.Forms.DialogResult.OK Then
            ac = New String() {".mp3", ".wma", ".flac", ".ogg"}

            For Each file As String In ofd.FileNames
                c = Path.GetExtension(file).ToLower
                ' ToLower makes the extension check ignore case, so ".MP3" is accepted even if
                ' typed past the dialog filter.
                If Array.IndexOf(ac, c) >= 0 Then
                    grid.Rows.Add()
                    Dim rowind As Integer = grid.Rows.Count - 1
                    grid.Item(6, rowind).Value = file
                    grid.Item(1, rowind).Value = System.IO.Path.GetFileName(file)
                    grid.Item(2, rowind).Value = "--To be uploaded--"
                    ' The track number comes from the row position, e.g. adding a file to a grid
                    ' that already has 3 rows gives "04".
                    grid.Item(0, rowind).Value = CStr(rowind + 1).PadLeft(2, "0")

                Else
                    MsgBox("The file " & System.IO.Path.GetFileName(file) & " is not an acceptable file type", vbCritical)
                    Me.Refresh()
                    containsokfiles = False
                End If
            Next

            status.Text = "Loading songs data from the server. Please wait... Application may become non-responsive..."
            Me.Refresh()
            ' The composer list is reloaded even if every picked file was rejected.
            populatekritis("composer", ComboBox11)
            ComboBox11.Items.Add("-Select Composer-")
            ComboBox11.SelectedIndex = 0
            ComboBox12.Items.Clear()
            ComboBox13.Items.Clear()
            ComboBox14.Items.Clear()

            status.Text = "Songs data Loaded."
            Panel1.Enabled = True
            ComboBox11.Enabled = True
            ComboBox12.Enabled = True
            ComboBox13.Enabled = True
            Button5.Enabled = True
            Panel2.Enabled = True
            grid.Enabled = True
            Me.Refresh()
        End If

    End Sub

    Dim cc As Integer

    Private Sub ComboBox11_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox11.SelectedIndexChanged
        ' SelectedIndexChanged fires on every change, including the ones made in code. Comparing with the
        ' last handled index skips reloading when the selection has not moved.
        If ComboBox11.SelectedIndex = cc Then Exit Sub


        status.Text = "Loading songs data from the server. Please wait... Application may become non-responsive..."
        Me.Refresh()
        ' Setting ComboBox12.SelectedIndex below fires its handler, so choosing a composer
        ' cascades straight into loading krithis.
        populatekritis("ragam", ComboBox12, ComboBox11.SelectedItem)
        ComboBox12.Items.Add("-Select Ragam-")
        ComboBox12.SelectedIndex = 0

        status.Text = "Songs data Loaded."
        Me.Refresh()
        cc = ComboBox11.SelectedIndex

    End Sub

    Dim cr As Integer
    Private Sub ComboBox12_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox12.SelectedIndexChanged

        ' cr starts at 0, so a first selection of index 0 is skipped until the user picks another
        ' ragam.
        If ComboBox12.SelectedIndex = cr Then Exit Sub

        status.Text = "Loading songs data from the server. Please wait... Application may become non-responsive..."
        Me.Refresh()
        ' populatekritis clears ComboBox13 but only inserts into ComboBox14, so ComboBox14 is
        ' cleared here to stay parallel.
        ComboBox14.Items.Clear()
        populatekritis("kriti", ComboBox13, ComboBox11.SelectedItem, ComboBox12.SelectedItem)
        ' The "--" entry goes in at the index of "-Select Krithi-" in the sorted ComboBox13, which
        ' keeps the two lists aligned for the index copy in ComboBox13_SelectedIndexChanged.
        ComboBox14.Items.Insert(ComboBox13.Items.Add("-Select Krithi-"), "--")
        ComboBox13.SelectedIndex = 0
        ComboBox14.SelectedIndex = 0

        status.Text = "Songs data Loaded."
        Me.Refresh()
        cr = ComboBox12.SelectedIndex
    End Sub

    Private Sub ComboBox13_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox13.SelectedIndexChanged
        ' Selecting a krithi selects its reference number at the same index in ComboBox14; a
        ' cleared list copies -1, leaving both unselected.
        ComboBox14.SelectedIndex = ComboBox13.SelectedIndex
    End Sub

End Class
