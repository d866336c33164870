' Lets the user choose an export folder, file name, date range and purge option, then hands these
' to the rest of the program through shared variables (ExportFile, ExportBeg, ExportEnd, Purge,
' ExportAsCancelled) instead of return values. Load fills in defaults, the Export menu validates
' the name and publishes the choices, and Cancel only raises the cancel flag. Whoever opens the
' form should read ExportAsCancelled before using the other values.
Partial Public Class ExportAs
    Private fbd As OpenNETCF_Internal.Windows.Forms.FolderBrowserDialog
    Public Forward As Boolean

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub ExportAs_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        txtFile.Text = System.IO.Path.GetFileNameWithoutExtension(DataFile)
        txtFolder.Text = DataPath
        dtpBegDate.Value = Date.Today
        dtpEndDate.Value = Date.Today
        ExportBeg = dtpBegDate.Value
        ' Both ends start at today's date, so an unchanged dialog exports a single day.
        ExportEnd = dtpBegDate.Value
        Forward = True
        Microsoft.WindowsCE.Forms.InputModeEditor.SetInputMode(txtFile, Microsoft.WindowsCE.Forms.InputMode.AlphaABC)
        Microsoft.WindowsCE.Forms.InputModeEditor.SetInputMode(txtFolder, Microsoft.WindowsCE.Forms.InputMode.AlphaABC)
        Microsoft.WindowsCE.Forms.InputModeEditor.SetInputMode(txtTemp, Microsoft.WindowsCE.Forms.InputMode.Numeric)
    End Sub

    Private Sub ckbPurge_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ckbPurge.CheckStateChanged
        ' Purge changes only when the box is toggled, so if the user never touches it, Purge keeps
        ' its earlier value.
        If ckbPurge.Checked = True Then
            Purge = True
        Else
            Purge = False
        End If
    End Sub


    Private Sub MenuCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuCancel.Click
        ExportAsCancelled = True
        Close()
    End Sub

    Private Sub MenuExport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuExport.Click
        ' On refusal the form stays open and no export fields are changed; a blank name does the same.
        If Trim(txtFile.Text) = "" Then Exit Sub
        If InStr(txtFile.Text, "?") <> 0 Then
            MessageBox.Show("Question marks are not allowed in a file name. Please enter name again.", "ExportAs.Save", MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1)
        Else
            ExportAsCancelled = False
            ' The folder is used as typed and only the name is trimmed, e.g. "\Temp" with " log "
            ' gives "\Temp\log.csv".
            ExportFile = txtFolder.Text & "\" & Trim(txtFile.Text) & ".csv"

            ExportBeg = dtpBegDate.Value
            ExportEnd = dtpEndDate.Value

            Close()
        End If
    End Sub

    Private Sub txtFolder_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFolder.KeyDown
        ' CE.Net 2.0
        If e.KeyCode = Keys.Enter Then
            Dim fbd As New OpenNETCF_Internal.Windows.Forms.FolderBrowserDialog()
            fbd.ShowNewFolderButton = True '  this shows the "new folder button"
            If fbd.ShowDialog = DialogResult.OK Then
                txtFolder.Text = fbd.SelectedPath
            End If
            fbd.ShowNewFolderButton = False    '   this hides the "new folder button"
        End If
    End Sub


    ''' <summary>
    ''' Forward alternates on each entry, so txtTemp never keeps focus: the first entry after Load
    ''' moves to dtpBegDate, the next to ckbPurge, and so on.
    ''' </summary>
    Private Sub txtTemp_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTemp.GotFocus
        If Forward = True Then
            dtpBegDate.Focus()
            Forward = False
        Else
            ckbPurge.Focus()
            Forward = True
        End If
    End Sub
End Class
