Namespace OpenNETCF_Internal.Windows.Forms
Partial Class RenameDialog
    Inherits System.Windows.Forms.Form

    Private lblName As System.Windows.Forms.Label
    Private txtName As System.Windows.Forms.TextBox
    Private mnuRename As System.Windows.Forms.MainMenu
    Private WithEvents mnuDone As System.Windows.Forms.MenuItem
    Private WithEvents mnuCancel As System.Windows.Forms.MenuItem

    Protected Overloads Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    Private Sub InitializeComponent()
        Me.lblName = New System.Windows.Forms.Label
        Me.txtName = New System.Windows.Forms.TextBox
        Me.mnuRename = New System.Windows.Forms.MainMenu
        Me.mnuDone = New System.Windows.Forms.MenuItem
        Me.mnuCancel = New System.Windows.Forms.MenuItem
        Me.SuspendLayout()
        '
        'lblName
        '
        Me.lblName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblName.Location = New System.Drawing.Point(8, 8)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(152, 22)
        Me.lblName.Text = "Name:"
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(8, 32)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(152, 22)
        Me.txtName.TabIndex = 0
        '
        'mnuRename
        '
        Me.mnuRename.MenuItems.Add(Me.mnuDone)
        Me.mnuRename.MenuItems.Add(Me.mnuCancel)
        '
        'mnuDone
        '
        Me.mnuDone.Text = "Done"
        '
        'mnuCancel
        '
        Me.mnuCancel.Text = "Cancel"
        '
        'RenameDialog
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.ClientSize = New System.Drawing.Size(176, 180)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.lblName)
        Me.Menu = Me.mnuRename
        Me.Name = "RenameDialog"
        Me.Text = "Rename file"
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
