Imports System.Reflection
Imports Microsoft.Win32

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Starts the program on the phone's paths, as the user does, and puts back afterwards what it
''' changed: the log and options in \Storage Card\My Documents, and the trial date, code and owner
''' name in the registry. Dialogs that open meanwhile are answered by Answer.
''' </summary>
Public MustInherit Class ProgramTest
    Implements IDisposable

    Protected Const Documents As String = "\Storage Card\My Documents"
    Protected ReadOnly Scratch As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    Protected ReadOnly Seen As New List(Of String)
    Private ReadOnly hadCard As Boolean = Directory.Exists("\Storage Card")
    Private ReadOnly hadDocuments As Boolean = Directory.Exists(Documents)
    Private ReadOnly values As New List(Of Object())
    Private ReadOnly dialogs As New List(Of Form)
    Private ReadOnly timers As New List(Of Timer)

    Public Sub New()
        Directory.CreateDirectory(Scratch)
        If hadDocuments Then Directory.Move(Documents, Documents & ".saved")
        ' The program's own key names, so that Mono's registry hands both the same cached key.
        Keep("Software\\CaltaRix", "SmartMileage", Date.Now.ToOADate.ToString)
        Keep("Software\\CaltaRix\\SmartMileage", "RegCode", Nothing)
        Keep("ControlPanel\Owner", "Owner", Nothing)
        Environment.SetEnvironmentVariable("POCKETOUTLOOK_CALENDAR", Nothing)
        DataChanged = False : SaveOnExit = False : CalendarOption = False : Purge = False
        YearEnd = "" : OptionFile = Nothing : DataFile = Nothing
    End Sub

    ' Saves a registry value for Dispose and sets it for the test (Nothing deletes it).
    Protected Sub Keep(ByVal key As String, ByVal name As String, ByVal value As String)
        Dim k As RegistryKey = Registry.CurrentUser.CreateSubKey(key)
        values.Add({key, name, k.GetValue(name)})
        If value Is Nothing Then k.DeleteValue(name, False) Else k.SetValue(name, value)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Try
            timers.ForEach(Sub(timer) timer.Dispose())
            For Each form As Form In Application.OpenForms.Cast(Of Form).Concat(dialogs).ToList()
                form.Dispose()
            Next
        Finally
            If Directory.Exists(Documents) Then Directory.Delete(Documents, True)
            If hadDocuments Then Directory.Move(Documents & ".saved", Documents)
            If Not hadCard And Directory.Exists("\Storage Card") Then Directory.Delete("\Storage Card", True)
            For Each v As Object() In Enumerable.Reverse(values)
                Dim k As RegistryKey = Registry.CurrentUser.CreateSubKey(CStr(v(0)))
                If v(2) Is Nothing Then k.DeleteValue(CStr(v(1)), False) Else k.SetValue(CStr(v(1)), v(2))
            Next
            Directory.Delete(Scratch, True)
        End Try
    End Sub

    ' Starts the main form as Entry.Main does, and lets it load and show.
    Protected Function Start() As Entry
        Dim form As Entry = My.Forms.Entry
        form.Show()
        Application.DoEvents()
        Return form
    End Function

    ' Writes a log of rows "BegDate,EndDate (yyyy-MM-dd),BegMile,EndMile,Reason,BusCat" where the program keeps it;
    ' an empty Reason is left out.
    Protected Sub WriteLog(ByVal ParamArray rows() As String)
        Dim xml As String = "<dsMileage>"
        For Each row As String In rows
            Dim f() As String = row.Split(","c)
            xml &= String.Format("<Mileage><BegDate>{0}</BegDate><EndDate>{1}</EndDate><BegMileage>{2}</BegMileage><EndMileage>{3}</EndMileage>" &
                "{4}<BusCat>{5}</BusCat><Location /><Expense>0</Expense><Difference>{6}</Difference></Mileage>",
                f(0), f(1), f(2), f(3), If(f(4) = "", "", "<Reason>" & f(4) & "</Reason>"), f(5), CInt(f(3)) - CInt(f(2)))
        Next
        Directory.CreateDirectory(Documents)
        IO.File.WriteAllText(Documents & "\Mileage.xml", xml & "</dsMileage>")
    End Sub

    ' Writes SM_Options.txt where the program keeps it.
    Protected Sub WriteOptions(ByVal ParamArray lines() As String)
        Directory.CreateDirectory(Documents)
        IO.File.WriteAllLines(Documents & "\SM_Options.txt", lines)
    End Sub

    ' Opens the tree down to path and chooses that node.
    Protected Shared Sub Choose(ByVal tree As TreeView, ByVal path As String)
        Dim nodes As TreeNodeCollection = tree.Nodes
        Do
            Dim node As TreeNode = nodes.Cast(Of TreeNode).First(
                Function(n) path = CStr(n.Tag) OrElse path.StartsWith(CStr(n.Tag).TrimEnd("/"c) & "/"))
            node.Expand()
            tree.SelectedNode = node
            nodes = node.Nodes
        Loop Until CStr(tree.SelectedNode.Tag) = path
    End Sub

    ' Answers the dialogs that open from now on, one step each in turn, and notes each in Seen
    ' as "caption: text".
    Protected Sub Answer(ByVal ParamArray steps() As Action(Of Form))
        Dim known As New List(Of Form)(Application.OpenForms.Cast(Of Form))
        Dim pending As New Queue(Of Action(Of Form))(steps)
        Dim timer As New Timer With {.Interval = 50}
        timers.Add(timer)
        AddHandler timer.Tick,
            Sub()
                For Each form As Form In Application.OpenForms.Cast(Of Form).ToList()
                    If form.Visible AndAlso form.Modal AndAlso Not known.Contains(form) AndAlso pending.Count > 0 Then
                        known.Add(form)
                        dialogs.Add(form)
                        Dim text As FieldInfo = form.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                        Seen.Add(form.Text & ": " & If(text Is Nothing, "", CStr(text.GetValue(form))))
                        Dim [step] As Action(Of Form) = pending.Dequeue()
                        form.BeginInvoke(New Action(
                            Sub()
                                Try
                                    [step](form)
                                Catch ex As Exception
                                    Seen.Add("error: " & ex.ToString())
                                    form.Close()
                                End Try
                            End Sub))
                        If pending.Count = 0 Then timer.Stop()
                    End If
                Next
            End Sub
        timer.Start()
    End Sub

    Protected Shared Function Reply(ByVal result As DialogResult) As Action(Of Form)
        Return Sub(form) form.DialogResult = result
    End Function

    ' Presses a key on a control as the message loop delivers it.
    Protected Shared Sub Press(ByVal control As Control, ByVal key As Keys)
        Dim msg As Message = Message.Create(control.Handle, &H100, New IntPtr(key), IntPtr.Zero)
        If Not control.PreProcessMessage(msg) Then
            GetType(Control).GetMethod("WndProc", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(control, {msg})
        End If
        Application.DoEvents()
    End Sub

End Class
