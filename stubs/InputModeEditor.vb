' Stand-in for the phone's Microsoft.WindowsCE.Forms: the keypad's input mode means nothing on a
' desktop keyboard, so SetInputMode does nothing, as on the phone off a Smartphone.
Namespace Microsoft.WindowsCE.Forms

    Public Enum InputMode
        AlphaCurrent = 1
        AlphaABC = 2
        Numeric = 4
    End Enum

    Public Class InputModeEditor
        Public Shared Sub SetInputMode(ByVal control As System.Windows.Forms.Control, ByVal mode As InputMode)
        End Sub
    End Class

End Namespace
