' Stand-in for WMI through System.Management (ManagementObjectSearcher.Get is not implemented in
' Mono). Only the query the program makes, "SELECT * FROM Win32_Processor", is answered, from the
' Linux files /proc/cpuinfo and /sys/devices/system/cpu: one object per physical processor package,
' as Windows gives one per socket, with CreationClassName, MaxClockSpeed (MHz), ExtClock (not
' known on Linux, so Nothing, as Windows gives when unknown) and Caption (the "model name").
Namespace Global.System.Management

    Public Class ManagementObjectSearcher

        Private ReadOnly m_sQuery As String

        Public Sub New(ByVal queryString As String)
            m_sQuery = queryString
        End Sub

        Public Function [Get]() As ManagementObjectCollection
            Dim m As Text.RegularExpressions.Match = Text.RegularExpressions.Regex.Match(m_sQuery, "^\s*SELECT\s+\*\s+FROM\s+(\w+)\s*$", Text.RegularExpressions.RegexOptions.IgnoreCase)
            If Not m.Success OrElse Not String.Equals(m.Groups(1).Value, "Win32_Processor", StringComparison.OrdinalIgnoreCase) Then
                Throw New NotSupportedException("Only SELECT * FROM Win32_Processor is answered: " & m_sQuery)
            End If
            Return New ManagementObjectCollection(ReadProcessors())
        End Function

        ' /proc/cpuinfo has one block per logical CPU; the first block of each "physical id" stands
        ' for its package (no "physical id" means one package).
        Private Shared Function ReadProcessors() As Collections.Generic.List(Of ManagementObject)
            Dim result As New Collections.Generic.List(Of ManagementObject)
            Dim seen As New Collections.Generic.HashSet(Of String)
            For Each sBlock As String In IO.File.ReadAllText("/proc/cpuinfo").Replace(vbCr, "").Split(New String() {vbLf & vbLf}, StringSplitOptions.RemoveEmptyEntries)
                Dim fields As New Collections.Generic.Dictionary(Of String, String)
                For Each sLine As String In sBlock.Split(CChar(vbLf))
                    Dim i As Integer = sLine.IndexOf(":"c)
                    If i > 0 AndAlso Not fields.ContainsKey(sLine.Substring(0, i).Trim()) Then
                        fields.Add(sLine.Substring(0, i).Trim(), sLine.Substring(i + 1).Trim())
                    End If
                Next
                If Not fields.ContainsKey("processor") Then Continue For
                Dim sPackage As String = If(fields.ContainsKey("physical id"), fields("physical id"), "0")
                If Not seen.Add(sPackage) Then Continue For

                Dim props As New Collections.Generic.Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
                props("CreationClassName") = "Win32_Processor"
                props("MaxClockSpeed") = MaxClockSpeed(fields)
                props("ExtClock") = Nothing
                props("Caption") = If(fields.ContainsKey("model name"), fields("model name"), If(fields.ContainsKey("Processor"), fields("Processor"), Nothing))
                result.Add(New ManagementObject(props))
            Next
            Return result
        End Function

        ' The highest speed from cpufreq (kHz), else the "cpu MHz" line; Nothing if neither exists.
        Private Shared Function MaxClockSpeed(ByVal fields As Collections.Generic.Dictionary(Of String, String)) As Object
            Dim sFreq As String = "/sys/devices/system/cpu/cpu" & fields("processor") & "/cpufreq/cpuinfo_max_freq"
            Dim n As Double
            If IO.File.Exists(sFreq) AndAlso Double.TryParse(IO.File.ReadAllText(sFreq).Trim(), Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, n) Then
                Return CUInt(Math.Round(n / 1000))
            End If
            If fields.ContainsKey("cpu MHz") AndAlso Double.TryParse(fields("cpu MHz"), Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, n) Then
                Return CUInt(Math.Round(n))
            End If
            Return Nothing
        End Function

    End Class

    Public Class ManagementObjectCollection
        Implements Collections.IEnumerable

        Private ReadOnly m_items As Collections.Generic.List(Of ManagementObject)

        Friend Sub New(ByVal items As Collections.Generic.List(Of ManagementObject))
            m_items = items
        End Sub

        Public Function GetEnumerator() As Collections.IEnumerator Implements Collections.IEnumerable.GetEnumerator
            Return m_items.GetEnumerator()
        End Function

    End Class

    Public Class ManagementObject

        Private ReadOnly m_props As Collections.Generic.Dictionary(Of String, Object)

        Friend Sub New(ByVal props As Collections.Generic.Dictionary(Of String, Object))
            m_props = props
        End Sub

        ' Like WMI, a property the class does not have is an error.
        Default Public ReadOnly Property Item(ByVal propertyName As String) As Object
            Get
                If Not m_props.ContainsKey(propertyName) Then
                    Throw New ArgumentException("Not found: " & propertyName, "propertyName")
                End If
                Return m_props(propertyName)
            End Get
        End Property

    End Class

End Namespace
