' Runs the tests of this assembly (the public methods of each module whose name ends in "Tests")
' on one STA thread, answering the program's modal message and input boxes, and ends with the line
' "N passed, N failed". An argument runs only the tests whose name holds it; "--close form" is the
' child process of AppTests.ClosingTheBrowserOrTheUploadFormEndsTheProgram.
Imports System.Reflection
Imports System.Threading
Imports MySql.Data.MySqlClient

Public Module Harness
    Public Const Constr As String = "server=127.0.0.1;uid=DB_USER;pwd=DB_PASSWORD;database=concerts_db"
    ''' <summary>
    ''' The setup's account on the SSH server, with its folder row.
    ''' </summary>
    Public Const User As String = "demouser"
    Public Const Password As String = "demopass"

    ''' <summary>
    ''' The text of each message box and input box that the program showed, in order.
    ''' </summary>
    Public Shown As New List(Of String)
    ''' <summary>
    ''' The answers to the next dialogs: a MsgBoxResult for a message box (else OK), a String for an
    ''' input box.
    ''' </summary>
    Public Answers As New Queue(Of Object)
    ''' <summary>
    ''' What to do in a modal form of that name (or type name) once it shows, run inside its loop.
    ''' </summary>
    Public WhenShown As New Dictionary(Of String, Action(Of Form))
    ' Two timers, as a timer does not tick again while its own handler runs: one answers the
    ' dialogs, the other runs the actions, whose dialogs the first one answers meanwhile.
    Private WithEvents Watcher As New System.Windows.Forms.Timer With {.Interval = 50}
    Private WithEvents Actor As New System.Windows.Forms.Timer With {.Interval = 50}

    <STAThread>
    Sub Main(ByVal args As String())
        Watcher.Start()
        Actor.Start()
        If args.Length = 2 AndAlso args(0) = "--close" Then AppTests.CloseAndWait(args(1))
        Dim passed As Integer = 0, failed As Integer = 0
        Dim tests = From t In GetType(Harness).Assembly.GetTypes() Where t.Name.EndsWith("Tests")
                    From m In t.GetMethods(BindingFlags.Public Or BindingFlags.Static Or BindingFlags.DeclaredOnly)
                    Where m.GetParameters().Length = 0 AndAlso (args.Length = 0 OrElse m.Name.Contains(args(0)))
                    Order By t.Name, m.MetadataToken Select m
        For Each test In tests
            Shown.Clear()
            Answers.Clear()
            WhenShown.Clear()
            Try
                test.Invoke(Nothing, Nothing)
                passed += 1
                Console.WriteLine("passed: " & test.DeclaringType.Name & "." & test.Name)
            Catch ex As TargetInvocationException
                failed += 1
                Console.WriteLine("FAILED: " & test.DeclaringType.Name & "." & test.Name & ": " & ex.InnerException.ToString())
                Console.WriteLine("  dialogs shown: " & String.Join(" | ", Shown))
            End Try
        Next
        Console.WriteLine(passed & " passed, " & failed & " failed")
        Environment.Exit(If(failed = 0, 0, 1))
    End Sub

    Private Sub Watcher_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Watcher.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToArray()
            If Not f.Visible OrElse f.DialogResult <> DialogResult.None Then Continue For
            If f.GetType().Name = "MessageBoxForm" Then
                Shown.Add(CStr(FieldOf(f, "msgbox_text")))
                f.DialogResult = If(Answers.Count > 0, CType(Answers.Dequeue(), DialogResult), DialogResult.OK)
            ElseIf f.GetType() Is GetType(Form) AndAlso f.Controls.OfType(Of TextBox)().Any() Then
                Shown.Add(f.Controls.OfType(Of Label)().First().Text)
                f.Controls.OfType(Of TextBox)().First().Text = CStr(Answers.Dequeue())
                f.DialogResult = DialogResult.OK
            End If
        Next
    End Sub

    Private Sub Actor_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Actor.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToArray()
            For Each key In {f.Name, f.GetType().Name}
                If f.Visible AndAlso WhenShown.ContainsKey(key) Then
                    Dim act = WhenShown(key)
                    WhenShown.Remove(key)
                    act(f)
                    Exit Sub
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Lets the forms run until the condition holds; fails after the given seconds.
    ''' </summary>
    Public Sub WaitFor(ByVal what As String, ByVal condition As Func(Of Boolean), Optional ByVal seconds As Integer = 30)
        Dim deadline As Date = Now.AddSeconds(seconds)
        While Not condition()
            If Now > deadline Then Throw New Exception("Timed out waiting for " & what)
            Application.DoEvents()
            Thread.Sleep(20)
        End While
    End Sub

    Public Sub Check(ByVal condition As Boolean, ByVal what As String)
        If Not condition Then Throw New Exception("Expected " & what)
    End Sub

    ''' <summary>
    ''' Waits for a dialog whose text holds the words.
    ''' </summary>
    Public Sub WaitForDialog(ByVal words As String)
        WaitFor("a dialog saying """ & words & """", Function() Shown.Any(Function(s) s.Contains(words)))
    End Sub

    ''' <summary>
    ''' Runs the SQL with the values as @0, @1, ... and gives the first value of its answer.
    ''' </summary>
    Public Function Sql(ByVal query As String, ByVal ParamArray values() As Object) As Object
        Using conn As New MySqlConnection(Constr), cmd As New MySqlCommand(query, conn)
            For i As Integer = 0 To values.Length - 1
                cmd.Parameters.AddWithValue("@" & i, values(i))
            Next
            conn.Open()
            Return cmd.ExecuteScalar()
        End Using
    End Function

    Friend ReadOnly Property Forms As Global.Ralsanex.My.MyProject.MyForms
        Get
            Return Global.Ralsanex.My.MyProject.Forms
        End Get
    End Property

    Friend ReadOnly Property Settings As Global.Ralsanex.My.MySettings
        Get
            Return Global.Ralsanex.My.MySettings.Default
        End Get
    End Property

    ''' <summary>
    ''' As at a new start of the program: no form open and the saved settings read again.
    ''' </summary>
    Public Sub NewStart()
        Forms.uploadalbum = Nothing
        Forms.browser = Nothing
        Forms.login = Nothing
        Settings.Reload()
    End Sub

    ''' <summary>
    ''' Types the user and password into the login window and clicks OK.
    ''' </summary>
    Public Sub LogIn(ByVal name As String, ByVal pass As String)
        Forms.login.Show()
        Forms.login.UsernameTextBox.Text = name
        Forms.login.PasswordTextBox.Text = pass
        Forms.login.OK.PerformClick()
    End Sub

    ''' <summary>
    ''' Logs in with the setup's account and waits until the concert browser has loaded its list.
    ''' </summary>
    Public Sub OpenBrowser()
        NewStart()
        LogIn(User, Password)
        WaitFor("the concert browser", Function() Forms.browser.Visible AndAlso Forms.browser.status.Text = "Finished loading album list.")
    End Sub
End Module

Public Module Reach
    ''' <summary>
    ''' Clicks the content of a grid cell, as a user does, making it the current cell.
    ''' </summary>
    Public Sub ClickCell(ByVal grid As DataGridView, ByVal column As Integer, ByVal row As Integer)
        grid.CurrentCell = grid(column, row)
        GetType(DataGridView).GetMethod("OnCellContentClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(grid, {New DataGridViewCellEventArgs(column, row)})
    End Sub

    ''' <summary>
    ''' A private field of a library object, for controls that a dialog keeps to itself.
    ''' </summary>
    Public Function FieldOf(ByVal owner As Object, ByVal name As String) As Object
        Dim t As Type = owner.GetType()
        While t IsNot Nothing
            Dim f = t.GetField(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            If f IsNot Nothing Then Return f.GetValue(owner)
            t = t.BaseType
        End While
        Throw New MissingFieldException(owner.GetType().Name, name)
    End Function

    ''' <summary>
    ''' Sets a private field of a form, such as a setting that the form read when it was made.
    ''' </summary>
    Public Sub SetFieldOf(ByVal owner As Object, ByVal name As String, ByVal value As Object)
        owner.GetType().GetField(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(owner, value)
    End Sub
End Module
