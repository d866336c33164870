''' <summary>
''' Checks the main form's Copy, Paste and Delete menus against the table behind the grid. Answer
''' queues one reply per expected dialog in the order they open, and Seen records each dialog as
''' caption and text.
''' </summary>
Public Class EditTests
    Inherits ProgramTest

    <Fact>
    Public Sub PasteRefusesANonDateInADateColumnAndTakesANumber()
        WriteLog("2026-11-01,2026-11-01,12000,12100,Office,Business")
        Dim form As Entry = Start()
        Answer(Reply(DialogResult.OK))

        form.grdMileage.CurrentCell = New DataGridCell(0, 4)
        form.MenuCopy.PerformClick()
        form.grdMileage.CurrentCell = New DataGridCell(0, 0)
        form.MenuPaste.PerformClick()
        form.grdMileage.CurrentCell = New DataGridCell(0, 2)
        form.MenuCopy.PerformClick()
        form.grdMileage.CurrentCell = New DataGridCell(0, 3)
        ' Column 2's BegMileage 12000 pasted as EndMileage makes Difference 12000 − 12000 = 0;
        ' only the date paste raised a message.
        form.MenuPaste.PerformClick()

        Assert.Equal({"Entry.Paste: Must be a date. Value: Office"}, Seen)
        Assert.Equal(#11/1/2026#, tMileage.Rows(0)("BegDate"))
        Assert.Equal(12000, tMileage.Rows(0)("EndMileage"))
        Assert.Equal(0, tMileage.Rows(0)("Difference"))
    End Sub

    <Fact>
    Public Sub DeleteLineRemovesTheCurrentRowAndRefusesOnAnEmptyGrid()
        WriteLog("2026-11-01,2026-11-01,12000,12100,Office,Business",
                 "2026-11-02,2026-11-02,12100,12200,Client,Business")
        Dim form As Entry = Start()
        Answer(Reply(DialogResult.Yes), Reply(DialogResult.Yes), Reply(DialogResult.OK))

        form.MenuDelete.PerformClick()
        ' Office still in row 0 shows that the first delete took the second row, the one current
        ' after Start.
        Assert.Equal("Office", tMileage.Rows(0)("Reason"))
        form.MenuDelete.PerformClick()
        form.MenuDelete.PerformClick()

        Assert.Equal(0, tMileage.Rows.Count)
        Assert.Equal("Entry.Exit: The grid is empty. Cannot delete line.", Seen(2))
    End Sub

End Class
