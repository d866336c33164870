Namespace OpenNETCF_Internal.Windows.Forms
''' <summary>
''' Fills the trees of FolderBrowserDialog and OpenFileDialog. A node holds its full path in Tag; a
''' folder's node holds one empty child until it is opened, so that it can be opened.
''' </summary>
Friend Module FolderTree

    ' The root of the file system the program runs on: "/" here, "C:\" on Windows.
    Friend Function Root() As String
        Return IO.Path.GetPathRoot(IO.Directory.GetCurrentDirectory())
    End Function

    Friend Function AddNode(ByVal nodes As TreeNodeCollection, ByVal path As String, ByVal isFolder As Boolean) As TreeNode
        Dim node As TreeNode = nodes.Add(IO.Path.GetFileName(path))
        If node.Text = "" Then node.Text = path
        node.Tag = path
        If isFolder Then node.Nodes.Add("")
        Return node
    End Function

    Friend Sub Fill(ByVal nodes As TreeNodeCollection, ByVal folder As String, ByVal withFiles As Boolean)
        Dim paths() As String
        nodes.Clear()
        Try
            paths = IO.Directory.GetDirectories(folder)
            Array.Sort(paths)
            For Each path As String In paths
                AddNode(nodes, path, True)
            Next
            If withFiles Then
                paths = IO.Directory.GetFiles(folder)
                Array.Sort(paths)
                For Each path As String In paths
                    AddNode(nodes, path, False)
                Next
            End If
        Catch ex As UnauthorizedAccessException
            ' A folder the user may not read stays empty.
        End Try
    End Sub

    ' Called as a node opens: the empty child gives way to the folder's contents.
    Friend Sub Opening(ByVal node As TreeNode, ByVal withFiles As Boolean)
        If node.Nodes.Count = 1 AndAlso node.Nodes(0).Tag Is Nothing Then
            Fill(node.Nodes, CStr(node.Tag), withFiles)
        End If
    End Sub

End Module
End Namespace
