' Collects hardware and operating-system details through WMI when the window loads. A one-second
' timer then refreshes the CPU clock, memory and uptime, and at each chosen interval it samples
' the raw byte counters of one network interface into a history and redraws a traffic graph
' bitmap. The class fields are the state all of these methods share. The language handler fills
' the str_ and tt_ text fields that every other display method reads, so Load selects a language
' before it writes any localized text. UpdateTraffArray must run before MakeGraph, because
' MakeGraph draws from the arrays it leaves. Settings are read from a per-user registry key at
' load and written back when the form closes.
#Region " Imports and definitions "

Imports System.Management
Imports Microsoft.Win32

Public Class MainWindow

#End Region

#Region " Global variable definitions "

    ''' <summary>
    ''' WMI searchers kept as fields. Load fills all of them except objPS, and SetCPUClock,
    ''' SetMemoryUsage and the reload button later replace objPR, objOS and objNI with fresh
    ''' searchers.
    ''' </summary>
    Public objOS As ManagementObjectSearcher
    Public objCS As ManagementObjectSearcher
    Public objPR As ManagementObjectSearcher
    Public objPS As ManagementObjectSearcher
    Public objNI As ManagementObjectSearcher
    Public objDC As ManagementObjectSearcher
    Public objMgmt As ManagementObject
    ''' <summary>
    ''' Per-user settings key, opened writable. It is Nothing when the key does not exist yet, and
    ''' Load creates it in that case before reading any value.
    ''' </summary>
    Public regPath As RegistryKey = Registry.CurrentUser.OpenSubKey _
        ("Software\\SINMx86", True)

    Public UpdateURL As String = "http://files.lanteno.example/pub/SINMx86/"

    ''' <summary>
    ''' Filled by Load as "major.minor.build (Build revision)" and shown in the window title by the
    ''' language handler.
    ''' </summary>
    Private Version As String = Nothing
    ''' <summary>
    ''' Localized display strings. They stay Nothing until cb_lang_SelectedIndexChanged assigns them
    ''' for the chosen language.
    ''' </summary>
    Public str_head, str_ver, str_nosvp, str_muse, str_mfree, _
        str_byte, str_upt, str_uday, str_uhour, str_umin, _
        str_usec, str_and, str_gamp, str_gtime, str_gsec, _
        str_gdown, str_gup, str_gnone, str_gnotr, str_calc, _
        str_rsec, str_etit, str_etext, str_qask, str_qtit, _
        str_host, str_sgrap, str_sgnow, str_gpeak, str_sidle, _
        str_count As String

    ''' <summary>
    ''' Localized tooltip texts, applied to the controls by LoadToolTip.
    ''' </summary>
    Public tt_lang, tt_int, tt_graph, tt_rate, tt_rel, _
        tt_down, tt_up, tt_refr, tt_exit, tt_upd, tt_host, _
        tt_upt, tt_stat, tt_top As String

    ''' <summary>
    ''' Refresh periods in seconds, indexed by SelectedRefresh. Index 2 (3 seconds) is the fallback
    ''' for a missing or out-of-range setting.
    ''' </summary>
    Public RefreshInterval() As Integer = {1, 2, 3, 4, 5, 10}
    ''' <summary>
    ''' Unit prefixes indexed by the exponent that DynByteConv or DynBitConv returns, or by the
    ''' fixed prefix passed to StatByteConv. An exponent above 4 has no entry.
    ''' </summary>
    Public PrefixTable() As String = {"", "k", "M", "G", "T"}
    ''' <summary>
    ''' Ticks left until the next traffic sample. EventTimer_Tick counts it down and takes a sample
    ''' when it reaches zero.
    ''' </summary>
    Public TraffGenCounter As Integer
    Public NTMajorVersion, NTMinorVersion As Integer
    Public Hostname As String
    Public SPNotInstalled As Boolean = False
    ''' <summary>
    ''' Raw WMI interface names, in the same order as the items in cb_interface. The combo index is
    ''' used directly as the index here, and the array has room for 33 names.
    ''' </summary>
    Public InterfaceList(32) As String
    ''' <summary>
    ''' History length setting. The traffic arrays get TraffResolution + 1 slots, and the graph
    ''' draws TraffResolution - 3 = 20 intervals.
    ''' </summary>
    Public TraffResolution As Integer = 23
    ''' <summary>
    ''' When True, the next UpdateTraffArray fills the whole history with the current counter
    ''' reading, so every delta starts at zero.
    ''' </summary>
    Public TraffReset As Boolean = True
    Public TraffUsage As Integer
    ''' <summary>
    ''' Horizontal offset of the vertical grid lines. It advances on each redraw so the grid appears
    ''' to scroll with the traffic.
    ''' </summary>
    Public GridSlip As Integer
    ''' <summary>
    ''' When True, the next MakeGraph puts GridSlip back to zero and clears this flag.
    ''' </summary>
    Public GridReset As Boolean = True
    ''' <summary>
    ''' Lets the timer show the "loading" status image once after each completed graph.
    ''' </summary>
    Public StatLoad As Boolean = True

    Public SelectedInterface As Integer
    Public SelectedLanguage As Integer
    Public SelectedRefresh As Integer
    Public CheckedDownGraph As Boolean
    Public CheckedUpGraph As Boolean
    Public CheckedTopMost As Boolean
    Public CheckedNoQuitAsk As Boolean
    Public TimerSeconds As Integer
    Public UptimeSeconds As Integer
    ''' <summary>
    ''' Cumulative byte counters, newest in slot 0. The declaration comes after TraffResolution, so
    ''' the field initializer already sees 23.
    ''' </summary>
    Public TraffDownArray(TraffResolution) As Long
    Public TraffUpArray(TraffResolution) As Long
    ''' <summary>
    ''' MaxRelativeBandwidth is the link speed in bytes per second (bits / 8), or 1 when WMI reports
    ''' 0, so usage percentages never divide by zero.
    ''' </summary>
    Public MaxGraphBandWidth, MaxRelativeBandwidth As Double
    ''' <summary>
    ''' Graph bitmap width and height in pixels. Every grid, curve and label position is derived
    ''' from these two values.
    ''' </summary>
    Public GraphDimension() As Integer = {400, 200}

#End Region

#Region " Loading trigger "

    Private Sub MainWindow_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Pauses the UI thread for three seconds before any setup runs.
        Threading.Thread.Sleep(3000)

        '----------------------------------------------------------------

        Dim tmp() As String = Split(Application.ProductVersion, ".")
        ReDim Preserve tmp(3)
        Me.Version = tmp(0) & "." & tmp(1) & "." & tmp(2) & " (Build " & tmp(3) & ")"

        ' OpenSubKey returned Nothing, meaning the key is absent. It is created here so that every
        ' later GetValue and the SetValue calls on close have a key to use.
        If regPath Is Nothing Then
            regPath = Registry.CurrentUser.CreateSubKey _
            ("Software\\SINMx86", RegistryKeyPermissionCheck.ReadWriteSubTree)
        End If

        ' GetValue gives Nothing for an absent value. In that case the field keeps its default of
        ' 0, which selects English.
        Dim tmpSelectedLanguage As String = regPath.GetValue("SelectedLanguage")
        If Not tmpSelectedLanguage Is Nothing Then
            SelectedLanguage = Convert.ToInt32(tmpSelectedLanguage)
        End If
        ' A missing refresh setting falls back to index 2, the 3-second interval.
        Dim tmpSelectedRefresh As String = regPath.GetValue("SelectedRefreshIndex")
        If Not tmpSelectedRefresh Is Nothing Then
            SelectedRefresh = Convert.ToInt32(tmpSelectedRefresh)
        Else
            SelectedRefresh = 2
        End If
        Dim tmpSelectedInterface As String = regPath.GetValue("SelectedInterface")
        If Not tmpSelectedInterface Is Nothing Then
            SelectedInterface = Convert.ToInt32(tmpSelectedInterface)
        End If

        Dim tmpCheckedDownGraph As String = regPath.GetValue("GraphVisibleDownload")
        ' Or evaluates both sides. Convert.ToInt32 on a null string gives 0, so a missing value
        ' still becomes True through the first test, and only a stored 0 hides the download graph.
        If tmpCheckedDownGraph Is Nothing Or Convert.ToInt32(tmpCheckedDownGraph) <> 0 Then
            CheckedDownGraph = True
        Else
            CheckedDownGraph = False
        End If
        cb_nic_download.Checked = CheckedDownGraph

        Dim tmpCheckedUpGraph As String = regPath.GetValue("GraphVisibleUpload")
        ' Same rule as the download graph: the upload graph is shown unless the stored value is 0.
        If tmpCheckedUpGraph Is Nothing Or Convert.ToInt32(tmpCheckedUpGraph) <> 0 Then
            CheckedUpGraph = True
        Else
            CheckedUpGraph = False
        End If
        cb_nic_upload.Checked = CheckedUpGraph

        Dim tmpCheckedTopMost As String = regPath.GetValue("EnableTopMost")
        ' Always-on-top is off unless a non-zero value is stored. The pin image (red off, green
        ' on) and the menu check follow the same flag.
        If tmpCheckedTopMost Is Nothing Or Convert.ToInt32(tmpCheckedTopMost) = 0 Then
            CheckedTopMost = False
            sl_top.Image = My.Resources.pin_red
        Else
            CheckedTopMost = True
            sl_top.Image = My.Resources.pin_green
        End If
        Me.TopMost = CheckedTopMost
        tsitem_visible.Checked = CheckedTopMost

        Dim tmpCheckedNoQuitAsk As String = regPath.GetValue("DisableExitConfirmation")
        ' Exit confirmation is skipped only when the stored value is exactly 1. Any other number,
        ' or a missing value, keeps the question.
        If tmpCheckedNoQuitAsk Is Nothing Or Convert.ToInt32(tmpCheckedNoQuitAsk) <> 1 Then
            CheckedNoQuitAsk = False
        Else
            CheckedNoQuitAsk = True
        End If
        tsitem_confirm.Checked = CheckedNoQuitAsk

        ' The timer ticks once a second. Each tick updates the live values and counts down to the
        ' next traffic sample.
        EventTimer.Enabled = True
        EventTimer.Interval = 1000

        '----------------------------------------------------------------

        Dim i(2) As String
        ' Items.Add returns the index of the new item, and that index is stored here so it can be
        ' used as the SelectedIndex below.
        i(0) = cb_lang.Items.Add("English (EN)")
        i(1) = cb_lang.Items.Add("Magyar (HU)")
        ' A stored language index above 1 falls back to 0 (English).
        If SelectedLanguage > 1 Then
            SelectedLanguage = Nothing
        End If
        ' Setting SelectedIndex raises cb_lang_SelectedIndexChanged, which fills every str_ and
        ' tt_ field. That is why this has to come before the status, refresh-list, hostname and
        ' service-pack texts below.
        cb_lang.SelectedIndex = i(SelectedLanguage)

        '----------------------------------------------------------------

        sl_status.Text = str_sidle

        '----------------------------------------------------------------

        objOS = New ManagementObjectSearcher("SELECT * FROM Win32_OperatingSystem")
        objCS = New ManagementObjectSearcher("SELECT * FROM Win32_ComputerSystem")
        objPR = New ManagementObjectSearcher("SELECT * FROM Win32_Processor")
        objNI = New ManagementObjectSearcher("SELECT * FROM Win32_PerfRawData_Tcpip_NetworkInterface")
        objDC = New ManagementObjectSearcher("SELECT * FROM Win32_VideoController")

        '----------------------------------------------------------------

        Dim NICount As Integer = 0
        ' The first pass only counts the interfaces, so that NIList can be sized before the second
        ' pass fills it.
        For Each objMgmt In objNI.Get
            NICount += 1
        Next

        Dim NIList(NICount - 1) As String
        Dim NIIndexCount As Integer = 0
        ' The second pass stores each raw name for later WQL queries and adds its normalized form
        ' to the combo, so both lists share the same indices.
        For Each objMgmt In objNI.Get
            InterfaceList(NIIndexCount) = objMgmt("Name")
            NIList(NIIndexCount) = cb_interface.Items.Add _
                (StringNormalize(objMgmt("Name")))
            NIIndexCount += 1
        Next

        ' A stored interface index past the end of the current list falls back to the first
        ' interface.
        If SelectedInterface > NIIndexCount - 1 Then
            SelectedInterface = Nothing
        End If
        ' Raises cb_interface_SelectedIndexChanged, which reads the link bandwidth and sets the
        ' reset flags so the first sample starts a fresh history.
        cb_interface.SelectedIndex = NIList(SelectedInterface)

        Dim RefreshList(UBound(RefreshInterval)) As String
        Dim i2 As Integer
        ' Builds labels such as "3 s" from RefreshInterval, using the unit that the language
        ' handler has already set.
        For i2 = 0 To UBound(RefreshInterval)
            RefreshList(i2) = cb_nic_refresh.Items.Add _
                (RefreshInterval(i2).ToString & " " & str_rsec)
        Next

        ' Indices above 5 have no RefreshInterval entry and fall back to 2.
        If SelectedRefresh > 5 Then
            SelectedRefresh = 2
        End If
        ' Raises cb_nic_refresh_SelectedIndexChanged, which takes a first sample and draws the
        ' graph at once. The line after it then replaces the countdown that the handler set with
        ' the selected index.
        cb_nic_refresh.SelectedIndex = RefreshList(SelectedRefresh)
        TraffGenCounter = cb_nic_refresh.SelectedIndex

        '----------------------------------------------------------------

        Dim tmpCSManufacturer As String = Nothing
        Dim tmpCSModel As String = Nothing
        Dim cpuCount As Integer = 0

        ' If WMI returns more than one row, the last row's manufacturer, model and host name are
        ' the ones kept.
        For Each objMgmt In objCS.Get
            tmpCSManufacturer = objMgmt("Manufacturer").ToString
            tmpCSModel = objMgmt("Model").ToString
            Me.Hostname = objMgmt("Name").ToString
        Next

        value_base_manuf.Text = StringNormalize(tmpCSManufacturer)
        value_base_model.Text = StringNormalize(tmpCSModel)
        sl_host.Text = str_host & ": " & Hostname

        Dim tmpCPUName As String = Nothing
        Dim tmpCPUMaxSpeed As String = Nothing
        Dim tmpCPUSpeed As String = Nothing

        ' Counts the processor rows but keeps only the last row's name and speeds. Two rows are
        ' shown as "2 x name".
        For Each objMgmt In objPR.Get
            tmpCPUName = objMgmt("Name").ToString
            tmpCPUMaxSpeed = objMgmt("MaxClockSpeed").ToString
            tmpCPUSpeed = objMgmt("CurrentClockSpeed").ToString
            cpuCount += 1
        Next

        If cpuCount > 1 Then
            value_cpu_name.Text = cpuCount.ToString & " x " + StringNormalize(tmpCPUName)
        Else
            value_cpu_name.Text = StringNormalize(tmpCPUName)
        End If

        value_cpu_max.Text = tmpCPUMaxSpeed & " MHz"
        value_cpu_clk.Text = tmpCPUSpeed & " MHz"

        Dim tmpOSCaption As String = Nothing
        Dim tmpOSSPMajorVersion As String = Nothing
        Dim tmpOSVersion As String = Nothing
        Dim tmpOSVersionC() As String = Nothing
        Dim tmpOSArchitecture As String = Nothing

        For Each objMgmt In objOS.Get
            tmpOSCaption = objMgmt("Caption").ToString
            tmpOSSPMajorVersion = objMgmt("ServicePackMajorVersion").ToString
            tmpOSVersion = objMgmt("Version").ToString
            ' Pads the split version to three parts so that index 1 exists even for a version
            ' string without a dot.
            tmpOSVersionC = Split(tmpOSVersion, ".")
            ReDim Preserve tmpOSVersionC(2)
            NTMajorVersion = Convert.ToInt32(tmpOSVersionC(0))
            NTMinorVersion = Convert.ToInt32(tmpOSVersionC(1))
            ' OSArchitecture is read only when the major version is 6 or higher. Older versions
            ' are labelled "32-bit".
            If NTMajorVersion >= 6 Then
                tmpOSArchitecture = objMgmt("OSArchitecture").ToString
            Else
                tmpOSArchitecture = "32-bit"
            End If
        Next

        value_os_edit.Text = StringNormalize(tmpOSCaption)
        value_os_arch.Text = tmpOSArchitecture

        ' tmpOSSPMajorVersion is a string, and the comparison converts it to a number.
        ' SPNotInstalled lets the language handler rewrite the localized "not installed" text.
        If tmpOSSPMajorVersion = 0 Then
            SPNotInstalled = True
            value_os_sp.Text = str_nosvp
        Else
            value_os_sp.Text = tmpOSSPMajorVersion
        End If

        Dim tmpLocalTime As String = Nothing
        Dim tmpLastBootTime As String = Nothing

        ' Both time values come from the same operating-system row, so the uptime difference is
        ' taken against the same clock.
        For Each objMgmt In objOS.Get
            tmpLocalTime = objMgmt("LocalDateTime").ToString
            tmpLastBootTime = objMgmt("LastBootUptime").ToString
        Next

        ' The difference in whole seconds between boot time and local time. For example, a boot 90
        ' seconds before the local time gives 90. SetUptime then adds the seconds the timer has
        ' counted since load.
        UptimeSeconds = DateDiff _
        ("s", DateTimeConv(tmpLastBootTime), DateTimeConv(tmpLocalTime))

        Dim tmpVGAName As String = Nothing

        For Each objMgmt In objDC.Get
            tmpVGAName = objMgmt("Caption").ToString
        Next
        ' If more than one controller is present, the last controller's caption is the one shown.
        value_vga.Text = tmpVGAName.ToString
    End Sub

#End Region

#Region " Internal functions "

    ''' <summary>
    ''' Parses the first 14 characters of a WMI datetime as yyyyMMddHHmmss. Mid is 1-based, and each
    ''' substring is converted to Integer. Fractional seconds and the UTC offset that follow are not
    ''' read, so both values passed in by Load are compared as local wall-clock times.
    ''' </summary>
    Private Function DateTimeConv(ByVal WMIDateTime As String) As Object
        Dim WMIYear As Integer = Mid(WMIDateTime, 1, 4)
        Dim WMIMonth As Integer = Mid(WMIDateTime, 5, 2)
        Dim WMIDay As Integer = Mid(WMIDateTime, 7, 2)
        Dim WMIHours As Integer = Mid(WMIDateTime, 9, 2)
        Dim WMIMins As Integer = Mid(WMIDateTime, 11, 2)
        Dim WMISeconds As Integer = Mid(WMIDateTime, 13, 2)
        Dim NewDate As New DateTime(WMIYear, WMIMonth, WMIDay, _
            WMIHours, WMIMins, WMISeconds)
        Return NewDate
    End Function

    ''' <summary>
    ''' Runs on every tick with a fresh query for just the current clock speed. The results and the
    ''' searcher are disposed right after reading. If there are several processors, the last one's
    ''' speed is shown. The False return value is never read.
    ''' </summary>
    Private Function SetCPUClock()
        objPR = New ManagementObjectSearcher("SELECT CurrentClockSpeed FROM Win32_Processor")
        Dim tmpCPUSpeed As String = Nothing
        Dim CPUResults As ManagementObjectCollection = objPR.Get
        For Each objMgmt In CPUResults
            tmpCPUSpeed = objMgmt("CurrentClockSpeed").ToString
        Next
        CPUResults.Dispose()
        objPR.Dispose()
        value_cpu_clk.Text = tmpCPUSpeed & " MHz"
        Return False
    End Function

    ''' <summary>
    ''' Win32_OperatingSystem reports these sizes in kilobytes. The strings hold numbers, so the
    ''' subtractions below are converted to numbers at run time. The used amount is total minus
    ''' free, and the last row's values are the ones kept.
    ''' </summary>
    Private Function SetMemoryUsage()
        objOS = New ManagementObjectSearcher("SELECT * FROM Win32_OperatingSystem")
        Dim tmpPhysicalMemory As String = Nothing
        Dim tmpPhysicalMemoryF As String = Nothing
        Dim tmpPhysicalMemoryU As String = Nothing
        Dim tmpVirtualMemory As String = Nothing
        Dim tmpVirtualMemoryF As String = Nothing
        Dim tmpVirtualMemoryU As String = Nothing
        Dim MemoryResults As ManagementObjectCollection = objOS.Get
        For Each objMgmt In MemoryResults
            tmpPhysicalMemory = objMgmt("TotalVisibleMemorySize")
            tmpPhysicalMemoryF = objMgmt("FreePhysicalMemory")
            tmpPhysicalMemoryU = tmpPhysicalMemory - tmpPhysicalMemoryF
            tmpVirtualMemory = objMgmt("TotalVirtualMemorySize")
            tmpVirtualMemoryF = objMgmt("FreeVirtualMemory")
            tmpVirtualMemoryU = tmpVirtualMemory - tmpVirtualMemoryF
        Next
        MemoryResults.Dispose()
        objOS.Dispose()
        ' Multiplying by 1024 turns kilobytes into bytes, and prefix 2 turns them into whole
        ' megabytes. For example, 8388608 KB becomes 8589934592 bytes, then 8192, and is shown as
        ' "8192 MB".
        value_mem_phy.Text = _
            StatByteConv(tmpPhysicalMemory * 1024, 2) & "B " & _
            "(" & str_muse & ": " & _
            StatByteConv(tmpPhysicalMemoryU * 1024, 2) & "B, " & _
            str_mfree & ": " & _
            StatByteConv(tmpPhysicalMemoryF * 1024, 2) & "B)"
        value_mem_swap.Text = _
            StatByteConv(tmpVirtualMemory * 1024, 2) & "B " & _
            "(" & str_muse & ": " & _
            StatByteConv(tmpVirtualMemoryU * 1024, 2) & "B, " & _
            str_mfree & ": " & _
            StatByteConv(tmpVirtualMemoryF * 1024, 2) & "B)"


        Return False
    End Function

    ''' <summary>
    ''' The parameter is ByVal, so taking days, hours and minutes out of it leaves the UptimeSeconds
    ''' field unchanged. Int drops the fraction at each step. For example, 90061 seconds gives 1
    ''' day, then 3661 seconds remain for 1 hour, then 61 for 1 minute and 1 second.
    ''' </summary>
    Private Function SetUptime(ByVal UptimeSeconds As Integer, ByVal TimerCount As Integer)
        Dim tmpUptime As String = Nothing
        UptimeSeconds = UptimeSeconds + TimerCount
        Dim tmpDays As Integer = Int(UptimeSeconds / 86400)
        UptimeSeconds = UptimeSeconds - (tmpDays * 24 * 3600)
        Dim tmpHours As Integer = Int(UptimeSeconds / 3600)
        UptimeSeconds = UptimeSeconds - (tmpHours * 3600)
        Dim tmpMins As Integer = Int(UptimeSeconds / 60)
        UptimeSeconds = UptimeSeconds - (tmpMins * 60)
        Dim tmpSeconds As Integer = UptimeSeconds
        tmpUptime = str_upt & ": " & tmpDays.ToString & " " & str_uday & _
            ", " & tmpHours.ToString & " " & str_uhour & _
            ", " & tmpMins.ToString & " " & str_umin & " " & str_and & _
            " " & tmpSeconds.ToString & " " & str_usec & "."
        sl_uptime.Text = tmpUptime
        Return False
    End Function

    ''' <summary>
    ''' Tidies adapter names for display. The caller must pass a non-empty string, because lch(0) is
    ''' read without a check.
    ''' </summary>
    Private Function StringNormalize(ByVal str As String)
        ' Repeats until no double space is left, so a run of any length collapses to one space.
        ' After this, at most one leading space can remain, and the block below removes it.
        Do While InStr(str, "  ")
            str = Replace(str, "  ", " ")
        Loop
        Dim lch() As Char = str.ToCharArray()
        Dim tf As String = Nothing
        Dim f As Integer
        If lch(0) = " " Then
            For f = 1 To UBound(lch)
                tf = tf & lch(f)
            Next
            str = tf
        End If
        ' Square brackets become parentheses, so "[x]" is shown as "(x)".
        Do While InStr(str, "[")
            str = Replace(str, "[", "(")
        Loop
        Do While InStr(str, "]")
            str = Replace(str, "]", ")")
        Loop
        Do While InStr(str, " - Packet Scheduler Miniport")
            str = Replace(str, " - Packet Scheduler Miniport", "")
        Loop
        'Intel
        Do While InStr(str, "_100")
            str = Replace(str, "_100", "/100")
        Loop
        Do While InStr(str, "_AR")
            str = Replace(str, "_AR", "/100")
        Loop
        Do While InStr(str, "_Wireless")
            str = Replace(str, "_Wireless", "/Wireless")
        Loop
        Do While InStr(str, "PRO_")
            str = Replace(str, "PRO_", "PRO/")
        Loop
        'Realtek
        Do While InStr(str, "_RTL")
            str = Replace(str, "_RTL", "/RTL")
        Loop
        ' Any underscore still left after the rewrites above is removed, so "A_B" becomes "AB".
        Do While InStr(str, "_")
            str = Replace(str, "_", "")
        Loop
        Return str
    End Function

    ''' <summary>
    ''' Scales a byte count to a fixed prefix and rounds to a whole number. For example, Prefix 2
    ''' divides by 1024^2 and appends "M". Prefix must be from 0 to 4 to have an entry in
    ''' PrefixTable.
    ''' </summary>
    Private Function StatByteConv(ByVal Value As Double, ByVal Prefix As Integer)
        Dim tmpNumber As String
        Value = System.Math.Round(Value / System.Math.Pow(1024, Prefix))
        tmpNumber = Value.ToString & " " & PrefixTable(Prefix)
        Return tmpNumber
    End Function

    ''' <summary>
    ''' Divides by 1024 until the value is below 1024, rounding to Digit decimals at each step and
    ''' counting the steps. It returns {value, exponent, 0}, and the third element is never set. For
    ''' example, 1536000 gives 1500 after one step and 1.46 after two, so the result is {1.46, 2},
    ''' shown as "1.46 M".
    ''' </summary>
    Private Function DynByteConv(ByVal Value As Double, ByVal Digit As Integer)
        Dim tmpNumber() As Double = {0, 0, 0}
        Dim CurEx As Double = 0
        Do While Value >= 1024
            CurEx = CurEx + 1
            Value = System.Math.Round(Value / 1024 * System.Math.Pow(10, Digit)) / System.Math.Pow(10, Digit)
        Loop
        tmpNumber(0) = System.Math.Round(Value, 2)
        tmpNumber(1) = CurEx
        Return tmpNumber
    End Function

    ''' <summary>
    ''' The same loop in powers of 1000, used for link speed in bits. For example, 100000000 becomes
    ''' 100000 and then 100, so the result is {100, 2}, shown as "100 Mbps".
    ''' </summary>
    Private Function DynBitConv(ByVal Value As Double, ByVal Digit As Integer)
        Dim tmpNumber() As Double = {0, 0, 0}
        Dim CurEx As Double = 0
        Do While Value >= 1000
            CurEx = CurEx + 1
            Value = System.Math.Round(Value / 1000 * System.Math.Pow(10, Digit)) / System.Math.Pow(10, Digit)
        Loop
        tmpNumber(0) = System.Math.Round(Value, 2)
        tmpNumber(1) = CurEx
        Return tmpNumber
    End Function

    ''' <summary>
    ''' Takes one counter sample for the selected interface. Slot 0 of each history array is the
    ''' newest reading, and each older reading moves up one slot. It also updates the bandwidth,
    ''' download, upload and usage labels. The new arrays replace the fields at the end, which
    ''' MakeGraph then reads.
    ''' </summary>
    Private Function UpdateTraffArray()
        Dim TmpTraffDown(TraffResolution) As Long
        Dim TmpTraffUp(TraffResolution) As Long
        Dim TmpTraffUsage As Integer

        Dim NormBit(2) As Double

        ' The raw WMI name goes into a quoted WQL string. Backslashes and apostrophes are escaped
        ' so that names containing them still match.
        Dim ObjQuery As New ManagementObjectSearcher _
            ("SELECT * FROM Win32_PerfRawData_Tcpip_NetworkInterface WHERE Name = '" _
            & Replace(Replace(InterfaceList(SelectedInterface), "\", "\\"), "'", "\'") & "'")

        Dim IterateList As Integer
        ' Copies old slots 0 to TraffResolution - 2 into slots 1 to TraffResolution - 1, leaving
        ' slot 0 free for the new reading.
        For IterateList = 1 To TraffResolution - 1
            TmpTraffDown(IterateList) = TraffDownArray(IterateList - 1)
            TmpTraffUp(IterateList) = TraffUpArray(IterateList - 1)
        Next

        Dim TraffResults As ManagementObjectCollection = ObjQuery.Get
        For Each objMgmt In TraffResults
            If objMgmt("CurrentBandwidth") <> 0 Then
                ' Converts the link speed from bits to bytes per second for the usage percentage.
                ' A reported speed of 0 uses 1 instead, so the division below stays defined.
                MaxRelativeBandwidth = objMgmt("CurrentBandwidth") / 8
            Else
                MaxRelativeBandwidth = 1
            End If

            NormBit = DynBitConv(objMgmt("CurrentBandwidth"), 2)
            value_nic_bw.Text = NormBit(0).ToString & " " & PrefixTable(NormBit(1)) & "bps"

            ' The raw counter is read as a number above 2^63 - 1 (the Long maximum) in this case.
            ' Subtracting 2^63 makes it fit in a Long slot.
            If objMgmt("BytesReceivedPersec") > 9.223372036854776E+18 Then
                TmpTraffDown(0) = objMgmt("BytesReceivedPersec") - 9.223372036854776E+18
            Else
                TmpTraffDown(0) = objMgmt("BytesReceivedPersec")
            End If

            If objMgmt("BytesSentPersec") > 9.223372036854776E+18 Then
                TmpTraffUp(0) = objMgmt("BytesSentPersec") - 9.223372036854776E+18
            Else
                TmpTraffUp(0) = objMgmt("BytesSentPersec")
            End If
        Next
        TraffResults.Dispose()
        ObjQuery.Dispose()

        ' After a reset, every history slot gets the current reading, so every delta is zero. The
        ' rate labels show the "calculating" text, and usage is 0 until the next sample.
        If TraffReset Then
            For IterateList = 1 To TraffResolution - 1
                TmpTraffDown(IterateList) = TmpTraffDown(0)
                TmpTraffUp(IterateList) = TmpTraffUp(0)
            Next
            value_nic_download.Text = str_calc
            value_nic_upload.Text = str_calc
            TmpTraffUsage = Nothing
            TraffReset = False
        Else
            Dim DiffByteDown(2) As Double
            Dim DiffByteUp(2) As Double
            ' The rate is the change since the previous sample, divided by the interval in
            ' seconds. For example, 3000000 bytes over 3 seconds is 1000000 B/s, which is 976.56
            ' kB/s.
            DiffByteDown = DynByteConv _
                (Math.Abs((TmpTraffDown(0) - TmpTraffDown(1)) / RefreshInterval _
                (SelectedRefresh)), 2)
            DiffByteUp = DynByteConv _
                (Math.Abs((TmpTraffUp(0) - TmpTraffUp(1)) / RefreshInterval _
                (SelectedRefresh)), 2)
            ' A counter that went down gives a negative delta. Instead of a rate, the label shows
            ' the "calculating" text.
            If TmpTraffDown(0) - TmpTraffDown(1) < 0 Then
                value_nic_download.Text = str_calc
            Else
                value_nic_download.Text = DiffByteDown(0).ToString & " " & _
                    PrefixTable(DiffByteDown(1)) & str_byte & "/s"
            End If
            If TmpTraffUp(0) - TmpTraffUp(1) < 0 Then
                value_nic_upload.Text = str_calc
            Else
                value_nic_upload.Text = DiffByteUp(0).ToString & " " & _
                    PrefixTable(DiffByteUp(1)) & str_byte & "/s"
            End If
            ' Usage combines download and upload. For example, on a 100 Mbps link the maximum is
            ' 12500000 B/s, so a combined 1250000 B/s gives 10 %. Results above 100 are capped at
            ' 100.
            Dim CumulativeBytesPersec As Double = ((TmpTraffDown(0) - TmpTraffDown(1)) + _
                (TmpTraffUp(0) - TmpTraffUp(1))) / (RefreshInterval(SelectedRefresh))
            TmpTraffUsage = Math.Abs(CumulativeBytesPersec / MaxRelativeBandwidth * 100)
            If TmpTraffUsage > 100 Then
                TmpTraffUsage = 100
            End If
        End If
        value_nic_usage.Text = TmpTraffUsage.ToString & " %"

        TraffDownArray = TmpTraffDown
        TraffUpArray = TmpTraffUp
        Return False
    End Function

    ''' <summary>
    ''' Draws the history onto a new 400 by 200 bitmap in these steps: per-interval rates and peaks,
    ''' a scrolling grid, a scale picked from the peak, dashed peak lines, one curve per enabled
    ''' direction, then labels. The finished bitmap replaces the picture box image.
    ''' </summary>
    Private Function MakeGraph()

        Dim TmpTraffBitBarDown(TraffResolution) As Integer
        Dim TmpTraffBitBarUp(TraffResolution) As Integer
        Dim TmpTraffBitPeak, CurrentXBar, CurrentYBar As Integer
        Dim TmpGraphImage As New Bitmap(GraphDimension(0), GraphDimension(1), _
            Imaging.PixelFormat.Format24bppRgb)
        Dim TmpTraffBitPeakDown, TmpTraffBitPeakUp, _
            StartVLineX, GraphAxisYBegin, IterateSquare As Integer
        Dim GraphScratch As Boolean = False
        Dim GraphResetIndex As Integer = 0
        Dim GraphFont As New Font("Arial", 8)
        Dim LegendLine(1) As Point

        Dim TempTraffDownBytePeak(2) As Double
        Dim TempTraffUpBytePeak(2) As Double

        Dim TempTraffBytePeak(2) As Double
        Dim TempTraffBitRangeC As Integer
        Dim TempTraffBitRangeE As Integer

        Dim GraphVisible As Boolean

        Dim GraphBytePeakDownPos As Integer
        Dim GraphBytePeakUpPos As Integer

        Dim GraphBackground As Graphics

        '----------------------------------------------------------------

        GraphBackground = Graphics.FromImage(TmpGraphImage)

        ' Interval i is the rate between slots i and i + 1, stored in an Integer. This covers 21
        ' intervals, 0 to 20, so the deepest slot read is TraffResolution - 1.
        For IterateGenerateBit = 0 To TraffResolution - 3
            TmpTraffBitBarDown(IterateGenerateBit) = _
                (TraffDownArray(IterateGenerateBit) - _
                TraffDownArray(IterateGenerateBit + 1)) / _
                RefreshInterval(SelectedRefresh)
            TmpTraffBitBarUp(IterateGenerateBit) = _
                (TraffUpArray(IterateGenerateBit) - _
                TraffUpArray(IterateGenerateBit + 1)) / _
                RefreshInterval(SelectedRefresh)
            ' When a delta is negative, the next older interval's rate is used instead. A visible
            ' graph also gets a "RESET #n" mark, where n = 20 - i. The loop runs from newest to
            ' oldest, so the oldest negative interval sets n.
            If TraffDownArray(IterateGenerateBit) - _
                TraffDownArray(IterateGenerateBit + 1) < 0 Then
                TmpTraffBitBarDown(IterateGenerateBit) = _
                    (TraffDownArray(IterateGenerateBit + 1) - _
                    TraffDownArray(IterateGenerateBit + 2)) / _
                    RefreshInterval(SelectedRefresh)
                If CheckedDownGraph Then
                    GraphScratch = True
                    GraphResetIndex = TraffResolution - 3 - IterateGenerateBit
                End If
            End If
            If TraffUpArray(IterateGenerateBit) - _
                TraffUpArray(IterateGenerateBit + 1) < 0 Then
                TmpTraffBitBarUp(IterateGenerateBit) = _
                    (TraffUpArray(IterateGenerateBit + 1) - _
                    TraffUpArray(IterateGenerateBit + 2)) / _
                    RefreshInterval(SelectedRefresh)
                If CheckedUpGraph Then
                    GraphScratch = True
                    GraphResetIndex = TraffResolution - 3 - IterateGenerateBit
                End If
            End If
            ' Peaks count only enabled directions, so a hidden graph does not affect the shared
            ' scale in TmpTraffBitPeak.
            If CheckedDownGraph Then
                If TmpTraffBitBarDown(IterateGenerateBit) > _
                    TmpTraffBitPeakDown Then
                    TmpTraffBitPeakDown = _
                        TmpTraffBitBarDown(IterateGenerateBit)
                End If
                If TmpTraffBitBarDown(IterateGenerateBit) > _
                    TmpTraffBitPeak Then
                    TmpTraffBitPeak = TmpTraffBitBarDown(IterateGenerateBit)
                End If
            End If

            If CheckedUpGraph Then
                If TmpTraffBitBarUp(IterateGenerateBit) > _
                    TmpTraffBitPeakUp Then
                    TmpTraffBitPeakUp = _
                        TmpTraffBitBarUp(IterateGenerateBit)
                End If
                If TmpTraffBitBarUp(IterateGenerateBit) > _
                    TmpTraffBitPeak Then
                    TmpTraffBitPeak = TmpTraffBitBarUp(IterateGenerateBit)
                End If
            End If
        Next

        If TmpTraffBitPeak <> 0 Then
            GraphVisible = True
        Else
            GraphVisible = False
        End If

        ' Height in pixels of the top band kept for labels: 200 * 0.25 = 50. Grid lines and curves
        ' stay below it.
        StartVLineX = GraphDimension(1) * 0.25
        Dim GridLine(1) As Point
        Dim TraffUsageGrid As Integer
        If TmpTraffBitPeak = 0 Or GridReset Then
            TraffUsageGrid = 0
        Else
            TraffUsageGrid = TmpTraffBitPeak / _
                MaxRelativeBandwidth * 100
        End If

        If TraffUsageGrid > 100 Then
            TraffUsageGrid = 100
        End If

        If GridReset Then
            GridSlip = 0
            GridReset = False
        Else
            Dim TraffGridSpacing As Integer = GraphDimension(0) / _
                (TraffResolution - 3)
            ' Each redraw moves the grid by 400 / 20 = 20 pixels, wrapped at the vertical-line
            ' spacing. For a 3-second interval the spacing is round(400 / 12) = 33, so the offset
            ' runs 20, 7, 27, 14, and so on.
            GridSlip = (GridSlip + TraffGridSpacing) Mod System.Math.Round(GraphDimension(0) / _
                (RefreshInterval(SelectedRefresh) * 4))
        End If

        GraphAxisYBegin = GraphDimension(1) - StartVLineX
        Dim IteratedHLines As Integer = 10
        Dim IterateGrid As Integer = 0
        ' Draws 11 horizontal lines, 15 pixels apart (150 / 10), from y = 195 up to y = 45.
        For CurrentXBar = 0 To IteratedHLines
            GridLine(0).X = 0
            GridLine(0).Y = GraphDimension(1) - IterateGrid - 5
            GridLine(1).X = GraphDimension(0)
            GridLine(1).Y = GraphDimension(1) - IterateGrid - 5
            GraphBackground.DrawLines _
                (System.Drawing.Pens.DarkGreen, GridLine)
            IterateGrid = IterateGrid + System.Math.Round(GraphAxisYBegin / _
                IteratedHLines)
        Next

        IterateGrid = 0
        ' Draws interval * 4 + 1 vertical lines, 400 / (interval * 4) pixels apart. They start at
        ' the right edge and are shifted left by GridSlip.
        For CurrentYBar = 0 To Int(RefreshInterval(SelectedRefresh) * 4)
            GridLine(0).X = GraphDimension(0) - IterateGrid - GridSlip - 5
            GridLine(0).Y = StartVLineX - 5
            GridLine(1).X = GraphDimension(0) - IterateGrid - GridSlip - 5
            GridLine(1).Y = GraphDimension(1)
            GraphBackground.DrawLines _
                (System.Drawing.Pens.DarkGreen, GridLine)
            IterateGrid = IterateGrid + System.Math.Round(GraphDimension(0) / (RefreshInterval _
                (SelectedRefresh) * 4))
        Next

        '----------------------------------------------------------------

        TempTraffBytePeak = DynByteConv(TmpTraffBitPeak, 2)
        If TempTraffBytePeak(0) > 100 Then
            TempTraffBitRangeC = 1
            TempTraffBitRangeE = TempTraffBytePeak(1) + 1
        ElseIf TempTraffBytePeak(0) > 10 Then
            TempTraffBitRangeC = 100
            TempTraffBitRangeE = TempTraffBytePeak(1)
        Else
            TempTraffBitRangeC = 10
            TempTraffBitRangeE = TempTraffBytePeak(1)
        End If

        If GraphScratch Then
            GraphBackground.DrawString("RESET #" & GraphResetIndex.ToString, _
                GraphFont, Brushes.DimGray, 210, 23)
        End If

        '----------------------------------------------------------------

        TempTraffUpBytePeak = DynByteConv(TmpTraffBitPeakUp, 2)

        ' Height of the upload peak line, on the same scale as the curves. With the 244.14 k peak
        ' on a 1 M scale: 244140 / 1000000 * 150 rounds to 37, so y = 200 - 37 - 5 = 158. With no
        ' peak the line sits at the bottom, y = 195.
        If TmpTraffBitPeakUp <> 0 Then
            GraphBytePeakUpPos = (((GraphDimension(1) - _
                System.Math.Round( _
                ((TempTraffUpBytePeak(0) * 1000 ^ TempTraffUpBytePeak(1)) / _
                (TempTraffBitRangeC * 1000 ^ TempTraffBitRangeE) * _
                (GraphDimension(1) - StartVLineX)))) - 5))
        Else
            GraphBytePeakUpPos = GraphDimension(1) - 5
        End If

        If CheckedUpGraph Then
            IterateSquare = 0
            ' Draws 26 dashes, each 8 pixels long, every 16 pixels. The download dashes start 8
            ' pixels further right, so the two peak lines interleave instead of covering each
            ' other.
            For IterateGridSquare = 0 To 25
                GridLine(0).X = IterateSquare
                GridLine(0).Y = GraphBytePeakUpPos - 1
                GridLine(1).X = IterateSquare + System.Math.Round(GraphDimension(0) / 50)
                GridLine(1).Y = GraphBytePeakUpPos - 1
                GraphBackground.DrawLines _
                    (System.Drawing.Pens.DarkRed, GridLine)
                IterateSquare = IterateSquare + System.Math.Round(GraphDimension(0) / 50 * 2)
            Next
            ' When both graphs are shown, the upload peak text drops to the second row so it does
            ' not cover the download peak text.
            If CheckedDownGraph Then
                GraphBackground.DrawString(str_gpeak & ": " & _
                    TempTraffUpBytePeak(0).ToString & " " & _
                    PrefixTable(TempTraffUpBytePeak(1)) & _
                    str_byte & "/s", GraphFont, Brushes.DarkRed, 290, 23)
            Else
                GraphBackground.DrawString(str_gpeak & ": " & _
                    TempTraffUpBytePeak(0).ToString & " " & _
                    PrefixTable(TempTraffUpBytePeak(1)) & _
                    str_byte & "/s", GraphFont, Brushes.DarkRed, 290, 8)
            End If
        End If

        '----------------------------------------------------------------

        TempTraffDownBytePeak = DynByteConv(TmpTraffBitPeakDown, 2)

        If TmpTraffBitPeakDown <> 0 Then
            GraphBytePeakDownPos = ((GraphDimension(1) - _
                System.Math.Round((TempTraffDownBytePeak(0) * 1000 ^ _
                TempTraffDownBytePeak(1)) / (TempTraffBitRangeC * 1000 ^ _
                TempTraffBitRangeE) * (GraphDimension(1) - StartVLineX))) - 5)
        Else
            GraphBytePeakDownPos = GraphDimension(1) - 5
        End If

        If CheckedDownGraph Then
            IterateSquare = System.Math.Round(GraphDimension(0) / 50)
            For IterateGridSquare = 0 To 25
                GridLine(0).X = IterateSquare
                GridLine(0).Y = GraphBytePeakDownPos - 1
                GridLine(1).X = IterateSquare + _
                    System.Math.Round(GraphDimension(0) / 50)
                GridLine(1).Y = GraphBytePeakDownPos - 1
                GraphBackground.DrawLines _
                    (System.Drawing.Pens.Green, GridLine)
                IterateSquare = IterateSquare + System.Math.Round(GraphDimension(0) / 50 * 2)
            Next
            GraphBackground.DrawString(str_gpeak & ": " & _
                TempTraffDownBytePeak(0).ToString & " " & _
                PrefixTable(TempTraffDownBytePeak(1)) & _
                str_byte & "/s", GraphFont, Brushes.DarkGreen, 290, 8)
        End If

        '----------------------------------------------------------------

        Dim TempTraffBitPeakDownRelPos(1) As Point
        Dim TempTraffBitPeakUpRelPos(1) As Point
        Dim TempTraffBitBarUpByte(2) As Double
        Dim TempTraffBitBarUpByteNext(2) As Double

        If CheckedUpGraph Then
            CurrentXBar = 6
            ' Draws 20 segments from oldest to newest, left to right. Segment k joins interval 20
            ' - k to interval 19 - k, starts at CurrentXBar - 11, ends 20 pixels further right,
            ' and then CurrentXBar moves on by 20.
            For CurrentYBar = 0 To TraffResolution - 4
                TempTraffBitBarUpByte = DynByteConv _
                    (TmpTraffBitBarUp(TraffResolution - (CurrentYBar + 3)), 2)
                TempTraffBitBarUpByteNext = DynByteConv _
                    (TmpTraffBitBarUp(TraffResolution - (CurrentYBar + 4)), 2)
                TempTraffBitPeakUpRelPos(0).X = CurrentXBar - 1 - 10
                ' Y positions use the scale chosen above: the value as a share of full scale times
                ' the 150-pixel plot height, measured up from 5 pixels above the bottom edge.
                TempTraffBitPeakUpRelPos(0).Y = _
                    GraphDimension(1) - System.Math.Round( _
                    (TempTraffBitBarUpByte(0) * 1000 ^ TempTraffBitBarUpByte(1) / _
                        (TempTraffBitRangeC * 1000 ^ TempTraffBitRangeE) * _
                        (GraphDimension(1) - StartVLineX))) - 5
                TempTraffBitPeakUpRelPos(1).X = _
                    CurrentXBar + System.Math.Round(GraphDimension(0) / (TraffResolution - 2)) + 1 - 11
                TempTraffBitPeakUpRelPos(1).Y = _
                    GraphDimension(1) - System.Math.Round( _
                        (TempTraffBitBarUpByteNext(0) * 1000 ^ TempTraffBitBarUpByteNext(1) / _
                        (TempTraffBitRangeC * 1000 ^ TempTraffBitRangeE) * _
                        (GraphDimension(1) - StartVLineX))) - 5
                GraphBackground.DrawLines(System.Drawing.Pens.Red, _
                    TempTraffBitPeakUpRelPos)
                CurrentXBar = CurrentXBar + System.Math.Round(GraphDimension(0) / (TraffResolution - 3))
            Next
        End If

        '----------------------------------------------------------------

        Dim TempTraffBitBarDown(2) As Double
        Dim TempTraffBitBarDownByteNext(2) As Double

        If CheckedDownGraph Then
            CurrentXBar = 6
            For CurrentYBar = 0 To TraffResolution - 4
                TempTraffBitBarDown = DynByteConv _
                    (TmpTraffBitBarDown(TraffResolution - (CurrentYBar + 3)), 2)
                TempTraffBitBarDownByteNext = DynByteConv _
                    (TmpTraffBitBarDown(TraffResolution - (CurrentYBar + 4)), 2)
                TempTraffBitPeakDownRelPos(0).X = CurrentXBar - 1 - 10
                TempTraffBitPeakDownRelPos(0).Y = _
                    GraphDimension(1) - System.Math.Round( _
                    (TempTraffBitBarDown(0) * 1000 ^ TempTraffBitBarDown(1) / _
                    (TempTraffBitRangeC * 1000 ^ TempTraffBitRangeE) * _
                    (GraphDimension(1) - StartVLineX))) - 5
                TempTraffBitPeakDownRelPos(1).X = _
                    CurrentXBar + System.Math.Round(GraphDimension(0) / (TraffResolution - 2)) + 1 - 11
                TempTraffBitPeakDownRelPos(1).Y = _
                    GraphDimension(1) - System.Math.Round( _
                        (TempTraffBitBarDownByteNext(0) * 1000 ^ TempTraffBitBarDownByteNext(1) / _
                        (TempTraffBitRangeC * 1000 ^ TempTraffBitRangeE) * _
                        (GraphDimension(1) - StartVLineX))) - 5
                GraphBackground.DrawLines(System.Drawing.Pens.Lime, _
                    TempTraffBitPeakDownRelPos)
                CurrentXBar = CurrentXBar + System.Math.Round(GraphDimension(0) / (TraffResolution - 3))
            Next
        End If

        '----------------------------------------------------------------

        GraphBackground.DrawString(str_gamp & ": " & TempTraffBitRangeC.ToString _
            & " " & PrefixTable(TempTraffBitRangeE) & str_byte & " / " & str_gtime & ": " _
            & CStr((TraffResolution - 3) * RefreshInterval(SelectedRefresh)) _
            & " " & str_gsec, GraphFont, Brushes.DeepSkyBlue, 10, 8)

        If CheckedUpGraph And GraphVisible Then
            LegendLine(0).X = 10
            LegendLine(0).Y = 30
            LegendLine(1).X = 25
            LegendLine(1).Y = 30
            GraphBackground.DrawLines(System.Drawing.Pens.Red, _
                LegendLine)
            GraphBackground.DrawString(str_gup, GraphFont, _
                Brushes.Red, 30, 23)
        End If

        ' When both directions are shown, the download legend moves to x = 100 so it sits beside
        ' the upload legend.
        If GraphVisible AndAlso CheckedDownGraph Then
            If CheckedUpGraph Then
                LegendLine(0).X = 100
                LegendLine(0).Y = 30
                LegendLine(1).X = 115
                LegendLine(1).Y = 30
                GraphBackground.DrawLines(System.Drawing.Pens.Lime, _
                    LegendLine)
                GraphBackground.DrawString(str_gdown, _
                    GraphFont, Brushes.Lime, 120, 23)
            Else
                LegendLine(0).X = 10
                LegendLine(0).Y = 30
                LegendLine(1).X = 25
                LegendLine(1).Y = 30
                GraphBackground.DrawLines(System.Drawing.Pens.Lime, _
                    LegendLine)
                GraphBackground.DrawString(str_gdown, _
                    GraphFont, Brushes.Lime, 30, 23)
            End If
        End If

        ' "All graphs disabled" takes priority. The "no traffic" note appears only when some graph
        ' is enabled and every visible rate was 0.
        If CheckedDownGraph = False And CheckedUpGraph = False Then
            GraphBackground.DrawString(str_gnone, GraphFont, _
                Brushes.Gray, 10, 23)
        Else
            If GraphVisible = False Then
                GraphBackground.DrawString(str_gnotr, GraphFont, _
                    Brushes.Gray, 10, 23)
            End If
        End If

        GraphBackground.Dispose()
        GraphFont.Dispose()
        ' Disposes the previous bitmap before replacing it, since a new one is created on every
        ' redraw.
        If pb_traffgraph.Image IsNot Nothing Then pb_traffgraph.Image.Dispose()
        pb_traffgraph.Image = TmpGraphImage
        Return False
    End Function

    ''' <summary>
    ''' Applies the tooltip texts set by the language handler, which calls this last so tooltips
    ''' follow the chosen language.
    ''' </summary>
    Private Function LoadToolTip()
        EventToolTip.SetToolTip(cb_lang, tt_lang)
        EventToolTip.SetToolTip(cb_interface, tt_int)
        EventToolTip.SetToolTip(bt_int_reload, tt_rel)
        EventToolTip.SetToolTip(pb_traffgraph, tt_graph)
        EventToolTip.SetToolTip(cb_nic_download, tt_down)
        EventToolTip.SetToolTip(cb_nic_upload, tt_up)
        EventToolTip.SetToolTip(cb_nic_refresh, tt_refr)
        EventToolTip.SetToolTip(bt_exit, tt_exit)
        EventToolTip.SetToolTip(link_copyright, tt_upd)
        sl_host.ToolTipText = tt_host
        sl_uptime.ToolTipText = tt_upt
        sl_status.ToolTipText = tt_stat
        sl_top.ToolTipText = tt_top
        Return False
    End Function

#End Region

#Region " Ethernet interface selection "

    Private Sub cb_interface_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_interface.SelectedIndexChanged
        ' Builds the query from the new combo index before SelectedInterface is updated, escaping
        ' the name the same way as UpdateTraffArray.
        Dim QueryHelper As New ManagementObjectSearcher _
            ("SELECT * FROM Win32_PerfRawData_Tcpip_NetworkInterface WHERE Name = '" _
            & Replace(Replace(InterfaceList(cb_interface.SelectedIndex), "\", "\\"), "'", "\'") & "'")
        SelectedInterface = cb_interface.SelectedIndex
        For Each objMgmt In QueryHelper.Get
            If objMgmt("CurrentBandwidth") <> 0 Then
                MaxRelativeBandwidth = objMgmt("CurrentBandwidth") / 8
            Else
                MaxRelativeBandwidth = 1
            End If
            MaxGraphBandWidth = MaxRelativeBandwidth
        Next
        Dim IterateTraff As Integer
        ' Zeroes the history and sets both reset flags. The next sample then seeds the whole
        ' history with that interface's reading instead of taking a delta against another
        ' adapter's counters.
        For IterateTraff = 0 To TraffResolution - 2
            TraffDownArray(IterateTraff) = 0
            TraffUpArray(IterateTraff) = 0
        Next
        TraffReset = True
        GridReset = True
    End Sub

#End Region

#Region " Traffic graph timer process "

    ''' <summary>
    ''' Runs once a second. Live values update on every tick, and a traffic sample is taken only
    ''' when the countdown reaches 0.
    ''' </summary>
    Private Sub EventTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EventTimer.Tick
        TimerSeconds += 1
        SetCPUClock()
        SetMemoryUsage()
        SetUptime(UptimeSeconds, TimerSeconds)
        If StatLoad Then
            sl_status.Image = My.Resources.load
            StatLoad = False
        End If
        ' A non-zero countdown only updates the status text and decrements. At zero, a sample is
        ' taken and the countdown restarts at interval - 1. For a 3-second interval the countdown
        ' runs 2, 1, 0, then a sample, so there is one sample every 3 ticks.
        If TraffGenCounter Then
            sl_status.Text = str_sgrap & " " & _
                TraffGenCounter.ToString & " " & str_count & "..."
            TraffGenCounter -= 1
        Else
            TraffRefresh()
            TraffGenCounter = RefreshInterval(SelectedRefresh) - 1
            StatLoad = True
            sl_status.Image = My.Resources.check
            sl_status.Text = str_sgnow & " " & _
                (TraffGenCounter + 1).ToString & " " & str_count & "..."
        End If
    End Sub

    Private Function TraffRefresh()
        EventToolTip.SetToolTip(pb_traffgraph, _
            tt_graph & " (" & RefreshInterval(SelectedRefresh).ToString & " " & _
            tt_rate & ")")
        ' The update must run first, because MakeGraph reads the history arrays that it replaces.
        UpdateTraffArray()
        MakeGraph()
        Return False
    End Function

#End Region

#Region " Language selection "

    ''' <summary>
    ''' Index 1 selects Hungarian texts, and any other index selects English. Besides the str_ and
    ''' tt_ fields, it relabels the form's controls directly.
    ''' </summary>
    Public Sub cb_lang_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_lang.SelectedIndexChanged
        SelectedLanguage = cb_lang.SelectedIndex
        If cb_lang.SelectedIndex = 1 Then
            str_head = "Rendszerinformációk és hálózatfigyelés"
            str_ver = "Verziószám"
            box_base.Text = "Alapvető rendszerinformációk"
            name_base_manuf.Text = "Gyártó:"
            name_base_model.Text = "Modell:"
            box_cpu.Text = "Processzor információk"
            name_cpu_name.Text = "Termék neve:"
            name_cpu_max.Text = "Maximális órajel:"
            name_cpu_clk.Text = "Aktuális órajel:"
            box_mem.Text = "Memória információk"
            name_mem_phy.Text = "Fizikai memória:"
            name_mem_swap.Text = "Virtuális memória:"
            str_muse = "Használatban"
            str_mfree = "Szabad"
            str_byte = "B"
            box_os.Text = "Operációs rendszer információk"
            name_os_edit.Text = "Termék neve:"
            name_os_arch.Text = "Architektúra:"
            name_os_sp.Text = "Szervizcsomag:"
            str_nosvp = "Nincs telepítve"
            box_vga.Text = "Elsődleges videovezérlő"
            box_int.Text = "Hálózat állapota"
            name_int_interface.Text = "Interfész:"
            box_nic.Text = "Interfész statisztika"
            name_nic_bw.Text = "Sávszélesség:"
            name_nic_usage.Text = "Kihasználtság:"
            name_nic_download.Text = "Letöltés:"
            name_nic_upload.Text = "Feltöltés:"
            str_calc = "Számítás..."
            str_gamp = "Intervallumok - Forgalom"
            str_gtime = "Idő"
            str_gsec = "másodperc"
            str_gdown = "Letöltés"
            str_gup = "Feltöltés"
            str_gnone = "Minden grafikon ki van kapcsolva."
            str_gnotr = "Nincs forgalom a kiválasztott interfészen."
            str_gpeak = "Csúcs"
            name_nic_graph.Text = "Grafikonok:"
            cb_nic_download.Text = "&Letöltés"
            cb_nic_upload.Text = "&Feltöltés"
            name_nic_update.Text = "Frissítési időköz:"
            str_rsec = "mp"
            tsitem_clear.Text = "Grafikon törlése"
            bt_exit.Text = "&Kilépés"
            tt_lang = "Nyelv kiválasztása"
            tt_int = "Hálózati adapter kiválasztása"
            tt_rel = "Lista újratöltése"
            tt_graph = "Adatforgalmi előzmények grafikonja"
            str_etit = "Eredmény..."
            str_etext = "Válasz Az Élet, A Világmindenség Meg Minden nagy kérdésére: 42."
            tt_rate = "másodperces átlagok"
            tt_down = "Letöltési grafikon leképezésének engedélyezése/tiltása (Alt + L)"
            tt_up = "Feltöltési grafikon leképezésének engedélyezése/tiltása (Alt + F)"
            tt_refr = "Frissítési időköz kiválasztása"
            tt_exit = "Kilépés (Alt + K)"
            str_host = "Hosztnév"
            str_upt = "Futási idő"
            str_uday = "nap"
            str_uhour = "óra"
            str_umin = "perc"
            str_usec = "másodperc"
            str_and = "és"
            str_sidle = "Üresjárat"
            str_sgnow = "Állapot: Grafikon kész, következő"
            str_sgrap = "Állapot: Grafikon újrarajzolása"
            str_count = "másodperc múlva"
            str_qask = "Valóban ki szeretne lépni?"
            str_qtit = "Kilépés megerősítése"
            tt_upd = "Frissítések keresése..."
            tt_host = "Hoszt információk"
            tt_upt = "Rendszer futási ideje"
            tt_stat = "A grafikon jelenlegi állapota"
            tt_top = "Mindig látható (zöld = engedélyezve, piros = tiltva)"
            tsitem_visible.Text = "Mindig látható"
            tsitem_confirm.Text = "Kilépési megerősítés kikapcsolása"
            tsitem_exit.Text = "Kilépés"
        Else
            str_head = "System Information and Network Monitor"
            str_ver = "Version"
            box_base.Text = "System Base Information"
            name_base_manuf.Text = "Manufacturer:"
            name_base_model.Text = "Model:"
            box_cpu.Text = "Processor Information"
            name_cpu_name.Text = "Product Name:"
            name_cpu_max.Text = "Maximum Clock:"
            name_cpu_clk.Text = "Current Clock:"
            box_mem.Text = "Memory Information"
            name_mem_phy.Text = "Physical Memory:"
            name_mem_swap.Text = "Virtual Memory:"
            str_muse = "Used"
            str_mfree = "Free"
            str_byte = "B"
            box_os.Text = "Operating System Information"
            name_os_edit.Text = "Product Name:"
            name_os_arch.Text = "Architecture:"
            name_os_sp.Text = "Service Pack:"
            str_nosvp = "Not installed"
            box_vga.Text = "Primary Display Controller"
            box_int.Text = "Network Status"
            name_int_interface.Text = "Interface:"
            box_nic.Text = "Interface Statistics"
            name_nic_bw.Text = "Bandwidth:"
            name_nic_usage.Text = "Usage:"
            name_nic_download.Text = "Download:"
            name_nic_upload.Text = "Upload:"
            str_calc = "Calculating..."
            str_gamp = "Intervals - Traffic"
            str_gtime = "Time"
            str_gsec = "seconds"
            str_gdown = "Download"
            str_gup = "Upload"
            str_gnone = "All graphs are disabled."
            str_gnotr = "No traffic on the selected interface."
            str_gpeak = "Peak"
            name_nic_graph.Text = "Graph visibility:"
            cb_nic_download.Text = "&Download"
            cb_nic_upload.Text = "&Upload"
            name_nic_update.Text = "Update interval:"
            str_rsec = "s"
            tsitem_clear.Text = "Clear graph"
            bt_exit.Text = "E&xit"
            tt_lang = "Language selection"
            tt_int = "Network adapter selection"
            tt_rel = "Reload interface list"
            tt_graph = "Traffic history graph"
            str_etit = "Result..."
            str_etext = "Answer to the Ultimate Question of Life, the Universe, and Everything: 42."
            tt_rate = "seconds averages"
            tt_down = "Enable/disable download graph rendering (Alt + D)"
            tt_up = "Enable/disable upload graph rendering (Alt + U)"
            tt_refr = "Refresh interval selection"
            tt_exit = "Exit (Alt + X)"
            str_host = "Hostname"
            str_upt = "Uptime"
            str_uday = "days"
            str_uhour = "hours"
            str_umin = "minutes"
            str_usec = "seconds"
            str_and = "and"
            str_sidle = "Idle"
            str_sgnow = "Status: Graph done, next is in"
            str_sgrap = "Status: Graph redraw in"
            str_count = "seconds"
            str_qask = "Do you really want to quit?"
            str_qtit = "Exit confirmation"
            tt_upd = "Check for updates..."
            tt_host = "Host Information"
            tt_upt = "System Uptime"
            tt_stat = "Status of the graphing process"
            tt_top = "Always on Top (Green = enabled, Red = disabled)"
            tsitem_visible.Text = "Always on Top"
            tsitem_confirm.Text = "Disable exit confirmation"
            tsitem_exit.Text = "Exit"
        End If

        tsitem_update.Text = tt_upd
        ' Load sets SPNotInstalled, so the "not installed" text is redone here in the new
        ' language, while a service-pack number is left as it is.
        If SPNotInstalled Then
            value_os_sp.Text = str_nosvp
        End If
        sl_host.Text = str_host & ": " & Hostname
        ' The window title uses the version string Load built. The language is first set during
        ' Load, after Version is filled.
        Me.Text = "SINMx86 - " & str_head & ", " & str_ver & " " & Me.Version
        NotifyIcon.Text = "SINMx86 - " & str_head
        LoadToolTip()
    End Sub

#End Region

#Region " Traffic bar checkbox selection "

    Private Sub cb_nic_download_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_nic_download.CheckedChanged
        ' Only the flag changes. The graph shows the change at its next redraw.
        If cb_nic_download.Checked Then
            CheckedDownGraph = True
        Else
            CheckedDownGraph = False
        End If
    End Sub

    Private Sub cb_nic_upload_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_nic_upload.CheckedChanged
        If cb_nic_upload.Checked Then
            CheckedUpGraph = True
        Else
            CheckedUpGraph = False
        End If
    End Sub

#End Region

#Region " Refresh interval combobox selection "

    Private Sub cb_nic_refresh_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_nic_refresh.SelectedIndexChanged
        ' A new interval makes old deltas incomparable, so both reset flags are set and a sample
        ' and graph are drawn at once. The countdown restarts at the full interval, not interval -
        ' 1.
        SelectedRefresh = cb_nic_refresh.SelectedIndex
        TraffReset = True
        GridReset = True
        EventToolTip.SetToolTip(pb_traffgraph, _
            tt_graph & " (" & RefreshInterval(SelectedRefresh).ToString & _
            " " & tt_rate & ")")
        TraffGenCounter = RefreshInterval(SelectedRefresh)
        UpdateTraffArray()
        MakeGraph()
    End Sub

#End Region

#Region " Browser link selection "

    Private Sub link_copyright_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles link_copyright.LinkClicked
        Process.Start(UpdateURL)
    End Sub

#End Region

#Region " BTN | Exit "

    Private Sub bt_exit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_exit.Click
        Me.Close()
    End Sub

#End Region

#Region " EVT | Exit dialog "

    Private Sub MainWindow_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Settings are saved before the exit question, so they are kept even when the user answers
        ' No and the window stays open. Convert.ToInt32 stores True as 1 and False as 0.
        regPath.SetValue _
            ("SelectedLanguage", SelectedLanguage, RegistryValueKind.DWord)
        regPath.SetValue _
            ("SelectedRefreshIndex", SelectedRefresh, RegistryValueKind.DWord)
        regPath.SetValue _
            ("SelectedInterface", SelectedInterface, RegistryValueKind.DWord)
        regPath.SetValue _
            ("GraphVisibleDownload", Convert.ToInt32(CheckedDownGraph), _
            RegistryValueKind.DWord)
        regPath.SetValue _
            ("GraphVisibleUpload", Convert.ToInt32(CheckedUpGraph), _
            RegistryValueKind.DWord)
        regPath.SetValue _
            ("EnableTopMost", Convert.ToInt32(CheckedTopMost), _
            RegistryValueKind.DWord)
        regPath.SetValue _
            ("DisableExitConfirmation", Convert.ToInt32(CheckedNoQuitAsk), _
            RegistryValueKind.DWord)
        If CheckedNoQuitAsk = False Then
            ' TopMost is dropped while the question is shown and then set back to the user's
            ' choice. Answering No sets e.Cancel, which keeps the form open.
            Me.TopMost = False
            e.Cancel = _
                MsgBox(str_qask, MsgBoxStyle.YesNo Or MsgBoxStyle.Question Or _
                MsgBoxStyle.MsgBoxSetForeground, str_qtit) = MsgBoxResult.No
            Me.TopMost = CheckedTopMost
        End If
    End Sub

#End Region

#Region " BTN | Reload interface list "

    Private Sub bt_int_reload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_int_reload.Click
        ' Rebuilds the combo and InterfaceList with the same count-then-fill passes as Load, then
        ' selects the first interface. Setting the index raises the interface handler, which
        ' resets the history.
        cb_interface.Items.Clear()
        objNI = New ManagementObjectSearcher("SELECT * FROM Win32_PerfRawData_Tcpip_NetworkInterface")
        Dim NICount As Integer = 0
        For Each objMgmt In objNI.Get
            NICount += 1
        Next
        Dim NIList(NICount - 1) As String
        Dim NIIndexCount As Integer = 0
        For Each objMgmt In objNI.Get
            InterfaceList(NIIndexCount) = objMgmt("Name")
            NIList(NIIndexCount) = cb_interface.Items.Add _
                (StringNormalize(objMgmt("Name")))
            NIIndexCount += 1
        Next
        SelectedInterface = 0
        cb_interface.SelectedIndex = NIList(SelectedInterface)
    End Sub

#End Region

#Region " TST | Always on Top "

    ''' <summary>
    ''' Also handles the menu item's click. It toggles from the form's current TopMost state and
    ''' keeps the pin image and the menu check in step with it.
    ''' </summary>
    Private Sub sl_top_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sl_top.Click, tsitem_visible.Click
        If Me.TopMost Then
            CheckedTopMost = False
            sl_top.Image = My.Resources.pin_red
        Else
            CheckedTopMost = True
            sl_top.Image = My.Resources.pin_green
        End If
        Me.TopMost = CheckedTopMost
        tsitem_visible.Checked = CheckedTopMost
    End Sub

#End Region

#Region " MNU | Clear graph "

    ''' <summary>
    ''' Only sets the flags. The history and the grid offset are cleared at the next
    ''' UpdateTraffArray and MakeGraph.
    ''' </summary>
    Private Sub tsitem_clear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsitem_clear.Click
        TraffReset = True
        GridReset = True
    End Sub

#End Region

#Region " MNU | Enable exit confirmation toggle "

    Private Sub tsitem_confirm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsitem_confirm.Click
        ' Flips the menu check and the flag together. The new value is written to the registry
        ' when the form closes.
        If tsitem_confirm.Checked Then
            tsitem_confirm.Checked = False
            CheckedNoQuitAsk = False
        Else
            tsitem_confirm.Checked = True
            CheckedNoQuitAsk = True
        End If
    End Sub

#End Region

#Region " MNU | Search for updates "

    Private Sub tsitem_update_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsitem_update.Click
        Process.Start(UpdateURL)
    End Sub

#End Region

#Region " EVT | Notify Icon double click "

    Private Sub NotifyIcon_MouseDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NotifyIcon.MouseDoubleClick
        ' Double-clicking the tray icon switches between minimized and normal.
        If Me.WindowState = FormWindowState.Minimized Then
            Me.WindowState = FormWindowState.Normal
        Else
            Me.WindowState = FormWindowState.Minimized
        End If
    End Sub

#End Region

#Region " MNU | Exit "

    Private Sub tsitem_exit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsitem_exit.Click
        Me.Close()
    End Sub

#End Region

End Class
