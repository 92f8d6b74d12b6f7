Imports System.IO

''' <summary>
''' Updates the local database: downloads from My.Settings.dbfile each list that the upload form
''' reads from the db folder, then closes itself.
''' </summary>
Public Class waitform
    ''' <summary>
    ''' True to say that the update is done when it ends.
    ''' </summary>
    Public msg As Boolean

    ''' <summary>
    ''' The lowercased field names that populate reads, then the krithi list.
    ''' </summary>
    Private ReadOnly lists As String() = {"concert_type", "concert_category", "main_artist1", "main_artist2", "violin", "mrudangam", "ghatam", "kanjira", "morsing", "kritilist"}

    ''' <summary>
    ''' Where the list of that name is kept: the db folder of the current directory.
    ''' </summary>
    Friend Shared Function listfile(ByVal name As String) As String
        Return Path.Combine(Environment.CurrentDirectory, "db", name)
    End Function

    Private Sub waitform_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ProgressBar1.Value = 0
        bg.RunWorkerAsync()
    End Sub

    Private Sub bg_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bg.DoWork
        Directory.CreateDirectory(Path.Combine(Environment.CurrentDirectory, "db"))
        Using client As New System.Net.WebClient
            client.Encoding = System.Text.Encoding.UTF8
            For i As Integer = 0 To lists.Length - 1
                File.WriteAllText(listfile(lists(i)), client.DownloadString(My.Settings.dbfile & "?list=" & lists(i)))
                bg.ReportProgress((i + 1) * 100 \ lists.Length)
            Next
        End Using
    End Sub

    Private Sub bg_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles bg.ProgressChanged
        ProgressBar1.Value = e.ProgressPercentage
    End Sub

    Private Sub bg_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bg.RunWorkerCompleted
        If e.Error IsNot Nothing Then
            MsgBox("Unable to update the local database." & vbCr & "Reason: " & e.Error.Message, MsgBoxStyle.Critical)
        ElseIf msg Then
            MsgBox("Local database updated successfully.", MsgBoxStyle.Information)
        End If
        Close()
    End Sub
End Class
