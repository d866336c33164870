' Shows the product version, the device owner name and a stored code when loaded. Once Registered
' accepts the owner and code pair, it locks the code box and the Register menu. Pressing Register
' runs the same check and, on success, thanks the user and stores the code under the current
' user's registry hive.
Imports Microsoft.Win32
Imports Microsoft.WindowsCE.Forms
Imports Microsoft.WindowsMobile.Status

Public Class Registration

    Dim CurMethodName As String

    Private Sub Registration_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim sVersionString As String
        Dim nMajor As Integer 'Version upgrade that has been created: changed functionality, redesigns, GUI changes, etc.
        Dim nMinor As Integer 'Version upgrade to fix bugs.
        Dim nBuild As Integer
        Dim nRevision As Integer

        nMajor = System.Reflection.Assembly.GetExecutingAssembly.GetName().Version.Major
        nMinor = System.Reflection.Assembly.GetExecutingAssembly.GetName().Version.Minor
        nBuild = System.Reflection.Assembly.GetExecutingAssembly.GetName().Version.Build
        nRevision = System.Reflection.Assembly.GetExecutingAssembly.GetName().Version.Revision

        ' Only major and minor appear, with minor padded to two digits, so version 2.5 gives
        ' "2.05".
        sVersionString = nMajor.ToString & "." & nMinor.ToString("00")

        lblProdName.Text = "SmartMileage v" & sVersionString

        txtOwner.Text = SystemState.OwnerName
        txtCode.Text = LoadRegCode()

        ' An accepted pair needs no further input, so both entry points are disabled.
        If Registered(txtOwner.Text, txtCode.Text) = True Then
            txtCode.Enabled = False
            MenuRegister.Enabled = False
        End If
    End Sub

    Private Sub MenuCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuCancel.Click

        Me.Close()

    End Sub

    Private Sub MenuRegister_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuRegister.Click

        If Registered(txtOwner.Text, txtCode.Text) = True Then
            MessageBox.Show("You are now registered.  Thank you for your purchase!", "Registration", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            ' The code is saved only after Registered accepts it, so a rejected code leaves the
            ' box editable and writes nothing.
            SaveRegCode(txtCode.Text)
            txtCode.Enabled = False
            MenuRegister.Enabled = False
        End If

    End Sub

    Private Sub SaveRegCode(ByVal RegCode As String)
        Dim Key As RegistryKey

        ' CreateSubKey opens the key if it already exists and creates it otherwise, so each later
        ' save overwrites the same RegCode value.
        Key = Registry.CurrentUser.CreateSubKey("Software\\CaltaRix\\SmartMileage")
        Key.SetValue("RegCode", RegCode) 'Assign a value

    End Sub

    Private Sub txtCode_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCode.GotFocus
        ' Set input mode to letters
        InputModeEditor.SetInputMode(txtCode, InputMode.AlphaCurrent)
    End Sub
End Class
