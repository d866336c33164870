' Lets the user edit a file name in a text box. The caller sets FileName before showing the dialog
' and reads it back after an OK result, which the Done menu produces after copying the box's text
' into FileName.
Namespace OpenNETCF_Internal.Windows.Forms
Public Class RenameDialog

    Private m_name As String

    Public Sub New()

        MyBase.New()
        InitializeComponent()

        m_name = ""

    End Sub

    Public Property FileName() As String
        Get
            Return m_name
        End Get
        Set(ByVal Value As String)
            m_name = Value
            txtName.Text = m_name
        End Set
    End Property

    Private Sub RenameDialog_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' Stretches the box to the screen's working width minus a 4-pixel margin on each side, so
        ' a 240-pixel-wide working area gives a 232-pixel box.
        txtName.Bounds = New Rectangle(4, 22, Screen.PrimaryScreen.WorkingArea.Width - 8, 20)
    End Sub

    Private Sub mnuDone_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDone.Click
        FileName = txtName.Text

        Me.DialogResult = System.Windows.Forms.DialogResult.OK

    End Sub

    Private Sub mnuCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub

End Class
End Namespace
