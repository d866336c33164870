Imports System.Globalization

Public Class TripTests
    Inherits ProgramTest

    ' Puts appointments "subject|location|start|all day" into the calendar file the stand-in reads.
    Private Sub WriteCalendar(ByVal ParamArray appointments() As String)
        ' Each argument becomes one Appointment element, and the start is rewritten in the
        ' invariant "s" pattern.
        Dim xml As String = "<Calendar>"
        For Each appointment As String In appointments
            ' Each argument needs four pipe-separated fields, because f(3) is read
            ' unconditionally.
            Dim f() As String = appointment.Split("|"c)
            xml &= String.Format("<Appointment Subject=""{0}"" Location=""{1}"" Start=""{2}"" AllDayEvent=""{3}"" />",
                f(0), f(1), CDate(f(2)).ToString("s", CultureInfo.InvariantCulture), f(3))
        Next
        IO.File.WriteAllText(Scratch & "/calendar.xml", xml & "</Calendar>")
        ' The environment variable is set only after the file is complete, so anything reading it
        ' finds the finished calendar.
        Environment.SetEnvironmentVariable("POCKETOUTLOOK_CALENDAR", Scratch & "/calendar.xml")
    End Sub

    <Fact>
    Public Sub NewTripFollowsThePreviousOneAndTakesTheNextAppointment()
        WriteCalendar("Later visit|Far St|" & Now.AddDays(3).ToString("o") & "|false",
                      "Client visit|Main St|" & Now.AddHours(2).ToString("o") & "|false")
        ' The 2999 trip sorts last by BegDate, so a new trip dated today lands at index 1, between
        ' the two existing rows.
        WriteLog("2026-01-05,2026-01-05,12000,12100,Office,Sales", "2999-12-31,2999-12-31,7,9,Imported,Other")
        Dim form As Entry = Start()

        ' The new row should copy 12100 and Sales from the January trip, not 7 and Other from the
        ' later-sorted row. It should take the appointment two hours ahead, not the earlier-listed
        ' one three days out.
        form.MenuNew.PerformClick()
        Assert.Equal(1, form.grdMileage.CurrentCell.RowNumber)
        Assert.Equal({"7", "Other"}, {CStr(tMileage.DefaultView(2)("BegMileage")), CStr(tMileage.DefaultView(2)("BusCat"))})

        Dim row As DataRowView = tMileage.DefaultView(1)
        Assert.Equal(Today, row("BegDate"))
        Assert.Equal(12100, row("BegMileage"))
        Assert.Equal("Sales", row("BusCat"))
        Assert.Equal("Client visit", row("Reason"))
        Assert.Equal("Main St", row("Location"))
    End Sub

    <Fact>
    Public Sub CalendarListsTheWeekAroundNowAndFillsReasonAndLocation()
        ' Only the visit two hours ahead should be offered, because the past, nine-days-out and
        ' all-day entries are excluded.
        WriteCalendar("Past|Old St|" & Now.AddDays(-2).ToString("o") & "|false",
                      "Holiday|Home|" & Now.AddHours(3).ToString("o") & "|true",
                      "Client visit|Main St|" & Now.AddHours(2).ToString("o") & "|false",
                      "Far off|Away|" & Now.AddDays(9).ToString("o") & "|false")
        WriteLog("2026-01-05,2026-01-05,12000,12100,Office,Sales")
        ' This is set before Start, so the New menu shows "Calendar".
        CalendarOption = True
        Dim form As Entry = Start()
        ' Column 4 of row 0 holds Reason "Office", which appears as the first item with an empty
        ' location.
        form.grdMileage.CurrentCell = New DataGridCell(0, 4)
        Assert.Equal("Calendar", form.MenuNew.Text)

        form.MenuNew.PerformClick()
        Assert.Equal({"Office~", "Client visit~Main St"}, form.cmbTemp.Items.Cast(Of String))
        form.cmbTemp.SelectedIndex = 1
        ' Leaving the combo and pumping messages lets the chosen item be written into the row
        ' before it is read.
        form.grdMileage.Focus()
        Application.DoEvents()

        Assert.Equal("Client visit", tMileage.DefaultView(0)("Reason"))
        Assert.Equal("Main St", tMileage.DefaultView(0)("Location"))
    End Sub

End Class
