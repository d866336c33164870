Partial Class Options

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents ckbNextAppt As System.Windows.Forms.CheckBox
    Friend WithEvents ckbCalendar As System.Windows.Forms.CheckBox
    Friend WithEvents mnuOptions As System.Windows.Forms.MainMenu
    Friend WithEvents MenuDone As System.Windows.Forms.MenuItem
    Friend WithEvents MenuCancel As System.Windows.Forms.MenuItem
    Friend WithEvents ckbUpdate As System.Windows.Forms.CheckBox

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.mnuOptions = New System.Windows.Forms.MainMenu
        Me.MenuDone = New System.Windows.Forms.MenuItem
        Me.MenuCancel = New System.Windows.Forms.MenuItem
        Me.ckbNextAppt = New System.Windows.Forms.CheckBox
        Me.ckbUpdate = New System.Windows.Forms.CheckBox
        Me.ckbCalendar = New System.Windows.Forms.CheckBox
        Me.SuspendLayout()
        '
        'mnuOptions
        '
        Me.mnuOptions.MenuItems.Add(Me.MenuDone)
        Me.mnuOptions.MenuItems.Add(Me.MenuCancel)
        '
        'MenuDone
        '
        Me.MenuDone.Text = "Done"
        '
        'MenuCancel
        '
        Me.MenuCancel.Text = "Cancel"
        '
        'ckbNextAppt
        '
        Me.ckbNextAppt.Checked = True
        Me.ckbNextAppt.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ckbNextAppt.Font = New System.Drawing.Font("Nina", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ckbNextAppt.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ckbNextAppt.Location = New System.Drawing.Point(16, 16)
        Me.ckbNextAppt.Name = "ckbNextAppt"
        Me.ckbNextAppt.Size = New System.Drawing.Size(152, 16)
        Me.ckbNextAppt.TabIndex = 0
        Me.ckbNextAppt.Text = "Use Next Appointment"
        '
        'ckbUpdate
        '
        Me.ckbUpdate.Font = New System.Drawing.Font("Nina", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ckbUpdate.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ckbUpdate.Location = New System.Drawing.Point(16, 38)
        Me.ckbUpdate.Name = "ckbUpdate"
        Me.ckbUpdate.Size = New System.Drawing.Size(136, 16)
        Me.ckbUpdate.TabIndex = 1
        Me.ckbUpdate.Text = "Force Save On Exit"
        '
        'ckbCalendar
        '
        Me.ckbCalendar.Font = New System.Drawing.Font("Nina", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ckbCalendar.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ckbCalendar.Location = New System.Drawing.Point(16, 60)
        Me.ckbCalendar.Name = "ckbCalendar"
        Me.ckbCalendar.Size = New System.Drawing.Size(152, 16)
        Me.ckbCalendar.TabIndex = 2
        Me.ckbCalendar.Text = "Calendar Lookup"
        '
        'Options
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.ClientSize = New System.Drawing.Size(176, 180)
        Me.Controls.Add(Me.ckbCalendar)
        Me.Controls.Add(Me.ckbNextAppt)
        Me.Controls.Add(Me.ckbUpdate)
        Me.Menu = Me.mnuOptions
        Me.Name = "Options"
        Me.Text = "Options"
        Me.ResumeLayout(False)

    End Sub

End Class
