Imports System.Windows.Forms
''' <summary>
''' Lets the user edit three Boolean options. Each checkbox writes its global as soon as it changes.
''' Load copies the globals into the checkboxes and keeps a snapshot of them. Done saves all options
''' to the options file through SaveOptions. Cancel restores the snapshot without writing anything,
''' so edits that were never saved are undone.
''' </summary>
Public Class Options
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ' The options as the form found them; Cancel puts them back.
    Private OldNextAppt, OldSaveOnExit, OldCalendarOption As Boolean

    Private Sub Options_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The snapshot has to be taken before the checkboxes are set, because setting them raises
        ' CheckStateChanged, which writes the globals.
        OldNextAppt = UseNextAppt
        OldSaveOnExit = SaveOnExit
        OldCalendarOption = CalendarOption
        If UseNextAppt Then
            ckbNextAppt.Checked = True
        Else
            ckbNextAppt.Checked = False
        End If
        If SaveOnExit Then
            ckbUpdate.Checked = True
        Else
            ckbUpdate.Checked = False
        End If
        If CalendarOption Then
            ckbCalendar.Checked = True
        Else
            ckbCalendar.Checked = False
        End If
    End Sub

    Private Sub ckbNextAppt_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ckbNextAppt.CheckStateChanged
        If ckbNextAppt.Checked Then
            UseNextAppt = True
        Else
            UseNextAppt = False
        End If
    End Sub

    Private Sub ckbUpdate_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ckbUpdate.CheckStateChanged
        If ckbUpdate.Checked Then
            SaveOnExit = True
        Else
            SaveOnExit = False
        End If
    End Sub
    Private Sub ckbCalendar_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ckbCalendar.CheckStateChanged
        If ckbCalendar.Checked Then
            CalendarOption = True
        Else
            CalendarOption = False
        End If
    End Sub
    Private Sub MenuDone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuDone.Click
        ' SaveOptions also writes the current file, the default path and the year end, so those
        ' globals are saved here as well.
        SaveOptions()
        Me.Close()
    End Sub

    Private Sub MenuCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuCancel.Click
        UseNextAppt = OldNextAppt
        SaveOnExit = OldSaveOnExit
        CalendarOption = OldCalendarOption
        Me.Close()
    End Sub
End Class
