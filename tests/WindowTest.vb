''' <summary>
''' Base of the tests: lays out the WMI stand-in's input (proc, sys and etc files) in a folder of
''' its own, clears the program's registry key, and opens MainWindow as My.Application does.
''' </summary>
<Collection("MainWindow")>
Public MustInherit Class WindowTest
    Implements IDisposable

    Protected ReadOnly Root As String = Path.Combine(Path.GetTempPath(), "sinmx86-" & Guid.NewGuid().ToString("N"))
    Private ReadOnly Windows As New List(Of MainWindow)

    Protected Sub New()
        ' The key's path as MainWindow writes it: Mono keeps one open key a path text.
        Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree("Software\\SINMx86", False)
        Environment.SetEnvironmentVariable("SINMX86_WMI_ROOT", Root)
        Write("etc/os-release", "NAME=Test" & vbLf & "PRETTY_NAME=""Test  Linux [1]""")
        Write("proc/sys/kernel/osrelease", "6.1.0-test")
        Write("proc/sys/kernel/hostname", "testhost")
        Write("proc/uptime", "90061.00 12.00")
        Write("proc/meminfo", "MemTotal: 8388608 kB" & vbLf & "MemFree: 1048576 kB" & vbLf & "MemAvailable: 2097152 kB" & vbLf & _
            "SwapTotal: 2097152 kB" & vbLf & "SwapFree: 1048576 kB")
        Write("sys/class/dmi/id/sys_vendor", "Test Vendor")
        Write("sys/class/dmi/id/product_name", "Model_X")
        Dim cpus As String = ""
        For Each cpu As Integer In {0, 1, 2}
            cpus &= "processor" & vbTab & ": " & cpu & vbLf & "model name" & vbTab & ": Test CPU @ 3.00GHz" & vbLf & _
                "cpu MHz" & vbTab & vbTab & ": 2999.998" & vbLf & "physical id" & vbTab & ": " & cpu \ 2 & vbLf & vbLf
        Next
        Write("proc/cpuinfo", cpus)
        Write("sys/devices/system/cpu/cpu0/cpufreq/cpuinfo_max_freq", "3500000")
        Write("sys/devices/system/cpu/cpu0/cpufreq/scaling_cur_freq", "1200000")
        Write("sys/devices/system/cpu/cpu2/cpufreq/cpuinfo_max_freq", "3500000")
        Write("sys/devices/system/cpu/cpu2/cpufreq/scaling_cur_freq", "1300000")
        Write("sys/class/net/eth_0/speed", "10")
        Write("sys/class/drm/card0/device/uevent", "DRIVER=testgpu" & vbLf & "PCI_ID=1234:5678")
        Counters(1000, 2000)
    End Sub

    Protected Sub Write(ByVal name As String, ByVal text As String)
        Dim file As String = Path.Combine(Root, name)
        Directory.CreateDirectory(Path.GetDirectoryName(file))
        System.IO.File.WriteAllText(file, text & vbLf)
    End Sub

    ''' <summary>/proc/net/dev with eth_0 (10 Mbit/s) at the given byte counters, and lo.</summary>
    Protected Sub Counters(ByVal received As Long, ByVal sent As Long, Optional ByVal more As String = "")
        Write("proc/net/dev", "Inter-|   Receive |  Transmit" & vbLf & " face |bytes packets|bytes packets" & vbLf & _
            "  eth_0: " & received & " 10 0 0 0 0 0 0 " & sent & " 20 0 0 0 0 0 0" & vbLf & _
            "    lo:    500 5 0 0 0 0 0 0    500 5 0 0 0 0 0 0" & more)
    End Sub

    ''' <summary>Creates and shows MainWindow, so that MainWindow_Load runs.</summary>
    Protected Function Open() As MainWindow
        Dim w As New MainWindow
        Windows.Add(w)
        w.Show()
        Return w
    End Function

    ''' <summary>One tick of the window's one-second timer.</summary>
    Protected Shared Sub Tick(ByVal w As MainWindow, Optional ByVal count As Integer = 1)
        For i As Integer = 1 To count
            GetType(Timer).GetMethod("OnTick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(w.EventTimer, {EventArgs.Empty})
        Next
    End Sub

    ''' <summary>Calls one of MainWindow's private functions.</summary>
    Protected Shared Function Run(ByVal w As MainWindow, ByVal name As String, ParamArray args() As Object) As Object
        Return GetType(MainWindow).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(w, args)
    End Function

    ''' <summary>Whether the graph shows the text at (x, y) in the color that MakeGraph draws it in.</summary>
    Protected Shared Function Shows(ByVal w As MainWindow, ByVal text As String, ByVal color As Color, ByVal x As Integer, ByVal y As Integer) As Boolean
        Dim graph As Bitmap = w.pb_traffgraph.Image
        Using expected As New Bitmap(400, 200, Imaging.PixelFormat.Format24bppRgb), g As Graphics = Graphics.FromImage(expected), font As New Font("Arial", 8), brush As New SolidBrush(color)
            g.DrawString(text, font, brush, x, y)
            Dim size As SizeF = g.MeasureString(text, font)
            For px As Integer = x To Math.Min(399, x + CInt(size.Width))
                For py As Integer = y To y + CInt(size.Height) - 4
                    If graph.GetPixel(px, py) <> expected.GetPixel(px, py) Then Return False
                Next
            Next
        End Using
        Return True
    End Function

    ''' <summary>Whether any pixel of the graph has the color.</summary>
    Protected Shared Function Draws(ByVal w As MainWindow, ByVal color As Color) As Boolean
        Dim graph As Bitmap = w.pb_traffgraph.Image
        For px As Integer = 0 To 399
            For py As Integer = 0 To 199
                If graph.GetPixel(px, py).ToArgb() = color.ToArgb() Then Return True
            Next
        Next
        Return False
    End Function

    ''' <summary>Clicks the button of the next message box that reads button; the list gets its caption.</summary>
    Protected Shared Function Answer(ByVal button As String) As List(Of String)
        Dim shown As New List(Of String)
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               Dim b As Button = Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Modal) _
                                   .SelectMany(Function(f) f.Controls.OfType(Of Button)()).FirstOrDefault(Function(c) c.Text = button)
                               If b Is Nothing Then Return
                               t.Dispose()
                               shown.Add(b.FindForm().Text)
                               b.PerformClick()
                           End Sub
        t.Start()
        Return shown
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each w As MainWindow In Windows.Where(Function(x) Not x.IsDisposed)
            w.CheckedNoQuitAsk = True
            w.Close()
        Next
        Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree("Software\\SINMx86", False)
        Directory.Delete(Root, True)
    End Sub
End Class
