Partial Class ExportAs
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ExportAs))
        Me.ExportAsMenu = New System.Windows.Forms.MainMenu()
        Me.MenuExport = New System.Windows.Forms.MenuItem()
        Me.MenuCancel = New System.Windows.Forms.MenuItem()
        Me.txtFile = New System.Windows.Forms.TextBox()
        Me.lblFile = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.lblFolder = New System.Windows.Forms.Label()
        Me.txtFolder = New System.Windows.Forms.TextBox()
        Me.lblBegExport = New System.Windows.Forms.Label()
        Me.lblEndExport = New System.Windows.Forms.Label()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.ckbPurge = New System.Windows.Forms.CheckBox()
        Me.dtpBegDate = New System.Windows.Forms.DateTimePicker()
        Me.dtpEndDate = New System.Windows.Forms.DateTimePicker()
        Me.txtTemp = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'ExportAsMenu
        '
        Me.ExportAsMenu.MenuItems.Add(Me.MenuExport)
        Me.ExportAsMenu.MenuItems.Add(Me.MenuCancel)
        '
        'MenuExport
        '
        Me.MenuExport.Text = "Export"
        '
        'MenuCancel
        '
        Me.MenuCancel.Text = "Cancel"
        '
        'txtFile
        '
        Me.txtFile.Font = New System.Drawing.Font("Nina", 9.0!, System.Drawing.FontStyle.Regular)
        Me.txtFile.Location = New System.Drawing.Point(80, 8)
        Me.txtFile.Name = "txtFile"
        Me.txtFile.Size = New System.Drawing.Size(88, 21)
        Me.txtFile.TabIndex = 0
        Me.txtFile.Text = "Mileage"
        '
        'lblFile
        '
        Me.lblFile.Font = New System.Drawing.Font("Nina", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblFile.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblFile.Location = New System.Drawing.Point(8, 10)
        Me.lblFile.Name = "lblFile"
        Me.lblFile.Size = New System.Drawing.Size(66, 16)
        Me.lblFile.Text = "File Name:"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(8, 40)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(16, 16)
        '
        'lblFolder
        '
        Me.lblFolder.Font = New System.Drawing.Font("Nina", 8.0!, System.Drawing.FontStyle.Bold)
        Me.lblFolder.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblFolder.Location = New System.Drawing.Point(32, 40)
        Me.lblFolder.Name = "lblFolder"
        Me.lblFolder.Size = New System.Drawing.Size(136, 16)
        Me.lblFolder.Text = "Folder (click to choose)"
        '
        'txtFolder
        '
        Me.txtFolder.Font = New System.Drawing.Font("Nina", 8.0!, System.Drawing.FontStyle.Regular)
        Me.txtFolder.Location = New System.Drawing.Point(8, 64)
        Me.txtFolder.Name = "txtFolder"
        Me.txtFolder.Size = New System.Drawing.Size(160, 19)
        Me.txtFolder.TabIndex = 1
        Me.txtFolder.Text = "\Storage\My Documents"
        '
        'lblBegExport
        '
        Me.lblBegExport.Font = New System.Drawing.Font("Nina", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblBegExport.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblBegExport.Location = New System.Drawing.Point(8, 121)
        Me.lblBegExport.Name = "lblBegExport"
        Me.lblBegExport.Size = New System.Drawing.Size(64, 21)
        Me.lblBegExport.Text = "Beg Date:"
        '
        'lblEndExport
        '
        Me.lblEndExport.Font = New System.Drawing.Font("Nina", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblEndExport.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblEndExport.Location = New System.Drawing.Point(8, 153)
        Me.lblEndExport.Name = "lblEndExport"
        Me.lblEndExport.Size = New System.Drawing.Size(64, 16)
        Me.lblEndExport.Text = "End Date:"
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(72, 118)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(23, 24)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(71, 150)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(24, 24)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        '
        'ckbPurge
        '
        Me.ckbPurge.Font = New System.Drawing.Font("Nina", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ckbPurge.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ckbPurge.Location = New System.Drawing.Point(8, 96)
        Me.ckbPurge.Name = "ckbPurge"
        Me.ckbPurge.Size = New System.Drawing.Size(152, 16)
        Me.ckbPurge.TabIndex = 2
        Me.ckbPurge.Text = "Purge Exported Items"
        '
        'dtpBegDate
        '
        Me.dtpBegDate.CalendarFont = New System.Drawing.Font("Nina", 7.0!, System.Drawing.FontStyle.Regular)
        Me.dtpBegDate.Font = New System.Drawing.Font("Nina", 8.0!, System.Drawing.FontStyle.Regular)
        Me.dtpBegDate.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpBegDate.Location = New System.Drawing.Point(96, 121)
        Me.dtpBegDate.Name = "dtpBegDate"
        Me.dtpBegDate.Size = New System.Drawing.Size(72, 20)
        Me.dtpBegDate.TabIndex = 4
        Me.dtpBegDate.Value = New Date(2006, 3, 1, 0, 0, 0, 0)
        '
        'dtpEndDate
        '
        Me.dtpEndDate.CalendarFont = New System.Drawing.Font("Nina", 7.0!, System.Drawing.FontStyle.Regular)
        Me.dtpEndDate.Font = New System.Drawing.Font("Nina", 8.0!, System.Drawing.FontStyle.Regular)
        Me.dtpEndDate.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpEndDate.Location = New System.Drawing.Point(96, 153)
        Me.dtpEndDate.Name = "dtpEndDate"
        Me.dtpEndDate.Size = New System.Drawing.Size(72, 20)
        Me.dtpEndDate.TabIndex = 5
        Me.dtpEndDate.Value = New Date(2006, 3, 1, 0, 0, 0, 0)
        '
        'txtTemp
        '
        Me.txtTemp.Font = New System.Drawing.Font("Segoe Condensed", 5.0!, System.Drawing.FontStyle.Regular)
        Me.txtTemp.Location = New System.Drawing.Point(101, 125)
        Me.txtTemp.Name = "txtTemp"
        Me.txtTemp.Size = New System.Drawing.Size(41, 14)
        Me.txtTemp.TabIndex = 3
        '
        'ExportAs
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.ClientSize = New System.Drawing.Size(176, 180)
        Me.Controls.Add(Me.dtpEndDate)
        Me.Controls.Add(Me.txtFolder)
        Me.Controls.Add(Me.ckbPurge)
        Me.Controls.Add(Me.PictureBox3)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.lblEndExport)
        Me.Controls.Add(Me.lblBegExport)
        Me.Controls.Add(Me.lblFolder)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.txtFile)
        Me.Controls.Add(Me.lblFile)
        Me.Controls.Add(Me.dtpBegDate)
        Me.Controls.Add(Me.txtTemp)
        Me.Menu = Me.ExportAsMenu
        Me.Name = "ExportAs"
        Me.ResumeLayout(False)

    End Sub

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

#End Region

    Friend WithEvents ExportAsMenu As System.Windows.Forms.MainMenu
    Friend WithEvents dtpBegDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpEndDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents MenuCancel As System.Windows.Forms.MenuItem
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lblFolder As System.Windows.Forms.Label
    Friend WithEvents txtFolder As System.Windows.Forms.TextBox
    Friend WithEvents lblFile As System.Windows.Forms.Label
    Friend WithEvents txtFile As System.Windows.Forms.TextBox
    Friend WithEvents MenuExport As System.Windows.Forms.MenuItem
    Friend WithEvents lblBegExport As System.Windows.Forms.Label
    Friend WithEvents lblEndExport As System.Windows.Forms.Label
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents txtTemp As System.Windows.Forms.TextBox
    Friend WithEvents ckbPurge As System.Windows.Forms.CheckBox
End Class
