''' <summary>
''' Drives the main form's grid with keys sent through Press and checks the edit boxes that appear,
''' the cell values and DataChanged. Most tests start from three trips with row 1's EndMileage
''' current; column 0 is BegDate, 2 BegMileage, 3 EndMileage, 4 Reason, 7 Expense and 8 Difference.
''' </summary>
Public Class GridTests
    Inherits ProgramTest

    Private Function StartOnEndMile() As Entry
        WriteLog("2026-11-01,2026-11-01,12000,12100,Office,Business",
                 "2026-11-02,2026-11-02,12380,12400,Client,Business",
                 "2026-11-03,2026-11-03,12400,12410,Client,Business")
        Dim form As Entry = Start()
        form.grdMileage.Focus()
        form.grdMileage.CurrentCell = New DataGridCell(1, 3)
        Return form
    End Function

    <Fact>
    Public Sub EnterOnEndMileEditsThroughTheNumberBox()
        Dim form As Entry = StartOnEndMile()
        Press(form.grdMileage, Keys.Enter)
        Assert.True(form.txtTemp.Visible)
        Assert.Equal("12400", form.txtTemp.Text)

        form.txtTemp.Text = "12450"
        Press(form.txtTemp, Keys.Enter)

        ' Difference comes from the row's own BegMileage, 12450 − 12380 = 70, not from the 12100
        ' that ends row 0.
        Assert.Equal(70, form.grdMileage.Item(1, 8))
        Assert.Equal("SmartMileage (70)", form.Text)
        Assert.True(DataChanged)
    End Sub

    <Fact>
    Public Sub ANonNumberIsRefusedAndTheRowKept()
        Dim form As Entry = StartOnEndMile()
        Press(form.grdMileage, Keys.Enter)
        form.txtTemp.Text = "abc"
        Answer(Reply(DialogResult.OK))
        Press(form.txtTemp, Keys.Enter)

        Assert.Equal({"Entry.Mileage: Must be a number."}, Seen)
        ' The cell keeps 12400 and DataChanged stays False: nothing was written.
        Assert.Equal(12400, form.grdMileage.Item(1, 3))
        Assert.False(DataChanged)
    End Sub

    <Fact>
    Public Sub KeysOneAndThreeMoveToTheFirstAndLastRow()
        Dim form As Entry = StartOnEndMile()
        Press(form.grdMileage, Keys.D1)
        Assert.Equal(0, form.grdMileage.CurrentCell.RowNumber)
        Press(form.grdMileage, Keys.D3)
        Assert.Equal(2, form.grdMileage.CurrentCell.RowNumber)
    End Sub

    <Fact>
    Public Sub EnterOnReasonListsEarlierValuesAndEditTakesANewOne()
        Dim form As Entry = StartOnEndMile()
        form.grdMileage.CurrentCell = New DataGridCell(2, 4)
        Press(form.grdMileage, Keys.Enter)
        ' The choices are the distinct Reasons of the log, alphabetical here, with Client listed
        ' once though two rows hold it; while the list shows, MenuNew reads Edit and opens the
        ' text box for a new value.
        Assert.Equal({"Client", "Office"}, form.cmbTemp.Items.Cast(Of String))
        Assert.Equal("Edit", form.MenuNew.Text)

        form.MenuNew.PerformClick()
        form.txtTemp.Text = "Depot"
        Press(form.txtTemp, Keys.Enter)

        Assert.Equal("Depot", form.grdMileage.Item(2, 4))
    End Sub

    <Fact>
    Public Sub AnExpenseIsTypedInCentsAndZeroesTheReadings()
        Dim form As Entry = StartOnEndMile()
        form.grdMileage.CurrentCell = New DataGridCell(1, 7)
        Press(form.grdMileage, Keys.Enter)
        form.txtTemp.Text = "1234"
        Press(form.txtTemp, Keys.Enter)

        ' The typed 1234 is read as cents, giving 12.34, and an expense row has BegMileage,
        ' EndMileage and Difference set to 0.
        Assert.Equal(12.34D, form.grdMileage.Item(1, 7))
        Assert.Equal({0, 0, 0}, {form.grdMileage.Item(1, 2), form.grdMileage.Item(1, 3), form.grdMileage.Item(1, 8)})
    End Sub

    <Fact>
    Public Sub AnEmptyLogTakesNoGridKeys()
        Dim form As Entry = Start()
        form.grdMileage.Focus()
        Press(form.grdMileage, Keys.Right)
        Press(form.grdMileage, Keys.Enter)

        ' With no rows, Right and then Enter leave the date picker hidden.
        Assert.False(form.dtpTemp.Visible)
    End Sub

    <Fact>
    Public Sub NewTwiceOnAnEmptyLogLeavesTheSecondRowCurrentAndKeysStillMove()
        Dim form As Entry = Start()
        form.MenuNew.PerformClick()
        form.MenuNew.PerformClick()
        Assert.Equal(2, tMileage.DefaultView.Count)
        ' The second New leaves its own row current, and key 1 still reaches row 0.
        Assert.Equal(1, form.grdMileage.CurrentCell.RowNumber)

        Press(form.grdMileage, Keys.D1)
        Assert.Equal(0, form.grdMileage.CurrentCell.RowNumber)
    End Sub

    <Fact>
    Public Sub AfterDeletingTheLastRowKeysOneAndThreeStillMove()
        Dim form As Entry = StartOnEndMile()
        form.grdMileage.CurrentCell = New DataGridCell(2, 0)
        Answer(Reply(DialogResult.Yes))
        form.MenuDelete.PerformClick()
        Assert.Equal(2, tMileage.DefaultView.Count)
        ' Deleting row 2 of 3 leaves row 1, now the last, current; key 3 then stops there.
        Assert.Equal(1, form.grdMileage.CurrentCell.RowNumber)

        Press(form.grdMileage, Keys.D1)
        Assert.Equal(0, form.grdMileage.CurrentCell.RowNumber)
        Press(form.grdMileage, Keys.D3)
        Assert.Equal(1, form.grdMileage.CurrentCell.RowNumber)
    End Sub

End Class
