' Lists the concerts that belong to the logged-in uploader in a grid, and lets the user search,
' open, edit, add or delete them. Loading and deleting both run on the background worker bg. A
' button handler fills the shared args list with an action word and its values, disables the four
' action buttons and starts the worker. DoWork sets curract, ProgressChanged turns percentages and
' the negative markers -1 to -3 into status text, and RunWorkerCompleted fills or trims the grid
' and re-enables the buttons. The err flag carries a failure from DoWork to RunWorkerCompleted,
' which clears it again.
Imports System.Data.OleDb
Imports MySql.Data.MySqlClient
Imports MySql.Data
Imports System.Text.RegularExpressions
Imports Tamir.SharpSsh

Public Class browser

    ''' <summary>
    ''' Loading uses this connection and command; the delete path replaces both with new objects
    ''' before its database steps.
    ''' </summary>
    Dim conn As New MySqlConnection
    Dim cmd As New MySqlCommand

    Dim reader As MySqlDataReader
    Public editconcert As Boolean
    Public concertid As String
    Public uploader As String
    Public fullname As String

    ''' <summary>
    ''' concnt holds the album count from the count query, and cnt the number of rows read so far;
    ''' the UI thread reads both to show "(cnt/concnt)".
    ''' </summary>
    Dim concnt As Integer
    Dim cnt As Integer
    ''' <summary>
    ''' DoWork sets this on failure, and RunWorkerCompleted reads it and resets it to False.
    ''' </summary>
    Dim err As Boolean = False
    ''' <summary>
    ''' Holds one String array per album, in grid column order, until the load finishes and the rows
    ''' are added to the grid together.
    ''' </summary>
    Dim templist As New ArrayList
    Dim sql As String
    Dim i As Integer
    ''' <summary>
    ''' Row index captured when a delete is confirmed, so the completion handler can name and remove
    ''' that row.
    ''' </summary>
    Dim delgridindex As Integer
    ''' <summary>
    ''' The first item is "load" or "delete"; a delete also carries the server path and the concert
    ''' ID. The list is reused between runs.
    ''' </summary>
    Dim args As New ArrayList
    Dim usr, pwd As String
    ''' <summary>
    ''' DoWork writes this, and the progress and completion handlers read it to choose their branch.
    ''' </summary>
    Dim curract As String
    Dim host As String = My.Settings.host
    ''' <summary>
    ''' Built once from the settings when the form is created; the database name is fixed.
    ''' </summary>
    Dim constr As String = "server=" & My.Settings.host & ";uid=" & My.Settings.dbuser & ";pwd=" & My.Settings.dbpassword & ";database=concerts_db"

    ''' <summary>
    ''' End stops the whole application, so closing the browser ends the program rather than
    ''' returning to login.
    ''' </summary>
    Private Sub browser_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        End
    End Sub

    Private Sub browser_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        My.Settings.currentform = "br"
    End Sub

    ''' <summary>
    ''' waitform is shown modally with msg False, so the load waits until it closes; msg is set back
    ''' to True afterwards. The credentials are copied from the login text boxes: usr serves both as
    ''' the folder key in the uploader query and as the SFTP login, and pwd is used only for SFTP.
    ''' </summary>
    Private Sub browser_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        login.Hide()
        Me.BringToFront()
        waitform.msg = False
        waitform.ShowDialog()
        waitform.msg = True

        usr = login.UsernameTextBox.Text
        pwd = login.PasswordTextBox.Text
        status.Text = "Logged in as " & usr

        grid.Rows.Clear()
        args.Add("load")
        enable(False)
        bg.RunWorkerAsync(args)
        Me.Refresh()
        ' Index 0 selects the all-fields search in Button6_Click.
        searchcat.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' The concert ID comes from column 1 of the current row and is handed to uploadalbum.edit
    ''' before the browser hides. editconcert is set even when no row is selected.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        editconcert = True
        If grid.CurrentRow IsNot Nothing AndAlso grid.CurrentRow.Index >= 0 Then
            concertid = grid.Item(1, grid.CurrentRow.Index).Value
            uploadalbum.Show()
            uploadalbum.status.Text = "Loading album details from the server. Please wait... Application may become non-responsive..."
            uploadalbum.Refresh()
            uploadalbum.startedit = False
            uploadalbum.edit(concertid)
            Me.Hide()
        Else
            MsgBox("Select a concert and then click on edit button...")
        End If

    End Sub
    Private Sub enable(ByVal ch As Boolean)
        If ch Then
            Button1.Enabled = True
            Button2.Enabled = True
            Button3.Enabled = True
            Button4.Enabled = True
        Else
            Button1.Enabled = False
            Button2.Enabled = False
            Button3.Enabled = False
            Button4.Enabled = False
        End If

    End Sub
    Private Sub grid_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grid.CellContentClick
        ' Column 5 holds the album folder name and column 6 the URL up to that folder, so clicking
        ' the folder cell opens the joined address.
        If e.ColumnIndex = 5 And e.RowIndex > -1 Then
            Dim url As String = grid.Item(6, e.RowIndex).Value & grid.Item(5, e.RowIndex).Value
            Try
                Process.Start(url)
            Catch ex As System.ComponentModel.Win32Exception
                ' Where shell execute cannot open an address (Mono), the desktop's opener gets it.
                Process.Start("xdg-open", url)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Prepares uploadalbum for a new entry by resetting its fields and setting which of its
    ''' controls are enabled, then hides the browser.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        uploadalbum.resetfields()
        uploadalbum.Text = "Add new concert - Ralsanex Uploader"
        uploadalbum.Button1.Enabled = True
        uploadalbum.Button11.Enabled = False
        uploadalbum.Show()

        uploadalbum.ComboBox1.Enabled = True
        uploadalbum.Button8.Enabled = True
        Me.Hide()
    End Sub

    ''' <summary>
    ''' The tick count lives in the field i. Starting from 0, ticks one and two raise it to 2, and
    ''' the third tick disables the timer.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        If i > 1 Then Timer1.Enabled = False
        i = i + 1
    End Sub

    ''' <summary>
    ''' The action buttons stay disabled until RunWorkerCompleted, so the worker cannot be started
    ''' again while it is busy.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        status.Text = "Refreshing Concert Listing... Please wait... The application may become non-responsive..."
        grid.Rows.Clear()
        args.Clear()
        args.Add("load")
        enable(False)
        bg.RunWorkerAsync(args)
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        If grid.CurrentRow Is Nothing Then
            MsgBox("Select a concert and then click on delete button...")
            Exit Sub
        End If
        delgridindex = grid.CurrentRow.Index
        If MsgBox("Are you sure you want to delete the following album?" & vbCr & vbCr & "Concert ID: " & grid.Item(1, grid.CurrentRow.Index).Value & vbCr & "Type: " & grid.Item(2, grid.CurrentRow.Index).Value & vbCr & "Category: " & grid.Item(3, grid.CurrentRow.Index).Value & vbCr & "Artist: " & grid.Item(4, grid.CurrentRow.Index).Value & vbCr & vbCr & "If you wish to delete the tracks of this album selectively, please click on 'Edit the selected concert'." & vbCr & vbCr & "THIS ACTION CANNOT BE REVERESED!" & vbCr, MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then


            ' Rebuilds the album URL from columns 6 and 5, the same way the link click does.
            Dim url As String = Trim(grid.Item(6, grid.CurrentRow.Index).Value & grid.Item(5, grid.CurrentRow.Index).Value)
            Dim server As String = ""
            server = Regex.Replace(url, "http://(.*\.??)concertarchive\.example/[a-z]+/", "", RegexOptions.IgnoreCase)

            MsgBox(server)

            ' The delete arguments are, in order: the action, a path relative to the SFTP login
            ' directory, and the concert ID.
            args.Clear()
            args.Add("delete")
            args.Add("./" & server)
            args.Add(grid.Item(1, grid.CurrentRow.Index).Value)
            enable(False)

            status.Text = "Trying to delete the concert in " & server & "... Please wait... The application may become non-responsive..."
            ' Catches a failure to start the worker and shows its message in the status bar.
            Try
                bg.RunWorkerAsync(args)
            Catch ex As Exception
                status.Text = ex.Message
                Exit Sub
            End Try


        End If
    End Sub

    Private Sub Button16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button16.Click
        If MsgBox("You are about to logout. Are you sure?", MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            ' Restarting the application brings the user back to the login form.
            Application.Restart()
        End If

    End Sub

    ''' <summary>
    ''' Runs on the worker thread, so UI changes go through ReportProgress or Invoke. Marker values:
    ''' -2 for the uploader lookup, -1 for the list fetch, -3 for failure.
    ''' </summary>
    Private Sub bg_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bg.DoWork
        Dim argarray As ArrayList = e.Argument
        If argarray.Item(0) = "load" Then
            curract = "load"
            bg.ReportProgress(-2)

            conn.ConnectionString = constr
            Try
                conn.Open()
                cmd.Connection = conn
                cmd.CommandType = CommandType.Text
                ' Looks up the uploader code and full name by matching the folder to the user
                ' name. If no row matches, reading the item raises an exception and the catch path
                ' is taken.
                cmd.CommandText = "SELECT `uploader`,`name` FROM `folders` WHERE `folder`=@folder"
                cmd.Parameters.Clear()
                cmd.Parameters.AddWithValue("@folder", usr)
                reader = cmd.ExecuteReader
                reader.Read()
                uploader = reader.Item(0)
                My.Settings.uploader = uploader
                fullname = reader.Item(1)
                reader.Close()

                bg.ReportProgress(-1)

                ' This count becomes the denominator for the load percentage.
                Dim count As String = "SELECT count(*) FROM `albums` WHERE `UPLOADER`=@uploader"
                cmd.Connection = conn
                cmd.CommandText = count
                cmd.Parameters.Clear()
                cmd.Parameters.AddWithValue("@uploader", uploader)
                reader = cmd.ExecuteReader
                reader.Read()
                concnt = reader.Item(0)
                bg.ReportProgress(0)
                reader.Close()

                ' Reuses the @uploader parameter already on cmd and lists the newest albums first.
                sql = "SELECT `CONCERT_ID`,`CONCERT_TYPE`,`CONCERT_CATEGORY`,`MAIN_ARTIST1`,`ALBUM_URL` FROM `albums` WHERE `UPLOADER`=@uploader ORDER BY `DT_ADDED` DESC"

                cmd.CommandText = sql
                reader = cmd.ExecuteReader
                Dim rowholder() As String

                cnt = 0
                Dim folder, fullpath As String
                folder = ""
                fullpath = ""

                Do While reader.Read
                    Dim holder() As String
                    cnt = cnt + 1
                    Dim temp As String = ""
                    If Not Trim(reader.Item(4)) = "" Then
                        temp = reader.Item(4)
                        ' Removing a trailing slash makes the last segment the folder name instead
                        ' of an empty string.
                        If temp.Chars(temp.Length - 1) = "/" Then temp = temp.Substring(0, temp.Length - 1)
                        holder = temp.Split("/")

                        fullpath = ""
                        For i As Integer = 0 To holder.Length - 1
                            If i < holder.Length - 1 Then
                                fullpath = fullpath & holder(i) & "/"
                            Else
                                folder = holder(i)
                            End If
                        Next
                    End If

                    ' The row number is padded to four digits (7 becomes "0007"). The item order
                    ' matches grid columns 0 to 6.
                    rowholder = New String() {cnt.ToString().PadLeft(4, "0"), reader.Item(0), reader.Item(1), reader.Item(2), reader.Item(3), folder, fullpath}
                    templist.Add(rowholder)
                    ' Reset so that a row with an empty URL does not inherit the previous row's
                    ' folder and path.
                    folder = ""
                    fullpath = ""
                    ' With cnt 3 and concnt 8 this reports 37. The progress handler shows only
                    ' values strictly between 0 and 100.
                    bg.ReportProgress(Math.Floor((cnt / concnt) * 100))

                Loop
            Catch ex As Exception
                ' On any failure the connection is closed, -3 is reported and err is set, so the
                ' completion handler shows the network error.
                If reader IsNot Nothing Then reader.Close()
                conn.Close()
                MsgBox(ex.Message)
                bg.ReportProgress(-3)
                err = True
                Exit Sub
            End Try

            reader.Close()
            conn.Close()
        ElseIf argarray.Item(0) = "delete" Then
            ' Removes the album's audio files over SFTP, then deletes the track rows and finally
            ' the album row from the database.
            curract = "delete"
            Dim rows As Integer

            Try
                Try
                    Dim serverpath As String = argarray.Item(1)
                    Dim sftp As New Tamir.SharpSsh.Sftp(host, usr, pwd)
                    Dim fl As New ArrayList
                    Dim extensions() = New String() {".wma", ".wav", ".mp3", ".flac", ".ogg"}
                    sftp.Connect()
                    Try
                        fl = sftp.GetFileList(serverpath)
                        For Each f As String In fl
                            ' The extension is lowercased before the lookup, so ".MP3" matches as
                            ' well.
                            If Not Array.IndexOf(extensions, IO.Path.GetExtension(f).ToLower) = -1 Then
                                sftp.Rm(serverpath & "/" & f)
                            End If
                        Next
                        sftp.Close()
                    Catch ex As Tamir.SharpSsh.jsch.SftpException
                        MsgBox(ex.message)
                        sftp.Close()
                    End Try
                    bg.ReportProgress(50)
                Catch ex As Tamir.SharpSsh.jsch.JSchException
                    MsgBox("Unable to delete the files/folder!" & vbCr & "Please try again later or contact server administrator" & vbCr & ex.Message, MsgBoxStyle.Critical)
                    err = True
                    Exit Sub
                End Try

                ' A fresh command starts with no parameters, so the two added below are not
                ' stacked on those from an earlier run.
                conn = New MySqlConnection
                cmd = New MySqlCommand
                conn.ConnectionString = constr
                conn.Open()
                cmd.Connection = conn
                cmd.CommandType = CommandType.Text
                cmd.CommandText = "DELETE FROM `tracks` WHERE `UPLOADER`=@uploader AND `CONCERT_ID`=@concertid"
                cmd.Parameters.AddWithValue("@uploader", uploader)
                cmd.Parameters.AddWithValue("@concertid", argarray.Item(2))
                reader = cmd.ExecuteReader
                ' Fewer than one affected row only puts a message in the status bar; the album
                ' delete still runs.
                rows = reader.RecordsAffected
                If rows < 1 Then
                    Invoke(Sub() status.Text = "Unable to delete the track entries from database!")
                End If
                reader.Close()
                bg.ReportProgress(75)

                ' Reuses the @uploader and @concertid parameters added above.
                cmd.CommandText = "DELETE FROM `albums` WHERE `UPLOADER`=@uploader AND `CONCERT_ID`=@concertid"
                reader = cmd.ExecuteReader
                rows = reader.RecordsAffected
                If rows < 1 Then
                    Invoke(Sub() status.Text = "Unable to delete the album entry from database!")
                End If
                reader.Close()
                conn.Close()
                bg.ReportProgress(100)
            Catch ex As MySqlException
                ' Database failures reset the progress bar through Invoke, because this code runs
                ' on the worker thread.
                MsgBox("Unable to delete the database entries!" & vbCr & "Please try again later or contact server administrator" & vbCr & ex.Message, MsgBoxStyle.Critical)
                conn.Close()
                Invoke(Sub() ProgressBar1.Value = 0)
                err = True
                Exit Sub
            End Try
        End If
    End Sub

    Private Sub bg_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles bg.ProgressChanged
        Dim pctg As Integer = e.ProgressPercentage
        ' During a load, 0 and 100 leave the bar unchanged, and the completion handler resets it
        ' to 0.
        If curract = "load" Then
            If pctg = -2 Then
                status.Text = "Retrieving uploader details from the server..."
            ElseIf pctg = -1 Then
                status.Text = "Retrieving concert list from the server..."
            ElseIf pctg = -3 Then
                MsgBox("Network error while trying to retirve album list. Please click 'Refresh Concert Listing' button.")
                ProgressBar1.Value = 0
            ElseIf pctg > 0 And pctg < 100 Then
                ProgressBar1.Value = pctg
                status.Text = "Retrieving concert list from the server... (" & cnt & "/" & concnt & ")"
            End If
        ElseIf curract = "delete" Then
            ' DoWork reports 50, 75 and 100 here; the bar takes whatever value arrives.
            Select Case pctg
                Case 24
                    status.Text = "Unable to remove track entries! They probably didn't exist!"
                Case 25
                    status.Text = "Removed album album files from the server..."
                Case 50
                    status.Text = "Deleted the album folder from the server..."
                Case 75
                    status.Text = "Removed track entries from the database..."
                Case 100
                    status.Text = "Removed album entry from the database..."

            End Select
            ProgressBar1.Value = pctg
        End If

    End Sub

    Private Sub bg_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bg.RunWorkerCompleted
        If curract = "load" Then
            If err = False Then
                grid.Rows.Clear()
                ' Rows are added to the grid only here, on the UI thread, once the worker has
                ' finished.
                For Each row() As String In templist
                    grid.Rows.Add(row)
                Next
                templist.Clear()
                status.Text = "Finished loading album list."
                Me.BringToFront()
            Else
                status.Text = "Network error while trying to retirve album list. Please click 'Refresh Concert Listing' button."
                templist.Clear()
                conn.Close()
                err = False
                Me.BringToFront()
            End If
            ProgressBar1.Value = 0
        ElseIf curract = "delete" Then
            ' An exception that the worker did not catch fails the delete too.
            If err = False And e.Error Is Nothing Then
                status.Text = "Successfully deleted the Concert ID: " & grid.Item(1, delgridindex).Value & "."
                grid.Rows.RemoveAt(delgridindex)
                ProgressBar1.Value = 0
            Else
                status.Text = "An error occured while trying to delete the Concert ID: " & grid.Item(1, delgridindex).Value & ". Please try again later."
                err = False
            End If

        End If
        enable(True)

    End Sub

    Private Sub tt_Popup(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PopupEventArgs) Handles tt.Popup
        ' Uses the text of the control being hovered as the tooltip title.
        tt.ToolTipTitle = e.AssociatedControl.Text
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Dim loc As New Point
        loc.X = 0
        ' Opens the otheroptions menu 2 pixels below Button5's bottom edge.
        loc.Y = Button5.Height + 2
        otheroptions.Show(Button5, loc)
    End Sub

    Private Sub TextBox1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.GotFocus
        ' Entering the search box makes Enter run the search, clears the "Search Box" placeholder
        ' and unhides every row.
        AcceptButton = Button6
        TextBox1.Text = ""
        TextBox1.ForeColor = Color.Black
        For Each rw As DataGridViewRow In grid.Rows
            rw.Visible = True
        Next
    End Sub

    Private Sub TextBox1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.LostFocus
        ' Enter and the Search button move the focus to Button6 before its click: the text stays for the search.
        If sender Is TextBox1 AndAlso ActiveControl Is Button6 Then Exit Sub
        ' Restores the placeholder text and makes Button2 the Enter button again.
        AcceptButton = Button2
        TextBox1.Text = "Search Box"
        TextBox1.ForeColor = Color.Gray
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        ' Starts from the full row count and subtracts one for each hidden row, so a result of
        ' zero means no match.
        Dim newrowcount As Integer = grid.RowCount

        If Not Trim(TextBox1.Text) = "" Then
            For Each r1 As DataGridViewRow In grid.Rows
                r1.Visible = True
            Next
            For Each r As DataGridViewRow In grid.Rows
                If searchcat.SelectedIndex = 0 Then
                    ' The search text is matched as plain text, so characters such as "." or "("
                    ' match themselves. "All Fields" checks columns 1 to 5, and the row number
                    ' column is never searched.
                    If (Not (Regex.IsMatch(r.Cells(1).Value, Regex.Escape(TextBox1.Text), RegexOptions.IgnoreCase)) And Not (Regex.IsMatch(r.Cells(2).Value, Regex.Escape(TextBox1.Text), RegexOptions.IgnoreCase)) And Not (Regex.IsMatch(r.Cells(3).Value, Regex.Escape(TextBox1.Text), RegexOptions.IgnoreCase)) And Not (Regex.IsMatch(r.Cells(4).Value, Regex.Escape(TextBox1.Text), RegexOptions.IgnoreCase)) And Not (Regex.IsMatch(r.Cells(5).Value, Regex.Escape(TextBox1.Text), RegexOptions.IgnoreCase))) Then
                        r.Visible = False
                        newrowcount = newrowcount - 1
                    End If
                Else
                    ' For the other categories the selected index is used directly as the column
                    ' number, so index n searches column n.
                    If (Not (Regex.IsMatch(r.Cells(searchcat.SelectedIndex).Value, Regex.Escape(TextBox1.Text), RegexOptions.IgnoreCase))) Then
                        r.Visible = False
                        newrowcount = newrowcount - 1
                    End If
                End If
            Next

            If newrowcount < 1 Then
                ' Passing Button6 as the sender gets past the guard in TextBox1_LostFocus, so the
                ' placeholder comes back. Every row stays hidden until the box gets focus again.
                TextBox1_LostFocus(Button6, e)
                MsgBox("Your search returned no matches. Try again with different keywords", MsgBoxStyle.Exclamation)
            End If

        Else
            MsgBox("Enter a value in the search box and select the right type to search!", MsgBoxStyle.Exclamation)
        End If

    End Sub

    Private Sub ToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem2.Click
        MsgBox("Scheduler will be updated in the next version. Work in progress... ", MsgBoxStyle.Information)
    End Sub

    Private Sub ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem1.Click
        ' Shows waitform modally on demand.
        waitform.ShowDialog()
    End Sub
End Class
