Imports Tamir.SharpSsh
Imports Tamir.SharpSsh.jsch

Partial Public Class uploadalbum
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Validates the album fields and manages the track grid. savedata fills datalist with fourteen
    ''' album values and returns the matching SQL placeholder list, which Button1_Click binds and
    ''' inserts. The sftp event handlers turn transfer events into bg progress reports and cancel a
    ''' transfer once abort is set. The grid buttons swap rows and renumber them, or delete a row; a
    ''' row on the server first has its file and tracks row removed. Button9_Click and comeback move
    ''' between this form and the others.
    ''' </summary>
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox4 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox3 As System.Windows.Forms.ComboBox
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents ComboBox8 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox6 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox9 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox7 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox5 As System.Windows.Forms.ComboBox
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents ComboBox10 As System.Windows.Forms.ComboBox

    ''' <summary>
    ''' The progress callback cancels the running transfer once this is True.
    ''' </summary>
    Private abort As Boolean
    ''' <summary>
    ''' One flag per combo, ComboBox1 to ComboBox9 at indexes 0 to 8. A set flag means the list is
    ''' loaded and is not fetched again.
    ''' </summary>
    Private populated(8) As Boolean
    Private datalist(13) As String
    ''' <summary>
    ''' percent and bts hold the last transfer progress, as a percentage and in megabytes (bytes /
    ''' 1024 / 1024).
    ''' </summary>
    Private percent As Integer
    Private bts As Double
    Private fromfile As String
    Private tofile As String
    ''' <summary>
    ''' When True, savedata calls artistwarning before checking any field.
    ''' </summary>
    Private warning As Boolean
    ''' <summary>
    ''' Checks fields top to bottom and stops at the first missing mandatory one: type, category,
    ''' main artist 1, then the folder. Index 0 of a combo is rejected, and index 1 asks for a new
    ''' name through newartist. Returns "False" for a missing field, Nothing when a new name is
    ''' blank or cannot be saved, and otherwise the placeholder list.
    ''' </summary>
    Private Function savedata()
        Dim returnval As String = ""
        If warning = True Then
            artistwarning()
        End If
        ' And evaluates both sides. With nothing selected, Trim gives "" and SelectedIndex is -1,
        ' so the check fails either way.
        If Trim(ComboBox1.SelectedItem) <> "" And ComboBox1.SelectedIndex > 0 Then
            datalist(0) = Trim(ComboBox1.SelectedItem)
        Else
            MsgBox("Please select the Concert Type. It is mandatory.", MsgBoxStyle.Exclamation)
            Me.Refresh()
            Return "False"
        End If
        If Trim(ComboBox2.SelectedItem) <> "" And ComboBox2.SelectedIndex > 0 Then
            datalist(1) = Trim(ComboBox2.SelectedItem)
        Else
            MsgBox("Please select the Concert Category. It is mandatory.", MsgBoxStyle.Exclamation)
            Me.Refresh()
            Return "False"
        End If
        If Trim(TextBox1.Text) <> "" Then
            datalist(2) = Trim(TextBox1.Text)
        End If
        ' The date is kept only if it is earlier than now and CheckBox1 is unchecked; otherwise it
        ' is saved as empty. ToShortDateString follows the current culture.
        If DateTimePicker1.Value < Now And CheckBox1.CheckState <> CheckState.Checked Then
            datalist(3) = Trim(DateTimePicker1.Value.ToShortDateString)
        Else
            datalist(3) = ""
        End If
        If Trim(TextBox2.Text) <> "" Then
            datalist(4) = Trim(TextBox2.Text)
        End If
        If Trim(ComboBox3.SelectedItem) <> "" And ComboBox3.SelectedIndex > 0 Then
            ' The new name is added to the combo and selected. A later savedata call therefore
            ' sees it as a normal pick and does not ask again.
            If ComboBox3.SelectedIndex = 1 Then
                Dim newamt As String = newartist("Main Artist 1", ComboBox3)
                If Trim(newamt) = "" Then
                    MsgBox("'Main Artist 1' name must be specified. Unable to add album to database. Please try again after selecting 'Main Artist 1'", MsgBoxStyle.Critical)
                    Exit Function
                Else
                    datalist(5) = Trim(newamt)
                    ComboBox3.Items.Add(newamt)
                    ComboBox3.SelectedItem = newamt
                    Try
                        ' A new main artist goes into both main artist lists, so it can be picked
                        ' for either role. Each list is a file named file plus the list name, with
                        ' one CRLF-ended line per artist.
                        System.IO.File.AppendAllText(file & "main_artist1", newamt & vbCrLf)
                        System.IO.File.AppendAllText(file & "main_artist2", newamt & vbCrLf)
                    Catch e As Exception
                        MsgBox("Error trying to add the new artist", MsgBoxStyle.Critical)
                        Exit Function
                    End Try
                End If
            Else
                datalist(5) = Trim(ComboBox3.SelectedItem)
            End If
        Else
            MsgBox("Please select the Main Artist 1. It is mandatory.", MsgBoxStyle.Exclamation)
            Me.Refresh()
            Return "False"
        End If
        ' This check comes after main artist 1, so a new artist name may already be in its file
        ' when this check fails.
        If Trim(TextBox4.Text) = "" Then
            MsgBox("Please select the folder in which you want to upload. It is mandatory.", MsgBoxStyle.Exclamation)
            Me.Refresh()
            Return "False"
        End If
        ' For an optional artist, index 0 or no selection leaves the entry as it was. Index 1
        ' works as it does for main artist 1, and a blank name still stops the save.
        If Trim(ComboBox4.SelectedItem) <> "" And ComboBox4.SelectedIndex > 0 Then
            If ComboBox4.SelectedIndex = 1 Then
                Dim newamt As String = newartist("Main Artist 2", ComboBox4)
                If Trim(newamt) = "" Then
                    MsgBox("'Main Artist 2' name must be specified if unavailable in the list. This is an optional field." & _
                    "Unable to add album to database. Please try again after selecting 'Main Artist 2'", MsgBoxStyle.Critical)
                    Exit Function
                Else
                    datalist(6) = Trim(newamt)
                    ComboBox4.Items.Add(newamt)
                    ComboBox4.SelectedItem = newamt
                    Try
                        System.IO.File.AppendAllText(file & "main_artist1", newamt & vbCrLf)
                        System.IO.File.AppendAllText(file & "main_artist2", newamt & vbCrLf)
                    Catch e As Exception
                        MsgBox("Error trying to add the new artist", MsgBoxStyle.Critical)
                        Exit Function
                    End Try
                End If
            Else
                datalist(6) = Trim(ComboBox4.SelectedItem)
            End If
        End If
        If Trim(ComboBox5.SelectedItem) <> "" And ComboBox5.SelectedIndex > 0 Then
            If ComboBox5.SelectedIndex = 1 Then
                Dim newamt As String = newartist("Violin Artist", ComboBox5)
                If Trim(newamt) = "" Then
                    MsgBox("'Violin Artist' name must be specified if unavailable in the list. This is an optional field." & _
                    "Unable to add album to database. Please try again after selecting 'Violin Artist'", MsgBoxStyle.Critical)
                    Exit Function
                Else
                    datalist(7) = Trim(newamt)
                    ComboBox5.Items.Add(newamt)
                    ComboBox5.SelectedItem = newamt
                    Try
                        System.IO.File.AppendAllText(file & "violin", newamt & vbCrLf)
                    Catch e As Exception
                        MsgBox("Error trying to add the new artist", MsgBoxStyle.Critical)
                        Exit Function
                    End Try
                End If
            Else
                datalist(7) = Trim(ComboBox5.SelectedItem)
            End If
        End If
        If Trim(ComboBox6.SelectedItem) <> "" And ComboBox6.SelectedIndex > 0 Then
            If ComboBox6.SelectedIndex = 1 Then
                Dim newamt As String = newartist("Mrudangam Artist", ComboBox6)
                If Trim(newamt) = "" Then
                    MsgBox("'Mrudangam Artist' name must be specified if unavailable in the list. This is an optional field." & _
                    "Unable to add album to database. Please try again after selecting 'Mrudangam Artist'", MsgBoxStyle.Critical)
                    Exit Function
                Else
                    datalist(8) = Trim(newamt)
                    ComboBox6.Items.Add(newamt)
                    ComboBox6.SelectedItem = newamt
                    Try
                        System.IO.File.AppendAllText(file & "mrudangam", newamt & vbCrLf)
                    Catch e As Exception
                        MsgBox("Error trying to add the new artist", MsgBoxStyle.Critical)
                        Exit Function
                    End Try
                End If
            Else
                datalist(8) = Trim(ComboBox6.SelectedItem)
            End If
        End If
        If Trim(ComboBox7.SelectedItem) <> "" And ComboBox7.SelectedIndex > 0 Then
            If ComboBox7.SelectedIndex = 1 Then
                Dim newamt As String = newartist("Ghatam Artist", ComboBox7)
                If Trim(newamt) = "" Then
                    MsgBox("'Ghatam Artist' name must be specified if unavailable in the list. This is an optional field." & _
                    "Unable to add album to database. Please try again after selecting 'Ghatam Artist'", MsgBoxStyle.Critical)
                    Exit Function
                Else
                    datalist(9) = Trim(newamt)
                    ComboBox7.Items.Add(newamt)
                    ComboBox7.SelectedItem = newamt
                    Try
                        System.IO.File.AppendAllText(file & "ghatam", newamt & vbCrLf)
                    Catch e As Exception
                        MsgBox("Error trying to add the new artist", MsgBoxStyle.Critical)
                        Exit Function
                    End Try
                End If
            Else
                datalist(9) = Trim(ComboBox7.SelectedItem)
            End If
        End If
        If Trim(ComboBox8.SelectedItem) <> "" And ComboBox8.SelectedIndex > 0 Then
            If ComboBox8.SelectedIndex = 1 Then
                Dim newamt As String = newartist("Kanjira Artist", ComboBox8)
                If Trim(newamt) = "" Then
                    MsgBox("'Kanjira Artist' name must be specified if unavailable in the list. This is an optional field." & _
                    "Unable to add album to database. Please try again after selecting 'Kanjira Artist'", MsgBoxStyle.Critical)
                    Exit Function
                Else
                    datalist(10) = Trim(newamt)
                    ComboBox8.Items.Add(newamt)
                    ComboBox8.SelectedItem = newamt
                    Try
                        System.IO.File.AppendAllText(file & "kanjira", newamt & vbCrLf)
                    Catch e As Exception
                        MsgBox("Error trying to add the new artist", MsgBoxStyle.Critical)
                        Exit Function
                    End Try
                End If
            Else
                datalist(10) = Trim(ComboBox8.SelectedItem)
            End If
        End If
        If Trim(ComboBox9.SelectedItem) <> "" And ComboBox9.SelectedIndex > 0 Then
            If ComboBox9.SelectedIndex = 1 Then
                Dim newamt As String = newartist("Morsing Artist", ComboBox9)
                If Trim(newamt) = "" Then
                    MsgBox("'Morsing Artist' name must be specified if unavailable in the list. This is an optional field." & _
                    "Unable to add album to database. Please try again after selecting 'Morsing Artist'", MsgBoxStyle.Critical)
                    Exit Function
                Else
                    datalist(11) = Trim(newamt)
                    ComboBox9.Items.Add(newamt)
                    ComboBox9.SelectedItem = newamt
                    Try
                        System.IO.File.AppendAllText(file & "morsing", newamt & vbCrLf)
                    Catch e As Exception
                        MsgBox("Error trying to add the new artist", MsgBoxStyle.Critical)
                        Exit Function
                    End Try
                End If
            Else
                datalist(11) = Trim(ComboBox9.SelectedItem)
            End If
        End If
        If Trim(TextBox3.Text) <> "" Then
            datalist(12) = Trim(TextBox3.Text)
        End If
        ' Maps the media choice to a one-letter code. Any other value leaves datalist(13)
        ' unchanged.
        Select Case ComboBox10.SelectedItem
            Case "Audio"
                datalist(13) = "A"
            Case "Video"
                datalist(13) = "V"
            Case "Mixed"
                datalist(13) = "M"
        End Select
        ' One parameter a value, "@d0" to "@d13", which the caller binds to datalist.
        For i As Integer = 0 To datalist.Length - 1
            returnval = returnval & "@d" & i
            If i < datalist.Length - 1 Then
                returnval = returnval & ","
            End If
        Next
        Return returnval
    End Function
    ''' <summary>
    ''' The start, progress and end events share the same arithmetic. This one reports the final
    ''' count.
    ''' </summary>
    Private Sub sftp_OnTransferEnd(ByVal src As String, ByVal dst As String, ByVal transferredBytes As Integer, ByVal totalBytes As Integer, ByVal message As String) Handles sftp.OnTransferEnd
        ' / is floating-point division and the result is rounded into the Integer field, so 512 of
        ' 2048 bytes gives 25. Progress goes through bg.ReportProgress, not to a control.
        percent = (transferredBytes / totalBytes) * 100
        bts = transferredBytes / 1024 / 1024
        bg.ReportProgress(percent)
    End Sub

    Private Sub sftp_OnTransferProgress(ByVal src As String, ByVal dst As String, ByVal transferredBytes As Integer, ByVal totalBytes As Integer, ByVal message As String) Handles sftp.OnTransferProgress
        ' abort is checked on every progress callback, so a cancel takes effect at the next
        ' callback during Put.
        If abort = True Then
            sftp.Cancel()
        End If
        percent = (transferredBytes / totalBytes) * 100
        bts = transferredBytes / 1024 / 1024
        bg.ReportProgress(percent)
    End Sub

    ''' <summary>
    ''' The first report of a transfer, normally with few or no bytes sent yet.
    ''' </summary>
    Private Sub sftp_OnTransferStart(ByVal src As String, ByVal dst As String, ByVal transferredBytes As Integer, ByVal totalBytes As Integer, ByVal message As String) Handles sftp.OnTransferStart
        percent = (transferredBytes / totalBytes) * 100
        bts = transferredBytes / 1024 / 1024
        bg.ReportProgress(percent)
    End Sub
    ''' <summary>
    ''' Sends one local file to the given server path. Only an SftpException is caught. It is shown,
    ''' and bg receives -5, which lies outside the 0 to 100 range of percent.
    ''' </summary>
    Private Sub upload(ByVal sftpnew As Sftp, ByVal fromfile As String, ByVal tofile As String)
        Try
            sftpnew.Put(fromfile, tofile)
        Catch ex As SftpException
            MsgBox("There was a problem with the upload!" & _
                              vbCr & "● Local Filename: " & fromfile & _
                              vbCr & "● Server Filename: " & tofile & _
                              vbCr & vbCr & "Technical Details:" & ex.message, _
                              MsgBoxStyle.Critical)
            bg.ReportProgress(-5)
        End Try
    End Sub
    ''' <summary>
    ''' Loads the concert types on the first click only. Later clicks reuse the list.
    ''' </summary>
    Private Sub ComboBox1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox1.Click
        Select Case populated(0)
            Case False
                populate("CONCERT_TYPE", sender)
        End Select
        populated(0) = True
    End Sub
    ''' <summary>
    ''' A checked box means no date: the picker is disabled, savedata stores an empty date and the
    ''' mail text leaves the date out.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        If CheckBox1.CheckState = CheckState.Checked Then
            DateTimePicker1.Enabled = False
        Else
            DateTimePicker1.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Moves the current row up and keeps it selected. The first row does not move.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Dim row As Integer = grid.CurrentRow.Index
        If row > 0 Then
            shift("up")
            grid.CurrentCell = grid.Item(0, row - 1)
        End If
    End Sub
    ''' <summary>
    ''' Swaps all eight columns (0 to 7) of the current row with the row above ("up") or the row
    ''' below (any other value). The callers make sure that row exists. Column 0 is then renumbered
    ''' by position, so the numbers stay in order and the moved track takes its new number.
    ''' </summary>
    Private Sub shift(ByVal dir As String)
        Dim col As Integer = 0
        Dim row As Integer = grid.CurrentRow.Index
        Dim row2 As Integer = 0
        Dim ids(7) As String
        Dim buffer(7) As String
        If dir = "up" Then
            row2 = row - 1
        Else
            row2 = row + 1
        End If
        Do While col < 8
            buffer(col) = grid.Item(col, row).Value
            ids(col) = grid.Item(col, row2).Value
            col = col + 1
        Loop
        grid.Rows.Item(row).SetValues(ids)
        grid.Rows.Item(row2).SetValues(buffer)
        For i As Integer = 0 To grid.RowCount - 1
            Dim j As String = i + 1
            ' Two-digit numbers: row 0 gets "01" and row 8 gets "09". From 100 on, numbers have
            ' three digits.
            grid.Item(0, i).Value = j.PadLeft(2, "0")
        Next
    End Sub
    ''' <summary>
    ''' Removes the current row. A row marked "server" in column 6 must be confirmed. Its file is
    ''' then removed from basedir over a new SFTP connection and the server list is read again with
    ''' getflist. A positive ref no also has its tracks row deleted with trackentry(3). Other rows
    ''' are only taken off the grid.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        If grid.RowCount > 0 Then
            Dim file As String = ""
            Dim target As Integer
            file = grid.Item(6, grid.CurrentRow.Index).Value
            If file = "server" Then
                If MsgBox(grid.Item(2, grid.CurrentRow.Index).Value & " already exist in the server." & vbCr & "Are you sure you want to delete it?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    Dim deletedname As Object = grid.Item(2, grid.CurrentRow.Index).Value
                    status.Text = "The selected file '" & grid.Item(2, grid.CurrentRow.Index).Value & "' is being deleted. Please wait... Application may become non-responsive..."
                    Me.Refresh()
                    Dim sftp1 As New Sftp(host, usr, pwd)
                    If sftp1.Connected = False Then
                        sftp1.Connect()
                    End If
                    ' The server path is basedir plus the file name in column 2.
                    sftp1.Rm(basedir & "/" & grid.Item(2, grid.CurrentRow.Index).Value)
                    sftp1.Close()
                    getflist(basedir)
                    target = grid.CurrentRow.Index
                    If CInt(grid.Item(7, target).Value) > 0 Then
                        trackentry(3, target)
                    End If
                    grid.Rows.RemoveAt(target)
                    ' Keeps a row selected: the row that moved into the deleted slot, or else the
                    ' new last row.
                    If target < grid.Rows.Count Then
                        grid.CurrentCell = grid.Item(0, target)
                    ElseIf target > 0 Then
                        grid.CurrentCell = grid.Item(0, target - 1)
                    End If
                    Me.Refresh()
                    status.Text = "The selected file '" & deletedname & "' was deleted from the server."

                End If
            Else
                grid.Rows.RemoveAt(grid.CurrentRow.Index)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Leaves without saving. The album group is unlocked, the fields and grid are cleared and the
    ''' browser is shown.
    ''' </summary>
    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        GroupBox1.Enabled = True
        GroupBox2.Enabled = False
        resetfields()
        grid.Rows.Clear()
        browser.Show()
        Me.Hide()
    End Sub
    ''' <summary>
    ''' Shows this form and closes frm. basedir is read again from TextBox4, so later server paths
    ''' use its current value.
    ''' </summary>
    Sub comeback(ByVal frm As Form)
        Me.Show()
        frm.Close()
        basedir = TextBox4.Text
    End Sub
    ''' <summary>
    ''' Moves the current row down and keeps it selected. The last row does not move.
    ''' </summary>
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        Dim row As Integer = grid.CurrentRow.Index
        If row < grid.RowCount - 1 Then
            shift("down")
            grid.CurrentCell = grid.Item(0, row + 1)
        End If
    End Sub


End Class
