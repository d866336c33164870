Partial Class About
    Inherits System.Windows.Forms.Form

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents ProgIcon As System.Windows.Forms.PictureBox
    Friend WithEvents lblCopyright As System.Windows.Forms.Label
    Friend WithEvents lblRights As System.Windows.Forms.Label
    Friend WithEvents txtSite As System.Windows.Forms.TextBox
    Friend WithEvents AboutMenu As System.Windows.Forms.MainMenu
    Friend WithEvents MenuDone As System.Windows.Forms.MenuItem
    Friend WithEvents lblProdName As System.Windows.Forms.Label
    Friend WithEvents imgLogo As System.Windows.Forms.PictureBox
    Friend WithEvents txtSupport As System.Windows.Forms.TextBox
    Friend WithEvents lblBuild As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(About))
        Me.imgLogo = New System.Windows.Forms.PictureBox
        Me.lblProdName = New System.Windows.Forms.Label
        Me.ProgIcon = New System.Windows.Forms.PictureBox
        Me.lblCopyright = New System.Windows.Forms.Label
        Me.lblRights = New System.Windows.Forms.Label
        Me.txtSite = New System.Windows.Forms.TextBox
        Me.AboutMenu = New System.Windows.Forms.MainMenu
        Me.MenuDone = New System.Windows.Forms.MenuItem
        Me.txtSupport = New System.Windows.Forms.TextBox
        Me.lblBuild = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'imgLogo
        '
        Me.imgLogo.Image = CType(resources.GetObject("imgLogo.Image"), System.Drawing.Image)
        Me.imgLogo.Location = New System.Drawing.Point(8, 8)
        Me.imgLogo.Name = "imgLogo"
        Me.imgLogo.Size = New System.Drawing.Size(217, 45)
        Me.imgLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'lblProdName
        '
        Me.lblProdName.Font = New System.Drawing.Font("Nina", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblProdName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblProdName.Location = New System.Drawing.Point(52, 56)
        Me.lblProdName.Name = "lblProdName"
        Me.lblProdName.Size = New System.Drawing.Size(161, 24)
        Me.lblProdName.Text = "SmartMileage v 1.00"
        '
        'ProgIcon
        '
        Me.ProgIcon.Image = CType(resources.GetObject("ProgIcon.Image"), System.Drawing.Image)
        Me.ProgIcon.Location = New System.Drawing.Point(28, 56)
        Me.ProgIcon.Name = "ProgIcon"
        Me.ProgIcon.Size = New System.Drawing.Size(19, 16)
        '
        'lblCopyright
        '
        Me.lblCopyright.Font = New System.Drawing.Font("Nina", 8.0!, System.Drawing.FontStyle.Bold)
        Me.lblCopyright.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblCopyright.Location = New System.Drawing.Point(8, 104)
        Me.lblCopyright.Name = "lblCopyright"
        Me.lblCopyright.Size = New System.Drawing.Size(217, 25)
        Me.lblCopyright.Text = "Copyright 2005 by CaltaRix"
        Me.lblCopyright.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblRights
        '
        Me.lblRights.Font = New System.Drawing.Font("Nina", 8.0!, System.Drawing.FontStyle.Bold)
        Me.lblRights.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblRights.Location = New System.Drawing.Point(0, 129)
        Me.lblRights.Name = "lblRights"
        Me.lblRights.Size = New System.Drawing.Size(225, 21)
        Me.lblRights.Text = "All Rights Reserved"
        Me.lblRights.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'txtSite
        '
        Me.txtSite.Font = New System.Drawing.Font("Nina", 8.0!, System.Drawing.FontStyle.Underline)
        Me.txtSite.ForeColor = System.Drawing.Color.Blue
        Me.txtSite.Location = New System.Drawing.Point(49, 153)
        Me.txtSite.Name = "txtSite"
        Me.txtSite.Size = New System.Drawing.Size(127, 26)
        Me.txtSite.TabIndex = 1
        Me.txtSite.Text = "www.CaltaRix.com"
        '
        'AboutMenu
        '
        Me.AboutMenu.MenuItems.Add(Me.MenuDone)
        '
        'MenuDone
        '
        Me.MenuDone.Text = "Done"
        '
        'txtSupport
        '
        Me.txtSupport.Font = New System.Drawing.Font("Nina", 8.0!, System.Drawing.FontStyle.Underline)
        Me.txtSupport.ForeColor = System.Drawing.Color.Blue
        Me.txtSupport.Location = New System.Drawing.Point(40, 180)
        Me.txtSupport.Name = "txtSupport"
        Me.txtSupport.Size = New System.Drawing.Size(146, 26)
        Me.txtSupport.TabIndex = 2
        Me.txtSupport.Text = "support@CaltaRix.com"
        '
        'lblBuild
        '
        Me.lblBuild.Font = New System.Drawing.Font("Nina", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblBuild.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblBuild.Location = New System.Drawing.Point(8, 80)
        Me.lblBuild.Name = "lblBuild"
        Me.lblBuild.Size = New System.Drawing.Size(217, 16)
        Me.lblBuild.Text = "Build"
        Me.lblBuild.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'About
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(131.0!, 131.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(240, 266)
        Me.Controls.Add(Me.lblBuild)
        Me.Controls.Add(Me.txtSite)
        Me.Controls.Add(Me.txtSupport)
        Me.Controls.Add(Me.lblRights)
        Me.Controls.Add(Me.lblCopyright)
        Me.Controls.Add(Me.ProgIcon)
        Me.Controls.Add(Me.lblProdName)
        Me.Controls.Add(Me.imgLogo)
        Me.Menu = Me.AboutMenu
        Me.Name = "About"
        Me.Text = "About"
        Me.ResumeLayout(False)

    End Sub

End Class
