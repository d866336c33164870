Namespace OpenNETCF_Internal.Windows.Forms
''' <summary>
''' File picker shown modally; its tree lists folders and files, each folder is read when it opens,
''' and Done sets FileName.
''' </summary>
Public Class OpenFileDialog

    Private m_folder As String
    Private m_name As String

    Public Sub New()

        MyBase.New()
        InitializeComponent()

        m_folder = ""
        m_name = ""

    End Sub

    Public Property InitialDirectory() As String
        Get
            Return m_folder
        End Get
        Set(ByVal Value As String)
            ' Read only in the Load handler, so it must be set before the dialog is shown.
            m_folder = Value
        End Set
    End Property

    ' The chosen file's full path, set by Done.
    Public ReadOnly Property FileName() As String
        Get
            Return m_name
        End Get
    End Property

    ''' <summary>
    ''' Fill adds the folder's contents as top-level nodes; the folder itself gets no node.
    ''' </summary>
    Private Sub OpenFileDialog_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Shows the folders and files of InitialDirectory, or of the root where it doesn't exist.
        Fill(tvFiles.Nodes, If(IO.Directory.Exists(m_folder), m_folder, Root()), True)
    End Sub

    Private Sub tvFiles_BeforeExpand(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles tvFiles.BeforeExpand
        ' True makes each opened folder list its files as well as its subfolders.
        Opening(e.Node, True)
    End Sub

    Private Sub mnuDone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDone.Click
        ' Done does nothing until a file is chosen.
        If tvFiles.SelectedNode Is Nothing Then Exit Sub
        ' Folder nodes carry a path in Tag too; this check keeps Done from returning one, and the
        ' dialog stays open.
        If Not IO.File.Exists(CStr(tvFiles.SelectedNode.Tag)) Then Exit Sub
        m_name = CStr(tvFiles.SelectedNode.Tag)

        Me.DialogResult = System.Windows.Forms.DialogResult.OK

    End Sub

    Private Sub mnuCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub

End Class
End Namespace
