' Stand-in for the phone's Microsoft.WindowsMobile.PocketOutlook. The calendar is the XML file named
' by the environment variable POCKETOUTLOOK_CALENDAR (empty when unset or missing):
'   <Calendar><Appointment Subject="Visit" Location="Main St" Start="2026-12-16T10:00" AllDayEvent="false" /></Calendar>
' Restrict evaluates restrictions such as [Start] > "12/15/2026 10:00" AND [AllDayEvent] = False, the
' dates written in the current culture's short date and time formats.
Imports System.Globalization
Imports System.Text.RegularExpressions

Namespace Microsoft.WindowsMobile.PocketOutlook

    Public Class OutlookSession
        Private m_appointments As New AppointmentFolder

        Public ReadOnly Property Appointments() As AppointmentFolder
            Get
                Return m_appointments
            End Get
        End Property
    End Class

    Public Class AppointmentFolder
        Private m_items As New AppointmentCollection

        Public Sub New()
            Dim file As String = Environment.GetEnvironmentVariable("POCKETOUTLOOK_CALENDAR")
            If file = "" OrElse Not System.IO.File.Exists(file) Then Return
            Dim doc As New System.Xml.XmlDocument
            doc.Load(file)
            For Each node As System.Xml.XmlElement In doc.SelectNodes("//Appointment")
                Dim appt As New Appointment
                appt.Subject = node.GetAttribute("Subject")
                appt.Location = node.GetAttribute("Location")
                appt.Start = Date.Parse(node.GetAttribute("Start"), CultureInfo.InvariantCulture)
                appt.AllDayEvent = (node.GetAttribute("AllDayEvent").ToLower() = "true")
                m_items.List.Add(appt)
            Next
        End Sub

        Public ReadOnly Property Items() As AppointmentCollection
            Get
                Return m_items
            End Get
        End Property
    End Class

    Public Class Appointment
        Public Subject As String = ""
        Public Location As String = ""
        Public Start As Date
        Public AllDayEvent As Boolean

        Friend Function Value(ByVal field As String) As IComparable
            Select Case field
                Case "Start" : Return Start
                Case "AllDayEvent" : Return AllDayEvent
                Case "Subject" : Return Subject
                Case "Location" : Return Location
            End Select
            Throw New ArgumentException("Unknown property " & field)
        End Function
    End Class

    Public Class AppointmentCollection
        Implements IDisposable

        Friend List As New System.Collections.Generic.List(Of Appointment)

        Public ReadOnly Property Count() As Integer
            Get
                Return List.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As Appointment
            Get
                Return List(index)
            End Get
        End Property

        Public Sub Sort(ByVal field As String, ByVal descending As Boolean)
            If descending Then
                List = List.OrderByDescending(Function(appt) appt.Value(field)).ToList()
            Else
                List = List.OrderBy(Function(appt) appt.Value(field)).ToList()
            End If
        End Sub

        ' Keeps the appointments that pass every [Field] op value clause joined by AND, in order.
        Public Function Restrict(ByVal restriction As String) As AppointmentCollection
            Dim result As New AppointmentCollection
            ' This stub joins clauses only with AND; the library's restrictions also accept OR,
            ' and a clause holding OR between quoted values fails the pattern below and throws.
            Dim clauses() As String = Regex.Split(restriction, "\s+AND\s+", RegexOptions.IgnoreCase)
            For Each appt As Appointment In List
                Dim keep As Boolean = True
                For Each clause As String In clauses
                    Dim m As Match = Regex.Match(clause.Trim(), "^\[(\w+)\]\s*(<=|>=|<>|=|<|>)\s*""?([^""]*)""?$")
                    If Not m.Success Then Throw New ArgumentException("Bad restriction " & clause)
                    Dim actual As IComparable = appt.Value(m.Groups(1).Value)
                    Dim wanted As Object = Convert.ChangeType(m.Groups(3).Value, actual.GetType(), CultureInfo.CurrentCulture)
                    Dim order As Integer = actual.CompareTo(wanted)
                    Select Case m.Groups(2).Value
                        Case "<=" : keep = keep And order <= 0
                        Case ">=" : keep = keep And order >= 0
                        Case "<>" : keep = keep And order <> 0
                        Case "=" : keep = keep And order = 0
                        Case "<" : keep = keep And order < 0
                        Case ">" : keep = keep And order > 0
                    End Select
                Next
                If keep Then result.List.Add(appt)
            Next
            Return result
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

End Namespace
