<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SaveAs
    Inherits System.Windows.Forms.Form

#Region "Dispose"
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub
#End Region

    Friend WithEvents SaveAsMenu As System.Windows.Forms.MainMenu
    Friend WithEvents MenuSave As System.Windows.Forms.MenuItem
    Friend WithEvents MenuCancel As System.Windows.Forms.MenuItem
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lblFolder As System.Windows.Forms.Label
    Friend WithEvents txtFolder As System.Windows.Forms.TextBox
    Friend WithEvents lblFile As System.Windows.Forms.Label
    Friend WithEvents txtFile As System.Windows.Forms.TextBox
    Private fbd As OpenNETCF_Internal.Windows.Forms.FolderBrowserDialog
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SaveAs))
        Me.SaveAsMenu = New System.Windows.Forms.MainMenu
        Me.MenuSave = New System.Windows.Forms.MenuItem
        Me.MenuCancel = New System.Windows.Forms.MenuItem
        Me.txtFile = New System.Windows.Forms.TextBox
        Me.lblFile = New System.Windows.Forms.Label
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.lblFolder = New System.Windows.Forms.Label
        Me.txtFolder = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'SaveAsMenu
        '
        Me.SaveAsMenu.MenuItems.Add(Me.MenuSave)
        Me.SaveAsMenu.MenuItems.Add(Me.MenuCancel)
        '
        'MenuSave
        '
        Me.MenuSave.Text = "Save"
        '
        'MenuCancel
        '
        Me.MenuCancel.Text = "Cancel"
        '
        'txtFile
        '
        Me.txtFile.Font = New System.Drawing.Font("Nina", 9.0!, System.Drawing.FontStyle.Regular)
        Me.txtFile.Location = New System.Drawing.Point(80, 32)
        Me.txtFile.Name = "txtFile"
        Me.txtFile.Size = New System.Drawing.Size(88, 21)
        Me.txtFile.TabIndex = 0
        Me.txtFile.Text = "Mileage"
        '
        'lblFile
        '
        Me.lblFile.Font = New System.Drawing.Font("Nina", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblFile.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblFile.Location = New System.Drawing.Point(8, 32)
        Me.lblFile.Name = "lblFile"
        Me.lblFile.Size = New System.Drawing.Size(64, 16)
        Me.lblFile.Text = "File Name"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(8, 72)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(16, 16)
        '
        'lblFolder
        '
        Me.lblFolder.Font = New System.Drawing.Font("Nina", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblFolder.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblFolder.Location = New System.Drawing.Point(32, 72)
        Me.lblFolder.Name = "lblFolder"
        Me.lblFolder.Size = New System.Drawing.Size(136, 16)
        Me.lblFolder.Text = "Folder (click to choose)"
        '
        'txtFolder
        '
        Me.txtFolder.Font = New System.Drawing.Font("Nina", 9.0!, System.Drawing.FontStyle.Regular)
        Me.txtFolder.Location = New System.Drawing.Point(8, 96)
        Me.txtFolder.Name = "txtFolder"
        Me.txtFolder.Size = New System.Drawing.Size(160, 21)
        Me.txtFolder.TabIndex = 1
        Me.txtFolder.Text = "\My Documents"
        '
        'SaveAs
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(176, 180)
        Me.Controls.Add(Me.txtFile)
        Me.Controls.Add(Me.txtFolder)
        Me.Controls.Add(Me.lblFolder)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.lblFile)
        Me.Menu = Me.SaveAsMenu
        Me.Name = "SaveAs"
        Me.Text = "Save As"
        Me.ResumeLayout(False)

    End Sub
End Class
