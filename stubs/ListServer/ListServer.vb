' Stand-in for the web address that My.Settings.dbfile names, which can't be had: answers each
' list that the local database update asks for ("?list=name") from the database.
' Run: mono ListServer.exe <prefix to listen on> <connection string>
Imports System.Net
Imports MySql.Data.MySqlClient

Module ListServer

    ''' <summary>
    ''' The albums columns whose stored values make the upload form's lists, asked for lowercased.
    ''' </summary>
    Private ReadOnly fields As String() = {"CONCERT_TYPE", "CONCERT_CATEGORY", "MAIN_ARTIST1", "MAIN_ARTIST2", "VIOLIN", "MRUDANGAM", "GHATAM", "KANJIRA", "MORSING"}

    Sub Main(ByVal args As String())
        Dim listener As New HttpListener
        listener.Prefixes.Add(args(0))
        listener.Start()
        Console.WriteLine("Serving the lists at " & args(0))
        Do
            Answer(listener.GetContext(), args(1))
        Loop
    End Sub

    Private Sub Answer(ByVal context As HttpListenerContext, ByVal constr As String)
        Dim text As String
        Try
            text = ListText(If(context.Request.QueryString("list"), ""), constr)
            If text Is Nothing Then
                context.Response.StatusCode = 404
                text = "No such list."
            End If
        Catch ex As MySqlException
            context.Response.StatusCode = 500
            text = ex.Message
        End Try
        Dim body As Byte() = System.Text.Encoding.UTF8.GetBytes(text)
        context.Response.ContentType = "text/plain; charset=utf-8"
        context.Response.OutputStream.Write(body, 0, body.Length)
        context.Response.Close()
    End Sub

    ''' <summary>
    ''' One value a line: a field's distinct stored values, or the krithi list as
    ''' "refno-composer-ragam-kriti" lines. Nothing for a name that is no list.
    ''' </summary>
    Private Function ListText(ByVal name As String, ByVal constr As String) As String
        Dim sql As String
        If name = "kritilist" Then
            sql = "SELECT CONCAT_WS('-', `REF_NO`, `COMPOSER`, `RAGAM`, `KRITI`) FROM `songs` ORDER BY `REF_NO`"
        ElseIf Array.IndexOf(fields, name.ToUpperInvariant()) >= 0 Then
            sql = "SELECT DISTINCT `" & name.ToUpperInvariant() & "` FROM `albums` ORDER BY 1"
        Else
            Return Nothing
        End If
        Dim lines As New System.Text.StringBuilder
        Using conn As New MySqlConnection(constr), cmd As New MySqlCommand(sql, conn)
            conn.Open()
            Using reader = cmd.ExecuteReader()
                While reader.Read()
                    lines.Append(reader.GetString(0)).Append(vbCrLf)
                End While
            End Using
        End Using
        Return lines.ToString()
    End Function
End Module
