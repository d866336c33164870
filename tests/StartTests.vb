''' <summary>
''' Starting the program with a two-trip log should sort the trips by begin date, which puts
''' "Office" first and makes the later trip current. The title should carry 70, which is 12170 minus
''' 12100 for that later trip, and appointments should be loaded.
''' </summary>
Public Class StartTests
    Inherits ProgramTest

    <Fact>
    Public Sub StartShowsTheLogSortedByBegDateWithTheLastRowCurrent()
        WriteLog("2026-11-02,2026-11-02,12100,12170,Client,Business",
                 "2026-11-01,2026-11-01,12000,12100,Office,Business")
        Dim form As Entry = Start()

        Assert.Equal(2, tMileage.DefaultView.Count)
        Assert.Equal("Office", form.grdMileage.Item(0, 4))
        Assert.Equal(1, form.grdMileage.CurrentCell.RowNumber)
        Assert.Equal("SmartMileage (70)", form.Text)
        Assert.NotNull(globalApptCol)
    End Sub

End Class
