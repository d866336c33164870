<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Registration
    Inherits System.Windows.Forms.Form

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents lblProdName As System.Windows.Forms.Label
    Friend WithEvents RegMenu As System.Windows.Forms.MainMenu

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Registration))
        Me.lblProdName = New System.Windows.Forms.Label
        Me.ProgIcon = New System.Windows.Forms.PictureBox
        Me.lblOwner = New System.Windows.Forms.Label
        Me.txtOwner = New System.Windows.Forms.TextBox
        Me.lblCode = New System.Windows.Forms.Label
        Me.txtCode = New System.Windows.Forms.TextBox
        Me.RegMenu = New System.Windows.Forms.MainMenu
        Me.MenuRegister = New System.Windows.Forms.MenuItem
        Me.MenuCancel = New System.Windows.Forms.MenuItem
        Me.SuspendLayout()
        '
        'lblProdName
        '
        Me.lblProdName.Font = New System.Drawing.Font("Nina", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblProdName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblProdName.Location = New System.Drawing.Point(40, 8)
        Me.lblProdName.Name = "lblProdName"
        Me.lblProdName.Size = New System.Drawing.Size(136, 27)
        Me.lblProdName.Text = "SmartMileage v1.00"
        '
        'ProgIcon
        '
        Me.ProgIcon.Image = CType(resources.GetObject("ProgIcon.Image"), System.Drawing.Image)
        Me.ProgIcon.Location = New System.Drawing.Point(16, 8)
        Me.ProgIcon.Name = "ProgIcon"
        Me.ProgIcon.Size = New System.Drawing.Size(16, 16)
        '
        'lblOwner
        '
        Me.lblOwner.Font = New System.Drawing.Font("Nina", 9.0!, System.Drawing.FontStyle.Regular)
        Me.lblOwner.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblOwner.Location = New System.Drawing.Point(3, 64)
        Me.lblOwner.Name = "lblOwner"
        Me.lblOwner.Size = New System.Drawing.Size(49, 16)
        Me.lblOwner.Text = "Owner:"
        Me.lblOwner.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtOwner
        '
        Me.txtOwner.BackColor = System.Drawing.SystemColors.InactiveBorder
        Me.txtOwner.Enabled = False
        Me.txtOwner.Font = New System.Drawing.Font("Nina", 9.0!, System.Drawing.FontStyle.Regular)
        Me.txtOwner.Location = New System.Drawing.Point(52, 63)
        Me.txtOwner.Name = "txtOwner"
        Me.txtOwner.Size = New System.Drawing.Size(112, 21)
        Me.txtOwner.TabIndex = 2
        Me.txtOwner.Text = "Owner Name"
        '
        'lblCode
        '
        Me.lblCode.Font = New System.Drawing.Font("Nina", 9.0!, System.Drawing.FontStyle.Regular)
        Me.lblCode.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblCode.Location = New System.Drawing.Point(12, 96)
        Me.lblCode.Name = "lblCode"
        Me.lblCode.Size = New System.Drawing.Size(40, 16)
        Me.lblCode.Text = "Code:"
        Me.lblCode.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtCode
        '
        Me.txtCode.Font = New System.Drawing.Font("Nina", 9.0!, System.Drawing.FontStyle.Regular)
        Me.txtCode.Location = New System.Drawing.Point(52, 95)
        Me.txtCode.Name = "txtCode"
        Me.txtCode.Size = New System.Drawing.Size(112, 21)
        Me.txtCode.TabIndex = 0
        '
        'RegMenu
        '
        Me.RegMenu.MenuItems.Add(Me.MenuRegister)
        Me.RegMenu.MenuItems.Add(Me.MenuCancel)
        '
        'MenuRegister
        '
        Me.MenuRegister.Text = "Register"
        '
        'MenuCancel
        '
        Me.MenuCancel.Text = "Cancel"
        '
        'Registration
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.ClientSize = New System.Drawing.Size(176, 180)
        Me.Controls.Add(Me.txtCode)
        Me.Controls.Add(Me.lblCode)
        Me.Controls.Add(Me.txtOwner)
        Me.Controls.Add(Me.lblOwner)
        Me.Controls.Add(Me.ProgIcon)
        Me.Controls.Add(Me.lblProdName)
        Me.Font = New System.Drawing.Font("Nina", 9.0!, System.Drawing.FontStyle.Regular)
        Me.Menu = Me.RegMenu
        Me.Name = "Registration"
        Me.Text = "Registration"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ProgIcon As System.Windows.Forms.PictureBox
    Friend WithEvents lblOwner As System.Windows.Forms.Label
    Friend WithEvents lblCode As System.Windows.Forms.Label
    Friend WithEvents MenuRegister As System.Windows.Forms.MenuItem
    Friend WithEvents MenuCancel As System.Windows.Forms.MenuItem
    Friend WithEvents txtOwner As System.Windows.Forms.TextBox
    Friend WithEvents txtCode As System.Windows.Forms.TextBox
End Class
