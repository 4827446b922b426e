''' <summary>One test a job of the window, driven as a user drives it.</summary>
Public Class JobTests
    Inherits WindowTest

    <Fact>
    Public Sub J1_StartShowsTheSystemData()
        Dim w As MainWindow = Open()
        Assert.Equal("Test Vendor", w.value_base_manuf.Text)
        Assert.Equal("ModelX", w.value_base_model.Text)
        Assert.Equal("2 x Test CPU @ 3.00GHz", w.value_cpu_name.Text)
        Assert.Equal("3500 MHz", w.value_cpu_max.Text)
        Assert.Equal("1300 MHz", w.value_cpu_clk.Text)
        Assert.Equal("Test Linux (1)", w.value_os_edit.Text)
        Assert.Equal("64-bit", w.value_os_arch.Text)
        Assert.Equal("Not installed", w.value_os_sp.Text)
        Assert.Equal("testgpu", w.value_vga.Text)
        Assert.Equal("Hostname: testhost", w.sl_host.Text)
        Assert.Equal("Idle", w.sl_status.Text)
        Assert.Equal("SINMx86 - System Information and Network Monitor, Version 1.0.0 (Build 0)", w.Text)
    End Sub
End Class
