Option Strict Off
Option Explicit On 
Imports System.Data
Imports Microsoft.Win32
Imports Microsoft.WindowsMobile.PocketOutlook
Imports System.IO

''' <summary>
''' Holds the program-wide state that the forms share: the current options, the file and export
''' paths, the mileage data set and the calendar session objects. It also provides helpers that use
''' that state. QuickSort orders a string array in place. GetOriginalDate keeps a first-use date in
''' the current user's registry hive and checks it against the program file's timestamp. Registered
''' checks an owner name against a numeric code, and LoadRegCode reads the stored code. SaveOptions
''' writes the option globals to OptionFile, so OptionFile and the globals must be set before it is
''' called.
''' </summary>
Module [Global]
    Public PickedDate As Date
    Public SelectedDate As Boolean
    Public DataFile, ExportFile, DataPath, StoragePath, OptionFile As String
    Public DataChanged As Boolean
    Public SaveAsCancelled As Boolean
    Public ExportAsCancelled As Boolean
    Public YearEnd As String
    Public dsMileage As DataSet
    Public tMileage As DataTable
    Public UseNextAppt As Boolean
    Public SaveOnExit As Boolean
    Public CalendarOption As Boolean
    Public Purge As Boolean
    Public ExportBeg As Date
    Public ExportEnd As Date
    Public CalendarLookup As Boolean
    Public globalApp As OutlookSession
    Public globalApptCol As AppointmentCollection

    ''' <summary>
    ''' Sorts without case sensitivity and without recursion. Pending ranges wait on ArrayStack as
    ''' (Lo, Hi) pairs, and the elements of the caller's array are swapped in place. The array must
    ''' hold at least one element, because the first pivot read uses index (Hi + Lo) \ 2.
    ''' </summary>
    Public Sub QuickSort(ByVal Array() As String)
        Dim ArrayStack(((UBound(Array) + 1) \ 5) + 10) As Integer
        Dim StackTop As Integer
        Dim Lo As Integer
        Dim Hi As Integer
        Dim I As Integer
        Dim J As Integer
        Dim Part As String
        Dim Temp As String
        Lo = 0
        Hi = UBound(Array)
        StackTop = 0
        Do
            I = Lo
            J = Hi
            Part = Array((Hi + Lo) \ 2)
            Do
                ' The scans stop at any element equal to the pivot, so equal keys get swapped
                ' across the split and neither scan runs past the range.
                While UCase(Array(I)) < UCase(Part)
                    I = I + 1
                End While
                While UCase(Array(J)) > UCase(Part)
                    J = J - 1
                End While
                If I > J Then Exit Do
                If I < J Then
                    Temp = Array(I)
                    Array(I) = Array(J)
                    Array(J) = Temp
                End If
                I = I + 1
                J = J - 1
            Loop While I <= J
            ' The right part [I, Hi] is pushed for later, and the loop keeps working on the left
            ' part [Lo, J] at once.
            If I < Hi Then
                ArrayStack(StackTop) = I
                ArrayStack(StackTop + 1) = Hi
                StackTop = StackTop + 2
            End If
            Hi = J
            ' When the left part has one element or none, the next pending range is popped, and
            ' the sort ends when the stack is empty.
            If Lo >= Hi Then
                If StackTop = 0 Then Exit Do
                StackTop = StackTop - 2
                Lo = ArrayStack(StackTop)
                Hi = ArrayStack(StackTop + 1)
            End If
        Loop
        ArrayStack = Nothing
    End Sub
    'retrieve original install date and compare so people can modify the file dates.
    Public Sub GetOriginalDate(ByRef OriginalDate As Date)
        ' Program is the current time. BuildDate is the last write time of the installed program
        ' file.
        Dim Program, StoredDate, BuildDate As Date
        Dim registryKey As RegistryKey
        Dim OrigDate As String

        'Get original Date from registry
        registryKey = Registry.CurrentUser.CreateSubKey("Software\\CaltaRix")
        ' CreateSubKey opens the key if it exists and creates it otherwise. GetValue gives Nothing
        ' when the value has never been written, which is the first-run branch below.
        OrigDate = registryKey.GetValue("SmartMileage")

        'compare to today
        Program = Date.Now

        'parse StoredDate from string
        'this protects against tampering with originaldate
        If OrigDate Is Nothing Then
            OrigDate = Program.ToOADate
            registryKey.SetValue("SmartMileage", OrigDate)
            OriginalDate = Program
        ElseIf CDbl(OrigDate) <= (CDbl("2958466")) Then
            OriginalDate = Date.FromOADate(OrigDate)
        Else
            OrigDate = Program.ToOADate
            registryKey.SetValue("SmartMileage", OrigDate)
            OriginalDate = Program
        End If

        ' If the stored date lies in the future, it is pulled back to 14 days before now and
        ' written back.
        If OriginalDate.Date > Program.Date Then
            Try
                OriginalDate = Program.AddDays(-14)
            Catch ex As Exception
                MessageBox.Show(ex.Message & " RightNow:" & Program.ToString, "RightNow", MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1)
            End Try
            OrigDate = Str(OriginalDate.ToOADate)
            registryKey.SetValue("SmartMileage", OrigDate)
        End If

        'Check that not tampering with File Dates - if so, use modified dates
        BuildDate = System.IO.File.GetLastWriteTime(StoragePath & "\Program Files\SmartMileage\SmartMileage.exe")
        ' The later of the stored date and the file's write date is returned, but only the stored
        ' date is ever kept in the registry.
        If BuildDate.Date > OriginalDate.Date Then
            OriginalDate = BuildDate
        End If

    End Sub

    'try a Check sum on the reg code
    Public Function Registered(ByVal OwnerName As String, ByVal RegCode As String) As Boolean
        Dim OwnerLen, CheckSum, CharVal, StartPart1, EndPart1, StartPart2, EndPart2, ProdVal As Integer
        Dim CharArray() As Integer
        Dim I As Integer
        Dim Reg As Boolean = False
        Dim RegNum As Integer
        Dim ProdName As String

        ProdVal = 0
        ProdName = "SmartMileage"       'program name
        OwnerName = Trim(OwnerName)

        ' ProdVal is twice the sum of the character codes of the fixed product name string.
        For I = 1 To Len(ProdName)
            ProdVal = ProdVal + Asc(Mid(ProdName, I, 1))
        Next I
        ProdVal = ProdVal * 2

        OwnerLen = Len(OwnerName)

        ' Names under 5 characters sum every character. Names of 5 to 9 characters also sum every
        ' character, as 1 to 5 plus 6 to the end. Names of 10 or more sum the first 5 and the last
        ' 5, so characters in the middle have no effect.
        If OwnerLen < 5 Then
            StartPart1 = 1
            EndPart1 = OwnerLen
            ' CharArray(0) is never filled and stays 0, so this second range adds nothing for
            ' short names.
            StartPart2 = 0
            EndPart2 = 0
        ElseIf OwnerLen < 10 Then
            StartPart1 = 1
            EndPart1 = 5
            StartPart2 = 6
            EndPart2 = OwnerLen
        Else
            StartPart1 = 1
            EndPart1 = 5
            StartPart2 = OwnerLen - 4
            EndPart2 = OwnerLen
        End If

        ReDim CharArray(OwnerLen)
        For I = 1 To OwnerLen
            CharArray(I) = Asc(Mid(OwnerName, I, 1))
        Next I

        'the sum of the first 5 characters
        'plus the last 5 characters, times 23, added to the
        'doubled sum of the program name's characters.
        'result is used as the registry code
        For I = StartPart1 To EndPart1
            CheckSum = CheckSum + CharArray(I)
        Next I
        For I = StartPart2 To EndPart2
            CheckSum = CheckSum + CharArray(I)
        Next I

        ' An empty name leaves CheckSum at 0. Because the match below also requires CheckSum > 0,
        ' an empty name is never accepted. For example, "Bob" gives 66+111+98 = 275, then 275*23 =
        ' 6325, plus ProdVal.
        If CheckSum > 0 Then
            CheckSum = (CheckSum * 23) + ProdVal
        End If

        ' A code that is not numeric counts as 0 and so can never match.
        If IsNumeric(RegCode) Then
            RegNum = Val(RegCode)
        Else
            RegNum = 0
        End If

        If CheckSum = RegNum And CheckSum > 0 Then
            Reg = True
        End If

        Registered = Reg

    End Function
    Public Function LoadRegCode() As String
        Dim regKey As RegistryKey
        Dim Temp As String

        regKey = Registry.CurrentUser.CreateSubKey("Software\\CaltaRix\\SmartMileage")

        ' The result is Nothing when no code has been stored.
        Temp = regKey.GetValue("RegCode")
        LoadRegCode = Temp
    End Function
    Public Sub Run(ByVal PathName As String, Optional ByVal CommandLine As String = "")
        Dim NewProcess As Process
        Try
            ' The whole command line is passed as one quoted argument, so spaces inside it do not
            ' split it. An empty CommandLine still passes a pair of quotes.
            NewProcess = Process.Start(PathName, """" & CommandLine & """")
            NewProcess.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Global.Run", MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    ' A year end is YYYYMM text with a month from 01 to 12.
    Public Function IsYearEnd(ByVal Text As String) As Boolean
        IsYearEnd = Text Like "####0[1-9]" Or Text Like "####1[0-2]"
    End Function

    Public Sub SaveOptions()
        Dim FileWriter As StreamWriter
        Dim TextLine As String

        ' The StreamWriter replaces any existing file. Each option is written as one "Name =
        ' value" line, with Booleans written as True or False.
        FileWriter = New StreamWriter(OptionFile)
        ' The file is closed even when a write fails, so a retry can open it again.
        Try
            TextLine = "NextAppt = " & UseNextAppt.ToString
            FileWriter.WriteLine(TextLine)
            TextLine = "SaveOnExit = " & SaveOnExit.ToString
            FileWriter.WriteLine(TextLine)
            TextLine = "CalendarOption = " & CalendarOption.ToString
            FileWriter.WriteLine(TextLine)
            TextLine = "CurrentFile = " & DataFile
            FileWriter.WriteLine(TextLine)
            TextLine = "DefaultPath = " & DataPath
            FileWriter.WriteLine(TextLine)
            TextLine = "YearEnd = " & YearEnd
            FileWriter.WriteLine(TextLine)
        Finally
            FileWriter.Close()
        End Try

    End Sub

End Module
