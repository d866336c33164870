Imports SmartMileage.OpenNETCF_Internal.Windows.Forms

''' <summary>
''' Runs the file menus on real files: the log in Documents, which ProgramTest puts back afterwards,
''' and Scratch for other logs and exports.
''' </summary>
Public Class FileTests
    Inherits ProgramTest

    <Fact>
    Public Sub SaveCreatesTheDocumentsFolderAndTheNextStartLoadsTheLog()
        Dim form As Entry = Start()
        form.MenuNew.PerformClick()
        ' Neither reply is used: Seen stays empty, so saving and closing opened no dialog.
        Answer(Reply(DialogResult.No), Reply(DialogResult.No))
        form.MenuSave.PerformClick()
        form.Close()

        Assert.Empty(Seen)
        Assert.True(IO.File.Exists(Documents & "\Mileage.xml"))
        ' Close disposed the form, so Start gets a new default instance from My.Forms, which loads
        ' the saved log.
        Start()
        Assert.Equal(1, tMileage.Rows.Count)
    End Sub

    <Fact>
    Public Sub AnUnreadableLogIsNotSavedOverOnExit()
        WriteOptions("SaveOnExit = True")
        IO.File.WriteAllText(Documents & "\Mileage.xml", "<dsMileage><Mileage>")
        ' Registered before Start, so the message about the broken log, Seen(0), is answered while
        ' the form loads; No answers the save question on exit.
        Answer(Reply(DialogResult.OK), Reply(DialogResult.No))
        Dim form As Entry = Start()
        form.MenuNew.PerformClick()
        form.MenuExit.PerformClick()

        Assert.Equal("Entry.Exit: Data has changed. Do you want to save it?", Seen(1))
        Assert.Equal("<dsMileage><Mileage>", IO.File.ReadAllText(Documents & "\Mileage.xml"))
    End Sub

    <Fact>
    Public Sub ExitAsksBeforeLosingChanges()
        Dim form As Entry = Start()
        form.MenuNew.PerformClick()
        Answer(Reply(DialogResult.No))
        form.MenuExit.PerformClick()

        Assert.Equal({"Entry.Exit: Data has changed. Do you want to save it?"}, Seen)
        Assert.True(form.IsDisposed)
        Assert.False(IO.File.Exists(Documents & "\Mileage.xml"))
    End Sub

    <Fact>
    Public Sub OpenLoadsTheChosenLogInPlaceOfTheCurrentOne()
        ' This row leaves out BusCat, Location and Expense; the last assertion expects Business,
        ' an empty string and 0 for them.
        IO.File.WriteAllText(Scratch & "/Other.xml", "<dsMileage><Mileage><BegDate>2026-03-01</BegDate><EndDate>2026-03-01</EndDate><BegMileage>500</BegMileage><EndMileage>540</EndMileage><Reason>Depot</Reason><Difference>40</Difference></Mileage></dsMileage>")
        WriteLog("2026-01-05,2026-01-05,12000,12100,Office,Sales", "2026-01-06,2026-01-06,12100,12110,Office,Sales")
        WriteOptions("DefaultPath = " & Scratch)
        Dim form As Entry = Start()

        Answer(Sub(dialog)
                   ' Choose matches nodes by path prefix from the top level down, so it finds the
                   ' file whether the tree starts at Scratch or higher.
                   Choose(CType(dialog, OpenFileDialog).tvFiles, Scratch & "/Other.xml")
                   CType(dialog, OpenFileDialog).mnuDone.PerformClick()
               End Sub)
        form.MenuOpen.PerformClick()

        Assert.Equal(Scratch & "/Other.xml", DataFile)
        Assert.Equal(1, tMileage.Rows.Count)
        Assert.Equal("Depot", tMileage.Rows(0)("Reason"))
        Assert.Equal({"Business", "", "0"}, {CStr(tMileage.Rows(0)("BusCat")), CStr(tMileage.Rows(0)("Location")), CStr(tMileage.Rows(0)("Expense"))})
    End Sub

    <Fact>
    Public Sub SaveAsSavesInTheFolderChosenFromTheBox()
        Dim form As Entry = Start()
        form.MenuNew.PerformClick()

        Answer(Sub(dialog)
                   Dim saveAs As SaveAs = CType(dialog, SaveAs)
                   saveAs.txtFile.Text = "Trips"
                   ' Enter here opens the folder picker modally; its message loop keeps the Answer
                   ' timer ticking, so the next step answers it while this one waits in Press, and
                   ' MenuSave runs only after the picker has closed.
                   Press(saveAs.txtFolder, Keys.Enter)
                   saveAs.MenuSave.PerformClick()
               End Sub,
               Sub(dialog)
                   Choose(CType(dialog, FolderBrowserDialog).tvFolders, Scratch)
                   CType(dialog, FolderBrowserDialog).mnuDone.PerformClick()
               End Sub)
        form.MenuSaveAs.PerformClick()

        Assert.True(IO.File.Exists(Scratch & "/Trips.xml"))
        Assert.Equal(Scratch, DataPath)
    End Sub

    <Fact>
    Public Sub ImportKeepsQuotedCommasAndMarksUnreadableDates()
        ' The quoted Reason holds a comma, so a plain split at commas would shift client into
        ' BusCat; the second line has an unreadable date and a word in place of EndMile.
        IO.File.WriteAllLines(Scratch & "/trips.csv", {
            "11/20/2026,11/20/2026,100,150,""Visit, client"",Sales,""Main St"",0,50",
            "someday,11/21/2026,150,lots,Lunch,Sales,Cafe,0,0"})
        WriteOptions("DefaultPath = " & Scratch)
        Dim form As Entry = Start()

        Answer(Sub(dialog)
                   Choose(CType(dialog, OpenFileDialog).tvFiles, Scratch & "/trips.csv")
                   CType(dialog, OpenFileDialog).mnuDone.PerformClick()
               End Sub,
               Reply(DialogResult.Yes))
        form.MenuImport.PerformClick()

        Assert.Equal(2, tMileage.Rows.Count)
        Assert.Equal("Visit, client", tMileage.Rows(0)("Reason"))
        Assert.Equal("Main St", tMileage.Rows(0)("Location"))
        ' someday comes back as 12/31/2999 and lots as 0.
        Assert.Equal(#12/31/2999#, tMileage.Rows(1)("BegDate"))
        Assert.Equal(0, tMileage.Rows(1)("EndMileage"))
    End Sub

    <Fact>
    Public Sub ExportWritesTheTripsInTheRangeToANewFolderAndPurgesThem()
        WriteLog("2026-11-01,2026-11-01,100,110,Office,Business",
                 "2026-11-02,2026-11-02,110,130,Client,Business",
                 "2026-11-03,2026-11-03,130,160,,Sales",
                 "2026-11-04,2026-11-04,160,200,Office,Business")
        Dim form As Entry = Start()
        Dim refusedStaysOpen As Boolean

        ' The steps nest: Enter in txtFolder opens the folder picker, whose New Folder opens the
        ' rename dialog, so Scratch/Exports is made and chosen before control returns here.
        Answer(Sub(dialog)
                   Dim export As ExportAs = CType(dialog, ExportAs)
                   Press(export.txtFolder, Keys.Enter)
                   export.txtFile.Text = "why?"
                   export.MenuExport.PerformClick()
                   ' why? is refused with a message, answered by the last Reply; Visible still
                   ' True shows that the export dialog stayed open.
                   refusedStaysOpen = export.Visible
                   export.txtFile.Text = "November"
                   export.dtpBegDate.Value = #11/2/2026#
                   export.dtpEndDate.Value = #11/3/2026#
                   export.ckbPurge.CheckState = CheckState.Checked
                   export.MenuExport.PerformClick()
               End Sub,
               Sub(dialog)
                   Choose(CType(dialog, FolderBrowserDialog).tvFolders, Scratch)
                   CType(dialog, FolderBrowserDialog).mnuNewFolder.PerformClick()
                   CType(dialog, FolderBrowserDialog).mnuDone.PerformClick()
               End Sub,
               Sub(dialog)
                   CType(dialog, RenameDialog).FileName = "Exports"
                   dialog.DialogResult = DialogResult.OK
               End Sub,
               Reply(DialogResult.OK))
        form.MenuExport.PerformClick()

        ' Seen(0) to (2) are the export, folder and rename dialogs, so Seen(3) is the message; the
        ' split drops its caption.
        Assert.Equal("Question marks are not allowed in a file name. Please enter name again.", Seen(3).Split(":"c)(1).Trim())
        Assert.True(refusedStaysOpen)
        ' Only 11/2 and 11/3 are written, with dates as MM/dd/yyyy, Reason and Location quoted,
        ' the missing Reason as an empty field, and Differences 20 and 30.
        Assert.Equal({"11/02/2026,11/02/2026,110,130,""Client"",Business,"""",0,20",
                      "11/03/2026,11/03/2026,130,160,"""",Sales,"""",0,30"},
                     IO.File.ReadAllLines(Scratch & "/Exports/November.csv"))
        ' Purge removed both exported rows, leaving the ones ending at 110 and 200.
        Assert.Equal({"110", "200"}, tMileage.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("EndMileage"))))
    End Sub

    <Fact>
    Public Sub ClearEmptiesTheLogButNotTheFile()
        WriteLog("2026-11-01,2026-11-01,100,110,Office,Business")
        Dim form As Entry = Start()
        Answer(Reply(DialogResult.Yes))
        form.MenuClear.PerformClick()

        Assert.Equal(0, tMileage.Rows.Count)
        ' The file still holds the cleared row: Clear empties only the table.
        Assert.Contains("Office", IO.File.ReadAllText(Documents & "\Mileage.xml"))
    End Sub

End Class
