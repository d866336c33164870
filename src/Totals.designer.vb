<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Totals
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents lblJan As System.Windows.Forms.Label
    Friend WithEvents lblJul As System.Windows.Forms.Label
    Friend WithEvents lblFeb As System.Windows.Forms.Label
    Friend WithEvents lblMar As System.Windows.Forms.Label
    Friend WithEvents lblApr As System.Windows.Forms.Label
    Friend WithEvents lblMay As System.Windows.Forms.Label
    Friend WithEvents lblJun As System.Windows.Forms.Label
    Friend WithEvents lblAug As System.Windows.Forms.Label
    Friend WithEvents lblSep As System.Windows.Forms.Label
    Friend WithEvents lblOct As System.Windows.Forms.Label
    Friend WithEvents lblNov As System.Windows.Forms.Label
    Friend WithEvents lblDec As System.Windows.Forms.Label
    Friend WithEvents TotalsMenu As System.Windows.Forms.MainMenu
    Friend WithEvents MenuDone As System.Windows.Forms.MenuItem
    Friend WithEvents txtYrEnd As System.Windows.Forms.TextBox
    Friend WithEvents lblYrEnd As System.Windows.Forms.Label
    Friend WithEvents lblTotal As System.Windows.Forms.Label
    Friend WithEvents MenuMenu As System.Windows.Forms.MenuItem
    Friend WithEvents lblJanAmt As System.Windows.Forms.Label
    Friend WithEvents lblFebAmt As System.Windows.Forms.Label
    Friend WithEvents lblMarAmt As System.Windows.Forms.Label
    Friend WithEvents lblAprAmt As System.Windows.Forms.Label
    Friend WithEvents lblMayAmt As System.Windows.Forms.Label
    Friend WithEvents lblJunAmt As System.Windows.Forms.Label
    Friend WithEvents lblJulAmt As System.Windows.Forms.Label
    Friend WithEvents lblAugAmt As System.Windows.Forms.Label
    Friend WithEvents lblSepAmt As System.Windows.Forms.Label
    Friend WithEvents lblOctAmt As System.Windows.Forms.Label
    Friend WithEvents lblNovAmt As System.Windows.Forms.Label
    Friend WithEvents lblDecAmt As System.Windows.Forms.Label
    Friend WithEvents MenuBusCats As System.Windows.Forms.MenuItem
    Friend WithEvents MenuRefresh As System.Windows.Forms.MenuItem
    Friend WithEvents lblTotalAmt As System.Windows.Forms.Label

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblJan = New System.Windows.Forms.Label
        Me.lblJul = New System.Windows.Forms.Label
        Me.lblFeb = New System.Windows.Forms.Label
        Me.lblMar = New System.Windows.Forms.Label
        Me.lblApr = New System.Windows.Forms.Label
        Me.lblMay = New System.Windows.Forms.Label
        Me.lblJun = New System.Windows.Forms.Label
        Me.lblAug = New System.Windows.Forms.Label
        Me.lblSep = New System.Windows.Forms.Label
        Me.lblOct = New System.Windows.Forms.Label
        Me.lblNov = New System.Windows.Forms.Label
        Me.lblDec = New System.Windows.Forms.Label
        Me.TotalsMenu = New System.Windows.Forms.MainMenu
        Me.MenuDone = New System.Windows.Forms.MenuItem
        Me.MenuMenu = New System.Windows.Forms.MenuItem
        Me.MenuBusCats = New System.Windows.Forms.MenuItem
        Me.MenuRefresh = New System.Windows.Forms.MenuItem
        Me.txtYrEnd = New System.Windows.Forms.TextBox
        Me.lblYrEnd = New System.Windows.Forms.Label
        Me.lblTotal = New System.Windows.Forms.Label
        Me.lblJanAmt = New System.Windows.Forms.Label
        Me.lblFebAmt = New System.Windows.Forms.Label
        Me.lblMarAmt = New System.Windows.Forms.Label
        Me.lblAprAmt = New System.Windows.Forms.Label
        Me.lblMayAmt = New System.Windows.Forms.Label
        Me.lblJunAmt = New System.Windows.Forms.Label
        Me.lblJulAmt = New System.Windows.Forms.Label
        Me.lblAugAmt = New System.Windows.Forms.Label
        Me.lblSepAmt = New System.Windows.Forms.Label
        Me.lblOctAmt = New System.Windows.Forms.Label
        Me.lblNovAmt = New System.Windows.Forms.Label
        Me.lblDecAmt = New System.Windows.Forms.Label
        Me.lblTotalAmt = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'lblJan
        '
        Me.lblJan.Font = New System.Drawing.Font("Nina", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblJan.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblJan.Location = New System.Drawing.Point(16, 8)
        Me.lblJan.Name = "lblJan"
        Me.lblJan.Size = New System.Drawing.Size(32, 16)
        Me.lblJan.Text = "Jan"
        '
        'lblJul
        '
        Me.lblJul.Font = New System.Drawing.Font("Nina", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblJul.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblJul.Location = New System.Drawing.Point(96, 8)
        Me.lblJul.Name = "lblJul"
        Me.lblJul.Size = New System.Drawing.Size(32, 16)
        Me.lblJul.Text = "Jul"
        '
        'lblFeb
        '
        Me.lblFeb.Font = New System.Drawing.Font("Nina", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblFeb.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblFeb.Location = New System.Drawing.Point(16, 32)
        Me.lblFeb.Name = "lblFeb"
        Me.lblFeb.Size = New System.Drawing.Size(32, 16)
        Me.lblFeb.Text = "Feb"
        '
        'lblMar
        '
        Me.lblMar.Font = New System.Drawing.Font("Nina", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblMar.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblMar.Location = New System.Drawing.Point(16, 56)
        Me.lblMar.Name = "lblMar"
        Me.lblMar.Size = New System.Drawing.Size(32, 16)
        Me.lblMar.Text = "Mar"
        '
        'lblApr
        '
        Me.lblApr.Font = New System.Drawing.Font("Nina", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblApr.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblApr.Location = New System.Drawing.Point(16, 80)
        Me.lblApr.Name = "lblApr"
        Me.lblApr.Size = New System.Drawing.Size(32, 24)
        Me.lblApr.Text = "Apr"
        '
        'lblMay
        '
        Me.lblMay.Font = New System.Drawing.Font("Nina", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblMay.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblMay.Location = New System.Drawing.Point(16, 104)
        Me.lblMay.Name = "lblMay"
        Me.lblMay.Size = New System.Drawing.Size(32, 24)
        Me.lblMay.Text = "May"
        '
        'lblJun
        '
        Me.lblJun.Font = New System.Drawing.Font("Nina", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblJun.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblJun.Location = New System.Drawing.Point(16, 128)
        Me.lblJun.Name = "lblJun"
        Me.lblJun.Size = New System.Drawing.Size(32, 16)
        Me.lblJun.Text = "Jun"
        '
        'lblAug
        '
        Me.lblAug.Font = New System.Drawing.Font("Nina", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblAug.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblAug.Location = New System.Drawing.Point(96, 32)
        Me.lblAug.Name = "lblAug"
        Me.lblAug.Size = New System.Drawing.Size(32, 24)
        Me.lblAug.Text = "Aug"
        '
        'lblSep
        '
        Me.lblSep.Font = New System.Drawing.Font("Nina", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblSep.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblSep.Location = New System.Drawing.Point(96, 56)
        Me.lblSep.Name = "lblSep"
        Me.lblSep.Size = New System.Drawing.Size(32, 24)
        Me.lblSep.Text = "Sep"
        '
        'lblOct
        '
        Me.lblOct.Font = New System.Drawing.Font("Nina", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblOct.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblOct.Location = New System.Drawing.Point(96, 80)
        Me.lblOct.Name = "lblOct"
        Me.lblOct.Size = New System.Drawing.Size(32, 16)
        Me.lblOct.Text = "Oct"
        '
        'lblNov
        '
        Me.lblNov.Font = New System.Drawing.Font("Nina", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblNov.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblNov.Location = New System.Drawing.Point(96, 104)
        Me.lblNov.Name = "lblNov"
        Me.lblNov.Size = New System.Drawing.Size(32, 16)
        Me.lblNov.Text = "Nov"
        '
        'lblDec
        '
        Me.lblDec.Font = New System.Drawing.Font("Nina", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblDec.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblDec.Location = New System.Drawing.Point(96, 128)
        Me.lblDec.Name = "lblDec"
        Me.lblDec.Size = New System.Drawing.Size(32, 16)
        Me.lblDec.Text = "Dec"
        '
        'TotalsMenu
        '
        Me.TotalsMenu.MenuItems.Add(Me.MenuDone)
        Me.TotalsMenu.MenuItems.Add(Me.MenuMenu)
        '
        'MenuDone
        '
        Me.MenuDone.Text = "Done"
        '
        'MenuMenu
        '
        Me.MenuMenu.MenuItems.Add(Me.MenuBusCats)
        Me.MenuMenu.MenuItems.Add(Me.MenuRefresh)
        Me.MenuMenu.Text = "Menu"
        '
        'MenuBusCats
        '
        Me.MenuBusCats.Text = "Bus Cats"
        '
        'MenuRefresh
        '
        Me.MenuRefresh.Text = "Refresh"
        '
        'txtYrEnd
        '
        Me.txtYrEnd.Font = New System.Drawing.Font("Nina", 8.0!, System.Drawing.FontStyle.Regular)
        Me.txtYrEnd.Location = New System.Drawing.Point(42, 152)
        Me.txtYrEnd.Name = "txtYrEnd"
        Me.txtYrEnd.Size = New System.Drawing.Size(40, 19)
        Me.txtYrEnd.TabIndex = 15
        Me.txtYrEnd.Text = "TextBox14"
        '
        'lblYrEnd
        '
        Me.lblYrEnd.Font = New System.Drawing.Font("Nina", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblYrEnd.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblYrEnd.Location = New System.Drawing.Point(2, 152)
        Me.lblYrEnd.Name = "lblYrEnd"
        Me.lblYrEnd.Size = New System.Drawing.Size(40, 16)
        Me.lblYrEnd.Text = "YrEnd"
        '
        'lblTotal
        '
        Me.lblTotal.Font = New System.Drawing.Font("Nina", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblTotal.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblTotal.Location = New System.Drawing.Point(82, 152)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.Size = New System.Drawing.Size(38, 16)
        Me.lblTotal.Text = "Total"
        '
        'lblJanAmt
        '
        Me.lblJanAmt.Font = New System.Drawing.Font("Nina", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblJanAmt.ForeColor = System.Drawing.Color.MediumBlue
        Me.lblJanAmt.Location = New System.Drawing.Point(46, 8)
        Me.lblJanAmt.Name = "lblJanAmt"
        Me.lblJanAmt.Size = New System.Drawing.Size(40, 16)
        Me.lblJanAmt.Text = "0"
        Me.lblJanAmt.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblFebAmt
        '
        Me.lblFebAmt.Font = New System.Drawing.Font("Nina", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblFebAmt.ForeColor = System.Drawing.Color.MediumBlue
        Me.lblFebAmt.Location = New System.Drawing.Point(46, 32)
        Me.lblFebAmt.Name = "lblFebAmt"
        Me.lblFebAmt.Size = New System.Drawing.Size(40, 16)
        Me.lblFebAmt.Text = "0"
        Me.lblFebAmt.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblMarAmt
        '
        Me.lblMarAmt.Font = New System.Drawing.Font("Nina", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblMarAmt.ForeColor = System.Drawing.Color.MediumBlue
        Me.lblMarAmt.Location = New System.Drawing.Point(46, 56)
        Me.lblMarAmt.Name = "lblMarAmt"
        Me.lblMarAmt.Size = New System.Drawing.Size(40, 16)
        Me.lblMarAmt.Text = "0"
        Me.lblMarAmt.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblAprAmt
        '
        Me.lblAprAmt.Font = New System.Drawing.Font("Nina", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblAprAmt.ForeColor = System.Drawing.Color.MediumBlue
        Me.lblAprAmt.Location = New System.Drawing.Point(46, 80)
        Me.lblAprAmt.Name = "lblAprAmt"
        Me.lblAprAmt.Size = New System.Drawing.Size(40, 16)
        Me.lblAprAmt.Text = "0"
        Me.lblAprAmt.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblMayAmt
        '
        Me.lblMayAmt.Font = New System.Drawing.Font("Nina", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblMayAmt.ForeColor = System.Drawing.Color.MediumBlue
        Me.lblMayAmt.Location = New System.Drawing.Point(46, 104)
        Me.lblMayAmt.Name = "lblMayAmt"
        Me.lblMayAmt.Size = New System.Drawing.Size(40, 16)
        Me.lblMayAmt.Text = "0"
        Me.lblMayAmt.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblJunAmt
        '
        Me.lblJunAmt.Font = New System.Drawing.Font("Nina", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblJunAmt.ForeColor = System.Drawing.Color.MediumBlue
        Me.lblJunAmt.Location = New System.Drawing.Point(46, 128)
        Me.lblJunAmt.Name = "lblJunAmt"
        Me.lblJunAmt.Size = New System.Drawing.Size(40, 16)
        Me.lblJunAmt.Text = "0"
        Me.lblJunAmt.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblJulAmt
        '
        Me.lblJulAmt.Font = New System.Drawing.Font("Nina", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblJulAmt.ForeColor = System.Drawing.Color.MediumBlue
        Me.lblJulAmt.Location = New System.Drawing.Point(126, 8)
        Me.lblJulAmt.Name = "lblJulAmt"
        Me.lblJulAmt.Size = New System.Drawing.Size(40, 16)
        Me.lblJulAmt.Text = "0"
        Me.lblJulAmt.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblAugAmt
        '
        Me.lblAugAmt.Font = New System.Drawing.Font("Nina", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblAugAmt.ForeColor = System.Drawing.Color.MediumBlue
        Me.lblAugAmt.Location = New System.Drawing.Point(126, 32)
        Me.lblAugAmt.Name = "lblAugAmt"
        Me.lblAugAmt.Size = New System.Drawing.Size(40, 16)
        Me.lblAugAmt.Text = "0"
        Me.lblAugAmt.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblSepAmt
        '
        Me.lblSepAmt.Font = New System.Drawing.Font("Nina", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblSepAmt.ForeColor = System.Drawing.Color.MediumBlue
        Me.lblSepAmt.Location = New System.Drawing.Point(126, 56)
        Me.lblSepAmt.Name = "lblSepAmt"
        Me.lblSepAmt.Size = New System.Drawing.Size(40, 16)
        Me.lblSepAmt.Text = "0"
        Me.lblSepAmt.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblOctAmt
        '
        Me.lblOctAmt.Font = New System.Drawing.Font("Nina", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblOctAmt.ForeColor = System.Drawing.Color.MediumBlue
        Me.lblOctAmt.Location = New System.Drawing.Point(126, 80)
        Me.lblOctAmt.Name = "lblOctAmt"
        Me.lblOctAmt.Size = New System.Drawing.Size(40, 16)
        Me.lblOctAmt.Text = "0"
        Me.lblOctAmt.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblNovAmt
        '
        Me.lblNovAmt.Font = New System.Drawing.Font("Nina", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblNovAmt.ForeColor = System.Drawing.Color.MediumBlue
        Me.lblNovAmt.Location = New System.Drawing.Point(126, 104)
        Me.lblNovAmt.Name = "lblNovAmt"
        Me.lblNovAmt.Size = New System.Drawing.Size(40, 16)
        Me.lblNovAmt.Text = "0"
        Me.lblNovAmt.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblDecAmt
        '
        Me.lblDecAmt.Font = New System.Drawing.Font("Nina", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblDecAmt.ForeColor = System.Drawing.Color.MediumBlue
        Me.lblDecAmt.Location = New System.Drawing.Point(126, 128)
        Me.lblDecAmt.Name = "lblDecAmt"
        Me.lblDecAmt.Size = New System.Drawing.Size(40, 16)
        Me.lblDecAmt.Text = "0"
        Me.lblDecAmt.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblTotalAmt
        '
        Me.lblTotalAmt.Font = New System.Drawing.Font("Nina", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblTotalAmt.ForeColor = System.Drawing.Color.Crimson
        Me.lblTotalAmt.Location = New System.Drawing.Point(120, 152)
        Me.lblTotalAmt.Name = "lblTotalAmt"
        Me.lblTotalAmt.Size = New System.Drawing.Size(46, 16)
        Me.lblTotalAmt.Text = "0"
        Me.lblTotalAmt.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Totals
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.ClientSize = New System.Drawing.Size(176, 180)
        Me.Controls.Add(Me.lblTotalAmt)
        Me.Controls.Add(Me.lblDecAmt)
        Me.Controls.Add(Me.lblNovAmt)
        Me.Controls.Add(Me.lblOctAmt)
        Me.Controls.Add(Me.lblSepAmt)
        Me.Controls.Add(Me.lblAugAmt)
        Me.Controls.Add(Me.lblJulAmt)
        Me.Controls.Add(Me.lblJunAmt)
        Me.Controls.Add(Me.lblMayAmt)
        Me.Controls.Add(Me.lblAprAmt)
        Me.Controls.Add(Me.lblMarAmt)
        Me.Controls.Add(Me.lblFebAmt)
        Me.Controls.Add(Me.lblJanAmt)
        Me.Controls.Add(Me.lblTotal)
        Me.Controls.Add(Me.lblYrEnd)
        Me.Controls.Add(Me.txtYrEnd)
        Me.Controls.Add(Me.lblDec)
        Me.Controls.Add(Me.lblNov)
        Me.Controls.Add(Me.lblOct)
        Me.Controls.Add(Me.lblSep)
        Me.Controls.Add(Me.lblAug)
        Me.Controls.Add(Me.lblJun)
        Me.Controls.Add(Me.lblMay)
        Me.Controls.Add(Me.lblApr)
        Me.Controls.Add(Me.lblMar)
        Me.Controls.Add(Me.lblFeb)
        Me.Controls.Add(Me.lblJul)
        Me.Controls.Add(Me.lblJan)
        Me.KeyPreview = True
        Me.Menu = Me.TotalsMenu
        Me.Name = "Totals"
        Me.Text = "Totals"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents MenuAllCats As System.Windows.Forms.MenuItem
    Friend WithEvents MenuCat1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuCat2 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuCat3 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuCat4 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuCat5 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuCat6 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuCat7 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuCat8 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuCat9 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuCat10 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuCat11 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuCat12 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuCat13 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuCat14 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuCat15 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuCat16 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuCat17 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuCat18 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuCat19 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuCat20 As System.Windows.Forms.MenuItem
End Class
