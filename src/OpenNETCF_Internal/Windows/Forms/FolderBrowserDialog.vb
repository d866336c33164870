Namespace OpenNETCF_Internal.Windows.Forms
''' <summary>
''' Folder picker shown modally: the tree is read from disk one folder at a time as nodes open, and
''' Done copies the chosen node's path into SelectedPath.
''' </summary>
Public Class FolderBrowserDialog

    Private m_path As String

    Public Sub New()

        MyBase.New()
        InitializeComponent()

        m_path = ""
        ' The tree starts at the root of the file system, opened and chosen.
        Dim top As TreeNode = AddNode(tvFolders.Nodes, Root(), True)
        Opening(top, False)
        ' Expand raises BeforeExpand, which calls Opening again; the root now holds tagged
        ' children or none, so it is not read twice.
        top.Expand()
        tvFolders.SelectedNode = top

    End Sub

    Public Property ShowNewFolderButton() As Boolean
        Get
            Return mnuNewFolder.Visible
        End Get
        Set(ByVal Value As Boolean)
            mnuNewFolder.Visible = Value
        End Set
    End Property

    ' The chosen folder's full path, set by Done.
    Public ReadOnly Property SelectedPath() As String
        Get
            Return m_path
        End Get
    End Property

    Private Sub tvFolders_BeforeExpand(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles tvFolders.BeforeExpand
        Opening(e.Node, False)
    End Sub

    Private Sub mnuDone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDone.Click
        m_path = CStr(tvFolders.SelectedNode.Tag)

        Me.DialogResult = System.Windows.Forms.DialogResult.OK

    End Sub

    Private Sub mnuNewFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNewFolder.Click
        ' The new folder is made inside the chosen one and then chosen itself.
        Dim rename As New RenameDialog
        If rename.ShowDialog() = System.Windows.Forms.DialogResult.OK AndAlso rename.FileName <> "" Then
            Dim parent As TreeNode = tvFolders.SelectedNode
            ' For a chosen /tmp and the name Exports, this gives /tmp/Exports.
            Dim path As String = IO.Path.Combine(CStr(parent.Tag), rename.FileName)
            IO.Directory.CreateDirectory(path)
            ' Refilling replaces all of the parent's children from disk, so any subfolder already
            ' opened below it comes back closed.
            Fill(parent.Nodes, CStr(parent.Tag), False)
            parent.Expand()
            ' Matching on the full path picks the new node out of the fresh children.
            For Each node As TreeNode In parent.Nodes
                If CStr(node.Tag) = path Then tvFolders.SelectedNode = node
            Next
        End If
    End Sub

    Private Sub mnuCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub

End Class
End Namespace
