' Stand-in for the phone's Microsoft.WindowsMobile.Status: the device owner's name, read where the
' phone keeps it, the value Owner of HKEY_CURRENT_USER\ControlPanel\Owner.
Namespace Microsoft.WindowsMobile.Status

    Public Class SystemState
        Public Shared ReadOnly Property OwnerName() As String
            Get
                Dim key As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("ControlPanel\Owner")
                If key Is Nothing Then Return Nothing
                Return CStr(key.GetValue("Owner"))
            End Get
        End Property
    End Class

End Namespace
