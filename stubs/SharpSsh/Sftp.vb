' Stand-in for Tamir.SharpSsh.Sftp: only the members that Ralsanex calls, handing the SFTP work
' to SSH.NET. Port 22, as the callers name none.
Imports Renci.SshNet
Imports Renci.SshNet.Common

Namespace Tamir.SharpSsh

    Public Delegate Sub FileTransferEvent(ByVal src As String, ByVal dst As String, ByVal transferredBytes As Integer, ByVal totalBytes As Integer, ByVal message As String)

    Public Class Sftp
        Private ReadOnly client As SftpClient
        Private cancelled As Boolean

        Public Event OnTransferStart As FileTransferEvent
        Public Event OnTransferProgress As FileTransferEvent
        Public Event OnTransferEnd As FileTransferEvent

        Public Sub New(ByVal host As String, ByVal user As String, ByVal password As String)
            client = New SftpClient(host, 22, user, password)
        End Sub

        Public ReadOnly Property Connected As Boolean
            Get
                Return client.IsConnected
            End Get
        End Property

        ''' <summary>
        ''' A refused login leaves the session unconnected; any other failure is thrown with its reason.
        ''' </summary>
        Public Sub Connect()
            Try
                client.Connect()
            Catch ex As SshAuthenticationException
            Catch ex As Exception
                Throw New jsch.JSchException(ex.Message)
            End Try
        End Sub

        Public Sub Close()
            client.Disconnect()
        End Sub

        ''' <summary>
        ''' The names of the entries in the folder, "." and ".." included.
        ''' </summary>
        Public Function GetFileList(ByVal path As String) As ArrayList
            Dim names As New ArrayList
            Try
                For Each entry In client.ListDirectory(path)
                    names.Add(entry.Name)
                Next
            Catch ex As Exception
                Throw New jsch.SftpException(ex.Message)
            End Try
            Return names
        End Function

        ''' <summary>
        ''' Sends the local file to the server path in blocks, raising the transfer events; Cancel
        ''' ends it after the current block, leaving what was sent.
        ''' </summary>
        Public Sub Put(ByVal fromFile As String, ByVal toFile As String)
            cancelled = False
            Try
                Using source = IO.File.OpenRead(fromFile), target = client.Create(toFile)
                    Dim total As Integer = CInt(source.Length)
                    Dim sent As Integer = 0
                    Dim buffer(32767) As Byte
                    RaiseEvent OnTransferStart(fromFile, toFile, 0, total, "Transfer started")
                    Dim count As Integer = source.Read(buffer, 0, buffer.Length)
                    While count > 0 AndAlso Not cancelled
                        target.Write(buffer, 0, count)
                        sent += count
                        RaiseEvent OnTransferProgress(fromFile, toFile, sent, total, "Transferring")
                        count = source.Read(buffer, 0, buffer.Length)
                    End While
                    RaiseEvent OnTransferEnd(fromFile, toFile, sent, total, "Transfer completed")
                End Using
            Catch ex As Exception
                Throw New jsch.SftpException(ex.Message)
            End Try
        End Sub

        Public Sub Rm(ByVal path As String)
            Try
                client.DeleteFile(path)
            Catch ex As Exception
                Throw New jsch.SftpException(ex.Message)
            End Try
        End Sub

        Public Sub Cancel()
            cancelled = True
        End Sub
    End Class
End Namespace
