''' <summary>
''' Shows the mail text of a concert and saves it to a text file named after the concert.
''' </summary>
Public Class Dialog3
    Public mailtxt As String
    Public fname As String

    Private Sub Dialog3_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        If Visible Then TextBox1.Text = mailtxt
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim sfd As New SaveFileDialog
        sfd.Title = "Save the mail text - Ralsanex"
        sfd.Filter = "Text Files|*.txt"
        sfd.FileName = fname & ".txt"
        If sfd.ShowDialog() = Windows.Forms.DialogResult.OK Then
            IO.File.WriteAllText(sfd.FileName, TextBox1.Text)
        End If
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Close()
    End Sub
End Class
