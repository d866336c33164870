Namespace OpenNETCF_Internal.Windows.Forms
Partial Class FolderBrowserDialog
    Inherits System.Windows.Forms.Form

    Friend WithEvents tvFolders As System.Windows.Forms.TreeView
    Private mnuBrowse As System.Windows.Forms.MainMenu
    Friend WithEvents mnuDone As System.Windows.Forms.MenuItem
    Friend WithEvents mnuNewFolder As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCancel As System.Windows.Forms.MenuItem

    Private Sub InitializeComponent()
        Me.tvFolders = New System.Windows.Forms.TreeView
        Me.mnuBrowse = New System.Windows.Forms.MainMenu
        Me.mnuDone = New System.Windows.Forms.MenuItem
        Me.mnuNewFolder = New System.Windows.Forms.MenuItem
        Me.mnuCancel = New System.Windows.Forms.MenuItem
        Me.SuspendLayout()
        '
        'tvFolders
        '
        Me.tvFolders.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tvFolders.Name = "tvFolders"
        Me.tvFolders.TabIndex = 0
        '
        'mnuBrowse
        '
        Me.mnuBrowse.MenuItems.Add(Me.mnuDone)
        Me.mnuBrowse.MenuItems.Add(Me.mnuNewFolder)
        Me.mnuBrowse.MenuItems.Add(Me.mnuCancel)
        '
        'mnuDone
        '
        Me.mnuDone.Text = "Done"
        '
        'mnuNewFolder
        '
        Me.mnuNewFolder.Text = "New Folder"
        Me.mnuNewFolder.Visible = False
        '
        'mnuCancel
        '
        Me.mnuCancel.Text = "Cancel"
        '
        'FolderBrowserDialog
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.ClientSize = New System.Drawing.Size(176, 180)
        Me.Controls.Add(Me.tvFolders)
        Me.Menu = Me.mnuBrowse
        Me.Name = "FolderBrowserDialog"
        Me.Text = "Choose folder"
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
