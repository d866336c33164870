Partial Class Entry
    Inherits System.Windows.Forms.Form

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents mnuEntry As System.Windows.Forms.MainMenu
    Friend WithEvents grdMileage As System.Windows.Forms.DataGrid
    Friend WithEvents EndDate As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents BegMileage As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents EndMileage As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents Reason As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents Mileage As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents BegDate As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents MenuNew As System.Windows.Forms.MenuItem
    Friend WithEvents MenuMenu As System.Windows.Forms.MenuItem
    Friend WithEvents MenuExit As System.Windows.Forms.MenuItem
    Friend WithEvents MenuSave As System.Windows.Forms.MenuItem
    Friend WithEvents MenuImport As System.Windows.Forms.MenuItem
    Friend WithEvents MenuClear As System.Windows.Forms.MenuItem
    Friend WithEvents MenuFile As System.Windows.Forms.MenuItem
    Friend WithEvents MenuEdit As System.Windows.Forms.MenuItem
    Friend WithEvents MenuSaveAs As System.Windows.Forms.MenuItem
    Friend WithEvents MenuCopy As System.Windows.Forms.MenuItem
    Friend WithEvents MenuPaste As System.Windows.Forms.MenuItem
    Friend WithEvents txtTemp As System.Windows.Forms.TextBox
    Friend WithEvents MenuOpen As System.Windows.Forms.MenuItem
    Friend WithEvents Difference As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents MenuDelete As System.Windows.Forms.MenuItem
    Friend WithEvents MenuExport As System.Windows.Forms.MenuItem
    Friend WithEvents MenuAbout As System.Windows.Forms.MenuItem
    Friend WithEvents MenuReg As System.Windows.Forms.MenuItem
    Friend WithEvents MenuHelp As System.Windows.Forms.MenuItem
    Friend WithEvents MenuTotals As System.Windows.Forms.MenuItem
    Friend WithEvents MenuOptions As System.Windows.Forms.MenuItem
    Friend WithEvents dtpTemp As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtSetInput As System.Windows.Forms.TextBox
    Friend WithEvents BusCat As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents LocField As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents Expense As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents cmbTemp As System.Windows.Forms.ComboBox

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    Private Sub InitializeComponent()
        Me.mnuEntry = New System.Windows.Forms.MainMenu
        Me.MenuNew = New System.Windows.Forms.MenuItem
        Me.MenuMenu = New System.Windows.Forms.MenuItem
        Me.MenuFile = New System.Windows.Forms.MenuItem
        Me.MenuSave = New System.Windows.Forms.MenuItem
        Me.MenuOpen = New System.Windows.Forms.MenuItem
        Me.MenuSaveAs = New System.Windows.Forms.MenuItem
        Me.MenuImport = New System.Windows.Forms.MenuItem
        Me.MenuExport = New System.Windows.Forms.MenuItem
        Me.MenuClear = New System.Windows.Forms.MenuItem
        Me.MenuEdit = New System.Windows.Forms.MenuItem
        Me.MenuCopy = New System.Windows.Forms.MenuItem
        Me.MenuPaste = New System.Windows.Forms.MenuItem
        Me.MenuTotals = New System.Windows.Forms.MenuItem
        Me.MenuDelete = New System.Windows.Forms.MenuItem
        Me.MenuOptions = New System.Windows.Forms.MenuItem
        Me.MenuReg = New System.Windows.Forms.MenuItem
        Me.MenuAbout = New System.Windows.Forms.MenuItem
        Me.MenuHelp = New System.Windows.Forms.MenuItem
        Me.MenuExit = New System.Windows.Forms.MenuItem
        Me.grdMileage = New System.Windows.Forms.DataGrid
        Me.Mileage = New System.Windows.Forms.DataGridTableStyle
        Me.BegDate = New System.Windows.Forms.DataGridTextBoxColumn
        Me.EndDate = New System.Windows.Forms.DataGridTextBoxColumn
        Me.BegMileage = New System.Windows.Forms.DataGridTextBoxColumn
        Me.EndMileage = New System.Windows.Forms.DataGridTextBoxColumn
        Me.Reason = New System.Windows.Forms.DataGridTextBoxColumn
        Me.BusCat = New System.Windows.Forms.DataGridTextBoxColumn
        Me.LocField = New System.Windows.Forms.DataGridTextBoxColumn
        Me.Expense = New System.Windows.Forms.DataGridTextBoxColumn
        Me.Difference = New System.Windows.Forms.DataGridTextBoxColumn
        Me.txtTemp = New System.Windows.Forms.TextBox
        Me.cmbTemp = New System.Windows.Forms.ComboBox
        Me.dtpTemp = New System.Windows.Forms.DateTimePicker
        Me.txtSetInput = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'mnuEntry
        '
        Me.mnuEntry.MenuItems.Add(Me.MenuNew)
        Me.mnuEntry.MenuItems.Add(Me.MenuMenu)
        '
        'MenuNew
        '
        Me.MenuNew.Text = "New"
        '
        'MenuMenu
        '
        Me.MenuMenu.MenuItems.Add(Me.MenuFile)
        Me.MenuMenu.MenuItems.Add(Me.MenuEdit)
        Me.MenuMenu.MenuItems.Add(Me.MenuTotals)
        Me.MenuMenu.MenuItems.Add(Me.MenuDelete)
        Me.MenuMenu.MenuItems.Add(Me.MenuOptions)
        Me.MenuMenu.MenuItems.Add(Me.MenuReg)
        Me.MenuMenu.MenuItems.Add(Me.MenuAbout)
        Me.MenuMenu.MenuItems.Add(Me.MenuHelp)
        Me.MenuMenu.MenuItems.Add(Me.MenuExit)
        Me.MenuMenu.Text = "Menu"
        '
        'MenuFile
        '
        Me.MenuFile.MenuItems.Add(Me.MenuSave)
        Me.MenuFile.MenuItems.Add(Me.MenuOpen)
        Me.MenuFile.MenuItems.Add(Me.MenuSaveAs)
        Me.MenuFile.MenuItems.Add(Me.MenuImport)
        Me.MenuFile.MenuItems.Add(Me.MenuExport)
        Me.MenuFile.MenuItems.Add(Me.MenuClear)
        Me.MenuFile.Text = "File"
        '
        'MenuSave
        '
        Me.MenuSave.Text = "Save"
        '
        'MenuOpen
        '
        Me.MenuOpen.Text = "Open"
        '
        'MenuSaveAs
        '
        Me.MenuSaveAs.Text = "Save As"
        '
        'MenuImport
        '
        Me.MenuImport.Text = "Import Data"
        '
        'MenuExport
        '
        Me.MenuExport.Text = "Export Data"
        '
        'MenuClear
        '
        Me.MenuClear.Text = "Clear Data"
        '
        'MenuEdit
        '
        Me.MenuEdit.MenuItems.Add(Me.MenuCopy)
        Me.MenuEdit.MenuItems.Add(Me.MenuPaste)
        Me.MenuEdit.Text = "Edit"
        '
        'MenuCopy
        '
        Me.MenuCopy.Text = "Copy"
        '
        'MenuPaste
        '
        Me.MenuPaste.Text = "Paste"
        '
        'MenuTotals
        '
        Me.MenuTotals.Text = "Totals"
        '
        'MenuDelete
        '
        Me.MenuDelete.Text = "Delete Line"
        '
        'MenuOptions
        '
        Me.MenuOptions.Text = "Options"
        '
        'MenuReg
        '
        Me.MenuReg.Text = "Registration"
        '
        'MenuAbout
        '
        Me.MenuAbout.Text = "About"
        '
        'MenuHelp
        '
        Me.MenuHelp.Text = "Help"
        '
        'MenuExit
        '
        Me.MenuExit.Text = "Exit"
        '
        'grdMileage
        '
        Me.grdMileage.BackgroundColor = System.Drawing.Color.FromArgb(CType(128, Byte), CType(128, Byte), CType(128, Byte))
        Me.grdMileage.Location = New System.Drawing.Point(8, 8)
        Me.grdMileage.Name = "grdMileage"
        Me.grdMileage.ReadOnly = True
        Me.grdMileage.Size = New System.Drawing.Size(160, 168)
        Me.grdMileage.TabIndex = 2
        Me.grdMileage.TableStyles.Add(Me.Mileage)
        '
        'Mileage
        '
        Me.Mileage.GridColumnStyles.Add(Me.BegDate)
        Me.Mileage.GridColumnStyles.Add(Me.EndDate)
        Me.Mileage.GridColumnStyles.Add(Me.BegMileage)
        Me.Mileage.GridColumnStyles.Add(Me.EndMileage)
        Me.Mileage.GridColumnStyles.Add(Me.Reason)
        Me.Mileage.GridColumnStyles.Add(Me.BusCat)
        Me.Mileage.GridColumnStyles.Add(Me.LocField)
        Me.Mileage.GridColumnStyles.Add(Me.Expense)
        Me.Mileage.GridColumnStyles.Add(Me.Difference)
        Me.Mileage.MappingName = "Mileage"
        '
        'BegDate
        '
        Me.BegDate.Format = ""
        Me.BegDate.FormatInfo = Nothing
        Me.BegDate.HeaderText = "Beg Date"
        Me.BegDate.MappingName = "BegDate"
        Me.BegDate.Width = 55
        '
        'EndDate
        '
        Me.EndDate.Format = ""
        Me.EndDate.FormatInfo = Nothing
        Me.EndDate.HeaderText = "End Date"
        Me.EndDate.MappingName = "EndDate"
        Me.EndDate.Width = 55
        '
        'BegMileage
        '
        Me.BegMileage.Format = ""
        Me.BegMileage.FormatInfo = Nothing
        Me.BegMileage.HeaderText = "Beg Mile"
        Me.BegMileage.MappingName = "BegMileage"
        '
        'EndMileage
        '
        Me.EndMileage.Format = ""
        Me.EndMileage.FormatInfo = Nothing
        Me.EndMileage.HeaderText = "End Mile"
        Me.EndMileage.MappingName = "EndMileage"
        '
        'Reason
        '
        Me.Reason.Format = ""
        Me.Reason.FormatInfo = Nothing
        Me.Reason.HeaderText = "Reason"
        Me.Reason.MappingName = "Reason"
        Me.Reason.Width = 125
        '
        'BusCat
        '
        Me.BusCat.Format = ""
        Me.BusCat.FormatInfo = Nothing
        Me.BusCat.HeaderText = "Bus Category"
        Me.BusCat.MappingName = "BusCat"
        Me.BusCat.Width = 75
        '
        'LocField
        '
        Me.LocField.Format = ""
        Me.LocField.FormatInfo = Nothing
        Me.LocField.HeaderText = "Location"
        Me.LocField.MappingName = "Location"
        Me.LocField.Width = 125
        '
        'Expense
        '
        Me.Expense.Format = ""
        Me.Expense.FormatInfo = Nothing
        Me.Expense.HeaderText = "Expense"
        Me.Expense.MappingName = "Expense"
        '
        'Difference
        '
        Me.Difference.Format = ""
        Me.Difference.FormatInfo = Nothing
        Me.Difference.HeaderText = "Dif"
        Me.Difference.MappingName = "Difference"
        '
        'txtTemp
        '
        Me.txtTemp.Font = New System.Drawing.Font("Nina", 8.0!, System.Drawing.FontStyle.Regular)
        Me.txtTemp.Location = New System.Drawing.Point(48, 112)
        Me.txtTemp.Name = "txtTemp"
        Me.txtTemp.Size = New System.Drawing.Size(40, 19)
        Me.txtTemp.TabIndex = 1
        Me.txtTemp.Text = "txtTemp"
        Me.txtTemp.Visible = False
        '
        'cmbTemp
        '
        Me.cmbTemp.Font = New System.Drawing.Font("Nina", 8.0!, System.Drawing.FontStyle.Regular)
        Me.cmbTemp.Location = New System.Drawing.Point(48, 136)
        Me.cmbTemp.Name = "cmbTemp"
        Me.cmbTemp.Size = New System.Drawing.Size(40, 21)
        Me.cmbTemp.TabIndex = 0
        Me.cmbTemp.Visible = False
        '
        'dtpTemp
        '
        Me.dtpTemp.CalendarFont = New System.Drawing.Font("Nina", 8.0!, System.Drawing.FontStyle.Regular)
        Me.dtpTemp.Font = New System.Drawing.Font("Nina", 8.0!, System.Drawing.FontStyle.Regular)
        Me.dtpTemp.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpTemp.Location = New System.Drawing.Point(48, 85)
        Me.dtpTemp.Name = "dtpTemp"
        Me.dtpTemp.Size = New System.Drawing.Size(40, 20)
        Me.dtpTemp.TabIndex = 3
        Me.dtpTemp.Visible = False
        '
        'txtSetInput
        '
        Me.txtSetInput.Font = New System.Drawing.Font("Nina", 8.0!, System.Drawing.FontStyle.Regular)
        Me.txtSetInput.Location = New System.Drawing.Point(48, 57)
        Me.txtSetInput.Name = "txtSetInput"
        Me.txtSetInput.Size = New System.Drawing.Size(40, 19)
        Me.txtSetInput.TabIndex = 4
        Me.txtSetInput.Visible = False
        '
        'Entry
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.ClientSize = New System.Drawing.Size(176, 180)
        Me.Controls.Add(Me.txtSetInput)
        Me.Controls.Add(Me.dtpTemp)
        Me.Controls.Add(Me.cmbTemp)
        Me.Controls.Add(Me.txtTemp)
        Me.Controls.Add(Me.grdMileage)
        Me.Font = New System.Drawing.Font("Nina", 8.0!, System.Drawing.FontStyle.Bold)
        Me.Menu = Me.mnuEntry
        Me.Name = "Entry"
        Me.Text = "SmartMileage"
        Me.ResumeLayout(False)

    End Sub

End Class
