''' <summary>
''' Shows the queued uploads: the lines that the upload worker appends to this user's scheduler
''' file, each "concert id,track no,local file,server file,ref no".
''' </summary>
Public Class Scheduler

    Private Sub Scheduler_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        If Not Visible Then Exit Sub
        ListBox1.Items.Clear()
        Dim queue As String = Environment.CurrentDirectory & "\" & My.Settings.username & "-scheduler"
        If IO.File.Exists(queue) Then
            For Each line As String In IO.File.ReadAllText(queue).Split(ControlChars.Cr)
                If Trim(line) <> "" Then ListBox1.Items.Add(Trim(line))
            Next
        End If
        Label1.Text = ListBox1.Items.Count & " upload(s) scheduled."
    End Sub
End Class
