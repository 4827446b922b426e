<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MainWindow
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainWindow))
        Me.box_base = New System.Windows.Forms.GroupBox()
        Me.value_base_model = New System.Windows.Forms.Label()
        Me.value_base_manuf = New System.Windows.Forms.Label()
        Me.name_base_model = New System.Windows.Forms.Label()
        Me.name_base_manuf = New System.Windows.Forms.Label()
        Me.box_os = New System.Windows.Forms.GroupBox()
        Me.name_os_arch = New System.Windows.Forms.Label()
        Me.value_os_sp = New System.Windows.Forms.Label()
        Me.name_os_sp = New System.Windows.Forms.Label()
        Me.value_os_arch = New System.Windows.Forms.Label()
        Me.value_os_edit = New System.Windows.Forms.Label()
        Me.name_os_edit = New System.Windows.Forms.Label()
        Me.box_cpu = New System.Windows.Forms.GroupBox()
        Me.value_cpu_max = New System.Windows.Forms.Label()
        Me.name_cpu_max = New System.Windows.Forms.Label()
        Me.value_cpu_clk = New System.Windows.Forms.Label()
        Me.value_cpu_name = New System.Windows.Forms.Label()
        Me.name_cpu_clk = New System.Windows.Forms.Label()
        Me.name_cpu_name = New System.Windows.Forms.Label()
        Me.box_mem = New System.Windows.Forms.GroupBox()
        Me.value_mem_swap = New System.Windows.Forms.Label()
        Me.value_mem_phy = New System.Windows.Forms.Label()
        Me.name_mem_swap = New System.Windows.Forms.Label()
        Me.name_mem_phy = New System.Windows.Forms.Label()
        Me.box_vga = New System.Windows.Forms.GroupBox()
        Me.value_vga = New System.Windows.Forms.Label()
        Me.bt_exit = New System.Windows.Forms.Button()
        Me.box_int = New System.Windows.Forms.GroupBox()
        Me.bt_int_reload = New System.Windows.Forms.Button()
        Me.cb_interface = New System.Windows.Forms.ComboBox()
        Me.name_int_interface = New System.Windows.Forms.Label()
        Me.name_nic_bw = New System.Windows.Forms.Label()
        Me.value_nic_bw = New System.Windows.Forms.Label()
        Me.name_nic_download = New System.Windows.Forms.Label()
        Me.value_nic_download = New System.Windows.Forms.Label()
        Me.value_nic_upload = New System.Windows.Forms.Label()
        Me.name_nic_upload = New System.Windows.Forms.Label()
        Me.box_nic = New System.Windows.Forms.GroupBox()
        Me.cb_nic_refresh = New System.Windows.Forms.ComboBox()
        Me.name_nic_update = New System.Windows.Forms.Label()
        Me.name_nic_graph = New System.Windows.Forms.Label()
        Me.cb_nic_upload = New System.Windows.Forms.CheckBox()
        Me.cb_nic_download = New System.Windows.Forms.CheckBox()
        Me.value_nic_usage = New System.Windows.Forms.Label()
        Me.name_nic_usage = New System.Windows.Forms.Label()
        Me.pb_traffgraph = New System.Windows.Forms.PictureBox()
        Me.GraphMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsitem_clear = New System.Windows.Forms.ToolStripMenuItem()
        Me.EventTimer = New System.Windows.Forms.Timer(Me.components)
        Me.cb_lang = New System.Windows.Forms.ComboBox()
        Me.name_lang = New System.Windows.Forms.Label()
        Me.EventToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.link_copyright = New System.Windows.Forms.LinkLabel()
        Me.MainStatusStrip = New System.Windows.Forms.StatusStrip()
        Me.sl_host = New System.Windows.Forms.ToolStripStatusLabel()
        Me.sl_uptime = New System.Windows.Forms.ToolStripStatusLabel()
        Me.sl_status = New System.Windows.Forms.ToolStripStatusLabel()
        Me.sl_top = New System.Windows.Forms.ToolStripStatusLabel()
        Me.NotifyIcon = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.NotifyMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsitem_visible = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsitem_confirm = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsitem_update = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsitem_separator = New System.Windows.Forms.ToolStripSeparator()
        Me.tsitem_exit = New System.Windows.Forms.ToolStripMenuItem()
        Me.box_base.SuspendLayout()
        Me.box_os.SuspendLayout()
        Me.box_cpu.SuspendLayout()
        Me.box_mem.SuspendLayout()
        Me.box_vga.SuspendLayout()
        Me.box_int.SuspendLayout()
        Me.box_nic.SuspendLayout()
        CType(Me.pb_traffgraph, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GraphMenu.SuspendLayout()
        Me.MainStatusStrip.SuspendLayout()
        Me.NotifyMenu.SuspendLayout()
        Me.SuspendLayout()
        '
        'box_base
        '
        Me.box_base.Controls.Add(Me.value_base_model)
        Me.box_base.Controls.Add(Me.value_base_manuf)
        Me.box_base.Controls.Add(Me.name_base_model)
        Me.box_base.Controls.Add(Me.name_base_manuf)
        Me.box_base.ForeColor = System.Drawing.SystemColors.Highlight
        Me.box_base.Location = New System.Drawing.Point(12, 12)
        Me.box_base.Name = "box_base"
        Me.box_base.Size = New System.Drawing.Size(438, 76)
        Me.box_base.TabIndex = 1
        Me.box_base.TabStop = False
        Me.box_base.Text = "System Base Information"
        '
        'value_base_model
        '
        Me.value_base_model.ForeColor = System.Drawing.SystemColors.ControlText
        Me.value_base_model.Location = New System.Drawing.Point(127, 48)
        Me.value_base_model.Name = "value_base_model"
        Me.value_base_model.Size = New System.Drawing.Size(294, 13)
        Me.value_base_model.TabIndex = 3
        Me.value_base_model.Text = "Not filled by O.E.M."
        '
        'value_base_manuf
        '
        Me.value_base_manuf.ForeColor = System.Drawing.SystemColors.ControlText
        Me.value_base_manuf.Location = New System.Drawing.Point(127, 25)
        Me.value_base_manuf.Name = "value_base_manuf"
        Me.value_base_manuf.Size = New System.Drawing.Size(294, 13)
        Me.value_base_manuf.TabIndex = 2
        Me.value_base_manuf.Text = "Not filled by O.E.M."
        '
        'name_base_model
        '
        Me.name_base_model.AutoSize = True
        Me.name_base_model.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.name_base_model.ForeColor = System.Drawing.SystemColors.ControlText
        Me.name_base_model.Location = New System.Drawing.Point(15, 48)
        Me.name_base_model.Name = "name_base_model"
        Me.name_base_model.Size = New System.Drawing.Size(45, 13)
        Me.name_base_model.TabIndex = 1
        Me.name_base_model.Text = "Model:"
        '
        'name_base_manuf
        '
        Me.name_base_manuf.AutoSize = True
        Me.name_base_manuf.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.name_base_manuf.ForeColor = System.Drawing.SystemColors.ControlText
        Me.name_base_manuf.Location = New System.Drawing.Point(15, 25)
        Me.name_base_manuf.Name = "name_base_manuf"
        Me.name_base_manuf.Size = New System.Drawing.Size(86, 13)
        Me.name_base_manuf.TabIndex = 0
        Me.name_base_manuf.Text = "Manufacturer:"
        '
        'box_os
        '
        Me.box_os.Controls.Add(Me.name_os_arch)
        Me.box_os.Controls.Add(Me.value_os_sp)
        Me.box_os.Controls.Add(Me.name_os_sp)
        Me.box_os.Controls.Add(Me.value_os_arch)
        Me.box_os.Controls.Add(Me.value_os_edit)
        Me.box_os.Controls.Add(Me.name_os_edit)
        Me.box_os.ForeColor = System.Drawing.SystemColors.Highlight
        Me.box_os.Location = New System.Drawing.Point(12, 258)
        Me.box_os.Name = "box_os"
        Me.box_os.Size = New System.Drawing.Size(438, 76)
        Me.box_os.TabIndex = 4
        Me.box_os.TabStop = False
        Me.box_os.Text = "Operating System Information"
        '
        'name_os_arch
        '
        Me.name_os_arch.AutoSize = True
        Me.name_os_arch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.name_os_arch.ForeColor = System.Drawing.SystemColors.ControlText
        Me.name_os_arch.Location = New System.Drawing.Point(218, 48)
        Me.name_os_arch.Name = "name_os_arch"
        Me.name_os_arch.Size = New System.Drawing.Size(80, 13)
        Me.name_os_arch.TabIndex = 1
        Me.name_os_arch.Text = "Architecture:"
        '
        'value_os_sp
        '
        Me.value_os_sp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.value_os_sp.Location = New System.Drawing.Point(127, 48)
        Me.value_os_sp.Name = "value_os_sp"
        Me.value_os_sp.Size = New System.Drawing.Size(85, 13)
        Me.value_os_sp.TabIndex = 5
        Me.value_os_sp.Text = "Not installed"
        '
        'name_os_sp
        '
        Me.name_os_sp.AutoSize = True
        Me.name_os_sp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.name_os_sp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.name_os_sp.Location = New System.Drawing.Point(15, 48)
        Me.name_os_sp.Name = "name_os_sp"
        Me.name_os_sp.Size = New System.Drawing.Size(87, 13)
        Me.name_os_sp.TabIndex = 4
        Me.name_os_sp.Text = "Service Pack:"
        '
        'value_os_arch
        '
        Me.value_os_arch.ForeColor = System.Drawing.SystemColors.ControlText
        Me.value_os_arch.Location = New System.Drawing.Point(331, 48)
        Me.value_os_arch.Name = "value_os_arch"
        Me.value_os_arch.Size = New System.Drawing.Size(90, 13)
        Me.value_os_arch.TabIndex = 3
        Me.value_os_arch.Text = "Unknown"
        '
        'value_os_edit
        '
        Me.value_os_edit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.value_os_edit.Location = New System.Drawing.Point(127, 25)
        Me.value_os_edit.Name = "value_os_edit"
        Me.value_os_edit.Size = New System.Drawing.Size(294, 13)
        Me.value_os_edit.TabIndex = 2
        Me.value_os_edit.Text = "Unknown"
        '
        'name_os_edit
        '
        Me.name_os_edit.AutoSize = True
        Me.name_os_edit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.name_os_edit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.name_os_edit.Location = New System.Drawing.Point(15, 25)
        Me.name_os_edit.Name = "name_os_edit"
        Me.name_os_edit.Size = New System.Drawing.Size(91, 13)
        Me.name_os_edit.TabIndex = 0
        Me.name_os_edit.Text = "Product Name:"
        '
        'box_cpu
        '
        Me.box_cpu.Controls.Add(Me.value_cpu_max)
        Me.box_cpu.Controls.Add(Me.name_cpu_max)
        Me.box_cpu.Controls.Add(Me.value_cpu_clk)
        Me.box_cpu.Controls.Add(Me.value_cpu_name)
        Me.box_cpu.Controls.Add(Me.name_cpu_clk)
        Me.box_cpu.Controls.Add(Me.name_cpu_name)
        Me.box_cpu.ForeColor = System.Drawing.SystemColors.Highlight
        Me.box_cpu.Location = New System.Drawing.Point(12, 94)
        Me.box_cpu.Name = "box_cpu"
        Me.box_cpu.Size = New System.Drawing.Size(438, 76)
        Me.box_cpu.TabIndex = 5
        Me.box_cpu.TabStop = False
        Me.box_cpu.Text = "Processor Information"
        '
        'value_cpu_max
        '
        Me.value_cpu_max.ForeColor = System.Drawing.SystemColors.ControlText
        Me.value_cpu_max.Location = New System.Drawing.Point(127, 48)
        Me.value_cpu_max.Name = "value_cpu_max"
        Me.value_cpu_max.Size = New System.Drawing.Size(85, 13)
        Me.value_cpu_max.TabIndex = 5
        Me.value_cpu_max.Text = "0 MHz"
        '
        'name_cpu_max
        '
        Me.name_cpu_max.AutoSize = True
        Me.name_cpu_max.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.name_cpu_max.ForeColor = System.Drawing.SystemColors.ControlText
        Me.name_cpu_max.Location = New System.Drawing.Point(15, 48)
        Me.name_cpu_max.Name = "name_cpu_max"
        Me.name_cpu_max.Size = New System.Drawing.Size(98, 13)
        Me.name_cpu_max.TabIndex = 4
        Me.name_cpu_max.Text = "Maximum Clock:"
        '
        'value_cpu_clk
        '
        Me.value_cpu_clk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.value_cpu_clk.Location = New System.Drawing.Point(331, 48)
        Me.value_cpu_clk.Name = "value_cpu_clk"
        Me.value_cpu_clk.Size = New System.Drawing.Size(90, 13)
        Me.value_cpu_clk.TabIndex = 3
        Me.value_cpu_clk.Text = "0 MHz"
        '
        'value_cpu_name
        '
        Me.value_cpu_name.ForeColor = System.Drawing.SystemColors.ControlText
        Me.value_cpu_name.Location = New System.Drawing.Point(127, 25)
        Me.value_cpu_name.Name = "value_cpu_name"
        Me.value_cpu_name.Size = New System.Drawing.Size(294, 13)
        Me.value_cpu_name.TabIndex = 2
        Me.value_cpu_name.Text = "Unknown"
        '
        'name_cpu_clk
        '
        Me.name_cpu_clk.AutoSize = True
        Me.name_cpu_clk.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.name_cpu_clk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.name_cpu_clk.Location = New System.Drawing.Point(218, 48)
        Me.name_cpu_clk.Name = "name_cpu_clk"
        Me.name_cpu_clk.Size = New System.Drawing.Size(88, 13)
        Me.name_cpu_clk.TabIndex = 1
        Me.name_cpu_clk.Text = "Current Clock:"
        '
        'name_cpu_name
        '
        Me.name_cpu_name.AutoSize = True
        Me.name_cpu_name.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.name_cpu_name.ForeColor = System.Drawing.SystemColors.ControlText
        Me.name_cpu_name.Location = New System.Drawing.Point(15, 25)
        Me.name_cpu_name.Name = "name_cpu_name"
        Me.name_cpu_name.Size = New System.Drawing.Size(91, 13)
        Me.name_cpu_name.TabIndex = 0
        Me.name_cpu_name.Text = "Product Name:"
        '
        'box_mem
        '
        Me.box_mem.Controls.Add(Me.value_mem_swap)
        Me.box_mem.Controls.Add(Me.value_mem_phy)
        Me.box_mem.Controls.Add(Me.name_mem_swap)
        Me.box_mem.Controls.Add(Me.name_mem_phy)
        Me.box_mem.ForeColor = System.Drawing.SystemColors.Highlight
        Me.box_mem.Location = New System.Drawing.Point(12, 176)
        Me.box_mem.Name = "box_mem"
        Me.box_mem.Size = New System.Drawing.Size(438, 76)
        Me.box_mem.TabIndex = 6
        Me.box_mem.TabStop = False
        Me.box_mem.Text = "Memory Information"
        '
        'value_mem_swap
        '
        Me.value_mem_swap.ForeColor = System.Drawing.SystemColors.ControlText
        Me.value_mem_swap.Location = New System.Drawing.Point(127, 48)
        Me.value_mem_swap.Name = "value_mem_swap"
        Me.value_mem_swap.Size = New System.Drawing.Size(294, 13)
        Me.value_mem_swap.TabIndex = 3
        Me.value_mem_swap.Text = "0 MB"
        '
        'value_mem_phy
        '
        Me.value_mem_phy.ForeColor = System.Drawing.SystemColors.ControlText
        Me.value_mem_phy.Location = New System.Drawing.Point(127, 25)
        Me.value_mem_phy.Name = "value_mem_phy"
        Me.value_mem_phy.Size = New System.Drawing.Size(294, 13)
        Me.value_mem_phy.TabIndex = 2
        Me.value_mem_phy.Text = "0 MB"
        '
        'name_mem_swap
        '
        Me.name_mem_swap.AutoSize = True
        Me.name_mem_swap.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.name_mem_swap.ForeColor = System.Drawing.SystemColors.ControlText
        Me.name_mem_swap.Location = New System.Drawing.Point(15, 48)
        Me.name_mem_swap.Name = "name_mem_swap"
        Me.name_mem_swap.Size = New System.Drawing.Size(94, 13)
        Me.name_mem_swap.TabIndex = 1
        Me.name_mem_swap.Text = "Virtual Memory:"
        '
        'name_mem_phy
        '
        Me.name_mem_phy.AutoSize = True
        Me.name_mem_phy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.name_mem_phy.ForeColor = System.Drawing.SystemColors.ControlText
        Me.name_mem_phy.Location = New System.Drawing.Point(15, 25)
        Me.name_mem_phy.Name = "name_mem_phy"
        Me.name_mem_phy.Size = New System.Drawing.Size(105, 13)
        Me.name_mem_phy.TabIndex = 0
        Me.name_mem_phy.Text = "Physical Memory:"
        '
        'box_vga
        '
        Me.box_vga.Controls.Add(Me.value_vga)
        Me.box_vga.ForeColor = System.Drawing.SystemColors.Highlight
        Me.box_vga.Location = New System.Drawing.Point(12, 340)
        Me.box_vga.Name = "box_vga"
        Me.box_vga.Size = New System.Drawing.Size(438, 53)
        Me.box_vga.TabIndex = 7
        Me.box_vga.TabStop = False
        Me.box_vga.Text = "Primary Display Controller"
        '
        'value_vga
        '
        Me.value_vga.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.value_vga.ForeColor = System.Drawing.SystemColors.ControlText
        Me.value_vga.Location = New System.Drawing.Point(15, 23)
        Me.value_vga.Name = "value_vga"
        Me.value_vga.Size = New System.Drawing.Size(405, 13)
        Me.value_vga.TabIndex = 0
        Me.value_vga.Text = "Unknown or device driver software was not successfully installed."
        '
        'bt_exit
        '
        Me.bt_exit.Location = New System.Drawing.Point(817, 403)
        Me.bt_exit.Name = "bt_exit"
        Me.bt_exit.Size = New System.Drawing.Size(75, 23)
        Me.bt_exit.TabIndex = 8
        Me.bt_exit.Text = "E&xit"
        Me.bt_exit.UseVisualStyleBackColor = True
        '
        'box_int
        '
        Me.box_int.Controls.Add(Me.bt_int_reload)
        Me.box_int.Controls.Add(Me.cb_interface)
        Me.box_int.Controls.Add(Me.name_int_interface)
        Me.box_int.ForeColor = System.Drawing.SystemColors.Highlight
        Me.box_int.Location = New System.Drawing.Point(457, 12)
        Me.box_int.Name = "box_int"
        Me.box_int.Size = New System.Drawing.Size(435, 58)
        Me.box_int.TabIndex = 10
        Me.box_int.TabStop = False
        Me.box_int.Text = "Network Status"
        '
        'bt_int_reload
        '
        Me.bt_int_reload.ForeColor = System.Drawing.SystemColors.ControlText
        Me.bt_int_reload.Image = Global.SINMx86.My.Resources.Resources.refresh
        Me.bt_int_reload.Location = New System.Drawing.Point(393, 20)
        Me.bt_int_reload.Name = "bt_int_reload"
        Me.bt_int_reload.Size = New System.Drawing.Size(23, 23)
        Me.bt_int_reload.TabIndex = 11
        Me.bt_int_reload.UseVisualStyleBackColor = True
        '
        'cb_interface
        '
        Me.cb_interface.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_interface.FormattingEnabled = True
        Me.cb_interface.Location = New System.Drawing.Point(84, 21)
        Me.cb_interface.Name = "cb_interface"
        Me.cb_interface.Size = New System.Drawing.Size(303, 21)
        Me.cb_interface.TabIndex = 10
        '
        'name_int_interface
        '
        Me.name_int_interface.AutoSize = True
        Me.name_int_interface.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.name_int_interface.ForeColor = System.Drawing.SystemColors.ControlText
        Me.name_int_interface.Location = New System.Drawing.Point(16, 25)
        Me.name_int_interface.Name = "name_int_interface"
        Me.name_int_interface.Size = New System.Drawing.Size(62, 13)
        Me.name_int_interface.TabIndex = 0
        Me.name_int_interface.Text = "Interface:"
        '
        'name_nic_bw
        '
        Me.name_nic_bw.AutoSize = True
        Me.name_nic_bw.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.name_nic_bw.ForeColor = System.Drawing.SystemColors.ControlText
        Me.name_nic_bw.Location = New System.Drawing.Point(16, 25)
        Me.name_nic_bw.Name = "name_nic_bw"
        Me.name_nic_bw.Size = New System.Drawing.Size(70, 13)
        Me.name_nic_bw.TabIndex = 11
        Me.name_nic_bw.Text = "Bandwidth:"
        '
        'value_nic_bw
        '
        Me.value_nic_bw.AutoSize = True
        Me.value_nic_bw.ForeColor = System.Drawing.SystemColors.ControlText
        Me.value_nic_bw.Location = New System.Drawing.Point(127, 25)
        Me.value_nic_bw.Name = "value_nic_bw"
        Me.value_nic_bw.Size = New System.Drawing.Size(53, 13)
        Me.value_nic_bw.TabIndex = 12
        Me.value_nic_bw.Text = "Unknown"
        '
        'name_nic_download
        '
        Me.name_nic_download.AutoSize = True
        Me.name_nic_download.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.name_nic_download.ForeColor = System.Drawing.SystemColors.ControlText
        Me.name_nic_download.Location = New System.Drawing.Point(16, 48)
        Me.name_nic_download.Name = "name_nic_download"
        Me.name_nic_download.Size = New System.Drawing.Size(67, 13)
        Me.name_nic_download.TabIndex = 13
        Me.name_nic_download.Text = "Download:"
        '
        'value_nic_download
        '
        Me.value_nic_download.AutoSize = True
        Me.value_nic_download.ForeColor = System.Drawing.SystemColors.ControlText
        Me.value_nic_download.Location = New System.Drawing.Point(127, 48)
        Me.value_nic_download.Name = "value_nic_download"
        Me.value_nic_download.Size = New System.Drawing.Size(33, 13)
        Me.value_nic_download.TabIndex = 15
        Me.value_nic_download.Text = "0 B/s"
        '
        'value_nic_upload
        '
        Me.value_nic_upload.AutoSize = True
        Me.value_nic_upload.ForeColor = System.Drawing.SystemColors.ControlText
        Me.value_nic_upload.Location = New System.Drawing.Point(330, 48)
        Me.value_nic_upload.Name = "value_nic_upload"
        Me.value_nic_upload.Size = New System.Drawing.Size(33, 13)
        Me.value_nic_upload.TabIndex = 17
        Me.value_nic_upload.Text = "0 B/s"
        '
        'name_nic_upload
        '
        Me.name_nic_upload.AutoSize = True
        Me.name_nic_upload.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.name_nic_upload.ForeColor = System.Drawing.SystemColors.ControlText
        Me.name_nic_upload.Location = New System.Drawing.Point(219, 48)
        Me.name_nic_upload.Name = "name_nic_upload"
        Me.name_nic_upload.Size = New System.Drawing.Size(51, 13)
        Me.name_nic_upload.TabIndex = 16
        Me.name_nic_upload.Text = "Upload:"
        '
        'box_nic
        '
        Me.box_nic.Controls.Add(Me.cb_nic_refresh)
        Me.box_nic.Controls.Add(Me.name_nic_update)
        Me.box_nic.Controls.Add(Me.name_nic_graph)
        Me.box_nic.Controls.Add(Me.cb_nic_upload)
        Me.box_nic.Controls.Add(Me.cb_nic_download)
        Me.box_nic.Controls.Add(Me.value_nic_usage)
        Me.box_nic.Controls.Add(Me.name_nic_usage)
        Me.box_nic.Controls.Add(Me.pb_traffgraph)
        Me.box_nic.Controls.Add(Me.name_nic_download)
        Me.box_nic.Controls.Add(Me.value_nic_upload)
        Me.box_nic.Controls.Add(Me.name_nic_bw)
        Me.box_nic.Controls.Add(Me.value_nic_bw)
        Me.box_nic.Controls.Add(Me.name_nic_upload)
        Me.box_nic.Controls.Add(Me.value_nic_download)
        Me.box_nic.ForeColor = System.Drawing.SystemColors.Highlight
        Me.box_nic.Location = New System.Drawing.Point(457, 76)
        Me.box_nic.Name = "box_nic"
        Me.box_nic.Size = New System.Drawing.Size(435, 317)
        Me.box_nic.TabIndex = 11
        Me.box_nic.TabStop = False
        Me.box_nic.Text = "Interface Statistics"
        '
        'cb_nic_refresh
        '
        Me.cb_nic_refresh.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_nic_refresh.FormattingEnabled = True
        Me.cb_nic_refresh.Location = New System.Drawing.Point(366, 283)
        Me.cb_nic_refresh.Name = "cb_nic_refresh"
        Me.cb_nic_refresh.Size = New System.Drawing.Size(50, 21)
        Me.cb_nic_refresh.TabIndex = 11
        '
        'name_nic_update
        '
        Me.name_nic_update.AutoSize = True
        Me.name_nic_update.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.name_nic_update.ForeColor = System.Drawing.SystemColors.ControlText
        Me.name_nic_update.Location = New System.Drawing.Point(262, 287)
        Me.name_nic_update.Name = "name_nic_update"
        Me.name_nic_update.Size = New System.Drawing.Size(98, 13)
        Me.name_nic_update.TabIndex = 24
        Me.name_nic_update.Text = "Update interval:"
        '
        'name_nic_graph
        '
        Me.name_nic_graph.AutoSize = True
        Me.name_nic_graph.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.name_nic_graph.ForeColor = System.Drawing.SystemColors.ControlText
        Me.name_nic_graph.Location = New System.Drawing.Point(16, 287)
        Me.name_nic_graph.Name = "name_nic_graph"
        Me.name_nic_graph.Size = New System.Drawing.Size(94, 13)
        Me.name_nic_graph.TabIndex = 23
        Me.name_nic_graph.Text = "Graph visibility:"
        '
        'cb_nic_upload
        '
        Me.cb_nic_upload.AutoSize = True
        Me.cb_nic_upload.ForeColor = System.Drawing.Color.Red
        Me.cb_nic_upload.Location = New System.Drawing.Point(196, 286)
        Me.cb_nic_upload.Name = "cb_nic_upload"
        Me.cb_nic_upload.Size = New System.Drawing.Size(60, 17)
        Me.cb_nic_upload.TabIndex = 22
        Me.cb_nic_upload.Text = "Upload"
        Me.cb_nic_upload.UseVisualStyleBackColor = True
        '
        'cb_nic_download
        '
        Me.cb_nic_download.AutoSize = True
        Me.cb_nic_download.ForeColor = System.Drawing.Color.Green
        Me.cb_nic_download.Location = New System.Drawing.Point(116, 286)
        Me.cb_nic_download.Name = "cb_nic_download"
        Me.cb_nic_download.Size = New System.Drawing.Size(74, 17)
        Me.cb_nic_download.TabIndex = 21
        Me.cb_nic_download.Text = "Download"
        Me.cb_nic_download.UseVisualStyleBackColor = True
        '
        'value_nic_usage
        '
        Me.value_nic_usage.AutoSize = True
        Me.value_nic_usage.ForeColor = System.Drawing.SystemColors.ControlText
        Me.value_nic_usage.Location = New System.Drawing.Point(330, 25)
        Me.value_nic_usage.Name = "value_nic_usage"
        Me.value_nic_usage.Size = New System.Drawing.Size(53, 13)
        Me.value_nic_usage.TabIndex = 20
        Me.value_nic_usage.Text = "Unknown"
        '
        'name_nic_usage
        '
        Me.name_nic_usage.AutoSize = True
        Me.name_nic_usage.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.name_nic_usage.ForeColor = System.Drawing.SystemColors.ControlText
        Me.name_nic_usage.Location = New System.Drawing.Point(219, 25)
        Me.name_nic_usage.Name = "name_nic_usage"
        Me.name_nic_usage.Size = New System.Drawing.Size(47, 13)
        Me.name_nic_usage.TabIndex = 19
        Me.name_nic_usage.Text = "Usage:"
        '
        'pb_traffgraph
        '
        Me.pb_traffgraph.BackColor = System.Drawing.Color.Gray
        Me.pb_traffgraph.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pb_traffgraph.ContextMenuStrip = Me.GraphMenu
        Me.pb_traffgraph.Location = New System.Drawing.Point(18, 74)
        Me.pb_traffgraph.Name = "pb_traffgraph"
        Me.pb_traffgraph.Size = New System.Drawing.Size(400, 200)
        Me.pb_traffgraph.TabIndex = 18
        Me.pb_traffgraph.TabStop = False
        '
        'GraphMenu
        '
        Me.GraphMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsitem_clear})
        Me.GraphMenu.Name = "GraphMenu"
        Me.GraphMenu.Size = New System.Drawing.Size(136, 26)
        '
        'tsitem_clear
        '
        Me.tsitem_clear.Name = "tsitem_clear"
        Me.tsitem_clear.Size = New System.Drawing.Size(135, 22)
        Me.tsitem_clear.Text = "Clear graph"
        '
        'EventTimer
        '
        Me.EventTimer.Enabled = True
        Me.EventTimer.Interval = 1000
        '
        'cb_lang
        '
        Me.cb_lang.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_lang.FormattingEnabled = True
        Me.cb_lang.Location = New System.Drawing.Point(82, 404)
        Me.cb_lang.Name = "cb_lang"
        Me.cb_lang.Size = New System.Drawing.Size(92, 21)
        Me.cb_lang.TabIndex = 16
        '
        'name_lang
        '
        Me.name_lang.AutoSize = True
        Me.name_lang.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.name_lang.Location = New System.Drawing.Point(9, 408)
        Me.name_lang.Name = "name_lang"
        Me.name_lang.Size = New System.Drawing.Size(67, 13)
        Me.name_lang.TabIndex = 1
        Me.name_lang.Text = "Language:"
        '
        'EventToolTip
        '
        Me.EventToolTip.AutomaticDelay = 1000
        '
        'link_copyright
        '
        Me.link_copyright.AutoSize = True
        Me.link_copyright.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.link_copyright.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.link_copyright.LinkColor = System.Drawing.SystemColors.Highlight
        Me.link_copyright.Location = New System.Drawing.Point(336, 408)
        Me.link_copyright.Name = "link_copyright"
        Me.link_copyright.Size = New System.Drawing.Size(236, 13)
        Me.link_copyright.TabIndex = 17
        Me.link_copyright.TabStop = True
        Me.link_copyright.Text = "Copyright (C) 2014 lanteno(.hu) Software Solutions"
        '
        'MainStatusStrip
        '
        Me.MainStatusStrip.AllowDrop = True
        Me.MainStatusStrip.AutoSize = False
        Me.MainStatusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.sl_host, Me.sl_uptime, Me.sl_status, Me.sl_top})
        Me.MainStatusStrip.Location = New System.Drawing.Point(0, 435)
        Me.MainStatusStrip.Name = "MainStatusStrip"
        Me.MainStatusStrip.ShowItemToolTips = True
        Me.MainStatusStrip.Size = New System.Drawing.Size(904, 22)
        Me.MainStatusStrip.SizingGrip = False
        Me.MainStatusStrip.TabIndex = 18
        Me.MainStatusStrip.Text = "StatusStrip"
        '
        'sl_host
        '
        Me.sl_host.AutoSize = False
        Me.sl_host.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.sl_host.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me.sl_host.Image = Global.SINMx86.My.Resources.Resources.computer
        Me.sl_host.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.sl_host.Margin = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.sl_host.Name = "sl_host"
        Me.sl_host.Size = New System.Drawing.Size(220, 19)
        Me.sl_host.Text = "Hostname: Unknown"
        Me.sl_host.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'sl_uptime
        '
        Me.sl_uptime.AutoSize = False
        Me.sl_uptime.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.sl_uptime.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me.sl_uptime.Image = Global.SINMx86.My.Resources.Resources.uptime
        Me.sl_uptime.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.sl_uptime.Margin = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.sl_uptime.Name = "sl_uptime"
        Me.sl_uptime.Size = New System.Drawing.Size(330, 19)
        Me.sl_uptime.Text = "Uptime: Unknown"
        Me.sl_uptime.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'sl_status
        '
        Me.sl_status.AutoSize = False
        Me.sl_status.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.sl_status.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me.sl_status.Image = Global.SINMx86.My.Resources.Resources.check
        Me.sl_status.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.sl_status.Margin = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.sl_status.Name = "sl_status"
        Me.sl_status.Size = New System.Drawing.Size(333, 19)
        Me.sl_status.Text = "Status: Graph creation failed."
        Me.sl_status.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'sl_top
        '
        Me.sl_top.AutoSize = False
        Me.sl_top.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.sl_top.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me.sl_top.Image = Global.SINMx86.My.Resources.Resources.pin_red
        Me.sl_top.Margin = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.sl_top.Name = "sl_top"
        Me.sl_top.Size = New System.Drawing.Size(19, 19)
        Me.sl_top.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NotifyIcon
        '
        Me.NotifyIcon.ContextMenuStrip = Me.NotifyMenu
        Me.NotifyIcon.Icon = CType(resources.GetObject("NotifyIcon.Icon"), System.Drawing.Icon)
        Me.NotifyIcon.Text = "SINMx86"
        Me.NotifyIcon.Visible = True
        '
        'NotifyMenu
        '
        Me.NotifyMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsitem_visible, Me.tsitem_confirm, Me.tsitem_update, Me.tsitem_separator, Me.tsitem_exit})
        Me.NotifyMenu.Name = "NotifyMenu"
        Me.NotifyMenu.Size = New System.Drawing.Size(203, 98)
        Me.NotifyMenu.Text = "SINMx86"
        '
        'tsitem_visible
        '
        Me.tsitem_visible.Name = "tsitem_visible"
        Me.tsitem_visible.Size = New System.Drawing.Size(202, 22)
        Me.tsitem_visible.Text = "Always on Top"
        '
        'tsitem_confirm
        '
        Me.tsitem_confirm.Name = "tsitem_confirm"
        Me.tsitem_confirm.Size = New System.Drawing.Size(202, 22)
        Me.tsitem_confirm.Text = "Enable exit confirmation"
        '
        'tsitem_update
        '
        Me.tsitem_update.Name = "tsitem_update"
        Me.tsitem_update.Size = New System.Drawing.Size(202, 22)
        Me.tsitem_update.Text = "Search for updates..."
        '
        'tsitem_separator
        '
        Me.tsitem_separator.Name = "tsitem_separator"
        Me.tsitem_separator.Size = New System.Drawing.Size(199, 6)
        '
        'tsitem_exit
        '
        Me.tsitem_exit.Name = "tsitem_exit"
        Me.tsitem_exit.Size = New System.Drawing.Size(202, 22)
        Me.tsitem_exit.Text = "Exit"
        '
        'MainWindow
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(904, 457)
        Me.Controls.Add(Me.MainStatusStrip)
        Me.Controls.Add(Me.link_copyright)
        Me.Controls.Add(Me.name_lang)
        Me.Controls.Add(Me.cb_lang)
        Me.Controls.Add(Me.box_nic)
        Me.Controls.Add(Me.box_int)
        Me.Controls.Add(Me.bt_exit)
        Me.Controls.Add(Me.box_vga)
        Me.Controls.Add(Me.box_mem)
        Me.Controls.Add(Me.box_cpu)
        Me.Controls.Add(Me.box_os)
        Me.Controls.Add(Me.box_base)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "MainWindow"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "SINMx86 - System Information and Network Monitor"
        Me.box_base.ResumeLayout(False)
        Me.box_base.PerformLayout()
        Me.box_os.ResumeLayout(False)
        Me.box_os.PerformLayout()
        Me.box_cpu.ResumeLayout(False)
        Me.box_cpu.PerformLayout()
        Me.box_mem.ResumeLayout(False)
        Me.box_mem.PerformLayout()
        Me.box_vga.ResumeLayout(False)
        Me.box_int.ResumeLayout(False)
        Me.box_int.PerformLayout()
        Me.box_nic.ResumeLayout(False)
        Me.box_nic.PerformLayout()
        CType(Me.pb_traffgraph, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GraphMenu.ResumeLayout(False)
        Me.MainStatusStrip.ResumeLayout(False)
        Me.MainStatusStrip.PerformLayout()
        Me.NotifyMenu.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents box_base As System.Windows.Forms.GroupBox
    Friend WithEvents box_os As System.Windows.Forms.GroupBox
    Friend WithEvents value_os_arch As System.Windows.Forms.Label
    Friend WithEvents value_os_edit As System.Windows.Forms.Label
    Friend WithEvents name_os_arch As System.Windows.Forms.Label
    Friend WithEvents name_os_edit As System.Windows.Forms.Label
    Friend WithEvents box_cpu As System.Windows.Forms.GroupBox
    Friend WithEvents value_cpu_clk As System.Windows.Forms.Label
    Friend WithEvents value_cpu_name As System.Windows.Forms.Label
    Friend WithEvents name_cpu_clk As System.Windows.Forms.Label
    Friend WithEvents name_cpu_name As System.Windows.Forms.Label
    Friend WithEvents box_mem As System.Windows.Forms.GroupBox
    Friend WithEvents value_mem_swap As System.Windows.Forms.Label
    Friend WithEvents value_mem_phy As System.Windows.Forms.Label
    Friend WithEvents name_mem_swap As System.Windows.Forms.Label
    Friend WithEvents name_mem_phy As System.Windows.Forms.Label
    Friend WithEvents box_vga As System.Windows.Forms.GroupBox
    Friend WithEvents value_vga As System.Windows.Forms.Label
    Friend WithEvents bt_exit As System.Windows.Forms.Button
    Friend WithEvents box_int As System.Windows.Forms.GroupBox
    Friend WithEvents name_int_interface As System.Windows.Forms.Label
    Friend WithEvents cb_interface As System.Windows.Forms.ComboBox
    Friend WithEvents name_nic_bw As System.Windows.Forms.Label
    Friend WithEvents name_nic_download As System.Windows.Forms.Label
    Friend WithEvents value_nic_bw As System.Windows.Forms.Label
    Friend WithEvents value_nic_download As System.Windows.Forms.Label
    Friend WithEvents value_nic_upload As System.Windows.Forms.Label
    Friend WithEvents name_nic_upload As System.Windows.Forms.Label
    Friend WithEvents box_nic As System.Windows.Forms.GroupBox
    Public WithEvents EventTimer As System.Windows.Forms.Timer
    Friend WithEvents name_nic_usage As System.Windows.Forms.Label
    Friend WithEvents value_nic_usage As System.Windows.Forms.Label
    Friend WithEvents cb_lang As System.Windows.Forms.ComboBox
    Friend WithEvents name_lang As System.Windows.Forms.Label
    Friend WithEvents name_nic_update As System.Windows.Forms.Label
    Friend WithEvents name_nic_graph As System.Windows.Forms.Label
    Friend WithEvents cb_nic_upload As System.Windows.Forms.CheckBox
    Friend WithEvents cb_nic_download As System.Windows.Forms.CheckBox
    Friend WithEvents EventToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents link_copyright As System.Windows.Forms.LinkLabel
    Friend WithEvents cb_nic_refresh As System.Windows.Forms.ComboBox
    Friend WithEvents pb_traffgraph As System.Windows.Forms.PictureBox
    Friend WithEvents value_base_model As System.Windows.Forms.Label
    Friend WithEvents value_base_manuf As System.Windows.Forms.Label
    Friend WithEvents name_base_model As System.Windows.Forms.Label
    Friend WithEvents name_base_manuf As System.Windows.Forms.Label
    Friend WithEvents MainStatusStrip As System.Windows.Forms.StatusStrip
    Friend WithEvents sl_uptime As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents sl_host As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents bt_int_reload As System.Windows.Forms.Button
    Friend WithEvents sl_status As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents sl_top As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents GraphMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsitem_clear As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NotifyIcon As System.Windows.Forms.NotifyIcon
    Friend WithEvents NotifyMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsitem_visible As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsitem_confirm As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsitem_separator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsitem_update As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents value_os_sp As System.Windows.Forms.Label
    Friend WithEvents name_os_sp As System.Windows.Forms.Label
    Friend WithEvents value_cpu_max As System.Windows.Forms.Label
    Friend WithEvents name_cpu_max As System.Windows.Forms.Label
    Friend WithEvents tsitem_exit As System.Windows.Forms.ToolStripMenuItem

End Class
