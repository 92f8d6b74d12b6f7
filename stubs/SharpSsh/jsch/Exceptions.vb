' Stand-ins for the exceptions of Tamir.SharpSsh.jsch that Ralsanex catches.
Namespace Tamir.SharpSsh.jsch

    ''' <summary>
    ''' A failure to reach or talk to the server.
    ''' </summary>
    Public Class JSchException
        Inherits Exception

        Public Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub
    End Class

    ''' <summary>
    ''' A failed file operation on a connected session.
    ''' </summary>
    Public Class SftpException
        Inherits Exception

        Public Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub
    End Class
End Namespace
