Namespace OpenNETCF_Internal.Windows.Forms
Partial Class OpenFileDialog
    Inherits System.Windows.Forms.Form

    Friend WithEvents tvFiles As System.Windows.Forms.TreeView
    Private mnuOpen As System.Windows.Forms.MainMenu
    Friend WithEvents mnuDone As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCancel As System.Windows.Forms.MenuItem

    Private Sub InitializeComponent()
        Me.tvFiles = New System.Windows.Forms.TreeView
        Me.mnuOpen = New System.Windows.Forms.MainMenu
        Me.mnuDone = New System.Windows.Forms.MenuItem
        Me.mnuCancel = New System.Windows.Forms.MenuItem
        Me.SuspendLayout()
        '
        'tvFiles
        '
        Me.tvFiles.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tvFiles.Name = "tvFiles"
        Me.tvFiles.TabIndex = 0
        '
        'mnuOpen
        '
        Me.mnuOpen.MenuItems.Add(Me.mnuDone)
        Me.mnuOpen.MenuItems.Add(Me.mnuCancel)
        '
        'mnuDone
        '
        Me.mnuDone.Text = "Done"
        '
        'mnuCancel
        '
        Me.mnuCancel.Text = "Cancel"
        '
        'OpenFileDialog
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.ClientSize = New System.Drawing.Size(176, 180)
        Me.Controls.Add(Me.tvFiles)
        Me.Menu = Me.mnuOpen
        Me.Name = "OpenFileDialog"
        Me.Text = "Open file"
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
