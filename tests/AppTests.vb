' Jobs 1, 2, 4 and 10 of shared/JOBS.md as a user runs them: the program started with mono and
' driven from the keyboard through xdotool.
Imports System.IO
Imports System.Threading

Public Module AppTests

    ''' <summary>
    ''' Reads all of the tool's output before waiting for it to end, since waiting first can block
    ''' once the redirected pipe fills; a search prints one window id a line.
    ''' </summary>
    Friend Function Xdotool(ByVal args As String) As String
        Dim p = Process.Start(New ProcessStartInfo("xdotool", args) With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Dim output As String = p.StandardOutput.ReadToEnd()
        p.WaitForExit()
        ' The pause lets the program act on each key or mouse event before the next step looks at
        ' the screen.
        Thread.Sleep(300)
        Return output
    End Function

    Private Function WindowShown(ByVal title As String) As Boolean
        ' xdotool reads the title as a regular expression, so callers anchor it with ^ and $; any
        ' printed window id means a visible window matches.
        Return Xdotool("search --onlyvisible --name """ & title & """").Trim() <> ""
    End Function

    Public Sub StartLogInLogOutAndExitWithCtrlW()
        ' A new user: no kept settings of the program.
        Dim kept As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "Ralsanex")
        If Directory.Exists(kept) Then Directory.Delete(kept, True)
        Dim app = Process.Start(New ProcessStartInfo("mono", "Ralsanex.exe") With {.UseShellExecute = False})
        Try
            WaitFor("the login window", Function() WindowShown("^Login - Ralsanex"))
            Xdotool("mousemove 640 512")
            Xdotool("type " & User)
            Xdotool("key Tab")
            Xdotool("type " & Password)
            Xdotool("key Return")
            WaitFor("the concert browser", Function() WindowShown("^Concert Browser - Ralsanex"), 60)
            Thread.Sleep(2000)
            Xdotool("key alt+l")
            ' Anchored at both ends, this matches only the question box titled with the bare
            ' program name, not the login or browser windows.
            WaitFor("the logout question", Function() WindowShown("^Ralsanex$"))
            Xdotool("key Return")
            ' Logging out ends this process and the program comes back as a new process that app
            ' does not hold, so from here the Finally block finds app exited and kills nothing.
            WaitFor("the program to restart", Function() app.HasExited)
            WaitFor("the login window of the new start", Function() WindowShown("^Login - Ralsanex"))
            Thread.Sleep(1000)
            Xdotool("keydown ctrl")
            Xdotool("key w")
            Xdotool("keyup ctrl")
            WaitFor("the exit question", Function() WindowShown("^Ralsanex$"))
            Xdotool("key Return")
            ' Unanchored, this waits until no visible window has the program name anywhere in its
            ' title.
            WaitFor("the program to end", Function() Not WindowShown("Ralsanex"))
        Finally
            If Not app.HasExited Then app.Kill()
        End Try
    End Sub

    ''' <summary>
    ''' Run in a child process of the tests: opens the concert browser, and the upload form if asked,
    ''' closes that form and reports if the program is still running afterwards.
    ''' </summary>
    Public Sub CloseAndWait(ByVal form As String)
        OpenBrowser()
        If form = "uploadalbum" Then
            Forms.browser.Button2.PerformClick()
            WaitFor("the upload form", Function() Forms.uploadalbum.Visible)
        End If
        Console.WriteLine("closing " & form)
        CType(If(form = "uploadalbum", CType(Forms.uploadalbum, Form), Forms.browser), Form).Close()
        ' Messages are pumped for five seconds so that the close can run its handlers and end the
        ' program from here.
        Dim deadline As Date = Now.AddSeconds(5)
        While Now < deadline
            Application.DoEvents()
            Thread.Sleep(20)
        End While
        Console.WriteLine("still running")
        ' Reached only if the program outlived those five seconds; exit code 3 and the printed
        ' line both tell the parent test it failed.
        Environment.Exit(3)
    End Sub

    Public Sub ClosingTheBrowserOrTheUploadFormEndsTheProgram()
        For Each form In {"browser", "uploadalbum"}
            ' Each close runs in a child process, because ending the program here would end the
            ' test run too.
            Dim child = Process.Start(New ProcessStartInfo("mono", "Ralsanex.Tests.exe --close " & form) With {.UseShellExecute = False, .RedirectStandardOutput = True})
            Dim output As String = child.StandardOutput.ReadToEnd()
            child.WaitForExit()
            Check(output.Contains("closing " & form) AndAlso Not output.Contains("still running") AndAlso child.ExitCode = 0, "the program ended by closing the " & form & ": " & output)
        Next
    End Sub
End Module
