' Stand-in for WMI (System.Management), which this machine lacks: only the members that
' WH_System calls. It answers win32_LogicalDisk and win32_Processor from this machine's own
' facts, read at the time of the query; other classes give no objects.
Imports System.IO
Imports System.Text.RegularExpressions

Namespace System.Management

    Public Class SelectQuery
        Friend ReadOnly sKlasse As String

        Public Sub New(className As String)
            sKlasse = className
        End Sub
    End Class

    Public Class ManagementObjectSearcher
        Private ReadOnly sKlasse As String

        Public Sub New(query As SelectQuery)
            sKlasse = query.sKlasse
        End Sub

        ' Takes the class from "SELECT ... FROM class".
        Public Sub New(scope As String, queryString As String)
            sKlasse = Regex.Match(queryString, "FROM\s+(\w+)", RegexOptions.IgnoreCase).Groups(1).Value
        End Sub

        Public Function [Get]() As ManagementObjectCollection
            Dim oListe As New ManagementObjectCollection
            Select Case sKlasse.ToLower
                Case "win32_logicaldisk"
                    ' The root file system stands as drive C:.
                    oListe.Add(New ManagementObject From {
                        {"Name", "C:"},
                        {"VolumeSerialNumber", Seriennummer()},
                        {"FreeSpace", CULng(New DriveInfo("/").AvailableFreeSpace)}})
                Case "win32_processor"
                    oListe.Add(New ManagementObject From {{"ProcessorID", ProzessorID()}})
            End Select
            Return oListe
        End Function

        ' The root file system's device number (major, minor) from /proc/self/mountinfo, as hexadecimal.
        Private Shared Function Seriennummer() As String
            For Each sZeile As String In File.ReadAllLines("/proc/self/mountinfo")
                Dim sTeile() As String = sZeile.Split(" "c)
                If sTeile(4) = "/" Then
                    Dim sGeraet() As String = sTeile(2).Split(":"c)
                    Return (CUInt(sGeraet(0)) << 20 Or CUInt(sGeraet(1))).ToString("X8")
                End If
            Next
            Return "0"
        End Function

        ' Family, model and stepping of the first processor in /proc/cpuinfo, as hexadecimal digits.
        ' An Arm machine lacks these lines: there implementer, variant, part and revision (hexadecimal).
        Private Shared Function ProzessorID() As String
            Dim sCpu As String = File.ReadAllText("/proc/cpuinfo")
            Dim sFelder() As String = {"cpu family", "model", "stepping"}
            Dim iBasis As Integer = 10
            If Not Regex.IsMatch(sCpu, "^cpu family\s*:", RegexOptions.Multiline) Then
                sFelder = {"CPU implementer", "CPU variant", "CPU part", "CPU revision"}
                iBasis = 16
            End If
            Dim sID As String = ""
            For Each sFeld As String In sFelder
                sID &= Convert.ToUInt32(Regex.Match(sCpu, "^" & sFeld & "\s*:\s*(\w+)", RegexOptions.Multiline).Groups(1).Value, iBasis).ToString("X4")
            Next
            Return sID
        End Function
    End Class

    Public Class ManagementObjectCollection
        Inherits List(Of ManagementObject)
    End Class

    Public Class ManagementObject
        Inherits Dictionary(Of String, Object)

        Public Sub New()
            MyBase.New(StringComparer.OrdinalIgnoreCase)
        End Sub

        Default Public Overloads ReadOnly Property Item(propertyName As String) As Object
            Get
                Return GetPropertyValue(propertyName)
            End Get
        End Property

        Public Function GetPropertyValue(propertyName As String) As Object
            Dim oWert As Object = Nothing
            TryGetValue(propertyName, oWert)
            Return oWert
        End Function
    End Class

End Namespace
