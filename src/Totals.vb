' Shows twelve monthly totals and a grand total of the Difference column of tMileage for the
' twelve months ending at a typed year end, filtered by a category chosen from a menu. On load the
' form copies YearEnd into the text box, builds the category menu from the distinct BusCat values
' in tMileage, and sums once with All Cats checked. Choosing a category, editing the year end, or
' Refresh all lead back to SetTotals, which zeroes the labels and re-adds every qualifying row.
' The month labels themselves hold the running sums as text. The checked menu item is the only
' record of the chosen category.
Option Strict Off

Public Class Totals

    Private Sub Totals_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Setting the text raises TextChanged, which YrEndChangeCount lets pass without a refresh.
        ' MakeCatMenu must run before SetTotals, because SetTotals finds the category by the
        ' checked menu item, and MakeCatMenu checks All Cats.
        txtYrEnd.Text = YearEnd
        MakeCatMenu()
        SetTotals()
    End Sub

    ''' <summary>
    ''' Builds the category submenu: All Cats first and checked, then one item per distinct BusCat
    ''' value in tMileage, in the order the values first appear in the rows.
    ''' </summary>
    Private Sub MakeCatMenu()

        Dim aRow As DataRow
        Dim FoundIt As Boolean
        Dim i As Integer
        Dim j As Integer
        Dim CatNum As Integer

        MenuAllCats = New MenuItem
        MenuBusCats.MenuItems.Add(MenuAllCats)
        MenuAllCats.Text = "All Cats"
        MenuAllCats.Checked = True

        'Add the rest of the bus cats

        CatNum = 1

        For i = 0 To tMileage.Rows.Count - 1
            aRow = tMileage.Rows(i)
            ' See if we aready added this one to the menu
            FoundIt = False
            ' The search covers every item already in the submenu, including All Cats, so a value
            ' repeated in later rows is added once, and a category whose text equals an existing
            ' item gets no item of its own.
            For j = 0 To MenuBusCats.MenuItems.Count - 1
                If aRow.Item("BusCat") = MenuBusCats.MenuItems(j).Text Then
                    ' We found it, no need to add it to the bus cat menu
                    FoundIt = True
                End If
            Next
            If FoundIt = False Then

                ' Each new category goes into the next of the twenty fields MenuCat1 to MenuCat20,
                ' since only those fields have Click handlers below; CatNum is 1 for the first
                ' category after All Cats.
                Select Case CatNum
                    Case 1
                        MenuCat1 = New MenuItem
                        MenuBusCats.MenuItems.Add(MenuCat1)
                        MenuCat1.Text = aRow.Item("BusCat")
                    Case 2
                        MenuCat2 = New MenuItem
                        MenuBusCats.MenuItems.Add(MenuCat2)
                        MenuCat2.Text = aRow.Item("BusCat")
                    Case 3
                        MenuCat3 = New MenuItem
                        MenuBusCats.MenuItems.Add(MenuCat3)
                        MenuCat3.Text = aRow.Item("BusCat")
                    Case 4
                        MenuCat4 = New MenuItem
                        MenuBusCats.MenuItems.Add(MenuCat4)
                        MenuCat4.Text = aRow.Item("BusCat")
                    Case 5
                        MenuCat5 = New MenuItem
                        MenuBusCats.MenuItems.Add(MenuCat5)
                        MenuCat5.Text = aRow.Item("BusCat")
                    Case 6
                        MenuCat6 = New MenuItem
                        MenuBusCats.MenuItems.Add(MenuCat6)
                        MenuCat6.Text = aRow.Item("BusCat")
                    Case 7
                        MenuCat7 = New MenuItem
                        MenuBusCats.MenuItems.Add(MenuCat7)
                        MenuCat7.Text = aRow.Item("BusCat")
                    Case 8
                        MenuCat8 = New MenuItem
                        MenuBusCats.MenuItems.Add(MenuCat8)
                        MenuCat8.Text = aRow.Item("BusCat")
                    Case 9
                        MenuCat9 = New MenuItem
                        MenuBusCats.MenuItems.Add(MenuCat9)
                        MenuCat9.Text = aRow.Item("BusCat")
                    Case 10
                        MenuCat10 = New MenuItem
                        MenuBusCats.MenuItems.Add(MenuCat10)
                        MenuCat10.Text = aRow.Item("BusCat")
                    Case 11
                        MenuCat11 = New MenuItem
                        MenuBusCats.MenuItems.Add(MenuCat11)
                        MenuCat11.Text = aRow.Item("BusCat")
                    Case 12
                        MenuCat12 = New MenuItem
                        MenuBusCats.MenuItems.Add(MenuCat12)
                        MenuCat12.Text = aRow.Item("BusCat")
                    Case 13
                        MenuCat13 = New MenuItem
                        MenuBusCats.MenuItems.Add(MenuCat13)
                        MenuCat13.Text = aRow.Item("BusCat")
                    Case 14
                        MenuCat14 = New MenuItem
                        MenuBusCats.MenuItems.Add(MenuCat14)
                        MenuCat14.Text = aRow.Item("BusCat")
                    Case 15
                        MenuCat15 = New MenuItem
                        MenuBusCats.MenuItems.Add(MenuCat15)
                        MenuCat15.Text = aRow.Item("BusCat")
                    Case 16
                        MenuCat16 = New MenuItem
                        MenuBusCats.MenuItems.Add(MenuCat16)
                        MenuCat16.Text = aRow.Item("BusCat")
                    Case 17
                        MenuCat17 = New MenuItem
                        MenuBusCats.MenuItems.Add(MenuCat17)
                        MenuCat17.Text = aRow.Item("BusCat")
                    Case 18
                        MenuCat18 = New MenuItem
                        MenuBusCats.MenuItems.Add(MenuCat18)
                        MenuCat18.Text = aRow.Item("BusCat")
                    Case 19
                        MenuCat19 = New MenuItem
                        MenuBusCats.MenuItems.Add(MenuCat19)
                        MenuCat19.Text = aRow.Item("BusCat")
                    Case 20
                        MenuCat20 = New MenuItem
                        MenuBusCats.MenuItems.Add(MenuCat20)
                        MenuCat20.Text = aRow.Item("BusCat")
                End Select

                CatNum = CatNum + 1

                ' After the twentieth category CatNum is 21 and the scan stops, so categories that
                ' first appear later get no menu item and are counted only under All Cats.
                If CatNum = 21 Then
                    Exit For
                End If

            End If

        Next

    End Sub

    ''' <summary>
    ''' Recomputes every label from scratch: zeroes them, settles the year end, works out the first
    ''' month of the twelve-month window, reads the checked category, then adds each qualifying
    ''' row's Difference into its month label and the total.
    ''' </summary>
    Private Sub SetTotals()

        Dim aRow As DataRow
        Dim i As Integer
        Dim BusCat As String = ""
        Dim RowDate As Date
        Dim RowDateYYYYMM As String
        Dim MonthNumber As Integer
        Dim xMonth As String
        Dim xYear As String
        Dim Begin As String

        ' set all cat totals to 0 before adding
        ZeroTotals()

        ' The typed year end is written back to YearEnd when it is YYYYMM text with a month from 01
        ' to 12, so the comparison below and later callers use it. Other text, such as a year end
        ' still being typed when a category is chosen, leaves the last valid year end in use.
        If IsYearEnd(txtYrEnd.Text) Then
            YearEnd = txtYrEnd.Text
        End If

        ' YearEnd is read as YYYYMM text: the first four characters are the year and characters
        ' five and six the month.
        xYear = Mid(YearEnd, 1, 4)
        xMonth = Mid(YearEnd, 5, 2)

        ' Begin is the month after YearEnd, one year earlier, so the window always spans twelve
        ' months. For month 06 of year Y, Begin is month 07 of Y-1 and the window runs to month 06
        ' of Y; for month 12 of Y the month wraps to 01 and the year is kept, giving 01 through 12
        ' of Y.
        If CInt(xMonth) + 1 > 12 Then
            xMonth = "01"
        Else
            xMonth = Format(CInt(xMonth) + 1, "00")
            xYear = CStr(CInt(xYear) - 1)
        End If

        Begin = xYear & xMonth

        ' The first checked item gives the category; the click handlers keep exactly one item
        ' checked. If none were checked, BusCat would stay empty and All Cats would not apply.
        For i = 0 To MenuBusCats.MenuItems.Count - 1
            If MenuBusCats.MenuItems(i).Checked Then
                BusCat = MenuBusCats.MenuItems(i).Text
                Exit For
            End If
        Next

        ' don't add up any miles for the difference between months
        For i = 0 To tMileage.Rows.Count - 1
            aRow = tMileage.Rows(i)
            ' The first column is read as the row's date.
            RowDate = aRow(0)
            ' The month is padded to two digits so the YYYYMM text compares correctly as a string
            ' against Begin and YearEnd; for example month 07 sorts before month 10, which an
            ' unpadded 7 would not.
            RowDateYYYYMM = RowDate.Year.ToString & RowDate.Month.ToString("00")

            ' A row counts when its month falls inside the window, its fourth column is above
            ' zero, and its category matches the chosen one or All Cats is chosen. And is used
            ' rather than AndAlso, so every part is evaluated for each row.
            If ((RowDateYYYYMM >= Begin And RowDateYYYYMM <= YearEnd) And aRow(3) > 0) And (BusCat = aRow.Item("BusCat") Or BusCat = "All Cats") Then
                MonthNumber = CInt(Mid(RowDateYYYYMM, 5, 2))

                ' Because the window holds twelve distinct months, each month label receives rows
                ' from one calendar month only, never from two different years.
                Select Case MonthNumber
                    Case 1
                        ' The labels double as accumulators: the current text is converted with
                        ' CInt, the row's Difference is added, and the sum is written back as
                        ' text. That is why ZeroTotals must run first.
                        lblJanAmt.Text = CInt(lblJanAmt.Text) + aRow.Item("Difference")
                    Case 2
                        lblFebAmt.Text = CInt(lblFebAmt.Text) + aRow.Item("Difference")
                    Case 3
                        lblMarAmt.Text = CInt(lblMarAmt.Text) + aRow.Item("Difference")
                    Case 4
                        lblAprAmt.Text = CInt(lblAprAmt.Text) + aRow.Item("Difference")
                    Case 5
                        lblMayAmt.Text = CInt(lblMayAmt.Text) + aRow.Item("Difference")
                    Case 6
                        lblJunAmt.Text = CInt(lblJunAmt.Text) + aRow.Item("Difference")
                    Case 7
                        lblJulAmt.Text = CInt(lblJulAmt.Text) + aRow.Item("Difference")
                    Case 8
                        lblAugAmt.Text = CInt(lblAugAmt.Text) + aRow.Item("Difference")
                    Case 9
                        lblSepAmt.Text = CInt(lblSepAmt.Text) + aRow.Item("Difference")
                    Case 10
                        lblOctAmt.Text = CInt(lblOctAmt.Text) + aRow.Item("Difference")
                    Case 11
                        lblNovAmt.Text = CInt(lblNovAmt.Text) + aRow.Item("Difference")
                    Case 12
                        lblDecAmt.Text = CInt(lblDecAmt.Text) + aRow.Item("Difference")
                End Select

                ' The grand total is accumulated the same way for every counted row, whatever its
                ' month.
                lblTotalAmt.Text = CInt(lblTotalAmt.Text) + aRow.Item("Difference")

            End If

        Next


    End Sub

    ''' <summary>
    ''' Resets the month and total labels to "0". The text must be numeric because SetTotals reads
    ''' it back with CInt, and without this reset each pass would add onto the previous totals.
    ''' </summary>
    Private Sub ZeroTotals()
        lblJanAmt.Text = "0"
        lblFebAmt.Text = "0"
        lblMarAmt.Text = "0"
        lblAprAmt.Text = "0"
        lblMayAmt.Text = "0"
        lblJunAmt.Text = "0"
        lblJulAmt.Text = "0"
        lblAugAmt.Text = "0"
        lblSepAmt.Text = "0"
        lblOctAmt.Text = "0"
        lblNovAmt.Text = "0"
        lblDecAmt.Text = "0"
        lblTotalAmt.Text = "0"

    End Sub

    Private Sub MenuDone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuDone.Click
        SaveOptions()
        Me.Close()
    End Sub

    Private Sub MenuRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuRefresh.Click
        RefreshView()
    End Sub

    Private Sub txtYrEnd_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtYrEnd.GotFocus
        ' Switches the device input panel to numeric entry while the year end box has focus, since
        ' the year end is six digits.
        Microsoft.WindowsCE.Forms.InputModeEditor.SetInputMode(txtYrEnd, Microsoft.WindowsCE.Forms.InputMode.Numeric)

    End Sub

    Private Sub MenuExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        SaveOptions()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Every category handler follows the same pattern: uncheck all items, check its own, then
    ''' recompute. This keeps a single checked item, which is what SetTotals looks for.
    ''' </summary>
    Private Sub MenuCat1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuCat1.Click
        ClearChecks()
        MenuCat1.Checked = True
        SetTotals()
    End Sub

    Private Sub MenuCat2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuCat2.Click
        ClearChecks()
        MenuCat2.Checked = True
        SetTotals()
    End Sub

    Private Sub MenuCat3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuCat3.Click
        ClearChecks()
        MenuCat3.Checked = True
        SetTotals()
    End Sub

    Private Sub MenuCat4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuCat4.Click
        ClearChecks()
        MenuCat4.Checked = True
        SetTotals()
    End Sub

    Private Sub MenuCat5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuCat5.Click
        ClearChecks()
        MenuCat5.Checked = True
        SetTotals()
    End Sub

    Private Sub MenuCat6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuCat6.Click
        ClearChecks()
        MenuCat6.Checked = True
        SetTotals()
    End Sub

    Private Sub MenuCat7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuCat7.Click
        ClearChecks()
        MenuCat7.Checked = True
        SetTotals()
    End Sub

    Private Sub MenuCat8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuCat8.Click
        ClearChecks()
        MenuCat8.Checked = True
        SetTotals()
    End Sub

    Private Sub MenuCat9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuCat9.Click
        ClearChecks()
        MenuCat9.Checked = True
        SetTotals()
    End Sub

    Private Sub MenuCat10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuCat10.Click
        ClearChecks()
        MenuCat10.Checked = True
        SetTotals()
    End Sub

    Private Sub MenuCat11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuCat11.Click
        ClearChecks()
        MenuCat11.Checked = True
        SetTotals()
    End Sub

    Private Sub MenuCat12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuCat12.Click
        ClearChecks()
        MenuCat12.Checked = True
        SetTotals()
    End Sub

    Private Sub MenuCat13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuCat13.Click
        ClearChecks()
        MenuCat13.Checked = True
        SetTotals()
    End Sub

    Private Sub MenuCat14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuCat14.Click
        ClearChecks()
        MenuCat14.Checked = True
        SetTotals()
    End Sub

    Private Sub MenuCat15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuCat15.Click
        ClearChecks()
        MenuCat15.Checked = True
        SetTotals()
    End Sub

    Private Sub MenuCat16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuCat16.Click
        ClearChecks()
        MenuCat16.Checked = True
        SetTotals()
    End Sub

    Private Sub MenuCat17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuCat17.Click
        ClearChecks()
        MenuCat17.Checked = True
        SetTotals()
    End Sub

    Private Sub MenuCat18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuCat18.Click
        ClearChecks()
        MenuCat18.Checked = True
        SetTotals()
    End Sub

    Private Sub MenuCat19_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuCat19.Click
        ClearChecks()
        MenuCat19.Checked = True
        SetTotals()
    End Sub

    Private Sub MenuCat20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuCat20.Click
        ClearChecks()
        MenuCat20.Checked = True
        SetTotals()
    End Sub

    ''' <summary>
    ''' All Cats follows the same pattern; SetTotals treats its text as matching every row's
    ''' category.
    ''' </summary>
    Private Sub MenuAllCats_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuAllCats.Click
        ClearChecks()
        MenuAllCats.Checked = True
        SetTotals()
    End Sub

    ''' <summary>
    ''' Unchecks every submenu item, All Cats included, before the caller checks the chosen one.
    ''' </summary>
    Private Sub ClearChecks()
        Dim i As Integer
        For i = 0 To MenuBusCats.MenuItems.Count - 1
            MenuBusCats.MenuItems(i).Checked = False
        Next
    End Sub

    Private Sub Totals_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown

        If e.KeyCode = Keys.F1 Then
        End If

        If e.KeyCode = Keys.F2 Then
        End If

        If e.KeyCode = Keys.Up Then
        End If

        If e.KeyCode = Keys.Down Then
        End If

        If e.KeyCode = Keys.Left Then
        End If

        If e.KeyCode = Keys.Right Then
        End If

        If e.KeyCode = Keys.Enter Then
        End If

        If e.KeyCode = Keys.D1 Then
        End If

        If e.KeyCode = Keys.D2 Then
        End If

        If e.KeyCode = Keys.D3 Then
        End If

        If e.KeyCode = Keys.D4 Then
        End If

        If e.KeyCode = Keys.D5 Then
        End If

        If e.KeyCode = Keys.D6 Then
        End If

        If e.KeyCode = Keys.D7 Then
        End If

        If e.KeyCode = Keys.D8 Then
        End If

        If e.KeyCode = Keys.D9 Then
        End If

        If e.KeyCode = Keys.F8 Then
        End If

        If e.KeyCode = Keys.D0 Then
        End If

        If e.KeyCode = Keys.F9 Then
        End If

    End Sub

    ''' <summary>
    ''' Every edit of the year end refreshes the totals except the first change event after the form
    ''' is created. The Load assignment of YearEnd is that first change when it alters the text, and
    ''' it arrives before the category menu exists.
    ''' </summary>
    Private Sub txtYrEnd_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtYrEnd.TextChanged
        If YrEndChangeCount > 0 Then
            RefreshView()
        End If
        YrEndChangeCount = YrEndChangeCount + 1

    End Sub

    ''' <summary>
    ''' Counts year end text changes; it only serves to tell the first change from later ones.
    ''' </summary>
    Public YrEndChangeCount As Integer

    ''' <summary>
    ''' Validates the typed year end before recomputing. Text that is not six characters long is
    ''' ignored without a message, so partial input can be typed. Six numeric characters with a
    ''' month part from 01 to 12 trigger a recompute, and anything else shows a warning.
    ''' </summary>
    Private Sub RefreshView()
        If Len(txtYrEnd.Text) = 6 Then
            If IsNumeric(txtYrEnd.Text) Then
                ' Characters five and six are the month part, so a month of 00, or of 13 and
                ' above, is rejected here before SetTotals sees it.
                If CInt(Mid(txtYrEnd.Text, 5, 2)) > 0 And CInt(Mid(txtYrEnd.Text, 5, 2)) < 13 Then
                    SetTotals()
                Else
                    MessageBox.Show("Invalid year end.", "Totals.Refresh", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                End If
            Else
                MessageBox.Show("Invalid year end.", "Totals.Refresh", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            End If
        End If
    End Sub


End Class
