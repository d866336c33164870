Public Class About

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub About_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'get assembly version
        Dim major As Integer = System.Reflection.Assembly.GetExecutingAssembly().GetName().Version.Major
        Dim minor As Integer = System.Reflection.Assembly.GetExecutingAssembly().GetName().Version.Minor

        ' Minor is padded to two digits, so assembly version 1.5 shows as "1.05" and version 2.12
        ' as "2.12".
        Dim versionString As String = major.ToString() + "." + minor.ToString("00")

        ' Change it to the label 
        lblProdName.Text = "SmartMileage v" & versionString

        'get file date as well
        Dim fDate As DateTime = System.IO.File.GetLastWriteTime(SmartMileage.Global.StoragePath & "\Program Files\SmartMileage\SmartMileage.exe")
        ' The build date is the last write time of the executable under the storage path, shown as
        ' a short date with the time of day dropped.
        lblBuild.Text = "WM6 Build Date: " & fDate.Date.ToString("d")
        
    End Sub

    Private Sub MenuDone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuDone.Click
        ' Done only closes this form and changes no state.
        Close()
    End Sub


    ''' <summary>
    ''' Only Enter acts here: it opens the browser on the site address through Run, and other keys
    ''' go through unchanged.
    ''' </summary>
    Private Sub txtSite_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSite.KeyDown
        If e.KeyCode = Keys.Enter Then [Global].Run("\windows\iexplore.exe", "www.caltarix.com")
    End Sub

    ''' <summary>
    ''' Enter opens the browser with a mailto address, leaving the browser to hand it to a mail
    ''' program.
    ''' </summary>
    Private Sub txtSupport_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSupport.KeyDown
        If e.KeyCode = Keys.Enter Then [Global].Run("\windows\iexplore.exe", "mailto:support@CaltaRix.com")
    End Sub

End Class
