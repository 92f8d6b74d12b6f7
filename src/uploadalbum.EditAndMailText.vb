' Loads one stored album record for a concert and uploader from a MySQL table into the form, fills
' the drop-down lists with their placeholder entries, and builds a plain-text announcement from
' the form and track grid. edit reads every column of the matching rows into vals as strings, maps
' fixed positions 3 to 16 onto the controls, then locks the concert type, Button1 and GroupBox2.
' Button10_Click reads those same controls and the conid set by edit, checks each grid row, and
' hands the text and a file name to Dialog3.
Imports System
Imports MySql.Data.MySqlClient
Imports System.Data.OleDb
Imports System.Runtime.InteropServices.Marshal
Imports System.Text.RegularExpressions
Imports Tamir.SharpSSH

Partial Public Class uploadalbum
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents Button11 As System.Windows.Forms.Button

    ''' <summary>
    ''' Every column of every matching row is appended in read order, so vals(3) is the fourth
    ''' column of the first row; if no row matches, vals stays empty and the first vals(3) read
    ''' throws.
    ''' </summary>
    Dim vals As New ArrayList
    ''' <summary>
    ''' Set by edit and checked on entry, so further loads are refused until this is cleared.
    ''' </summary>
    Public startedit As Boolean


    Private editslno As New ArrayList
    Private editrefno As New ArrayList

    Public Sub edit(ByVal concertid As String)

        ' A repeat call changes neither the ID that Button10_Click puts in the message nor the status.
        If startedit = True Then Exit Sub

        Me.status.Text = "Loading album details of Concert ID: " & concertid & ". Please wait... Application may become non-responsive..."

        conid = concertid

        startedit = True

        Me.Label16.Text = "Concert ID: " & concertid

        Dim i As Integer

        dbconn(1)

        cmd.CommandText = "SELECT * FROM `albums` WHERE `CONCERT_ID`=@concertid AND `UPLOADER`=@uploader"
        ' cmd is shared, so parameters from an earlier command are removed before these two named
        ' ones are added.
        cmd.Parameters.Clear()
        cmd.Parameters.AddWithValue("@concertid", concertid)
        cmd.Parameters.AddWithValue("@uploader", uploader)
        reader = cmd.ExecuteReader

        If vals.Count > 0 Then vals.Clear()

        If editrefno.Count > 0 Then editrefno.Clear()

        If editslno.Count > 0 Then editslno.Clear()

        While reader.Read
            For i = 0 To reader.FieldCount - 1
                ' Each value goes through CStr, so a NULL column raises an exception here.
                vals.Add(CStr(reader(i)))
            Next
        End While


        reader.Close()

        ' dbconn(0) runs only after the reader is closed, matching the dbconn(1) call made before
        ' cmd was used.
        dbconn(0)

        Button8.Enabled = False

        ' IndexOf gives -1 when the stored text is not among the items, and setting SelectedIndex
        ' to -1 leaves the list with no selection.
        ComboBox1.SelectedIndex = ComboBox1.Items.IndexOf(vals(3))
        ComboBox2.SelectedIndex = ComboBox2.Items.IndexOf(vals(4))
        TextBox1.Text = vals(5)
        TextBox2.Text = vals(6)
        ' A non-empty date that parses fills the picker and unchecks CheckBox1; an empty or
        ' unparseable one disables the picker and checks the box, which Button10_Click reads as
        ' "omit the date".
        If vals(7) <> "" Then
            Try
                DateTimePicker1.Value = Date.Parse(vals(7))
                CheckBox1.Checked = False
            Catch ex As Exception
                DateTimePicker1.Enabled = False
                CheckBox1.Checked = True
            End Try

        Else
            DateTimePicker1.Enabled = False
            CheckBox1.CheckState = CheckState.Checked
        End If

        ComboBox3.SelectedIndex = ComboBox3.Items.IndexOf(vals(8))
        ' A blank optional artist column leaves that list's current selection unchanged.
        If Trim(vals(9)) <> "" Then ComboBox4.SelectedIndex = ComboBox4.Items.IndexOf(vals(9))
        If Trim(vals(10)) <> "" Then ComboBox5.SelectedIndex = ComboBox5.Items.IndexOf(vals(10))
        If Trim(vals(11)) <> "" Then ComboBox6.SelectedIndex = ComboBox6.Items.IndexOf(vals(11))
        If Trim(vals(12)) <> "" Then ComboBox7.SelectedIndex = ComboBox7.Items.IndexOf(vals(12))
        If Trim(vals(13)) <> "" Then ComboBox8.SelectedIndex = ComboBox8.Items.IndexOf(vals(13))
        If Trim(vals(14)) <> "" Then ComboBox9.SelectedIndex = ComboBox9.Items.IndexOf(vals(14))
        TextBox3.Text = vals(15)

        Dim ss As String
        Dim ss2 As String

        ss = Trim(vals(16))
        ss2 = Regex.Replace(ss, "http://(.*\.??)concertarchive\.example/[a-z]+/", "", RegexOptions.IgnoreCase)

        TextBox4.Text = "./" & ss2

        ' Concert type and GroupBox2 stay locked while an existing album is edited.
        ComboBox1.Enabled = False
        Button1.Enabled = False
        Button11.Enabled = True
        GroupBox2.Enabled = False

        Me.status.Text = "Album data loaded. You may continue editing."

    End Sub

    Private Sub populateall()


        Me.status.Text = "Loading album details from the server. Please wait... Application may become non-responsive..."

        ' Repaints so the status text is visible before the list loads, which may block the form.
        Me.Refresh()

        Dim a As System.EventArgs = New System.EventArgs

        ' In a single-line If every colon-separated statement depends on the condition, so a
        ' placeholder is added only when that list was not yet populated.
        If populated(0) = False Then ComboBox1_Click(ComboBox1, a) : ComboBox1.Items.Add("--Select Concert Type (Mandatory)--")
        If populated(1) = False Then ComboBox2_GotFocus(ComboBox2, a) : ComboBox2.Items.Add("--Select Concert Category (Mandatory)--")
        If populated(2) = False Then ComboBox3_GotFocus(ComboBox3, a) : ComboBox3.Items.Add("--Select Main Artist 1 (Mandatory)--") : ComboBox3.Items.Add("--Unavailable in list--")
        If populated(3) = False Then ComboBox4_GotFocus(ComboBox4, a) : ComboBox4.Items.Add("--Select Main Artist 2 (If known)--") : ComboBox4.Items.Add("--Unavailable in list--")
        If populated(4) = False Then ComboBox5_GotFocus(ComboBox5, a) : ComboBox5.Items.Add("--Select Violin Artist (If known)--") : ComboBox5.Items.Add("--Unavailable in list--")
        If populated(5) = False Then ComboBox6_GotFocus(ComboBox6, a) : ComboBox6.Items.Add("--Select Mrudangam Artist (If known)--") : ComboBox6.Items.Add("--Unavailable in list--")
        If populated(6) = False Then ComboBox7_GotFocus(ComboBox7, a) : ComboBox7.Items.Add("--Select Ghatam Artist (If known)--") : ComboBox7.Items.Add("--Unavailable in list--")
        If populated(7) = False Then ComboBox8_GotFocus(ComboBox8, a) : ComboBox8.Items.Add("--Select Kanjira Artist (If known)--") : ComboBox8.Items.Add("--Unavailable in list--")
        If populated(8) = False Then ComboBox9_GotFocus(ComboBox9, a) : ComboBox9.Items.Add("--Select Morsing Artist (If known)--") : ComboBox9.Items.Add("--Unavailable in list--")
        ComboBox10.SelectedIndex = 0

        Me.status.Text = "Album details loaded."

        Me.Refresh()

        ' Called after all lists are filled.
        Call resetfields()

        Label18.Text = "***Fields given in bold format are mandatory***"

    End Sub

    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click

        Dim mailtext As String

        mailtext = "Dear Rasikas," & vbCrLf

        mailtext += "I have uploaded a " & ComboBox1.Text & " - " & ComboBox2.Text & " concert." & vbCrLf & vbCrLf
        ' Substring(2) drops the first two characters of basedir, such as a leading "./".
        mailtext += "http://www.concertarchive.example/" & usr & "/" & basedir.Substring(2) & "/" & vbCrLf & vbCrLf

        mailtext += "Concert details: " & vbCrLf
        mailtext = mailtext + "Concert ID: " & conid & vbCrLf


        If Trim(TextBox1.Text) <> "" Then mailtext = mailtext + "Venue: " & Trim(TextBox1.Text) & vbCrLf
        If CheckBox1.Checked = False Then mailtext = mailtext + "Concert Date: " & DateTimePicker1.Value.ToLongDateString & vbCrLf

        mailtext = mailtext + "Main Artist: " & ComboBox3.Text & vbCrLf
        ' Only indexes above 1 are written, so no selection (-1) and the first two entries are
        ' left out.
        If ComboBox4.SelectedIndex > 1 Then mailtext = mailtext + "Main Artist 2: " & ComboBox4.Text & vbCrLf
        If ComboBox5.SelectedIndex > 1 Then mailtext = mailtext + "Violin: " & ComboBox5.Text & vbCrLf
        If ComboBox6.SelectedIndex > 1 Then mailtext = mailtext + "Mrudangam: " & ComboBox6.Text & vbCrLf
        If ComboBox7.SelectedIndex > 1 Then mailtext = mailtext + "Ghatam: " & ComboBox7.Text & vbCrLf
        If ComboBox8.SelectedIndex > 1 Then mailtext = mailtext + "Kanjira: " & ComboBox8.Text & vbCrLf
        If ComboBox9.SelectedIndex > 1 Then mailtext = mailtext + "Morsing: " & ComboBox9.Text & vbCrLf
        If Trim(TextBox3.Text) <> "" Then mailtext = mailtext + "Others: " & Trim(TextBox3.Text) & vbCrLf
        If Trim(TextBox2.Text) <> "" Then mailtext = mailtext + "Description: " & Trim(TextBox2.Text) & vbCrLf

        mailtext += vbCrLf & "Track list:" & vbCrLf

        For i As Integer = 0 To grid.RowCount - 1
            ' A row whose column 7 is blank stops the whole method, discarding the partly built
            ' text, and no dialog is shown.
            If Trim(grid.Item(7, i).Value) = "" Then MsgBox("You have not set the details for all the tracks in the list. Please set the details.", MsgBoxStyle.Exclamation) : Exit Sub
            mailtext += grid.Item(0, i).Value & ". " & grid.Item(3, i).Value & vbCrLf & "Ragam: " & grid.Item(4, i).Value & ", Composer: " & grid.Item(5, i).Value & vbCrLf
        Next

        mailtext = mailtext & vbCrLf & "Regards," & vbCrLf & fullname

        mailtext = mailtext & vbCrLf & vbCrLf & "Generated by Ralsanex Uploader on " & Now.ToString

        Dialog3.mailtxt = mailtext
        ' The suggested file name joins the concert ID and the main artist text, e.g. "123-Name".
        Dialog3.fname = conid & "-" & ComboBox3.Text

        Dialog3.ShowDialog()

    End Sub
End Class
