' Stand-in for Tamir.SharpSsh.SshStream: only the members that Ralsanex calls. Write runs the
' command on the server through SSH.NET instead of typing it into a shell.
Imports Renci.SshNet

Namespace Tamir.SharpSsh

    Public Class SshStream
        Private ReadOnly client As SshClient

        ''' <summary>
        ''' Kept for the callers; no shell is read, so no prompt is waited for.
        ''' </summary>
        Public Property Prompt As String
        Public Property RemoveTerminalEmulationCharacters As Boolean

        Public Sub New(ByVal host As String, ByVal user As String, ByVal password As String)
            client = New SshClient(host, 22, user, password)
            Connect()
        End Sub

        Private Sub Connect()
            Try
                client.Connect()
            Catch ex As Exception
                Throw New jsch.JSchException(ex.Message)
            End Try
        End Sub

        ''' <summary>
        ''' Runs the command; a command that fails is thrown with what it wrote to its error output.
        ''' </summary>
        Public Sub Write(ByVal data As String)
            If Not client.IsConnected Then Connect()
            Dim command = client.RunCommand(data)
            client.Disconnect()
            If command.ExitStatus <> 0 Then Throw New jsch.JSchException(command.Error)
        End Sub
    End Class
End Namespace
