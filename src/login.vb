Imports MySql.Data.MySqlClient
Imports System.Security.Cryptography
''' <summary>
''' Login form that checks the typed credentials on the background worker `bg`: first a MySQL
''' lookup, then a trial SFTP connection to the same host. It opens the `browser` form only if
''' neither step fails.
''' </summary>
Public Class login
    Dim sftp As Tamir.SharpSsh.Sftp
    Dim conn As MySqlConnection
    Dim cmd As MySqlCommand
    ''' <summary>
    ''' Shared between the worker and the UI thread. It is set True on any failed step or on Cancel,
    ''' and `bg_RunWorkerCompleted` reads it to decide whether to open `browser`.
    ''' </summary>
    Dim err As Boolean = False
    Dim errtext As String
    Dim host As String = My.Settings.host
    ''' <summary>
    ''' Built once when the form is created, so settings changed afterwards do not reach this string
    ''' until a new form instance exists.
    ''' </summary>
    Dim constr As String = "server=" & My.Settings.host & ";uid=" & My.Settings.dbuser & ";pwd=" & My.Settings.dbpassword & ";database=concerts_db"
    Dim reader As MySqlDataReader

    Private Sub OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK.Click
        enablecontrols(False)
        Label1.Visible = True
        ProgressBar1.Style = ProgressBarStyle.Marquee
        ' Must be reset here, because a failure or Cancel in an earlier attempt leaves it True and
        ' would block a later successful login.
        err = False
        bg.RunWorkerAsync()
    End Sub

    Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel.Click
        bg.CancelAsync()
        ' Setting the flag keeps `bg_RunWorkerCompleted` from opening `browser` when the worker
        ' finishes after a cancel.
        err = True
        Label1.Visible = False
        ProgressBar1.Style = ProgressBarStyle.Blocks
        enablecontrols(True)
    End Sub

    Private Sub login_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        ' Ctrl+W asks for confirmation and then exits the whole application, not just this form.
        If (e.Control And e.KeyCode = Keys.W) Then
            If (MsgBox("Are you sure you want to exit?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes) Then
                Application.Exit()
            End If
        End If
    End Sub

    Private Sub login_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        PasswordTextBox.PasswordChar = "●"c
        If My.Settings.username <> "" Then
            UsernameTextBox.Text = My.Settings.username
        End If

        If My.Settings.password <> "" Then
            ' A stored value of "" means no password was saved, because `ProtectPassword` turns an
            ' empty password into "".
            PasswordTextBox.Text = UnprotectPassword(My.Settings.password)
        End If

        If My.Settings.autologin Then
            CheckBox1.Checked = True
            enablecontrols(False)
            ' With autologin on, the form starts a login attempt as soon as it loads, using the
            ' restored username and password.
            OK_Click(CheckBox1, e)
        End If
    End Sub

    Private Shared Function ProtectPassword(ByVal plain As String) As String
        If plain = "" Then Return ""
        Dim data As Byte() = System.Text.Encoding.UTF8.GetBytes(plain)
        ' Encrypted with DPAPI in CurrentUser scope, so only the same Windows user can decrypt the
        ' result. Base64 lets the ciphertext be stored as a string setting.
        Return Convert.ToBase64String(ProtectedData.Protect(data, Nothing, DataProtectionScope.CurrentUser))
    End Function

    Private Shared Function UnprotectPassword(ByVal stored As String) As String
        Try
            Dim data As Byte() = ProtectedData.Unprotect(Convert.FromBase64String(stored), Nothing, DataProtectionScope.CurrentUser)
            Return System.Text.Encoding.UTF8.GetString(data)
        Catch ex As FormatException
            Return stored
        Catch ex As CryptographicException
            Return stored
        End Try
    End Function

    Private Sub enablecontrols(ByVal opt As Boolean)
        OK.Enabled = opt
        Cancel.Enabled = Not opt
        UsernameTextBox.Enabled = opt
        PasswordTextBox.Enabled = opt
    End Sub

    Private Sub bg_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bg.DoWork
        If bg.CancellationPending Then
            e.Cancel = True
        End If
        ' The credentials are saved before they are checked, so a failed attempt still overwrites
        ' the stored username and password.
        My.Settings.username = UsernameTextBox.Text
        My.Settings.password = ProtectPassword(PasswordTextBox.Text)
        My.Settings.Save()

        conn = New MySqlConnection
        cmd = New MySqlCommand
        conn.ConnectionString = constr
        Try
            conn.Open()
            cmd.CommandType = CommandType.Text
            cmd.Connection = conn
            cmd.CommandText = "SELECT `uploader` FROM `folders` WHERE `folder`=@folder"
            cmd.Parameters.AddWithValue("@folder", UsernameTextBox.Text)
            reader = cmd.ExecuteReader
            ' A `folders` row whose `uploader` is blank or whitespace ends the attempt with code
            ' -1. If no row matches, the code goes straight on to the SFTP check.
            While (reader.Read())
                If Trim(reader(0)) = "" Then
                    bg.ReportProgress(-1)
                    reader.Close()
                    conn.Close()
                    err = True
                    Exit Sub
                End If
            End While
            reader.Close()
            conn.Close()
            ' The same username and password must also open an SFTP session on the database host.
            ' The session is closed again straight away, because it only proves the login works.
            sftp = New Tamir.SharpSsh.Sftp(host, UsernameTextBox.Text, PasswordTextBox.Text)
            sftp.Connect()
            If sftp.Connected Then
                sftp.Close()
            Else
                bg.ReportProgress(-1)
                sftp.Close()
                err = True
                Exit Sub
            End If
        Catch ex As Exception
            ' Any exception from MySQL or SFTP lands here. Its message is kept in `errtext` for
            ' the -2 dialog in `bg_ProgressChanged`.
            conn.Close()
            errtext = ex.Message
            bg.ReportProgress(-2)
            err = True
            Exit Sub
        End Try
        bg.ReportProgress(100)
    End Sub

    Private Sub bg_ProgressChanged(ByVal sender As System.Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles bg.ProgressChanged
        ' Progress codes used as status: -1 means the login was refused, -2 means a connection
        ' error, and 100 (success) needs no action here.
        If e.ProgressPercentage = -1 Then
            MsgBox("Unable to login!" & vbCr & "Please try again.", MsgBoxStyle.Critical)
            enablecontrols(True)
        End If
        If e.ProgressPercentage = -2 Then
            MsgBox("An error occured while trying to connect. Please try again." & vbCr & "Reason:" & errtext, MsgBoxStyle.Critical)
            enablecontrols(True)
            ProgressBar1.Style = ProgressBarStyle.Blocks
            UsernameTextBox.Focus()
        End If

    End Sub

    Private Sub bg_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bg.RunWorkerCompleted
        ' Runs after every outcome. Failures were already reported through `bg_ProgressChanged`,
        ' so only success acts here.
        If Not err Then
            browser.Show()
            enablecontrols(True)
            Me.Hide()
        End If
    End Sub

    Private Sub tt_Popup(ByVal sender As Object, ByVal e As System.Windows.Forms.PopupEventArgs) Handles tt.Popup
        ' Each tooltip takes its title from the current text of the control it pops up for.
        tt.ToolTipTitle = e.AssociatedControl.Text
    End Sub

    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        ' The setting is only written to disk by the `My.Settings.Save()` call in `bg_DoWork`.
        My.Settings.autologin = CheckBox1.Checked
    End Sub


End Class
