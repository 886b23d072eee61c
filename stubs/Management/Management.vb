' Stand-in for Windows Management Instrumentation (WMI), a Windows service that can't be had
' here; Mono's own System.Management throws NotImplementedException. It holds only what
' Form1_Load calls and answers a Win32_Processor query from /proc/cpuinfo: one object for each
' processor block, whose processorId is the hexadecimal of that block's identification fields.
Namespace System.Management

    Public Class SelectQuery
        Friend ReadOnly ClassName As String

        Public Sub New(ByVal className As String)
            Me.ClassName = className
        End Sub
    End Class

    Public Class ManagementObjectSearcher
        Private ReadOnly query As SelectQuery

        Public Sub New(ByVal query As SelectQuery)
            Me.query = query
        End Sub

        ' Only Win32_Processor is answered; another class gives no objects.
        Public Function [Get]() As List(Of ManagementObject)
            Dim found As New List(Of ManagementObject)
            If Not String.Equals(query.ClassName, "Win32_Processor", StringComparison.OrdinalIgnoreCase) Then Return found
            Dim x86Fields() As String = {"cpu family", "model", "stepping"}
            Dim armFields() As String = {"CPU implementer", "CPU variant", "CPU part", "CPU revision"}
            For Each block As String In IO.File.ReadAllText("/proc/cpuinfo").Split({vbLf & vbLf}, StringSplitOptions.RemoveEmptyEntries)
                Dim fields As New Dictionary(Of String, String)
                For Each line As String In block.Split(ChrW(10))
                    Dim colon As Integer = line.IndexOf(":"c)
                    If colon > 0 Then fields(line.Substring(0, colon).Trim()) = line.Substring(colon + 1).Trim()
                Next
                If Not fields.ContainsKey("processor") Then Continue For
                Dim id As String = ""
                For Each name As String In If(fields.ContainsKey("CPU implementer"), armFields, x86Fields)
                    Dim number As Long
                    If Not fields.ContainsKey(name) Then Continue For
                    Dim text As String = fields(name)
                    If text.StartsWith("0x") Then
                        number = Convert.ToInt64(text.Substring(2), 16)
                    ElseIf Not Long.TryParse(text, number) Then
                        Continue For
                    End If
                    id &= number.ToString("X4")
                Next
                Dim processor As New ManagementObject()
                processor.Properties("processorId") = id
                found.Add(processor)
            Next
            Return found
        End Function
    End Class

    Public Class ManagementObject
        ' WMI property names are not case sensitive.
        Friend ReadOnly Properties As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)

        Default Public ReadOnly Property Item(ByVal propertyName As String) As Object
            Get
                Dim value As Object = Nothing
                Properties.TryGetValue(propertyName, value)
                Return value
            End Get
        End Property
    End Class

End Namespace
