''' <summary>
''' Lets the user choose a folder and file name, prefilled on load from DataFile and DataPath; Save
''' writes the chosen path back into those values and clears SaveAsCancelled, Cancel sets it, and
''' both close the form for the caller to read the result.
''' </summary>
Public Class SaveAs
#Region " Auto-Generate by the Designer "
    Public Sub New()
        MyBase.New()

        'This call is required by the designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub
#End Region

    Private Sub MenuCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuCancel.Click
        SaveAsCancelled = True
        Me.Close()
    End Sub

    Private Sub MenuSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuSave.Click
        ' Exiting here keeps the dialog open so the name can be retyped; a blank name does the same.
        If Trim(txtFile.Text) = "" Then Exit Sub
        If InStr(txtFile.Text, "?") <> 0 Then
            MessageBox.Show("Question marks are not allowed in a file name. Please enter name again.", "SaveAs.Save", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If
        SaveAsCancelled = False
        ' Example: folder "\Docs" and name " notes " give "\Docs\notes.xml"; only the name is
        ' trimmed, and ".xml" is always appended, so typing "a.xml" yields "a.xml.xml".
        DataFile = txtFolder.Text + "\" + Trim(txtFile.Text) + ".xml"
        DataPath = txtFolder.Text
        Me.Close()
    End Sub

    Private Sub txtFolder_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFolder.KeyDown
        ' Enter in the folder box opens a folder browser; the folder text changes only when the
        ' user confirms with OK.
        If e.KeyCode = System.Windows.Forms.Keys.Enter Then
            Dim fbd As New OpenNETCF_Internal.Windows.Forms.FolderBrowserDialog
            fbd.ShowNewFolderButton = True
            Dim result As DialogResult = fbd.ShowDialog()
            If result = DialogResult.OK Then
                txtFolder.Text = fbd.SelectedPath
            End If
            fbd.ShowNewFolderButton = False
        End If
    End Sub

    Private Sub SaveAs_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtFile.Text = System.IO.Path.GetFileNameWithoutExtension(DataFile)
        txtFolder.Text = DataPath
    End Sub
End Class
