' A folder picker for a remote SSH host. It fills a tree with remote directory names over SFTP,
' lets the user browse deeper and create folders, and hands the chosen path to the upload form.
' Loading creates the SFTP client and a root "." node, then a timer does the first listing. Enter
' or a double-click lists a node's children once, tracked by path in dirs. New folders are made by
' sending a mkdir command over a separate shell stream.
Imports Tamir
Imports Tamir.SharpSsh
Imports System.Text.RegularExpressions
Public Class folders
    ''' <summary>
    ''' Credentials are copied from the login form when this form is constructed, so later edits
    ''' there do not reach it.
    ''' </summary>
    Dim usr As String = Ralsanex.login.UsernameTextBox.Text
    Dim pwd As String = Ralsanex.login.PasswordTextBox.Text
    Dim host As String = My.Settings.host
    Dim sftp As SharpSsh.Sftp
    Dim ssh As SharpSsh.SshStream
    ''' <summary>
    ''' Full paths of nodes already listed, kept so that a node is not listed twice.
    ''' </summary>
    Dim dirs As ArrayList = New ArrayList()
    Dim newdirs As ArrayList = New ArrayList()
    Private WithEvents tmr As Timer = New Timer
    Dim i As Integer = 0
    ''' <summary>
    ''' Matches runs of colons, double quotes, asterisks, question marks, angle brackets, pipes,
    ''' line breaks or whitespace, and each run becomes one underscore, so "my new*dir" becomes
    ''' "my_new_dir".
    ''' </summary>
    Dim illegalfilename As String = "[\:""*?<>|\r\n\s]+"

    Private Sub folders_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        tmr.Enabled = True
        dirs = New ArrayList()
        ' The client is only constructed here; getdirs connects when it is not already connected.
        sftp = New Sftp(host, usr, pwd)
        tree.Nodes.Clear()
        tree.Nodes.Add(".")
    End Sub
    ''' <summary>
    ''' The first tick is skipped, so the listing starts only after the form has shown. The timer
    ''' stops after the first pass; one that throws shows its reason once.
    ''' </summary>
    Private Sub tmr_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmr.Tick
        If i > 0 Then
            Try
                getdirs("./", 0)
                tree.SelectedNode.Expand()
                tmr.Enabled = False
            Catch ex As Exception
                tmr.Enabled = False
                MsgBox(ex.Source & ex.Message)
                Me.Update()
            End Try
        End If
        i = i + 1
    End Sub
    
    ''' <summary>
    ''' Lists pth on the server and adds each entry without a dot as a child node. This leaves out
    ''' files such as "photo.jpg", the "." and ".." entries, and any folder whose name contains a
    ''' dot. It returns True on success. After an SftpException it shows the reason and returns the
    ''' function's default False, which callers use to forget the path.
    ''' </summary>
    Private Function getdirs(ByVal pth As String, ByVal parnt As Integer) As Boolean
        Me.Cursor = Cursors.WaitCursor
        status.Text = "Loading folder list"
        Me.Update()
        Dim dirlist As New ArrayList
        Dim dirstr As String
        Try
            If sftp.Connected = False Then
                sftp.Connect()
                dirlist = sftp.GetFileList(pth)
            End If
            For Each dirstr In dirlist
                If dirstr.IndexOf(".") < 0 Then
                    ' A negative parnt puts entries at the tree's root; any index, including zero,
                    ' puts them under the selected node.
                    If parnt < 0 Then
                        tree.Nodes.Add(dirstr)
                    Else
                        tree.SelectedNode.Nodes.Add(dirstr)
                    End If
                End If
            Next
            ' The connection is closed after each listing, so the next call has to connect again.
            sftp.Close()
            Me.Cursor = Cursors.Arrow
            status.Text = "Folder list loaded."
            Me.Update()
            Return True
        Catch ex As SharpSsh.jsch.SftpException
            sftp.Close()
            MsgBox("An error occured while trying to connect to the server." _
            + vbCr + vbCr + "Reason:" + ex.message)
                Me.Update()
        End Try
    End Function

    Private Sub tree_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tree.KeyDown
        If e.KeyData = Keys.Enter Then

            ' A path is recorded once listed, so pressing Enter again does not add duplicate
            ' children; one whose listing failed can be listed again.
            If dirs.Contains(tree.SelectedNode.FullPath) = False Then
                dirs.Add(tree.SelectedNode.FullPath)
                If Not getdirs("./" & tree.SelectedNode.FullPath, tree.SelectedNode.Index) Then dirs.Remove(tree.SelectedNode.FullPath)
                ' Sort reorders the whole tree, not just this node's children.
                tree.SelectedNode.TreeView.Sort()
                tree.SelectedNode.Expand()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Lists the node the same way as Enter, but without sorting the tree.
    ''' </summary>
    Private Sub tree_NodeMouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles tree.NodeMouseDoubleClick
        If dirs.Contains(tree.SelectedNode.FullPath) = False Then
            dirs.Add(tree.SelectedNode.FullPath)
            If Not getdirs("./" & tree.SelectedNode.FullPath, tree.SelectedNode.Index) Then dirs.Remove(tree.SelectedNode.FullPath)
            tree.SelectedNode.Expand()
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Passes the selected node's full path to the upload form before calling its comeback with
        ' this form.
        uploadalbum.TextBox4.Text = tree.SelectedNode.FullPath
        uploadalbum.comeback(Me)
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim nfdr As String
        nfdr = InputBox("Enter the name of the new folder. Please wait for a while till the new folder is listed in folder listing.", "New folder in " + tree.SelectedNode.FullPath, "New Folder")
        ' Cancel gives an empty name: no folder is made.
        If nfdr = "" Then Exit Sub
        nfdr = Regex.Replace(nfdr, illegalfilename, "_")
        Try
            status.Text = "Creating folder '" & nfdr & "'"
            Me.Update()
            ssh = New SharpSsh.SshStream(host, usr, pwd)
            ssh.Prompt = "\[[^@]*@[^]]*]#\s"
            ssh.RemoveTerminalEmulationCharacters = True
            ' Each single quote becomes '\'' so both names stay inside one quoted shell argument;
            ' a name like O'Brien is sent as 'O'\''Brien'.
            ssh.Write("mkdir '" & tree.SelectedNode.FullPath.Replace("'", "'\''") & "/" & nfdr.Replace("'", "'\''") & "' -m 0755")
            ' The node is added right after the command is written, without reading any reply from
            ' the shell.
            newdirs.Add(nfdr)
            tree.SelectedNode.Nodes.Add(nfdr, nfdr)
            tree.SelectedNode.Expand()
            ' Add(nfdr, nfdr) keyed the node by its name, so Item finds it. Selecting it fires
            ' AfterSelect, whose status text is then replaced below.
            tree.SelectedNode = tree.SelectedNode.Nodes.Item(nfdr)
            status.Text = "Created folder '" & nfdr & "'"
            Me.Update()
        Catch ex As Exception
            MsgBox("An error occured while trying to connect to the server." _
            + vbCr + vbCr + "Reason:" + ex.Message, MsgBoxStyle.Critical)
            Me.Update()
        End Try
    End Sub

   
    Private Sub tree_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles tree.PreviewKeyDown
        
    End Sub

    Private Sub tree_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tree.AfterSelect
        ' Shows only the node's own text, not its full path.
        status.Text = "Current Folder: " & tree.SelectedNode.Text
    End Sub
End Class
