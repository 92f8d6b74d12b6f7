''' <summary>
''' Krithi Browser: searches the krithi list for the krithis whose name holds a word.
''' </summary>
Public Class Dialog1

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        grid.Rows.Clear()
        If Trim(TextBox1.Text) = "" Then
            MsgBox("Enter a word of the krithi's name to search for.", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        ' Each line is refno-composer-ragam-kriti, as the upload form reads it.
        For Each line As String In IO.File.ReadAllLines(waitform.listfile("kritilist"))
            Dim f() As String = line.Split("-")
            If f.Length > 3 AndAlso f(3).IndexOf(Trim(TextBox1.Text), StringComparison.OrdinalIgnoreCase) >= 0 Then
                grid.Rows.Add(Trim(f(3)), Trim(f(2)), Trim(f(1)), Trim(f(0)))
            End If
        Next
        status.Text = grid.RowCount & " krithi(s) found."
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Close()
    End Sub
End Class
