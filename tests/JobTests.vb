''' <summary>One test a job of the window, driven as a user drives it.</summary>
Public Class JobTests
    Inherits WindowTest

    <Fact>
    Public Sub StartShowsTheSystemData()
        ' Showing the window runs its Load, so the labels are filled from the files WindowTest
        ' writes without any tick.
        Dim w As MainWindow = Open()
        Assert.Equal("Test Vendor", w.value_base_manuf.Text)
        ' The fixture's product name is Model_X; the label shows it with the underscore gone.
        Assert.Equal("ModelX", w.value_base_model.Text)
        ' The fixture's cpuinfo puts processors 0, 1 and 2 in packages 0, 0 and 1 (cpu \ 2), so
        ' the searcher yields two instances, from processors 0 and 2, hence 2 x.
        Assert.Equal("2 x Test CPU @ 3.00GHz", w.value_cpu_name.Text)
        Assert.Equal("3500 MHz", w.value_cpu_max.Text)
        ' 1300 comes from cpu2's scaling_cur_freq, the later of the two instances; cpu0's file
        ' would give 1200.
        Assert.Equal("1300 MHz", w.value_cpu_clk.Text)
        ' PRETTY_NAME is Test  Linux [1]: the doubled space is collapsed and the brackets become
        ' parentheses.
        Assert.Equal("Test Linux (1)", w.value_os_edit.Text)
        ' The searcher takes this from Environment.Is64BitOperatingSystem, so it holds on a 64-bit
        ' host only.
        Assert.Equal("64-bit", w.value_os_arch.Text)
        ' ServicePackMajorVersion is 0, which the window shows as not installed.
        Assert.Equal("Not installed", w.value_os_sp.Text)
        Assert.Equal("testgpu", w.value_vga.Text)
        Assert.Equal("Hostname: testhost", w.sl_host.Text)
        Assert.Equal("Idle", w.sl_status.Text)
        Assert.Equal("SINMx86 - System Information and Network Monitor, Version 1.0.0 (Build 0)", w.Text)
    End Sub

    <Fact>
    Public Sub LiveValuesEverySecond()
        Dim w As MainWindow = Open()
        ' The current clock is read again on each tick: cpu2's file at 1400000 kHz shows 1400 MHz
        ' after one tick.
        Write("sys/devices/system/cpu/cpu2/cpufreq/scaling_cur_freq", "1400000")
        Tick(w)
        Assert.Equal("1400 MHz", w.value_cpu_clk.Text)
        ' MemTotal 8388608 kB is 8192 MB and MemAvailable 2097152 kB is 2048 MB free, leaving 6144
        ' MB used.
        Assert.Equal("8192 MB (Used: 6144 MB, Free: 2048 MB)", w.value_mem_phy.Text)
        ' Swap is added in: 8388608 + 2097152 = 10485760 kB = 10240 MB in all, and 2097152 +
        ' 1048576 = 3145728 kB = 3072 MB free.
        Assert.Equal("10240 MB (Used: 7168 MB, Free: 3072 MB)", w.value_mem_swap.Text)
        ' proc/uptime holds 90061 s = 86400 + 3600 + 60 + 1; the one tick adds a second, hence 2
        ' seconds.
        Assert.Equal("Uptime: 1 days, 1 hours, 1 minutes and 2 seconds.", w.sl_uptime.Text)
        ' With the default 3 s refresh, one tick leaves 2 of the 3 seconds before the redraw; the
        ' third tick redraws and the countdown starts again at 3.
        Assert.Equal("Status: Graph redraw in 2 seconds...", w.sl_status.Text)
        Tick(w, 2)
        Assert.Equal("Status: Graph done, next is in 3 seconds...", w.sl_status.Text)
        Assert.Equal("Uptime: 1 days, 1 hours, 1 minutes and 4 seconds.", w.sl_uptime.Text)
    End Sub

    <Fact>
    Public Sub InterfaceListAndTrafficFigures()
        Dim w As MainWindow = Open()
        ' The stub lists eth_0 and lo from proc/net/dev; the list shows eth_0 without its
        ' underscore.
        Assert.Equal({"eth0", "lo"}, w.cb_interface.Items.Cast(Of String)())
        Assert.Equal("eth0", w.cb_interface.Text)
        ' eth_0's speed file says 10 Mbit/s, which the stub turns into 10000000 bit/s.
        Assert.Equal("10 Mbps", w.value_nic_bw.Text)
        Assert.Equal("Calculating...", w.value_nic_download.Text)
        ' 307200 bytes in and 153600 out over the 3 s refresh: 102400 B/s = 100 kB/s down and
        ' 51200 B/s = 50 kB/s up.
        Counters(1000 + 307200, 2000 + 153600)
        Tick(w, 3)
        Assert.Equal("100 kB/s", w.value_nic_download.Text)
        Assert.Equal("50 kB/s", w.value_nic_upload.Text)
        ' Both directions count: (102400 + 51200) × 8 = 1228800 bit/s of 10000000 is 12.3 %, shown
        ' as 12.
        Assert.Equal("12 %", w.value_nic_usage.Text)
        ' lo has no speed file, so ReadLine gives Nothing, Val makes it 0, and the bandwidth reads
        ' 0 bps.
        w.cb_interface.SelectedIndex = 1
        Tick(w, 3)
        Assert.Equal("0 bps", w.value_nic_bw.Text)
        ' Three ticks after a change of interface still give no figure; ReloadTheInterfaceList
        ' sees lo's 0 B/s only after six.
        Assert.Equal("Calculating...", w.value_nic_upload.Text)
    End Sub

    <Fact>
    Public Sub TrafficGraph()
        Dim w As MainWindow = Open()
        ' The bitmap is 400 × 200, the area that Shows and Draws scan.
        Assert.Equal(New Size(400, 200), w.pb_traffgraph.Image.Size)
        Assert.True(Shows(w, "No traffic on the selected interface.", Color.Gray, 10, 23))
        Counters(1000 + 307200, 2000 + 153600)
        Tick(w, 3)
        ' The span is 20 refreshes, 20 × 3 s = 60 s here, and the traffic step is 100 kB at a 100
        ' kB/s peak.
        Assert.True(Shows(w, "Intervals - Traffic: 100 kB / Time: 60 seconds", Color.DeepSkyBlue, 10, 8))
        Assert.True(Shows(w, "Upload", Color.Red, 30, 23))
        Assert.True(Shows(w, "Download", Color.Lime, 120, 23))
        Assert.True(Shows(w, "Peak: 100 kB/s", Color.DarkGreen, 290, 8))
        Assert.True(Shows(w, "Peak: 50 kB/s", Color.DarkRed, 290, 23))
        Assert.True(Draws(w, Color.Lime) And Draws(w, Color.Red) And Draws(w, Color.DarkGreen))
        ' Received bytes fall from 308200 to 500, a counter that went back, so the graph marks a
        ' reset.
        Counters(500, 2000 + 153600)
        Tick(w, 3)
        ' The reset falls on the newest refresh and reads #20, matching the 20 refreshes of the
        ' span; one refresh later RuleTests sees #19.
        Assert.True(Shows(w, "RESET #20", Color.DimGray, 210, 23))
    End Sub

    <Fact>
    Public Sub ShowOrHideTheGraphs()
        Dim w As MainWindow = Open()
        Counters(1000 + 307200, 2000 + 153600)
        ' Unchecking hides the download graph at the next redraw: no Lime pixel, and Upload keeps
        ' the first legend place at x 30.
        w.cb_nic_download.Checked = False
        Tick(w, 3)
        Assert.False(Draws(w, Color.Lime))
        Assert.True(Draws(w, Color.Red))
        Assert.True(Shows(w, "Upload", Color.Red, 30, 23))
        Assert.False(Shows(w, "Download", Color.Lime, 120, 23))
        w.cb_nic_upload.Checked = False
        w.cb_nic_download.Checked = True
        Tick(w, 3)
        ' With upload hidden, Download moves into the first legend place, x 30 instead of 120.
        Assert.True(Shows(w, "Download", Color.Lime, 30, 23))
        Assert.False(Draws(w, Color.Red))
        w.cb_nic_download.Checked = False
        Tick(w, 3)
        Assert.True(Shows(w, "All graphs are disabled.", Color.Gray, 10, 23))
    End Sub

    <Fact>
    Public Sub UpdateInterval()
        Dim w As MainWindow = Open()
        Assert.Equal({"1 s", "2 s", "3 s", "4 s", "5 s", "10 s"}, w.cb_nic_refresh.Items.Cast(Of String)())
        Dim before As Image = w.pb_traffgraph.Image
        w.cb_nic_refresh.SelectedIndex = 5
        ' Choosing an interval redraws the graph at once into a new Image, without a tick.
        Assert.NotSame(before, w.pb_traffgraph.Image)
        ' With no traffic the step is 10 B, and the span is 20 × 10 s = 200 s.
        Assert.True(Shows(w, "Intervals - Traffic: 10 B / Time: 200 seconds", Color.DeepSkyBlue, 10, 8))
        w.cb_nic_refresh.SelectedIndex = 0
        Assert.True(Shows(w, "Intervals - Traffic: 10 B / Time: 20 seconds", Color.DeepSkyBlue, 10, 8))
        Assert.Equal("Traffic history graph (1 seconds averages)", w.EventToolTip.GetToolTip(w.pb_traffgraph))
        ' 1024 bytes over the 1 s refresh give 1 kB/s; the next tick's 4072 − 2024 = 2048 bytes
        ' give 2 kB/s.
        Counters(1000 + 1024, 2000)
        Tick(w, 2)
        Assert.Equal("1 kB/s", w.value_nic_download.Text)
        Counters(1000 + 3072, 2000)
        Tick(w)
        Assert.Equal("2 kB/s", w.value_nic_download.Text)
    End Sub

    <Fact>
    Public Sub ReloadTheInterfaceList()
        Dim w As MainWindow = Open()
        w.cb_interface.SelectedIndex = 1
        ' lo's counters never move, so its first figure, after two 3 s refreshes, is 0 B/s.
        Tick(w, 6)
        Assert.Equal("0 B/s", w.value_nic_download.Text)
        ' The extra line adds wlan_1, also shown without its underscore, and sets eth_0 back to
        ' 1000 and 2000.
        Counters(1000, 2000, vbLf & "wlan_1: 7 1 0 0 0 0 0 0 9 1 0 0 0 0 0 0")
        w.bt_int_reload.PerformClick()
        Assert.Equal({"eth0", "lo", "wlan1"}, w.cb_interface.Items.Cast(Of String)())
        ' After the reload the selection is eth0 again, though lo was chosen before.
        Assert.Equal("eth0", w.cb_interface.Text)
        Tick(w, 3)
        Assert.Equal("Calculating...", w.value_nic_download.Text)
    End Sub

    <Fact>
    Public Sub ClearTheGraph()
        Dim w As MainWindow = Open()
        Counters(1000 + 307200, 2000 + 153600)
        Tick(w, 3)
        Assert.True(Draws(w, Color.Lime))
        ' Clearing drops the history: though 307200 more bytes arrive, the next refresh gives no
        ' rate and the graph shows the no-traffic notice.
        w.tsitem_clear.PerformClick()
        Counters(1000 + 614400, 2000 + 307200)
        Tick(w, 3)
        Assert.Equal("Calculating...", w.value_nic_download.Text)
        Assert.True(Shows(w, "No traffic on the selected interface.", Color.Gray, 10, 23))
    End Sub

    <Fact>
    Public Sub Language()
        Dim w As MainWindow = Open()
        ' Index 1 is Hungarian; the tray icon's text carries no version.
        w.cb_lang.SelectedIndex = 1
        Assert.Equal("SINMx86 - Rendszerinformációk és hálózatfigyelés, Verziószám 1.0.0 (Build 0)", w.Text)
        Assert.Equal("SINMx86 - Rendszerinformációk és hálózatfigyelés", w.NotifyIcon.Text)
        Assert.Equal("Gyártó:", w.name_base_manuf.Text)
        Assert.Equal("Nincs telepítve", w.value_os_sp.Text)
        Assert.Equal("&Kilépés", w.bt_exit.Text)
        Assert.Equal("Kilépési megerősítés kikapcsolása", w.tsitem_confirm.Text)
        Assert.Equal("Frissítések keresése...", w.tsitem_update.Text)
        Assert.Equal("Kilépés (Alt + K)", w.EventToolTip.GetToolTip(w.bt_exit))
        Assert.Equal("Hosztnév: testhost", w.sl_host.Text)
        ' Status and uptime texts take the language at the next tick.
        Tick(w)
        Assert.Equal("Állapot: Grafikon újrarajzolása 2 másodperc múlva...", w.sl_status.Text)
        Assert.Equal("Futási idő: 1 nap, 1 óra, 1 perc és 2 másodperc.", w.sl_uptime.Text)
        w.cb_lang.SelectedIndex = 0
        Assert.Equal("Manufacturer:", w.name_base_manuf.Text)
        Assert.Equal("Exit (Alt + X)", w.EventToolTip.GetToolTip(w.bt_exit))
    End Sub

    <Fact>
    Public Sub AlwaysOnTop()
        Dim w As MainWindow = Open()
        Assert.False(w.TopMost)
        ' sl_top and tsitem_visible drive one setting: either click turns TopMost and the menu
        ' check on or off together.
        w.sl_top.PerformClick()
        Assert.True(w.TopMost And w.tsitem_visible.Checked)
        w.tsitem_visible.PerformClick()
        Assert.False(w.TopMost Or w.tsitem_visible.Checked)
    End Sub

    <Fact>
    Public Sub ExitWithOrWithoutConfirmation()
        Dim w As MainWindow = Open()
        ' Answer is armed before the click because PerformClick waits while the box is open; its
        ' timer clicks No, so the window stays.
        Dim asked As List(Of String) = Answer("No")
        w.bt_exit.PerformClick()
        Assert.Equal({"Exit confirmation"}, asked)
        Assert.False(w.IsDisposed)
        asked = Answer("Yes")
        w.tsitem_exit.PerformClick()
        Assert.Equal({"Exit confirmation"}, asked)
        Assert.True(w.IsDisposed)
        w = Open()
        ' Checking tsitem_confirm turns the question off, so Close asks nothing and the list stays
        ' empty.
        w.tsitem_confirm.PerformClick()
        Assert.True(w.tsitem_confirm.Checked)
        asked = Answer("No")
        w.Close()
        Assert.Empty(asked)
        Assert.True(w.IsDisposed)
    End Sub

    <Fact>
    Public Sub SettingsKeptBetweenRuns()
        Dim w As MainWindow = Open()
        w.cb_lang.SelectedIndex = 1
        w.cb_nic_refresh.SelectedIndex = 4
        w.cb_interface.SelectedIndex = 1
        w.cb_nic_upload.Checked = False
        w.sl_top.PerformClick()
        w.tsitem_confirm.PerformClick()
        w.Close()
        Dim key As Microsoft.Win32.RegistryKey = w.regPath
        ' Expected: 1 for Hungarian, 4 for the fifth interval, 1 for lo, then 1 or 0 for each
        ' check box and menu check.
        Assert.Equal({1, 4, 1, 1, 0, 1, 1}, {"SelectedLanguage", "SelectedRefreshIndex", "SelectedInterface", "GraphVisibleDownload", _
            "GraphVisibleUpload", "EnableTopMost", "DisableExitConfirmation"}.Select(Function(n) CInt(key.GetValue(n))))
        w = Open()
        Assert.Equal("Gyártó:", w.name_base_manuf.Text)
        ' Index 4 is the 5 s interval, shown in Hungarian as 5 mp.
        Assert.Equal("5 mp", w.cb_nic_refresh.Text)
        Assert.Equal("lo", w.cb_interface.Text)
        Assert.True(w.cb_nic_download.Checked And Not w.cb_nic_upload.Checked)
        Assert.True(w.TopMost And w.tsitem_visible.Checked And w.tsitem_confirm.Checked)
    End Sub

    <Fact>
    Public Sub TrayIcon()
        Dim w As MainWindow = Open()
        ' NotifyIcon offers no public way to raise its mouse events, so raise calls its protected
        ' handlers by reflection with a two-click event.
        Dim raise = Sub(name As String, button As MouseButtons) GetType(NotifyIcon).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance) _
            .Invoke(w.NotifyIcon, {New MouseEventArgs(button, 2, 0, 0, 0)})
        ' The window manager carries out the change; the window shows it once it has.
        Dim settle = Function(state As FormWindowState)
                         ' Waits at most 50 × 50 ms, 2.5 s, pumping messages between checks, and
                         ' returns whatever state the window then has.
                         For i As Integer = 1 To 50
                             Application.DoEvents()
                             If w.WindowState = state Then Exit For
                             Threading.Thread.Sleep(50)
                         Next
                         Return w.WindowState
                     End Function
        raise("OnMouseDoubleClick", MouseButtons.Left)
        Assert.Equal(FormWindowState.Minimized, settle(FormWindowState.Minimized))
        raise("OnMouseDoubleClick", MouseButtons.Left)
        Assert.Equal(FormWindowState.Normal, settle(FormWindowState.Normal))
        raise("OnMouseUp", MouseButtons.Right)
        Assert.True(w.NotifyMenu.Visible)
        Assert.Equal({"Always on Top", "Disable exit confirmation", "Check for updates...", "", "Exit"}, w.NotifyMenu.Items.Cast(Of ToolStripItem)().Select(Function(i) i.Text))
    End Sub
End Class
