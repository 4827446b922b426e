''' <summary>The rules that the jobs rest on: conversions, traffic arithmetic, graph marks and setting fallbacks.</summary>
Public Class RuleTests
    Inherits WindowTest

    <Fact>
    Public Sub StringNormalize_TidiesNamesForDisplay()
        Dim w As MainWindow = Open()
        ' Spaces collapse, [R] becomes (R), the underscore becomes a slash and the text from " - "
        ' on is dropped.
        Assert.Equal("Intel (R) PRO/100 VE", Run(w, "StringNormalize", "  Intel   [R] PRO_100 VE - Packet Scheduler Miniport"))
        Assert.Equal("Intel PRO/Wireless 2200BG", Run(w, "StringNormalize", "Intel PRO_Wireless 2200BG"))
        Assert.Equal("Intel PRO/1000", Run(w, "StringNormalize", "Intel PRO_1000"))
        Assert.Equal("Realtek/RTL8139 Family", Run(w, "StringNormalize", "Realtek_RTL8139 Family"))
        Assert.Equal("Atheros/100 Adapter", Run(w, "StringNormalize", "Atheros_AR Adapter"))
        ' Here the underscores vanish instead of becoming slashes.
        Assert.Equal("LocalAreaConnection", Run(w, "StringNormalize", "Local_Area_Connection"))
    End Sub

    <Fact>
    Public Sub Conversions_ScaleBytesBitsTimesAndUptime()
        Dim w As MainWindow = Open()
        ' The result is value, unit step and a third element: 1536 / 1024 = 1.5 in step 1.
        Assert.Equal(New Double() {1.5, 1, 0}, Run(w, "DynByteConv", 1536.0, 2))
        Assert.Equal(New Double() {1023, 0, 0}, Run(w, "DynByteConv", 1023.0, 2))
        ' 1048575 / 1024 = 1023.999 rounds at 2 places to 1024, so it moves on to 1.0 in step 2.
        Assert.Equal(New Double() {1.0, 2, 0}, Run(w, "DynByteConv", 1048575.0, 2))
        Assert.Equal(New Double() {-5, 0, 0}, Run(w, "DynByteConv", -5.0, 2))
        ' Bits scale by 1000: 100000000 / 1000² = 100 in step 2.
        Assert.Equal(New Double() {100, 2, 0}, Run(w, "DynBitConv", 100000000.0, 2))
        Assert.Equal(New Double() {999, 0, 0}, Run(w, "DynBitConv", 999.0, 2))
        ' 8589934592 / 1024² = 8192, kept in M rather than moved to G.
        Assert.Equal("8192 M", Run(w, "StatByteConv", 8589934592.0, 2))
        Assert.Equal("2 k", Run(w, "StatByteConv", 1600.0, 1))
        ' The fraction and the +060 offset are dropped; the digits give the date and time as they
        ' stand.
        Assert.Equal(New DateTime(2026, 12, 16, 3, 15, 7), Run(w, "DateTimeConv", "20261216031507.123456+060"))
        Run(w, "SetUptime", 90061, 0)
        Assert.Equal("Uptime: 1 days, 1 hours, 1 minutes and 1 seconds.", w.sl_uptime.Text)
        ' 86399 and 1 give exactly one day, yet UptimeSeconds keeps 90061 from the first call.
        Run(w, "SetUptime", 86399, 1)
        Assert.Equal("Uptime: 1 days, 0 hours, 0 minutes and 0 seconds.", w.sl_uptime.Text)
        Assert.Equal(90061, w.UptimeSeconds)
    End Sub

    <Fact>
    Public Sub UpdateTraffArray_CounterThatWentBackAndUsageCap()
        Dim w As MainWindow = Open()
        ' 6144000 bytes in 3 s is 2048000 B/s = 1.95 MB/s; sent falls from 2000 to 500, so upload
        ' gets no figure.
        Counters(1000 + 6144000, 500)
        Tick(w, 3)
        Assert.Equal("1.95 MB/s", w.value_nic_download.Text)
        Assert.Equal("Calculating...", w.value_nic_upload.Text)
        ' 2048000 × 8 = 16384000 bit/s exceeds eth_0's 10000000, and usage stops at 100 %.
        Assert.Equal("100 %", w.value_nic_usage.Text)
        w.cb_interface.SelectedIndex = 1
        Tick(w, 3)
        Write("proc/net/dev", "h" & vbLf & "h" & vbLf & "  eth_0: 1 0 0 0 0 0 0 0 1 0 0 0 0 0 0 0" & vbLf & "    lo: 503 5 0 0 0 0 0 0 500 5 0 0 0 0 0 0")
        Tick(w, 3)
        ' lo received 3 more bytes in 3 s, 1 B/s; on lo's zero bandwidth this reads 100 %.
        Assert.Equal("1 B/s", w.value_nic_download.Text)
        Assert.Equal("0 B/s", w.value_nic_upload.Text)
        Assert.Equal("100 %", w.value_nic_usage.Text)
    End Sub

    <Fact>
    Public Sub MakeGraph_ResetMarkCountsFromTheOldestVisibleBar()
        Dim w As MainWindow = Open()
        Counters(1000 + 307200, 2000 + 153600)
        Tick(w, 3)
        ' Received falls back to 500 at the second refresh; one refresh later the mark reads #19.
        Counters(500, 2000 + 307200)
        Tick(w, 3)
        Counters(500 + 3072, 2000 + 460800)
        Tick(w, 3)
        Assert.True(Shows(w, "RESET #19", Color.DimGray, 210, 23))
        w.cb_nic_download.Checked = False
        ' The reset mark goes with the hidden download graph, and the upload peak takes the upper
        ' line at y 8.
        Run(w, "MakeGraph")
        Assert.False(Shows(w, "RESET #19", Color.DimGray, 210, 23))
        Assert.True(Shows(w, "Peak: 50 kB/s", Color.DarkRed, 290, 8))
    End Sub

    <Fact>
    Public Sub MainWindow_Load_FallsBackForMissingOrOutOfRangeSettings()
        Dim w As MainWindow = Open()
        ' With the key cleared, the defaults apply: English, 3 s, both graphs, no TopMost,
        ' confirmation on.
        Assert.Equal("English (EN)", w.cb_lang.Text)
        Assert.Equal("3 s", w.cb_nic_refresh.Text)
        Assert.True(w.cb_nic_download.Checked And w.cb_nic_upload.Checked)
        Assert.False(w.TopMost Or w.tsitem_confirm.Checked)
        ' CheckedNoQuitAsk skips the exit question, so Close returns without a box.
        w.CheckedNoQuitAsk = True
        w.Close()
        Dim key As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\\SINMx86")
        For Each setting In {("SelectedLanguage", 5), ("SelectedRefreshIndex", 9), ("SelectedInterface", 7), ("GraphVisibleDownload", 0), _
                ("GraphVisibleUpload", 3), ("EnableTopMost", 2), ("DisableExitConfirmation", 2)}
            key.SetValue(setting.Item1, setting.Item2, Microsoft.Win32.RegistryValueKind.DWord)
        Next
        ' Language 5 falls back to English, refresh 9 to 3 s, interface 7 to eth0; of the flags, 0
        ' turns download off, 3 leaves upload on, 2 turns TopMost on, and 2 leaves confirmation
        ' on.
        w = Open()
        Assert.Equal("English (EN)", w.cb_lang.Text)
        Assert.Equal("3 s", w.cb_nic_refresh.Text)
        Assert.Equal("eth0", w.cb_interface.Text)
        Assert.True(Not w.cb_nic_download.Checked And w.cb_nic_upload.Checked)
        Assert.True(w.TopMost And w.tsitem_visible.Checked)
        Assert.False(w.tsitem_confirm.Checked)
    End Sub
End Class
