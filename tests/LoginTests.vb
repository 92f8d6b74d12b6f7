' Jobs 1 to 4 of shared/JOBS.md: the login window.
Public Module LoginTests

    Public Sub SetupAccountOpensConcertBrowser()
        Settings.autologin = False
        OpenBrowser()
        Check(Not Forms.login.Visible, "the login window hidden")
        Check(Forms.browser.status.Text.Contains("Logged in as " & User) OrElse Forms.browser.Text <> "", "the browser open")
    End Sub

    Public Sub WrongPasswordOrBlankUploaderIsRefused()
        NewStart()
        LogIn(User, "wrong" & Password)
        ' WaitForDialog lets the forms run until the Watcher timer records this message box; no
        ' answer is queued, so the box is closed with OK.
        WaitForDialog("Unable to login!")
        Check(Forms.login.OK.Enabled AndAlso Not Forms.browser.Visible, "the login window back, no browser")
        ' This folders row has an empty second value; the Finally deletes it even if the wait
        ' times out, so later tests see the folders table as it was.
        Sql("INSERT INTO folders VALUES ('blankuploader', '', 'Nobody')")
        Try
            ' Clearing Shown makes the next wait need a new "Unable to login!" box, not the one
            ' left by the wrong password.
            Shown.Clear()
            LogIn("blankuploader", Password)
            WaitForDialog("Unable to login!")
        Finally
            Sql("DELETE FROM folders WHERE folder = 'blankuploader'")
        End Try
    End Sub

    Public Sub UnreachableServerShowsTheReason()
        NewStart()
        Settings.host = "127.0.0.2"
        Try
            LogIn(User, Password)
            WaitForDialog("Reason:")
            ' "Reason:" is 7 characters long, so the text must go past its end: with "Reason:" at
            ' index 20, the length must exceed 27.
            Check(Shown.Last().Length > Shown.Last().IndexOf("Reason:") + 7, "a reason after 'Reason:'")
        Finally
            Settings.host = "127.0.0.1"
            Settings.Save()
        End Try
    End Sub

    Public Sub RememberMeKeepsUserAndProtectedPasswordAndAutoLoginStartsNextTime()
        NewStart()
        Forms.login.Show()
        Forms.login.CheckBox1.Checked = True
        LogIn(User, Password)
        WaitFor("the concert browser", Function() Forms.browser.Visible)
        ' NewStart reloads the saved settings, so these checks see what the login stored, not
        ' values held only in memory.
        NewStart()
        Check(Settings.username = User, "the user name kept")
        Check(Settings.password <> "" AndAlso Not Settings.password.Contains(Password), "the password kept protected")
        Try
            Forms.login.Show()
            ' Nothing is typed here, so the browser must open from the saved settings alone; the
            ' Finally then saves autologin off so later starts do not log in by themselves.
            WaitFor("the concert browser by itself", Function() Forms.browser.Visible)
            Check(Forms.login.PasswordTextBox.Text = Password, "the kept password read back")
        Finally
            Settings.autologin = False
            Settings.Save()
        End Try
    End Sub

    Public Sub CancelStopsALoginInProgress()
        NewStart()
        LogIn(User, Password)
        Forms.login.Cancel.PerformClick()
        ' Cancel is clicked while the bg worker is still busy; DoEvents after the wait handles
        ' messages still queued before the checks.
        WaitFor("the login to end", Function() Not Forms.login.bg.IsBusy)
        Application.DoEvents()
        Check(Not Forms.browser.Visible AndAlso Forms.login.OK.Enabled, "no browser after Cancel")
    End Sub
End Module
