' Stand-in for WMI's System.Management, which Mono lacks (its ManagementObjectSearcher.Get throws).
' It holds only what MainWindow.vb calls and answers its WQL from this machine's own Linux files:
' /proc, /sys and /etc under the folder that SINMX86_WMI_ROOT names (default /).
Namespace System.Management

    Public Class ManagementObject
        Friend ReadOnly Properties As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)

        ' WMI property names are case-insensitive.
        Default Public ReadOnly Property Item(ByVal propertyName As String) As Object
            Get
                ' A name that the dictionary lacks throws KeyNotFoundException in this stub, where
                ' System.Management throws ManagementException for a property that is not found.
                Return Properties(propertyName)
            End Get
        End Property
    End Class

    Public Class ManagementObjectCollection
        Inherits List(Of ManagementObject)
        Implements IDisposable

        ' Nothing to release: the objects are read whole from files at Get.
        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class ManagementObjectSearcher
        Implements IDisposable
        Private ReadOnly Query As String

        Public Sub New(ByVal queryString As String)
            Query = queryString
        End Sub

        ' Nothing to release: the searcher holds only its query text.
        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub

        ' SELECT * | <property> FROM <class> [WHERE Name = '<text>'], with \\ and \' escapes.
        Public Function [Get]() As ManagementObjectCollection
            Dim m As Match = Regex.Match(Query, _
                "^\s*SELECT\s+(\*|\w+)\s+FROM\s+(\w+)(?:\s+WHERE\s+Name\s*=\s*'((?:[^'\\]|\\.)*)')?\s*$", _
                RegexOptions.IgnoreCase)
            ' Text outside this one pattern throws ArgumentException here; System.Management
            ' accepts far more WQL and reports a bad query with ManagementException.
            If Not m.Success Then Throw New ArgumentException("Invalid query: " & Query)
            Dim name As String = Regex.Replace(m.Groups(3).Value, "\\(.)", "$1")
            Dim result As New ManagementObjectCollection
            For Each obj As ManagementObject In Instances(m.Groups(2).Value)
                ' The name test here is ordinal and case-sensitive, while WQL compares strings in
                ' a WHERE clause without regard to case.
                If m.Groups(3).Success AndAlso Not String.Equals(obj("Name"), name) Then Continue For
                If m.Groups(1).Value <> "*" Then
                    Dim value As Object = obj(m.Groups(1).Value)
                    ' Only the selected property is kept here; WMI also fills system properties
                    ' such as __CLASS into each object it returns.
                    obj.Properties.Clear()
                    obj.Properties(m.Groups(1).Value) = value
                End If
                result.Add(obj)
            Next
            Return result
        End Function

        Private Shared Function Root(ByVal path As String) As String
            Dim dir As String = Environment.GetEnvironmentVariable("SINMX86_WMI_ROOT")
            Return IO.Path.Combine(If(String.IsNullOrEmpty(dir), "/", dir), path)
        End Function

        ' The first line of a file, or Nothing where it can't be read.
        Private Shared Function ReadLine(ByVal path As String) As String
            Try
                Return File.ReadAllLines(Root(path))(0).Trim()
            Catch ex As Exception
                Return Nothing
            End Try
        End Function

        Private Shared Function NotEmpty(ByVal text As String) As String
            Return If(String.IsNullOrEmpty(text), "Unknown", text)
        End Function

        ' "key : value" or "key=value" lines as a dictionary.
        Private Shared Function Fields(ByVal lines As IEnumerable(Of String), ByVal separator As Char) As Dictionary(Of String, String)
            Dim d As New Dictionary(Of String, String)
            For Each line As String In lines
                Dim i As Integer = line.IndexOf(separator)
                If i > 0 AndAlso Not d.ContainsKey(line.Substring(0, i).Trim()) Then
                    d(line.Substring(0, i).Trim()) = line.Substring(i + 1).Trim().Trim(""""c)
                End If
            Next
            Return d
        End Function

        ' yyyymmddHHMMSS.ffffff+UUU in local time, UUU the offset in minutes.
        Private Shared Function WmiDateTime(ByVal t As DateTime) As String
            Dim offset As Integer = CInt(TimeZoneInfo.Local.GetUtcOffset(t).TotalMinutes)
            Return t.ToString("yyyyMMddHHmmss.ffffff") & If(offset < 0, "-", "+") & Math.Abs(offset).ToString("000")
        End Function

        Private Shared Function MHz(ByVal cpu As String, ByVal file As String, ByVal fallback As Double) As UInteger
            Dim kHz As String = ReadLine("sys/devices/system/cpu/cpu" & cpu & "/cpufreq/" & file)
            If kHz IsNot Nothing Then Return CUInt(CLng(kHz) \ 1000)
            Return CUInt(Math.Round(fallback))
        End Function

        Private Shared Function Instances(ByVal wmiClass As String) As List(Of ManagementObject)
            Dim list As New List(Of ManagementObject)
            Select Case wmiClass.ToLowerInvariant()
                Case "win32_operatingsystem"
                    Dim os As New ManagementObject
                    Dim release As Dictionary(Of String, String) = Fields(File.ReadAllLines(Root("etc/os-release")), "="c)
                    Dim mem As Dictionary(Of String, String) = Fields(File.ReadAllLines(Root("proc/meminfo")), ":"c)
                    Dim kB = Function(key As String) CULng(Val(mem(key)))
                    Dim now As DateTime = DateTime.Now
                    os.Properties("Caption") = NotEmpty(If(release.ContainsKey("PRETTY_NAME"), release("PRETTY_NAME"), Nothing))
                    os.Properties("Version") = Regex.Match(If(ReadLine("proc/sys/kernel/osrelease"), ""), "^[\d.]*").Value
                    ' A fixed 0 in this stub, where Windows reports the service pack actually
                    ' installed.
                    os.Properties("ServicePackMajorVersion") = CUShort(0)
                    os.Properties("OSArchitecture") = If(Environment.Is64BitOperatingSystem, "64-bit", "32-bit")
                    os.Properties("LocalDateTime") = WmiDateTime(now)
                    os.Properties("LastBootUpTime") = WmiDateTime(now.AddSeconds(-Val(ReadLine("proc/uptime"))))
                    os.Properties("TotalVisibleMemorySize") = kB("MemTotal")
                    os.Properties("FreePhysicalMemory") = kB("MemAvailable")
                    os.Properties("TotalVirtualMemorySize") = kB("MemTotal") + kB("SwapTotal")
                    os.Properties("FreeVirtualMemory") = kB("MemAvailable") + kB("SwapFree")
                    list.Add(os)
                Case "win32_computersystem"
                    Dim cs As New ManagementObject
                    cs.Properties("Manufacturer") = NotEmpty(ReadLine("sys/class/dmi/id/sys_vendor"))
                    cs.Properties("Model") = NotEmpty(ReadLine("sys/class/dmi/id/product_name"))
                    cs.Properties("Name") = NotEmpty(ReadLine("proc/sys/kernel/hostname"))
                    list.Add(cs)
                Case "win32_processor"
                    ' One instance per physical id: the first logical processor of each package.
                    Dim seen As New HashSet(Of String)
                    For Each block As String In Regex.Split(File.ReadAllText(Root("proc/cpuinfo")).Trim(), "\n\s*\n")
                        Dim cpu As Dictionary(Of String, String) = Fields(block.Split(ControlChars.Lf), ":"c)
                        Dim package As String = If(cpu.ContainsKey("physical id"), cpu("physical id"), "0")
                        If Not cpu.ContainsKey("processor") OrElse Not seen.Add(package) Then Continue For
                        Dim clock As Double = If(cpu.ContainsKey("cpu MHz"), Val(cpu("cpu MHz")), 0)
                        Dim pr As New ManagementObject
                        pr.Properties("Name") = NotEmpty(If(cpu.ContainsKey("model name"), cpu("model name"), Nothing))
                        pr.Properties("MaxClockSpeed") = MHz(cpu("processor"), "cpuinfo_max_freq", clock)
                        pr.Properties("CurrentClockSpeed") = MHz(cpu("processor"), "scaling_cur_freq", clock)
                        list.Add(pr)
                    Next
                Case "win32_perfrawdata_tcpip_networkinterface"
                    ' /proc/net/dev: two header lines, then "name: rx bytes ... (8 fields) tx bytes ...".
                    For Each line As String In File.ReadAllLines(Root("proc/net/dev")).Skip(2)
                        Dim i As Integer = line.IndexOf(":"c)
                        Dim counters() As String = line.Substring(i + 1).Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
                        Dim ni As New ManagementObject
                        ni.Properties("Name") = line.Substring(0, i).Trim()
                        ' Link speed in Mbit/s; unreadable or -1 where the link has none.
                        ni.Properties("CurrentBandwidth") = CULng(Math.Max(0, Val(ReadLine("sys/class/net/" & ni("Name") & "/speed")))) * 1000000UL
                        ni.Properties("BytesReceivedPersec") = CULng(counters(0))
                        ni.Properties("BytesSentPersec") = CULng(counters(8))
                        list.Add(ni)
                    Next
                Case "win32_videocontroller"
                    ' A device: its driver's name where the machine shows one, else a stand-in text.
                    Dim drm As String = Root("sys/class/drm")
                    Dim cards = If(Directory.Exists(drm), Directory.GetDirectories(drm, "card*").Where(Function(d) Regex.IsMatch(d, "card\d+$")), Enumerable.Empty(Of String)())
                    For Each card As String In cards
                        Dim uevent As String = Path.Combine(card, "device/uevent")
                        Dim vc As New ManagementObject
                        vc.Properties("Caption") = NotEmpty(If(File.Exists(uevent), Fields(File.ReadAllLines(uevent), "="c).FirstOrDefault(Function(f) f.Key = "DRIVER").Value, Nothing))
                        list.Add(vc)
                    Next
                    If list.Count = 0 Then
                        Dim vc As New ManagementObject
                        vc.Properties("Caption") = "Stand-in display controller"
                        list.Add(vc)
                    End If
                Case Else
                    ' An unknown class throws ArgumentException here; System.Management throws
                    ' ManagementException instead.
                    Throw New ArgumentException("Invalid class: " & wmiClass)
            End Select
            Return list
        End Function
    End Class
End Namespace
