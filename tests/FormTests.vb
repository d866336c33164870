Imports Microsoft.Win32

Public Class FormTests
    Inherits ProgramTest

    <Fact>
    Public Sub TotalsCountTheTwelveMonthsToYearEndByCategory()
        ' With YearEnd 200909 the months run from Oct 2008 to Sep 2009, holding First (10,
        ' Business) and Last (20, Sales); Early and Late fall outside, and Unread, whose
        ' Difference WriteLog sets to 0 − 500 = −500, adds nothing, since 10 + 20 already make the
        ' total of 30.
        WriteLog("2008-09-30,2008-09-30,0,100,Early,Business",
                 "2008-10-01,2008-10-01,100,110,First,Business",
                 "2009-03-01,2009-03-01,500,0,Unread,Business",
                 "2009-09-30,2009-09-30,110,130,Last,Sales",
                 "2009-10-01,2009-10-01,130,170,Late,Sales")
        WriteOptions("YearEnd = 200909")
        Dim form As Entry = Start()
        Dim shown As New List(Of String)

        Answer(Sub(dialog)
                   Dim totals As Totals = CType(dialog, Totals)
                   shown.Add(totals.lblTotalAmt.Text & " " & totals.lblOctAmt.Text & " " & totals.lblSepAmt.Text)
                   totals.MenuCat2.PerformClick()
                   ' Sales alone: Last's 20, and none in October.
                   shown.Add(totals.MenuCat2.Text & " " & totals.lblTotalAmt.Text & " " & totals.lblOctAmt.Text)
                   ' Month 13 is refused with the message in Seen(1), which the Reply answers.
                   totals.txtYrEnd.Text = "200913"
                   totals.txtYrEnd.Text = "2009"
                   totals.MenuCat1.PerformClick()
                   ' Business still totals 10, so the year end stayed 200909.
                   shown.Add(totals.MenuCat1.Text & " " & totals.lblTotalAmt.Text)
                   totals.MenuDone.PerformClick()
               End Sub,
               Reply(DialogResult.OK))
        form.MenuTotals.PerformClick()

        Assert.Equal({"30 10 20", "Sales 20 0", "Business 10"}, shown)
        Assert.Equal("Totals.Refresh: Invalid year end.", Seen(1))
        Assert.Contains("YearEnd = 200909", IO.File.ReadAllLines(Documents & "\SM_Options.txt"))
    End Sub

    <Fact>
    Public Sub OptionsDoneWritesTheFileThatTheNextStartReads()
        Dim form As Entry = Start()
        Answer(Sub(dialog)
                   CType(dialog, Options).ckbNextAppt.CheckState = CheckState.Unchecked
                   ' Cancel drops the unchecked box, so UseNextAppt keeps True.
                   CType(dialog, Options).MenuCancel.PerformClick()
               End Sub)
        form.MenuOptions.PerformClick()
        Assert.True(UseNextAppt)
        Answer(Sub(dialog)
                   CType(dialog, Options).ckbCalendar.CheckState = CheckState.Checked
                   CType(dialog, Options).MenuDone.PerformClick()
               End Sub)
        form.MenuOptions.PerformClick()
        form.Close()

        Dim lines() As String = IO.File.ReadAllLines(Documents & "\SM_Options.txt")
        Assert.Contains("CalendarOption = True", lines)
        ' NextAppt is rewritten as lower-case true and YearEnd gets a leading x, for the next
        ' Start to read.
        IO.File.WriteAllLines(Documents & "\SM_Options.txt", lines.Select(Function(l) l.Replace("NextAppt = True", "NextAppt = true").Replace("YearEnd = ", "YearEnd = x")))
        ' Cleared so that only the file can set it again.
        CalendarOption = False
        Start()
        Assert.True(CalendarOption)
        ' Lower-case true reads as False, and the unreadable YearEnd falls back to the current
        ' year followed by 12.
        Assert.False(UseNextAppt)
        Assert.Equal(Today.Year & "12", YearEnd)
    End Sub

    <Fact>
    Public Sub AWrongCodeRegistersNothing()
        ' The owner value is the one the SystemState stub reads.
        Keep("ControlPanel\Owner", "Owner", "Pat Driver")
        Dim form As Entry = Start()
        Dim shown As String = ""

        Answer(Sub(dialog)
                   Dim registration As Registration = CType(dialog, Registration)
                   registration.txtCode.Text = "12345"
                   registration.MenuRegister.PerformClick()
                   ' The owner is shown, Register is still enabled, and Seen holds only the
                   ' dialog's own caption: the wrong code raised no message.
                   shown = registration.txtOwner.Text & " " & registration.MenuRegister.Enabled
                   registration.MenuCancel.PerformClick()
               End Sub)
        form.MenuReg.PerformClick()

        Assert.Equal("Pat Driver True", shown)
        Assert.Equal({"Registration: "}, Seen)
        ' ProgramTest deletes RegCode before each test, so Null means nothing was written.
        Assert.Null(Registry.CurrentUser.CreateSubKey("Software\\CaltaRix\\SmartMileage").GetValue("RegCode"))
    End Sub

    <Fact>
    Public Sub AnExpiredTrialShowsRegistrationAndEndsTheStart()
        ' The trial start is set 30 days back, stored as an OLE Automation date in text.
        Keep("Software\\CaltaRix", "SmartMileage", Date.Now.AddDays(-30).ToOADate.ToString)
        Dim installed As String = "\Storage Card\Program Files\SmartMileage\SmartMileage.exe"
        Dim built As Date = IO.File.GetLastWriteTime(installed)
        ' If the installed program exists, its write time is moved a year back for the run and
        ' restored in Finally.
        If IO.File.Exists(installed) Then IO.File.SetLastWriteTime(installed, built.AddYears(-1))
        Answer(Reply(DialogResult.OK), Sub(dialog) CType(dialog, Registration).MenuCancel.PerformClick())
        Try
            ' Main runs the program's whole start instead of Start; after the expiry message and
            ' Cancel on Registration it loads no log, so DataFile stays Nothing.
            Entry.Main()
        Finally
            If IO.File.Exists(installed) Then IO.File.SetLastWriteTime(installed, built)
        End Try

        Assert.StartsWith("SmartMileage: Product expired on ", Seen(0))
        Assert.Equal("Registration: ", Seen(1))
        Assert.Null(DataFile)
    End Sub

    <Fact>
    Public Sub AboutShowsTheVersion()
        Dim form As Entry = Start()
        Dim shown As String = ""
        Answer(Sub(dialog)
                   shown = CType(dialog, About).lblProdName.Text
                   CType(dialog, About).MenuDone.PerformClick()
               End Sub)
        form.MenuAbout.PerformClick()

        Assert.Equal("SmartMileage v1.00", shown)
    End Sub

    <Fact>
    Public Sub HelpOpensTheHelpPageInThePhonesBrowser()
        Dim hadWindows As Boolean = Directory.Exists("\windows")
        Dim hadBrowser As Boolean = IO.File.Exists("\windows\iexplore.exe")
        If Not hadBrowser Then
            Directory.CreateDirectory("\windows")
            ' Without a browser, a script from the test's output folder is copied in as
            ' iexplore.exe; IEXPLORE_LOG names the log file read below.
            IO.File.Copy(AppDomain.CurrentDomain.BaseDirectory & "/iexplore.sh", "\windows\iexplore.exe")
        End If
        Environment.SetEnvironmentVariable("IEXPLORE_LOG", Scratch & "/browser.log")
        Try
            Start().MenuHelp.PerformClick()
            Dim waited As Integer = 0
            ' The browser runs apart from the test, so the log is polled every 100 ms for about 5
            ' seconds.
            Do Until IO.File.Exists(Scratch & "/browser.log") OrElse waited > 5000
                Threading.Thread.Sleep(100) : waited += 100
            Loop
            Assert.Equal("iexplore: \Storage Card\program files\smartmileage\smartmileage.htm", IO.File.ReadAllText(Scratch & "/browser.log").TrimEnd())
        Finally
            Environment.SetEnvironmentVariable("IEXPLORE_LOG", Nothing)
            ' Only what this test created is removed, as noted before any change.
            If Not hadBrowser Then IO.File.Delete("\windows\iexplore.exe")
            If Not hadWindows Then Directory.Delete("\windows", True)
        End Try
    End Sub

End Class
