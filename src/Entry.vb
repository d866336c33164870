' Keeps a vehicle mileage log in a DataGrid and lets the user edit it in place. At load the form
' picks a storage root and applies a 15-day trial check. It then reads the options, builds a
' nine-column DataTable, fills it from an XML file and binds it sorted by begin date. Pressing
' Enter lays a text box, date picker or combo box over the current cell, and that control's
' LostFocus handler writes the value back through the DataRowView at the same view row. Rows are
' added and deleted only while the grid is unbound, and BindGrid rebinds afterwards. Shared
' variables such as StoragePath, DataFile, DataChanged and SaveOnExit link the load, save,
' options, import and export paths.
Option Explicit On

Imports System.IO
Imports Microsoft.WindowsMobile.PocketOutlook
Imports Microsoft.WindowsMobile.Status
Imports Microsoft.WindowsCE.Forms

Public Class Entry

    Public Shared Sub Main()
        ' Runs the message loop on the default instance My.Forms.Entry, so Entry_Load of that
        ' instance does all of the setup.
        System.Windows.Forms.Application.Run(My.Forms.Entry)
    End Sub

    Public Sub New()
        InitializeComponent()
    End Sub

    Private ofd As OpenNETCF_Internal.Windows.Forms.OpenFileDialog
    ' True while DataFile holds a log that could not be read: it is then not saved over unasked.
    Private LoadFailed As Boolean

    ''' <summary>
    ''' Order matters here. StoragePath must be set before the file paths are built from it.
    ''' ReadOptions must run before InitializeForm, because the options file can replace DataFile
    ''' and DataPath before the data is loaded.
    ''' </summary>
    Private Sub Entry_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim blnClose As Boolean
        Dim DateEnd As Date
        Dim OriginalDate As Date
        Dim InstalledOffCard As Boolean

        '------------------------------------------------------------------
        '    Declare where you want the data stored and where you want
        '    the screen settings to be retrieved from. It first looks
        '    for it on an SD card, then looks in the root directory of the
        '    phone.
        '------------------------------------------------------------------
        InstalledOffCard = False
        ' An installed program in "\Storage\Program Files" gives StoragePath "\Storage", and one
        ' in "\Program Files" gives "", the device root. The data and option paths built below
        ' then become "\Storage\My Documents\..." or "\My Documents\...".
        If System.IO.File.Exists("\Storage\Program Files\SmartMileage\SmartMileage.exe") Then
            StoragePath = "\Storage"
            InstalledOffCard = True
        ElseIf System.IO.File.Exists("\Program Files\SmartMileage\SmartMileage.exe") Then
            StoragePath = ""
            InstalledOffCard = True
        End If

        ' When neither install location holds the program, the storage card is used instead, and
        ' its My Documents folder is created so the later reads and writes of the data and options
        ' files have a folder to use.
        If InstalledOffCard = False Then
            StoragePath = "\Storage Card"
            If Not System.IO.Directory.Exists("\Storage Card\My Documents") Then
                System.IO.Directory.CreateDirectory("\Storage Card\My Documents")
            End If
        End If

        '------------------------------------------------------------------
        '    Checks expiration date of product no more than 15 days out.
        '------------------------------------------------------------------
        Dim A As Date
        A = Date.Now
        ' The trial check runs only when the owner name and the stored code do not pass
        ' Registered. The end of the trial is the original date plus 15 days. With an original
        ' date on day 1 the end falls on day 16: the form still opens on day 16 and expires from
        ' day 17, because only a date strictly later than DateEnd counts.
        If Not Registered(CStr(SystemState.OwnerName), LoadRegCode()) Then
            GetOriginalDate(OriginalDate)
            ' If AddDays throws, the message is shown and DateEnd keeps its default value,
            ' Date.MinValue, so the comparison below treats the trial as expired.
            Try
                DateEnd = OriginalDate.AddDays(15)
            Catch ex As Exception
                MessageBox.Show(ex.Message & " Original:" & OriginalDate.ToString, "Original", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End Try

            If A.Date > DateEnd.Date Then
                MessageBox.Show("Product expired on " & DateEnd.Date & ".", "SmartMileage", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                ' After the registration dialog closes, Registered is checked again, so a code
                ' entered in the dialog lets the form open in this same run.
                Dim fReg As New SmartMileage.Registration
                fReg.ShowDialog()
                If Registered(CStr(SystemState.OwnerName), LoadRegCode()) Then
                    blnClose = False
                Else
                    blnClose = True
                End If
            Else
                blnClose = False
            End If
        End If


        If blnClose Then
            ' Closed once loading is over: the desktop's form can't close while it is being created.
            Me.BeginInvoke(New MethodInvoker(AddressOf Me.Close))
        Else
            ' Example: with StoragePath "\Storage", DataFile becomes "\Storage\My
            ' Documents\Mileage.xml" and OptionFile becomes "\Storage\My
            ' Documents\SM_Options.txt". The CurrentFile and DefaultPath options may override
            ' DataFile and DataPath next.
            SelectedDate = False
            DataPath = StoragePath & "\My Documents"
            DataFile = StoragePath & "\My Documents\" & "Mileage.xml"
            OptionFile = StoragePath & "\My Documents\" & "SM_Options.txt"
            Call ReadOptions()
            Call InitializeForm()
        End If

    End Sub

    ''' <summary>
    ''' Each step depends on the one before it. The table must exist before ReadXml fills it, and
    ''' nulls are filled before the grid binds and formats. OpenOutlook prepares globalApptCol for
    ''' later New and Calendar clicks, and StartPosition("Bottom") needs a bound grid to move to the
    ''' last row.
    ''' </summary>
    Private Sub InitializeForm()
        Call OpenDataSet()
        Call LoadDataSet()
        Call UpdateNewFields()
        Call BindGrid()
        Call FormatGrid()
        Call OpenOutlook()
        Call StartPosition("Bottom")
        ' YearEnd defaults to the four-digit current year followed by "12", also in place of a saved
        ' value that is not YYYYMM.
        If Not IsYearEnd(YearEnd) Then
            YearEnd = CStr(Today.Year) & "12"
        End If
    End Sub

    ''' <summary>
    ''' Rows read from a file without BusCat, Location or Expense elements hold DBNull in those
    ''' columns. Each such field is given the same default a new row gets: "Business", "" or 0.
    ''' </summary>
    Private Sub UpdateNewFields()

        Dim I As Integer
        Dim dr As DataRow

        For I = 0 To tMileage.Rows.Count - 1
            With tMileage
                dr = .Rows.Item(I)
                ' The defaults are written straight into the DataRow, by column name, across all
                ' table rows regardless of the view's sort order.
                If IsDBNull(dr("BusCat")) Then
                    dr("BusCat") = "Business"
                End If
                If IsDBNull(dr("Location")) Then
                    dr("Location") = ""
                End If
                If IsDBNull(dr("Expense")) Then
                    dr("Expense") = 0
                End If
            End With
        Next
        ' Committing marks the filled rows as unchanged, and DataChanged is not set, so filling
        ' defaults alone does not cause a save prompt.
        tMileage.AcceptChanges()


    End Sub

    ''' <summary>
    ''' globalApp and globalApptCol are shared by GetNextAppt and GetCalendar for as long as the
    ''' form runs.
    ''' </summary>
    Private Sub OpenOutlook()
        '-----------------------------------------------------------------------
        '   Instantiate the PocketOutlook Objects here.
        '-----------------------------------------------------------------------
        globalApp = New OutlookSession
        globalApptCol = globalApp.Appointments.Items
        ' Sorting by Start with descending False gives ascending start times, and FindAppt takes
        ' the first item of a restricted collection as the next appointment.
        Call globalApptCol.Sort("Start", False)
    End Sub

    ''' <summary>
    ''' Position is one of "Top", "Middle", "Bottom", "Up" or "Down", and any other value does
    ''' nothing. When the view is empty (xMax is -1), nothing is moved, because there is no cell to
    ''' select.
    ''' </summary>
    Private Sub StartPosition(ByVal Position As String)
        Dim X As Integer
        Dim xCol As Integer
        Dim xRow As Integer
        Dim xMax As Integer

        xMax = tMileage.DefaultView.Count - 1
        If xMax >= 0 Then
            If Position = "Top" Then
                grdMileage.CurrentCell = New DataGridCell(0, 0)
            End If
            If Position = "Middle" Then
                ' CInt rounds halves to even. With xMax 5, 5/2 = 2.5 becomes row 2; with xMax 7,
                ' 3.5 becomes row 4.
                X = CInt(xMax / 2)
                grdMileage.CurrentCell = New DataGridCell(X, 0)
            End If
            If Position = "Bottom" Then
                grdMileage.CurrentCell = New DataGridCell(xMax, 0)
            End If
            ' Up and Down move seven rows and keep the column, clamped at the ends. Example: with
            ' 20 rows (xMax 19), Down from row 15 lands on 19 because 22 is past the end, and Up
            ' from row 3 lands on row 0.
            If Position = "Up" Then
                xCol = grdMileage.CurrentCell.ColumnNumber
                xRow = grdMileage.CurrentCell.RowNumber
                If xRow - 7 >= 0 Then
                    grdMileage.CurrentCell = New DataGridCell(xRow - 7, xCol)
                Else
                    grdMileage.CurrentCell = New DataGridCell(0, xCol)
                End If
            End If
            If Position = "Down" Then
                xCol = grdMileage.CurrentCell.ColumnNumber
                xRow = grdMileage.CurrentCell.RowNumber
                X = tMileage.DefaultView.Count - 1
                If xRow + 7 <= X Then
                    grdMileage.CurrentCell = New DataGridCell(xRow + 7, xCol)
                Else
                    grdMileage.CurrentCell = New DataGridCell(X, xCol)
                End If
            End If
        End If

    End Sub

    Private Sub BindGrid()
        ' The view sorts ascending by BegDate, so grid row numbers are view indexes, not table
        ' indexes. Every handler therefore reads rows through tMileage.DefaultView(rowNumber),
        ' never through tMileage.Rows.
        tMileage.DefaultView.Sort = "BegDate"
        ' Rows are added only by New and Import, never by the grid itself.
        tMileage.DefaultView.AllowNew = False
        ' Rows are added and removed while the grid is unbound, and BindGrid is called again
        ' after: a bound grid can take the new position before it knows the new row count.
        grdMileage.DataSource = tMileage.DefaultView
    End Sub

    ''' <summary>
    ''' Runs at load and on every Resize. The larger layout applies only when the client area is
    ''' wider than 176 pixels; at 176 or less the designer sizes stay.
    ''' </summary>
    Private Sub FormatGrid()
        'Size the grid based on the screen
        Dim Height As Double
        Dim Width As Double

        Height = Me.ClientSize.Height
        Width = Me.ClientSize.Width
        If Width > 176 Then
            ' Example: a 240 by 268 client area gives a 228 by 255 grid, because 0.95 × 268 =
            ' 254.6 rounds to 255.
            grdMileage.Size = New Size(CInt(0.95 * Width), CInt(0.95 * Height))
            grdMileage.Font = New Font("Segoe Condensed", 7.0!, FontStyle.Regular)
            txtTemp.Font = New Font("Segoe Condensed", 7.0!, FontStyle.Regular)
            dtpTemp.Font = New Font("Segoe Condensed", 7.0!, FontStyle.Regular)
            cmbTemp.Font = New Font("Segoe Condensed", 7.0!, FontStyle.Regular)
            BegDate.Width = 70
            EndDate.Width = 70
            Reason.Width = 180
            LocField.Width = 180
        End If

        grdMileage.RowHeadersVisible = False

    End Sub

    ''' <summary>
    ''' The order of the Columns.Add calls fixes the ordinals used throughout the form: 0 BegDate, 1
    ''' EndDate, 2 BegMileage, 3 EndMileage, 4 Reason, 5 BusCat, 6 Location, 7 Expense, 8
    ''' Difference. The grid's column numbers, every rowV(n) and grdMileage.Item(r, n), and the
    ''' import and export field order all rely on this order.
    ''' </summary>
    Private Sub OpenDataSet()
        '-----------------------------------------------------------------------
        '   This procedure creates the DataSet for the Mileage Data. The
        '   tables defined with the column names exactly match the values
        '   originally specified.
        '-----------------------------------------------------------------------
        Dim column1 As DataColumn
        Dim column2 As DataColumn
        Dim column3 As DataColumn
        Dim column4 As DataColumn
        Dim column5 As DataColumn
        Dim column6 As DataColumn
        Dim column7 As DataColumn
        Dim column8 As DataColumn
        Dim column9 As DataColumn
        ' WriteXml uses the DataSet and table names "dsMileage" and "Mileage" as element names,
        ' and ReadXml matches rows to the table by the same names.
        dsMileage = New DataSet("dsMileage")
        tMileage = New DataTable("Mileage")
        dsMileage.Tables.Add(tMileage)

        column1 = New DataColumn("BegDate", Type.GetType("System.DateTime"))
        column2 = New DataColumn("EndDate", Type.GetType("System.DateTime"))
        column3 = New DataColumn("BegMileage", Type.GetType("System.Int32"))
        column4 = New DataColumn("EndMileage", Type.GetType("System.Int32"))
        column5 = New DataColumn("Reason", Type.GetType("System.String"))
        column6 = New DataColumn("BusCat", Type.GetType("System.String"))
        column7 = New DataColumn("Location", Type.GetType("System.String"))
        column8 = New DataColumn("Expense", Type.GetType("System.Decimal"))
        column9 = New DataColumn("Difference", Type.GetType("System.Int32"))
        tMileage.Columns.Add(column1)
        tMileage.Columns.Add(column2)
        tMileage.Columns.Add(column3)
        tMileage.Columns.Add(column4)
        tMileage.Columns.Add(column5)
        tMileage.Columns.Add(column6)
        tMileage.Columns.Add(column7)
        tMileage.Columns.Add(column8)
        tMileage.Columns.Add(column9)
    End Sub

    ''' <summary>
    ''' ReadXml adds the file's rows to whatever the table already holds, so MenuOpen clears the
    ''' DataSet before calling this. When the file does not exist, the table stays as it is and
    ''' LoadFailed keeps its previous value.
    ''' </summary>
    Private Sub LoadDataSet()
        '-----------------------------------------------------------------------
        '   This procedure loads the data into the Mileage DataSet from
        '   the Mileage file. The try-catch statement is used to catch the
        '   error when the file is locked.
        '-----------------------------------------------------------------------
        If System.IO.File.Exists(DataFile) Then
            Try
                dsMileage.ReadXml(DataFile)
                LoadFailed = False
            Catch ex As Exception
                ' A failed read sets LoadFailed, so Entry_Closing will not write the table over
                ' the file that could not be read.
                LoadFailed = True
                MessageBox.Show(ex.Message, "Entry.LoadDataSet", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' The one menu item has three roles, chosen by its current Text. "Edit" is set while the combo
    ''' overlay is open, "Calendar" is set on the Reason column when CalendarOption is on, and any
    ''' other text adds a new row.
    ''' </summary>
    Private Sub MenuNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuNew.Click

        '------------------------------------------------------------------
        '   Needs to declare these dimensions as Integer.
        '------------------------------------------------------------------

        Dim rowX As Integer
        Dim colX As Integer
        Dim rowV As DataRowView
        Dim Reason As String
        Dim dr As System.Data.DataRow = Nothing
        Dim tR As Rectangle
        Dim Location As String
        Reason = ""
        Location = ""

        ' Turns the open combo into free typing. txtTemp is placed over the same cell and seeded
        ' with the combo's selection, and txtTemp_LostFocus later writes the typed text into the
        ' Reason, BusCat or Location column.
        If MenuNew.Text = "Edit" Then
            rowX = grdMileage.CurrentCell.RowNumber
            colX = grdMileage.CurrentCell.ColumnNumber
            tR = grdMileage.GetCellBounds(rowX, colX)
            txtTemp.Size = tR.Size
            txtTemp.Top = tR.Top + grdMileage.Top
            txtTemp.Left = tR.Left + grdMileage.Left
            txtTemp.Text = CStr(cmbTemp.SelectedItem)
            txtTemp.SelectAll()
            txtTemp.Visible = True
            txtTemp.Focus()
        ElseIf MenuNew.Text = "Calendar" Then
            ' CalendarLookup makes cmbTemp_LostFocus split the chosen item at "~" into Reason and
            ' Location instead of writing only the current column. grdMileage_GotFocus clears the
            ' flag again.
            CalendarLookup = True
            rowX = grdMileage.CurrentCell.RowNumber
            colX = grdMileage.CurrentCell.ColumnNumber
            tR = grdMileage.GetCellBounds(rowX, colX)
            cmbTemp.Size = tR.Size
            cmbTemp.Top = tR.Top + grdMileage.Top
            cmbTemp.Left = tR.Left + grdMileage.Left
            '-- Get Calendar Information --
            cmbTemp.Items.Clear()
            rowV = tMileage.DefaultView(rowX)
            ' The row's own values come first, as "Reason~Location", so leaving the combo at index
            ' 0 writes back what the row already held.
            cmbTemp.Items.Add(rowV("Reason") + "~" + rowV("Location"))
            Call GetCalendar(cmbTemp)
            cmbTemp.SelectedIndex = 0
            cmbTemp.Visible = True
            cmbTemp.Focus()
        Else
            grdMileage.Focus()
            ' When UseNextAppt is on and no appointment is found, Reason and Location stay "" as
            ' set above.
            If UseNextAppt = True Then
                Call GetNextAppt(Reason, Location)
            Else
                Reason = "Business"
                Location = ""
            End If
            ' A new row is dated today with zero readings and a zero expense. The readings are
            ' then taken from the row above.
            dr = tMileage.NewRow
            dr.Item("BegDate") = Today
            dr.Item("EndDate") = Today
            dr.Item("BegMileage") = 0
            dr.Item("EndMileage") = 0
            dr.Item("Reason") = Reason
            dr.Item("BusCat") = "Business"
            dr.Item("Location") = Location
            dr.Item("Expense") = 0
            dr.Item("Difference") = 0
            grdMileage.DataSource = Nothing
            tMileage.Rows.Add(dr)
            ' Every edit in this form is committed at once with AcceptChanges, so the table never
            ' holds pending changes and DataChanged is the only record that the data differs from
            ' the file.
            tMileage.AcceptChanges()
            Call BindGrid()
            DataChanged = True
            Call StartPosition("Bottom")
            ' Rows dated after today sort below the new row, so the new row itself is made current.
            rowX = tMileage.DefaultView.Count - 1
            ' The view is sorted but never filtered, so dr is found somewhere in it.
            Do While Not tMileage.DefaultView(rowX).Row Is dr
                rowX = rowX - 1
            Loop
            grdMileage.CurrentCell = New DataGridCell(rowX, 0)
            ' Row 0 has no row above it, so a new row that sorts first keeps zero readings and the
            ' "Business" category.
            If grdMileage.CurrentCell.RowNumber > 0 Then
                rowX = grdMileage.CurrentCell.RowNumber
                rowV = tMileage.DefaultView(rowX)
                ' The new row copies the row above: its previous ending mileage becomes the
                ' beginning mileage, and its category is reused. The row above in BegDate order is
                ' the last trip dated today or earlier.
                rowV(2) = grdMileage.Item(rowX - 1, 3)
                rowV(5) = grdMileage.Item(rowX - 1, 5)
                ' Difference is EndMileage minus BegMileage. Example: with 12000 copied from the
                ' row above and an ending reading still 0, Difference is -12000 until the ending
                ' mileage is typed.
                rowV(8) = grdMileage.Item(rowX, 3) - grdMileage.Item(rowX, 2)
                tMileage.AcceptChanges()
            End If

        End If

    End Sub

    ''' <summary>
    ''' Appends one "Subject~Location" item for each appointment that is not an all-day event and
    ''' starts after this moment yesterday, up to and including the same time seven days from now.
    ''' The dates are quoted in the current culture's short date and time formats, as the Restrict
    ''' query text expects them.
    ''' </summary>
    Private Sub GetCalendar(ByRef cmbCalendar As ComboBox)
        Dim xBeg As String
        Dim I As Integer
        Dim outApptCol As AppointmentCollection
        Dim strAppts As String
        Dim strStart As String
        Dim strEnd As String
        Dim Value As Date
        Dim ValueEnd As String
        outApptCol = Nothing
        Cursor.Current = Cursors.WaitCursor
        Try
            ' Example: called on day 10 at 14:30, the window runs from day 9 14:30 (not included)
            ' to day 17 14:30 (included), because -1 + 8 = 7 days ahead.
            Value = Date.Now.AddDays(-1)
            xBeg = Value.ToString("d") & " " & Value.ToString("t")
            ValueEnd = Value.AddDays(8).ToString("d")
            strEnd = ValueEnd & " " & Value.AddDays(8).ToString("t")
            strAppts = "[Start] > """ & xBeg & """ AND [Start] <= """ & strEnd & """ AND [AllDayEvent] = False"
            outApptCol = globalApptCol.Restrict(strAppts)
            For I = 0 To outApptCol.Count - 1
                cmbCalendar.Items.Add(outApptCol(I).Subject & "~" & outApptCol(I).Location)
            Next
            outApptCol.Dispose()
        Catch ex As Exception
            ' On an error the combo keeps the items added so far, and the message shows both
            ' window bounds for checking.
            MessageBox.Show(ex.Message & " D1=" & xBeg & " D2=" & strEnd, "Entry.GetCalendar", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Keys 1, 2 and 3 jump to the top, middle and bottom row, and 4 and 6 move up or down seven
    ''' rows. Enter opens the editor that fits the current column, and that editor's LostFocus
    ''' handler writes the value back.
    ''' </summary>
    Private Sub grdMileage_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grdMileage.KeyDown
        '-----------------------------------------------------------------------
        '   This is the heart of the program. This is what enables you to
        '   go a specific cell and enter data. This uses the Keystroke of
        '   Enter to change into data entry mode. If the column is the first
        '   or second, that is, the date columns, a DateTimePicker is
        '   shown to the screen. If the 3rd column or fourth column, that
        '   is, the Beginning Mileage or the Ending Mileage columns, then
        '   a text box is shown. If the 5th, 6th, or 7th columns selected, the
        '   ComboBox is shown.
        '
        '   Further this program is coded so that the user can use keyboard
        '   shortcuts to move up or down a page in the grid.
        '-----------------------------------------------------------------------
        Dim xCol As Integer
        Dim xRow As Integer
        Dim iCnt As Integer
        Dim rowV As DataRowView
        Dim xMax As Integer
        Dim tR As Rectangle
        Dim TwoExists As Boolean
        Dim X As Integer

        xRow = grdMileage.CurrentCell.RowNumber
        xCol = grdMileage.CurrentCell.ColumnNumber
        If e.KeyCode = Keys.D1 Then
            Call StartPosition("Top")
        End If
        If e.KeyCode = Keys.D2 Then
            Call StartPosition("Middle")
        End If
        If e.KeyCode = Keys.D3 Then
            Call StartPosition("Bottom")
        End If
        If e.KeyCode = Keys.D4 Then
            Call StartPosition("Up")
        End If
        If e.KeyCode = Keys.D6 Then
            Call StartPosition("Down")
        End If
        If e.KeyCode = Keys.Enter Then
            '-----------------------------------------------------------------------------------
            '   The first 2 columns are the date columns. The 2nd should only be changed if
            '   the user wants to consider a trip multi-day; if so, the end day cannot be
            '   EARLIER than the beginning date. Case 2 (the 3rd column) is the beginning
            '   mileage, Case three (the 4th column) is the ending mileage.
            '-----------------------------------------------------------------------------------
            If xCol = 0 Or xCol = 1 Then
                ' The date editor is a chain of three controls. txtSetInput is placed behind
                ' dtpTemp and focused; its GotFocus sets the numeric input mode and passes focus
                ' to dtpTemp, whose GotFocus hides txtSetInput again.
                tR = grdMileage.GetCellBounds(xRow, xCol)
                dtpTemp.Size = tR.Size
                dtpTemp.Top = tR.Top + grdMileage.Top
                dtpTemp.Left = tR.Left + grdMileage.Left
                rowV = tMileage.DefaultView(xRow)
                dtpTemp.Value = CDate(rowV(xCol))
                dtpTemp.Visible = True
                'Need to send the up-down control to the back of the stack
                'Otherwise sometimes when the date time picker shows up, you can'
                'CHG the date by clicking up on the control with the 
                txtSetInput.Size = tR.Size
                txtSetInput.Top = tR.Top + grdMileage.Top
                txtSetInput.Left = tR.Left + grdMileage.Left
                txtSetInput.SendToBack()
                txtSetInput.Visible = True
                txtSetInput.Focus()
            End If
            ' BegMileage, EndMileage and Expense are edited as numbers in txtTemp. Expense is
            ' shown in cents: 12.50 is shown as "1250", and txtTemp_LostFocus divides by 100 when
            ' writing it back.
            If xCol = 2 Or xCol = 3 Or xCol = 7 Then
                tR = grdMileage.GetCellBounds(xRow, xCol)
                txtTemp.Size = tR.Size
                txtTemp.Top = tR.Top + grdMileage.Top
                txtTemp.Left = tR.Left + grdMileage.Left
                rowV = tMileage.DefaultView(xRow)
                If xCol = 7 Then
                    txtTemp.Text = Format(rowV(xCol) * 100, "#######")
                Else
                    txtTemp.Text = CStr(rowV(xCol))
                End If
                txtTemp.SelectAll()
                txtTemp.Visible = True
                txtTemp.Focus()
            End If
            ' Reason, BusCat and Location open a pick list, and MenuNew switches to "Edit" so the
            ' user can type a value instead.
            If xCol = 4 Or xCol = 5 Or xCol = 6 Then
                MenuNew.Text = "Edit"
                tR = grdMileage.GetCellBounds(xRow, xCol)
                cmbTemp.Size = tR.Size
                cmbTemp.Top = tR.Top + grdMileage.Top
                cmbTemp.Left = tR.Left + grdMileage.Left
                rowV = tMileage.DefaultView(xRow)
                cmbTemp.Items.Clear()
                cmbTemp.Items.Add(rowV(xCol))
                ' The list holds the current value, then distinct values from the rows above in
                ' BegDate order, nearest first, up to 50 items in all or until row 0 has been
                ' read.
                xMax = 50
                iCnt = xRow - 1
                Do While iCnt >= 0 And cmbTemp.Items.Count < xMax
                    rowV = tMileage.DefaultView(iCnt)
                    TwoExists = False
                    For X = 0 To cmbTemp.Items.Count - 1
                        'Use equals in this case because otherwise the fourth column
                        'gives a problem.
                        '
                        If cmbTemp.Items(X) = rowV(xCol) Then
                            TwoExists = True
                            Exit For
                        End If
                    Next
                    ' A value already in the list is skipped, so repeated entries show once, at
                    ' the place of their nearest use.
                    If Not TwoExists Then
                        cmbTemp.Items.Add(rowV(xCol))
                    End If
                    iCnt = iCnt - 1
                Loop
                cmbTemp.SelectedIndex = 0
                cmbTemp.Visible = True
                cmbTemp.Focus()
            End If
        End If

    End Sub

    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean
        ' The desktop grid keeps Enter for itself; as on the phone, Enter and the number keys on the
        ' grid go to grdMileage_KeyDown.
        If grdMileage.ContainsFocus Then
            ' An empty desktop grid fails on the arrow keys, so it takes no keys at all.
            If tMileage.DefaultView.Count = 0 Then Return True
            Select Case keyData
                Case Keys.Enter, Keys.D1, Keys.D2, Keys.D3, Keys.D4, Keys.D6
                    ' The handler is called directly with a KeyEventArgs built from the key, and
                    ' returning True marks the key as handled so the grid does not also act on it.
                    Call grdMileage_KeyDown(grdMileage, New KeyEventArgs(keyData))
                    Return True
            End Select
        End If
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function

    ''' <summary>
    ''' Focus returning to the grid ends any overlay edit. Windows sends the losing control its
    ''' LostFocus before the grid gets GotFocus, so the overlay's value has already been written
    ''' when the overlays are hidden and CalendarLookup is cleared here.
    ''' </summary>
    Private Sub grdMileage_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdMileage.GotFocus

        '------------------------------------------------------------------
        '   Declare these dimensions as Integer.
        '------------------------------------------------------------------

        Dim xCol As Integer
        Dim xRow As Integer
        xRow = grdMileage.CurrentCell.RowNumber
        xCol = grdMileage.CurrentCell.ColumnNumber
        cmbTemp.Visible = False
        dtpTemp.Visible = False
        If xCol = 4 And CalendarOption Then
            MenuNew.Text = "Calendar"
        Else
            MenuNew.Text = "New"
        End If
        CalendarLookup = False

    End Sub

    ''' <summary>
    ''' Commits the typed text. Mileage and expense columns need IsNumeric text. The text columns
    ''' take any text. For any other column IsPass stays False and nothing is written.
    ''' </summary>
    Private Sub txtTemp_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTemp.LostFocus

        '------------------------------------------------------------------
        '   Declare these dimensions as Integer.
        '------------------------------------------------------------------

        Dim xCol As Integer
        Dim xRow As Integer
        Dim IsPass As Boolean
        Dim Difference As Integer
        Dim rowV As DataRowView

        xRow = grdMileage.CurrentCell.RowNumber
        xCol = grdMileage.CurrentCell.ColumnNumber
        If xCol = 2 Or xCol = 3 Or xCol = 7 Then
            If IsNumeric(txtTemp.Text) Then
                IsPass = True
            Else
                MessageBox.Show("Must be a number.", "Entry.Mileage", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                IsPass = False
            End If
        End If
        If xCol = 4 Or xCol = 5 Or xCol = 6 Then
            IsPass = True
        End If
        If IsPass Then
            rowV = tMileage.DefaultView(xRow)
            ' Assigning text to the DataRowView converts it to the column's type, and the grid
            ' reads the same view, so the new value is visible at once through grdMileage.Item.
            rowV(xCol) = txtTemp.Text
            ' A typed expense entered in cents is stored in currency units, and the row's readings
            ' are cleared. Example: "1250" becomes 12.50 with BegMileage, EndMileage and
            ' Difference all 0.
            If xCol = 7 And grdMileage.Item(xRow, 7) > 0 Then
                rowV(xCol) = Format(grdMileage.Item(xRow, 7) / 100, "####0.00")
                rowV(2) = 0
                rowV(3) = 0
            End If
            ' Example: a BegMileage of 12000 and an EndMileage of 12045 give a Difference of 45.
            ' Once the ending reading is above 0, the title bar shows "(45)".
            Difference = grdMileage.Item(xRow, 3) - grdMileage.Item(xRow, 2)
            rowV(8) = Difference.ToString
            tMileage.AcceptChanges()
            DataChanged = True
            If grdMileage.Item(xRow, 3) > 0 Then
                Me.Text = "SmartMileage (" & CStr(grdMileage.Item(xRow, 8)) & ")"
            End If
        End If
        txtTemp.Visible = False

    End Sub

    Private Sub Entry_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing

        ' With SaveOnExit on, data is saved here without asking, unless the log file could not be
        ' read. That is why MenuExit asks only when SaveOnExit is off or the load failed.
        If SaveOnExit And Not LoadFailed Then
            SaveData()
        End If

        ' OptionFile is assigned in Entry_Load only on the path that opens the form, so after an
        ' expired trial closes the form it is still Nothing here and no options are written.
        If Not OptionFile Is Nothing Then
            Dim TryAgain As Boolean
            ' Retries until SaveOptions succeeds or the user answers No; after No the form closes
            ' without writing the options.
            Do
                TryAgain = False
                Try
                    SaveOptions()
                Catch ex As Exception
                    Dim dlgMessage As Integer
                    dlgMessage = MessageBox.Show(ex.Message & ". Card may be locked. Some phones may require a soft reset after unlocking the card. Try again?", "Entry.SaveOptions", MessageBoxButtons.YesNo, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                    If dlgMessage = DialogResult.Yes Then
                        TryAgain = True
                    End If
                End Try
            Loop While TryAgain
            ' The grid is unbound before it is disposed, so it no longer refers to the view of
            ' tMileage.
            grdMileage.DataSource = Nothing
            grdMileage.Dispose()
        End If

    End Sub

    Private Sub MenuSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuSave.Click
        Call SaveData()
    End Sub

    ''' <summary>
    ''' Writes the whole DataSet as XML to the current DataFile, replacing its contents. Each
    ''' failure offers a retry, and after No the data stays unsaved and DataChanged stays True.
    ''' </summary>
    Private Sub SaveData()
        Dim TryAgain As Boolean
        Do
            TryAgain = False
            Try
                dsMileage.AcceptChanges()
                dsMileage.WriteXml(DataFile)
                ' A successful write also clears LoadFailed, because the file now holds this
                ' table, so automatic saving on close is allowed again.
                DataChanged = False
                LoadFailed = False
            Catch ex As Exception
                Dim dlgMessage As Integer
                dlgMessage = MessageBox.Show(ex.Message & ". Card may be locked. Some phones may require a soft reset after unlocking the card. Try again?", "Entry.SaveData", MessageBoxButtons.YesNo, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                If dlgMessage = DialogResult.Yes Then
                    TryAgain = True
                End If
            End Try
        Loop While TryAgain

    End Sub

    ''' <summary>
    ''' Answering No still closes the form. With SaveOnExit on and LoadFailed set, No leaves the
    ''' unreadable file untouched, because Entry_Closing skips saving in that case too.
    ''' </summary>
    Private Sub MenuExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuExit.Click

        Dim dlgMessage As Integer
        '------------------------------------------------------------------
        '    Checks to see if the data has changed and they want
        '    to save it.
        '------------------------------------------------------------------
        '
        If DataChanged And (LoadFailed Or Not SaveOnExit) Then
            dlgMessage = MessageBox.Show("Data has changed. Do you want to save it?", "Entry.Exit", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
            If dlgMessage = DialogResult.Yes Then
                Call SaveData()
            End If
        End If
        Me.Close()

    End Sub

    ''' <summary>
    ''' The keypad mode follows the column: numeric for the readings and the expense, letters for
    ''' the text columns. txtTemp reaches the text columns only through the Edit command, so the
    ''' combo is hidden and MenuNew goes back to "New".
    ''' </summary>
    Private Sub txtTemp_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTemp.GotFocus

        '------------------------------------------------------------------
        '   Declare these dimensions as Integer.
        '------------------------------------------------------------------

        Dim xCol As Integer
        Dim xRow As Integer

        xRow = grdMileage.CurrentCell.RowNumber
        xCol = grdMileage.CurrentCell.ColumnNumber
        If xCol = 2 Or xCol = 3 Or xCol = 7 Then
            InputModeEditor.SetInputMode(txtTemp, InputMode.Numeric)
        End If
        If xCol = 4 Or xCol = 5 Or xCol = 6 Then
            MenuNew.Text = "New"
            cmbTemp.Visible = False
            InputModeEditor.SetInputMode(txtTemp, InputMode.AlphaABC)
        End If

    End Sub

    ''' <summary>
    ''' Looks for the first appointment that is not an all-day event and starts after the current
    ''' minute. Subject and Location are changed only when one is found; on no match or an error the
    ''' caller's values stay as they were.
    ''' </summary>
    Private Sub GetNextAppt(ByRef Subject As String, ByRef Location As String)

        '-----------------------------------------------------------------------
        '   Parameters: Subject - the appointment subject
        '               Location - the location
        '   Purpose: this method retrieves the next appointment and populates
        '   the object instance variables.
        '-----------------------------------------------------------------------

        Dim xStart As String
        Dim xAppt As Appointment
        Dim strAppts As String

        Cursor.Current = Cursors.WaitCursor
        Try
            Dim currentTime As Date = Date.Now()
            xStart = currentTime.ToString("d") & " " & currentTime.ToString("t")
            ' Dates in the query are written in the current culture's short formats, as in
            ' GetCalendar.
            strAppts = "[Start] > """ & xStart & """ AND [AllDayEvent] = False"
            xAppt = FindAppt(strAppts, globalApptCol)
            If Not xAppt Is Nothing Then
                Subject = xAppt.Subject
                Location = xAppt.Location
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Entry.GetNextAppt", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Returns item 0 of the restricted collection, or Nothing when nothing matches. The restricted
    ''' collection is disposed before returning, and the caller then uses the Appointment that was
    ''' taken from it.
    ''' </summary>
    Private Function FindAppt(ByVal FindQuery As String, ByVal outApptCol As AppointmentCollection) As Appointment

        '-----------------------------------------------------------------------
        '   This procedure executes the Find .
        '-----------------------------------------------------------------------
        Dim retAppt As Appointment = Nothing
        Dim s As AppointmentCollection

        '-- Querying based on datetime --
        s = outApptCol.Restrict(FindQuery)

        '-- Get results --
        If s.Count > 0 Then
            retAppt = s(0)
        End If
        s.Dispose()

        Return retAppt
    End Function


    ''' <summary>
    ''' Enter returns focus to the grid, which fires txtTemp_LostFocus; that handler is where the
    ''' typed value is checked and written.
    ''' </summary>
    Private Sub txtTemp_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTemp.KeyDown
        '-----------------------------------------------------------------------
        '   Once the user has typed something into the text box, he can
        '   press the Enter key and will change back to the grid for
        '   processing the data.
        '-----------------------------------------------------------------------
        If e.KeyCode = Keys.Enter Then
            grdMileage.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Each line has the form "Field=Value", and both sides are trimmed. An "=" in position 1 or 2
    ''' makes the line ignored: "a=1" is skipped while "ab=1" is read. Unknown field names are
    ''' ignored too.
    ''' </summary>
    Private Sub ReadOptions()
        '-----------------------------------------------------------------------
        '   There are some default options if either the file doesn't
        '   exist or a value is missing. Otherwise these default values
        '   won't be changed.
        '-----------------------------------------------------------------------
        Dim xString As String
        Dim xFile As String
        Dim xOptionText As String
        Dim iPos As Integer
        Dim xField As String
        Dim xValue As String

        ' Only UseNextAppt and SaveOnExit get defaults here; CalendarOption, DataFile, DataPath
        ' and YearEnd keep their earlier values unless a line sets them.
        UseNextAppt = True
        SaveOnExit = False

        '------------------------------------------------------------------
        '   Looks for the SM_Options.txt file either on the SD Card or if not
        '   there, defaults back to the program file folder for the option
        '   files.
        '------------------------------------------------------------------
        '
        If System.IO.File.Exists(OptionFile) Then
            xFile = OptionFile
        Else
            ' When the user's options file does not exist yet, Options.txt from the program folder
            ' under StoragePath is read instead. SaveOptions on close writes to OptionFile, so
            ' later runs read the user's copy.
            xFile = StoragePath & "\Program Files\SmartMileage\Options.txt"
        End If


        '------------------------------------------------------------------
        '   Reads the Options.txt file and changes any settings.
        '------------------------------------------------------------------
        '
        If System.IO.File.Exists(xFile) Then
            Dim sr As StreamReader = New StreamReader(xFile)
            xOptionText = sr.ReadLine()
            Do While Not xOptionText Is Nothing
                iPos = InStr(xOptionText, "=", CompareMethod.Text)
                If iPos > 2 Then
                    xField = Trim(Mid(xOptionText, 1, iPos - 1))
                    xValue = Trim(Mid(xOptionText, iPos + 1))
                    Select Case xField
                        Case "NextAppt"
                            ' Only the exact text "True" turns an option on; any other value, such
                            ' as "true" or "Yes", turns it off.
                            If xValue = "True" Then
                                UseNextAppt = True
                            Else
                                UseNextAppt = False
                            End If
                        Case "SaveOnExit"
                            If xValue = "True" Then
                                SaveOnExit = True
                            Else
                                SaveOnExit = False
                            End If
                        Case "CalendarOption"
                            If xValue = "True" Then
                                CalendarOption = True
                            Else
                                CalendarOption = False
                            End If
                        Case "CurrentFile"
                            DataFile = xValue
                        Case "DefaultPath"
                            DataPath = xValue
                        Case "YearEnd"
                            YearEnd = xValue
                    End Select
                End If
                xOptionText = sr.ReadLine()
            Loop
            sr.Close()
        End If

    End Sub

    ''' <summary>
    ''' An empty or blank file name means the dialog was cancelled. Imported rows are added to the
    ''' current table, not put in its place.
    ''' </summary>
    Private Sub MenuImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuImport.Click
        '-----------------------------------------------------------------------
        '   This procedure is for importing the date and provides a
        '   nice way to backup a file.
        '-----------------------------------------------------------------------
        Dim dlgMessage As Integer
        Dim FileName As String

        FileName = ""
        Call OpenFile(FileName)
        If Not Trim(FileName) = "" Then
            If System.IO.File.Exists(FileName) Then
                dlgMessage = MessageBox.Show("Import " & FileName & " now?", "Entry.Import", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
                If dlgMessage = DialogResult.Yes Then
                    Call ImportFile(FileName)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reads lines in the field order ExportData writes: BegDate, EndDate, BegMileage, EndMileage,
    ''' quoted Reason, BusCat, quoted Location, Expense, Difference. InStr and Mid count from 1, and
    ''' each step starts one character past the comma found by the step before.
    ''' </summary>
    Private Sub ImportFile(ByVal FileName As String)

        '-----------------------------------------------------------------------
        'There are several dimensions for the StreamReaders and the DataRows.
        'Here are the definitions:
        'dtImport = a new date type to be entered into the table when a valid
        '           date is retrieved.
        'drMileage = the DataRow that represents each line being entered into
        '           the data table.
        'xPos1     = The first position of the comma in the record.
        'xPos2     = The position of the second comma in the record.
        'xField    = The substring of the record that is being verified.
        'xQuote    = The position of the second quote if the 3rd or later set of fields.
        '-----------------------------------------------------------------------

        Dim dtImport As Date
        Dim drMileage As DataRow
        Dim xPos1 As Integer
        Dim xPos2 As Integer
        Dim xField As String
        Dim xQuote As Integer
        Dim temp As String
        Dim I As Integer
        Dim rLine As String
        Dim sr As StreamReader

        ' The grid stays unbound while rows are added and is rebound at the end, even after an
        ' error, so rows read before a failing line stay in the table.
        grdMileage.DataSource = Nothing
        Try
            sr = New StreamReader(FileName)

            rLine = sr.ReadLine()
            Do While rLine IsNot Nothing
                drMileage = tMileage.NewRow
                xPos1 = InStr(rLine, ",")

                'First we deal with the Beginning Date --
                If xPos1 > 0 Then
                    xField = Mid(rLine, 1, xPos1 - 1)
                    If IsDate(xField) Then
                        dtImport = Date.Parse(xField)
                        drMileage("BegDate") = dtImport
                    Else
                        ' A missing or unreadable date is stored as 12/31/2999, and the column
                        ' converts the text to a DateTime. That date sorts after any real date, so
                        ' such rows appear at the bottom of the grid.
                        drMileage("BegDate") = "12/31/2999"
                    End If
                Else
                    drMileage("BegDate") = "12/31/2999"
                End If

                '-- Now we deal with the Ending Date, which is optional in the record. --
                xPos1 = xPos1 + 1
                ' EndDate gets the same treatment as BegDate: a missing or unreadable value
                ' becomes 12/31/2999.
                xPos2 = InStr(xPos1, rLine, ",")
                If xPos2 > 0 Then
                    xField = Mid(rLine, xPos1, xPos2 - xPos1)
                    If IsDate(xField) Then
                        dtImport = Date.Parse(xField)
                        drMileage("EndDate") = dtImport
                    Else
                        drMileage("EndDate") = "12/31/2999"
                    End If
                Else
                    drMileage("EndDate") = "12/31/2999"
                End If

                '-- Now we deal with the Beginning Mileage --
                xPos2 = xPos2 + 1
                ' Mileage fields that are missing or not numeric become 0.
                xPos1 = InStr(xPos2, rLine, ",")
                If xPos1 > 0 Then
                    xField = Mid(rLine, xPos2, xPos1 - xPos2)
                    If IsNumeric(xField) Then
                        drMileage("BegMileage") = CInt(xField)
                    Else
                        drMileage("BegMileage") = 0
                    End If
                Else
                    drMileage("BegMileage") = 0
                End If

                '-- Now we deal with the Ending Mileage --
                xPos1 = xPos1 + 1
                xPos2 = InStr(xPos1, rLine, ",")
                If xPos2 > 0 Then
                    xField = Mid(rLine, xPos1, xPos2 - xPos1)
                    If IsNumeric(xField) Then
                        drMileage("EndMileage") = CInt(xField)
                    Else
                        drMileage("EndMileage") = 0
                    End If
                Else
                    drMileage("EndMileage") = 0
                End If

                '-- Now deal with the Reason --
                xPos2 = xPos2 + 1
                ' A Reason that starts with a quote is searched for its closing quote first, so
                ' commas inside the quotes stay in the field. Example: "Visit, client",Business
                ' gives the field with its quotes, and the loop below strips them to Visit,
                ' client.
                If Mid(rLine, xPos2, 1) = """" Then
                    xQuote = InStr(xPos2 + 1, rLine, """")
                Else
                    xQuote = xPos2
                End If
                xPos1 = InStr(xQuote, rLine, ",")
                ' When no comma follows, Reason is not assigned and keeps the new row's DBNull,
                ' and the next step starts again at position 1.
                If xPos1 > 0 Then
                    xField = Mid(rLine, xPos2, xPos1 - xPos2)
                    temp = ""
                    For I = 1 To Len(xField)
                        If Not Mid(xField, I, 1) = """" Then temp = temp & Mid(xField, I, 1)
                    Next
                    drMileage("Reason") = temp
                End If

                '-- Now deal with the Business Category, which is optional on import --
                xPos1 = xPos1 + 1
                ' BusCat is taken as written, without removing quotes.
                xPos2 = InStr(xPos1, rLine, ",")
                If xPos2 > 0 Then
                    xField = Mid(rLine, xPos1, xPos2 - xPos1)
                    drMileage("BusCat") = xField
                End If

                '-- Now we deal with the Location. --
                xPos2 = xPos2 + 1
                If Mid(rLine, xPos2, 1) = """" Then
                    xQuote = InStr(xPos2 + 1, rLine, """")
                Else
                    xQuote = xPos2
                End If
                ' Location uses the same quote rule as Reason.
                xPos1 = InStr(xQuote, rLine, ",")
                If xPos1 > 0 Then
                    xField = Mid(rLine, xPos2, xPos1 - xPos2)
                    temp = ""
                    For I = 1 To Len(xField)
                        If Not Mid(xField, I, 1) = """" Then temp = temp & Mid(xField, I, 1)
                    Next
                    drMileage("Location") = temp
                End If


                '-- Now we deal with the Expense --
                xPos1 = xPos1 + 1
                xPos2 = InStr(xPos1, rLine, ",")
                If xPos2 > 0 Then
                    xField = Mid(rLine, xPos1, xPos2 - xPos1)
                    If IsNumeric(xField) Then
                        drMileage("Expense") = CDec(xField)
                    Else
                        drMileage("Expense") = 0
                    End If
                Else
                    drMileage("Expense") = 0
                End If


                ' Difference is whatever follows the last comma, taken as it is from the file
                ' rather than worked out from the readings.
                xPos2 = xPos2 + 1
                xField = Mid(rLine, xPos2)

                If IsNumeric(xField) Then
                    drMileage("Difference") = CInt(xField)
                Else
                    drMileage("Difference") = 0
                End If

                ' Each row is committed and marks the data as changed, so the import can be saved
                ' to the current file.
                tMileage.Rows.Add(drMileage)
                tMileage.AcceptChanges()
                DataChanged = True

                rLine = sr.ReadLine()
            Loop
            sr.Close()

        Catch x As Exception
            ' sr is Nothing when opening the file failed, and open only when the error came from
            ' reading a line.
            If sr IsNot Nothing Then sr.Close()
            MessageBox.Show(x.Message, "Entry.ImportFile", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
        Call BindGrid()
    End Sub

    ''' <summary>
    ''' The dialog opens in DataPath. The chosen file's folder becomes the new DataPath, so the next
    ''' Open or Import starts there. Cancelling returns "".
    ''' </summary>
    Private Sub OpenFile(ByRef FileName As String)

        Dim open As New OpenNETCF_Internal.Windows.Forms.OpenFileDialog
        open.InitialDirectory = DataPath

        If open.ShowDialog() = DialogResult.OK Then
            FileName = open.FileName
            DataPath = IO.Path.GetDirectoryName(FileName)
        Else
            FileName = ""
        End If

    End Sub

    Private Sub MenuClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuClear.Click
        '-----------------------------------------------------------------------
        '   Clears the entire grid.
        '-----------------------------------------------------------------------
        Dim dlgMessage As Integer

        dlgMessage = MessageBox.Show("Are you sure you want to clear ALL of the data?", "Entry.Clear", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
        If dlgMessage = DialogResult.Yes Then
            ' The grid is unbound around Clear and rebound afterwards, as it is for every change
            ' to the number of rows.
            grdMileage.DataSource = Nothing
            tMileage.Clear()
            Call BindGrid()
        End If

    End Sub

    ''' <summary>
    ''' txtTemp is used as a hidden scratch box. The cell value is turned into text, selected in
    ''' full, and the selection is placed on the clipboard, so the whole value is copied.
    ''' </summary>
    Private Sub MenuCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuCopy.Click

        '------------------------------------------------------------------
        '   Declare these dimensions as Integer.
        '------------------------------------------------------------------

        Dim xCol As Integer
        Dim xRow As Integer
        Dim rowV As DataRowView

        xRow = grdMileage.CurrentCell.RowNumber
        xCol = grdMileage.CurrentCell.ColumnNumber
        rowV = tMileage.DefaultView(xRow)
        txtTemp.Text = CStr(rowV(xCol))
        txtTemp.SelectAll()
        Clipboard.SetDataObject(txtTemp.SelectedText)

    End Sub

    ''' <summary>
    ''' Pasted text is checked by column. Dates must pass IsDate, readings and expense must pass
    ''' IsNumeric, and the text columns take anything. On Difference (column 8) IsPass stays False
    ''' and nothing is written.
    ''' </summary>
    Private Sub MenuPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuPaste.Click

        '------------------------------------------------------------------
        '   Pastes all or part of whatever is on the clipboard into
        '   a selected cell.
        '------------------------------------------------------------------
        '   Declare these dimensions as Integer and Boolean.
        '------------------------------------------------------------------

        Dim xCol As Integer
        Dim xRow As Integer
        Dim IsPass As Boolean
        Dim rowV As DataRowView
        Dim iData As System.Windows.Forms.IDataObject = Clipboard.GetDataObject()

        xRow = grdMileage.CurrentCell.RowNumber
        xCol = grdMileage.CurrentCell.ColumnNumber
        If iData.GetDataPresent(DataFormats.Text) Then
            txtTemp.Text = CStr(iData.GetData(DataFormats.Text))
        End If

        If xCol = 0 Or xCol = 1 Then
            If IsDate(txtTemp.Text) Then
                IsPass = True
            Else
                MessageBox.Show("Must be a date. Value: " & txtTemp.Text, "Entry.Paste", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                IsPass = False
            End If
        End If
        ' Unlike a typed expense, a pasted expense is not in cents: pasting "12.50" stores 12.50.
        If xCol = 2 Or xCol = 3 Or xCol = 7 Then
            If IsNumeric(txtTemp.Text) Then
                IsPass = True
            Else
                MessageBox.Show("Must be a number. Value: " & txtTemp.Text, "Entry.Paste", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                IsPass = False
            End If
        End If
        If xCol = 4 Or xCol = 5 Or xCol = 6 Then
            IsPass = True
        End If
        If IsPass Then
            rowV = tMileage.DefaultView(xRow)
            ' Pasted text is converted to the column's type when assigned. A pasted reading
            ' recomputes Difference, as a typed one does.
            rowV(xCol) = txtTemp.Text
            If xCol = 2 Or xCol = 3 Then rowV(8) = rowV(3) - rowV(2)
            tMileage.AcceptChanges()
            DataChanged = True
        End If

    End Sub

    ''' <summary>
    ''' The current data may be saved first. A file is then chosen; cancelling the dialog keeps the
    ''' current table and DataFile.
    ''' </summary>
    Private Sub MenuOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuOpen.Click

        Dim FileName As String
        Dim dlgMessage As Integer

        FileName = ""
        If DataChanged Then
            dlgMessage = MessageBox.Show("Data has changed. Do you want to save it?", "Entry.Exit", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
            If dlgMessage = DialogResult.Yes Then
                Call SaveData()
            End If
        End If
        Call OpenFile(FileName)
        If Not Trim(FileName) = "" Then
            DataFile = FileName
            grdMileage.DataSource = Nothing
            ' Clearing first stops ReadXml from merging the new file's rows into the old ones.
            dsMileage.Clear()
            Call LoadDataSet()
            Call UpdateNewFields()
            Call BindGrid()
            Call StartPosition("Middle")
            Call StartPosition("Bottom")
        End If

    End Sub

    ''' <summary>
    ''' When the dialog is not cancelled, SaveData writes the table to whatever DataFile holds once
    ''' the dialog has closed.
    ''' </summary>
    Private Sub MenuSaveAs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuSaveAs.Click
        '------------------------------------------------------------------
        '    Saves the file into a new path and filename.
        '------------------------------------------------------------------

        Dim fSaveAs As New SaveAs
        fSaveAs.ShowDialog()
        If Not SaveAsCancelled Then
            Call SaveData()
        End If


    End Sub

    ''' <summary>
    ''' Also fires when code moves the cell, for example in StartPosition. The title bar shows the
    ''' current row's Difference only when its EndMileage is above 0.
    ''' </summary>
    Private Sub grdMileage_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdMileage.CurrentCellChanged

        Dim xCol As Integer
        Dim xRow As Integer

        xRow = grdMileage.CurrentCell.RowNumber
        xCol = grdMileage.CurrentCell.ColumnNumber
        If grdMileage.Item(xRow, 3) > 0 Then
            Me.Text = "SmartMileage (" & CStr(grdMileage.Item(xRow, 8)) & ")"
        Else
            Me.Text = "SmartMileage"
        End If
        ' The Calendar command is offered only on the Reason column and only when the
        ' CalendarOption setting is on.
        If xCol = 4 And CalendarOption Then
            MenuNew.Text = "Calendar"
        Else
            MenuNew.Text = "New"
        End If

    End Sub

    Private Sub MenuDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuDelete.Click

        Dim dlgMessage As Integer
        Dim xRow As Integer
        Dim xCol As Integer

        If tMileage.Rows.Count > 0 Then

            dlgMessage = MessageBox.Show("Are you sure you want to delete the current row?", "Entry.Exit", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
            If dlgMessage = DialogResult.Yes Then
                ' CurrentRowIndex is a view index, so the row deleted is the one shown, in BegDate
                ' order, not table row xRow.
                xRow = grdMileage.CurrentRowIndex
                xCol = grdMileage.CurrentCell.ColumnNumber
                grdMileage.DataSource = Nothing
                tMileage.DefaultView.Delete(xRow)
                tMileage.AcceptChanges()
                Call BindGrid()
                ' The grid is bound again on its first cell; the same column of the row now at the
                ' deleted one's place, or of the last row, becomes current.
                If tMileage.DefaultView.Count > 0 Then grdMileage.CurrentCell = New DataGridCell(Math.Min(xRow, tMileage.DefaultView.Count - 1), xCol)
                grdMileage.Refresh()
                DataChanged = True
            End If
        Else
            MessageBox.Show("The grid is empty. Cannot delete line.", "Entry.Exit", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
        End If

    End Sub

    Private Sub MenuExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuExport.Click

        Dim eExport As New ExportAs
        eExport.ShowDialog()
        ' ExportData takes its file, date range and purge choice from the shared ExportFile,
        ' ExportBeg, ExportEnd and Purge.
        If Not ExportAsCancelled Then
            Call ExportData()
        End If


    End Sub

    ''' <summary>
    ''' Creating the StreamWriter replaces the contents of any existing file at ExportFile. Each row
    ''' whose BegDate falls within ExportBeg to ExportEnd, both days included, is written as one CSV
    ''' line, in the same field order ImportFile reads.
    ''' </summary>
    Private Sub ExportData()
        Dim sw As StreamWriter = New StreamWriter(ExportFile)
        Dim rowCount As Integer
        Dim rowV As DataRowView
        Dim rowI As Integer
        Dim rowText As String
        Dim rowValid As Boolean

        rowCount = tMileage.DefaultView.Count
        rowI = 0
        Do While rowI < rowCount
            rowV = tMileage.DefaultView(rowI)
            '-- Do Date Check --
            rowValid = True
            ' Only the date parts are compared, so any time of day on the two end days is
            ' included.
            If CDate(rowV(0)).Date < ExportBeg.Date Then
                rowValid = False
            End If
            If CDate(rowV(0)).Date > ExportEnd.Date Then
                rowValid = False
            End If
            If rowValid Then
                ' Reason and Location are written in quotes so that ImportFile keeps commas inside
                ' them; BusCat is written without quotes.
                rowText = CStr(rowV(0)) & "," & CStr(rowV(1)) & "," & CStr(rowV(2)) & "," & CStr(rowV(3)) & ",""" & rowV(4).ToString & """," & rowV(5).ToString & ",""" & rowV(6).ToString & """," & CStr(rowV(7)) & "," & CStr(rowV(8))
                sw.WriteLine(rowText)
                ' With Purge on, each exported row is deleted from the table.
                If Purge Then
                    grdMileage.DataSource = Nothing
                    tMileage.DefaultView.Delete(rowI)
                    tMileage.AcceptChanges()
                    Call BindGrid()
                    DataChanged = True
                    ' Stepping the index and the count back makes the row that moved into the
                    ' deleted row's place the next one checked. Example: with five rows, purging
                    ' row 1 leaves rowI at 1 again, now holding the former row 2, and rowCount at
                    ' 4.
                    rowI = rowI - 1
                    rowCount = rowCount - 1
                End If
            End If
            rowI = rowI + 1
        Loop
        sw.Close()

    End Sub

    Private Sub MenuAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuAbout.Click
        Dim fAbout As New About
        fAbout.ShowDialog()

    End Sub

    Private Sub MenuReg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuReg.Click
        Dim fReg As New Registration
        fReg.ShowDialog()

    End Sub

    ''' <summary>
    ''' The help page is opened from the program folder under the same StoragePath that holds the
    ''' data.
    ''' </summary>
    Private Sub MenuHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuHelp.Click
        Call Run("\windows\iexplore.exe", StoragePath & "\program files\smartmileage\smartmileage.htm")

    End Sub

    Private Sub MenuTotals_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuTotals.Click
        Dim fTotals As New Totals
        fTotals.ShowDialog()


    End Sub

    Private Sub MenuOptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuOptions.Click
        Dim fOptions As New Options
        fOptions.ShowDialog()

    End Sub

    ''' <summary>
    ''' Writes the combo's choice into Reason, BusCat or Location. A later txtTemp edit from the
    ''' Edit command overwrites this value with the typed text.
    ''' </summary>
    Private Sub cmbTemp_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbTemp.LostFocus
        '------------------------------------------------------------------
        '    Declare these dimensions as Integer.
        '------------------------------------------------------------------

        Dim xCol As Integer
        Dim xRow As Integer
        Dim rowV As DataRowView
        Dim X As Integer
        Dim tP As Integer
        Dim StringValue As String

        xRow = grdMileage.CurrentCell.RowNumber
        xCol = grdMileage.CurrentCell.ColumnNumber
        If xCol = 4 Or xCol = 5 Or xCol = 6 Then
            rowV = tMileage.DefaultView(xRow)
            If CalendarLookup Then
                StringValue = CStr(cmbTemp.SelectedItem)
                ' The item is split at its first "~". Example: "Meeting~Office" sets Reason to
                ' "Meeting" and Location to "Office". Without a "~", only Reason is set and
                ' Location keeps its value.
                tP = InStr(StringValue, "~")
                If tP > 0 Then
                    rowV("Reason") = Mid(StringValue, 1, tP - 1)
                    rowV("Location") = Mid(StringValue, tP + 1)
                Else
                    rowV("Reason") = StringValue
                End If
            Else
                rowV(xCol) = cmbTemp.SelectedItem
            End If
            tMileage.AcceptChanges()
            DataChanged = True
        End If

    End Sub

    ''' <summary>
    ''' Opening the menu moves focus to the grid, so an open editor commits its value before a menu
    ''' command such as Save runs.
    ''' </summary>
    Private Sub MenuMenu_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuMenu.Popup

        grdMileage.Focus()

    End Sub

    ''' <summary>
    ''' Ends the chain started in grdMileage_KeyDown: once the picker has focus, the helper text box
    ''' is hidden.
    ''' </summary>
    Private Sub dtpTemp_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpTemp.GotFocus
        txtSetInput.Visible = False
    End Sub

    ''' <summary>
    ''' Enter commits the date by returning focus to the grid, which fires dtpTemp_LostFocus.
    ''' </summary>
    Private Sub dtpTemp_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dtpTemp.KeyDown
        If e.KeyCode = Keys.Enter Then
            grdMileage.Focus()
        End If

    End Sub

    Private Sub dtpTemp_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpTemp.LostFocus

        Dim xCol As Integer
        Dim xRow As Integer
        Dim IsPass As Boolean
        Dim Difference As Integer
        Dim rowV As DataRowView

        xRow = grdMileage.CurrentCell.RowNumber
        xCol = grdMileage.CurrentCell.ColumnNumber
        If xCol = 0 Or xCol = 1 Then
            IsPass = True
        End If
        If IsPass Then
            rowV = tMileage.DefaultView(xRow)
            ' The picker's text is converted to a DateTime by the column when assigned.
            rowV(xCol) = dtpTemp.Text
            ' Difference is computed again from the row's two readings, as after a mileage edit.
            Difference = grdMileage.Item(xRow, 3) - grdMileage.Item(xRow, 2)
            rowV(8) = Difference.ToString
            tMileage.AcceptChanges()
            DataChanged = True
            If grdMileage.Item(xRow, 3) > 0 Then
                Me.Text = "SmartMileage (" & CStr(grdMileage.Item(xRow, 8)) & ")"
            End If
        End If
        dtpTemp.Visible = False

    End Sub

    ''' <summary>
    ''' Sets the numeric keypad mode, then passes focus on to the date picker.
    ''' </summary>
    Private Sub txtSetInput_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSetInput.GotFocus
        InputModeEditor.SetInputMode(txtSetInput, InputMode.Numeric)
        dtpTemp.Focus()
    End Sub

    ''' <summary>
    ''' Lays out the grid again at the new client size.
    ''' </summary>
    Private Sub Entry_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        Call FormatGrid()
    End Sub

End Class
