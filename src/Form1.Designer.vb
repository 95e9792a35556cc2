<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.HashBox = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ShareBox = New System.Windows.Forms.ToolStripStatusLabel()
        Me.DailyPayout = New System.Windows.Forms.ToolStripStatusLabel()
        Me.WalletBalance = New System.Windows.Forms.ToolStripStatusLabel()
        Me.StartButton = New System.Windows.Forms.Button()
        Me.CPUEnabled = New System.Windows.Forms.RadioButton()
        Me.Address = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.CPUDisabled = New System.Windows.Forms.RadioButton()
        Me.ThreadsCPU = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.OpenCL = New System.Windows.Forms.RadioButton()
        Me.CUDA = New System.Windows.Forms.RadioButton()
        Me.GPUDisabled = New System.Windows.Forms.RadioButton()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.LocationBox = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Port = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.WorkerName = New System.Windows.Forms.TextBox()
        Me.ConsoleButton = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.ThreadsGPU = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Device5 = New System.Windows.Forms.CheckBox()
        Me.Device4 = New System.Windows.Forms.CheckBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Device3 = New System.Windows.Forms.CheckBox()
        Me.Device2 = New System.Windows.Forms.CheckBox()
        Me.Device1 = New System.Windows.Forms.CheckBox()
        Me.Device0 = New System.Windows.Forms.CheckBox()
        Me.WalletBalanceTimer = New System.Windows.Forms.Timer(Me.components)
        Me.TimeLabel = New System.Windows.Forms.Label()
        Me.OneSecondTimer = New System.Windows.Forms.Timer(Me.components)
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ShowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StartStopToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.SettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StartWithWindowsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AutostartMiningToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SettingsButton = New System.Windows.Forms.Button()
        Me.BindingSource1 = New System.Windows.Forms.BindingSource(Me.components)
        Me.SettingsContextB = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.StartWithWindowsToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.AutostartMiningToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.RestartMinerOn0SolToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TenSecondTimer = New System.Windows.Forms.Timer(Me.components)
        Me.StatusStrip1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        CType(Me.BindingSource1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SettingsContextB.SuspendLayout()
        Me.SuspendLayout()
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HashBox, Me.ShareBox, Me.DailyPayout, Me.WalletBalance})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 149)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(450, 22)
        Me.StatusStrip1.SizingGrip = False
        Me.StatusStrip1.TabIndex = 0
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'HashBox
        '
        Me.HashBox.AutoSize = False
        Me.HashBox.Margin = New System.Windows.Forms.Padding(2, 3, 0, 2)
        Me.HashBox.Name = "HashBox"
        Me.HashBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HashBox.Size = New System.Drawing.Size(120, 17)
        Me.HashBox.Text = "0 Sols/s"
        Me.HashBox.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ShareBox
        '
        Me.ShareBox.AutoSize = False
        Me.ShareBox.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ShareBox.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ShareBox.Name = "ShareBox"
        Me.ShareBox.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.ShareBox.Size = New System.Drawing.Size(93, 17)
        Me.ShareBox.Spring = True
        Me.ShareBox.Text = "Shares: 0"
        Me.ShareBox.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DailyPayout
        '
        Me.DailyPayout.AutoSize = False
        Me.DailyPayout.AutoToolTip = True
        Me.DailyPayout.Name = "DailyPayout"
        Me.DailyPayout.Size = New System.Drawing.Size(110, 17)
        Me.DailyPayout.Text = "Daily: ± 0.00MNX"
        Me.DailyPayout.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.DailyPayout.ToolTipText = """Estimated daily payout. First payout after approx 6 hours. (>0.1MNX)"
        '
        'WalletBalance
        '
        Me.WalletBalance.AutoSize = False
        Me.WalletBalance.Name = "WalletBalance"
        Me.WalletBalance.Size = New System.Drawing.Size(110, 17)
        Me.WalletBalance.Text = "Wallet: 0.000MNX"
        Me.WalletBalance.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'StartButton
        '
        Me.StartButton.BackColor = System.Drawing.Color.LimeGreen
        Me.StartButton.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StartButton.Location = New System.Drawing.Point(352, 7)
        Me.StartButton.Name = "StartButton"
        Me.StartButton.Size = New System.Drawing.Size(90, 72)
        Me.StartButton.TabIndex = 12
        Me.StartButton.Text = "Start Mining"
        Me.StartButton.UseVisualStyleBackColor = False
        '
        'CPUEnabled
        '
        Me.CPUEnabled.AutoSize = True
        Me.CPUEnabled.Location = New System.Drawing.Point(3, 3)
        Me.CPUEnabled.Name = "CPUEnabled"
        Me.CPUEnabled.Size = New System.Drawing.Size(64, 17)
        Me.CPUEnabled.TabIndex = 5
        Me.CPUEnabled.TabStop = True
        Me.CPUEnabled.Text = "Enabled"
        Me.CPUEnabled.UseVisualStyleBackColor = True
        '
        'Address
        '
        Me.Address.Location = New System.Drawing.Point(108, 31)
        Me.Address.Name = "Address"
        Me.Address.Size = New System.Drawing.Size(238, 20)
        Me.Address.TabIndex = 3
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 34)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(96, 13)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Minexcoin Address"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(39, 85)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(63, 13)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "CPU Mining"
        '
        'CPUDisabled
        '
        Me.CPUDisabled.AutoSize = True
        Me.CPUDisabled.Location = New System.Drawing.Point(73, 2)
        Me.CPUDisabled.Name = "CPUDisabled"
        Me.CPUDisabled.Size = New System.Drawing.Size(66, 17)
        Me.CPUDisabled.TabIndex = 6
        Me.CPUDisabled.TabStop = True
        Me.CPUDisabled.Text = "Disabled"
        Me.CPUDisabled.UseVisualStyleBackColor = True
        '
        'ThreadsCPU
        '
        Me.ThreadsCPU.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ThreadsCPU.FormattingEnabled = True
        Me.ThreadsCPU.Items.AddRange(New Object() {"Use Optimum", "Use All Threads"})
        Me.ThreadsCPU.Location = New System.Drawing.Point(241, 80)
        Me.ThreadsCPU.Name = "ThreadsCPU"
        Me.ThreadsCPU.Size = New System.Drawing.Size(105, 21)
        Me.ThreadsCPU.TabIndex = 7
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(38, 118)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(64, 13)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "GPU Mining"
        '
        'OpenCL
        '
        Me.OpenCL.AutoSize = True
        Me.OpenCL.Location = New System.Drawing.Point(3, 3)
        Me.OpenCL.Name = "OpenCL"
        Me.OpenCL.Size = New System.Drawing.Size(64, 17)
        Me.OpenCL.TabIndex = 8
        Me.OpenCL.TabStop = True
        Me.OpenCL.Text = "OpenCL"
        Me.OpenCL.UseVisualStyleBackColor = True
        '
        'CUDA
        '
        Me.CUDA.AutoSize = True
        Me.CUDA.Location = New System.Drawing.Point(73, 3)
        Me.CUDA.Name = "CUDA"
        Me.CUDA.Size = New System.Drawing.Size(55, 17)
        Me.CUDA.TabIndex = 9
        Me.CUDA.TabStop = True
        Me.CUDA.Text = "CUDA"
        Me.CUDA.UseVisualStyleBackColor = True
        '
        'GPUDisabled
        '
        Me.GPUDisabled.AutoSize = True
        Me.GPUDisabled.Location = New System.Drawing.Point(137, 3)
        Me.GPUDisabled.Name = "GPUDisabled"
        Me.GPUDisabled.Size = New System.Drawing.Size(66, 17)
        Me.GPUDisabled.TabIndex = 10
        Me.GPUDisabled.TabStop = True
        Me.GPUDisabled.Text = "Disabled"
        Me.GPUDisabled.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(64, 12)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(38, 13)
        Me.Label4.TabIndex = 14
        Me.Label4.Text = "Server"
        '
        'LocationBox
        '
        Me.LocationBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.LocationBox.FormattingEnabled = True
        Me.LocationBox.Items.AddRange(New Object() {"Select Server", "asia.pool.example", "eu.pool.example"})
        Me.LocationBox.Location = New System.Drawing.Point(107, 7)
        Me.LocationBox.Name = "LocationBox"
        Me.LocationBox.Size = New System.Drawing.Size(136, 21)
        Me.LocationBox.TabIndex = 1
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(249, 12)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(32, 13)
        Me.Label5.TabIndex = 16
        Me.Label5.Text = "Port: "
        '
        'Port
        '
        Me.Port.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Port.FormattingEnabled = True
        Me.Port.Items.AddRange(New Object() {"9999", "3333"})
        Me.Port.Location = New System.Drawing.Point(278, 7)
        Me.Port.Name = "Port"
        Me.Port.Size = New System.Drawing.Size(68, 21)
        Me.Port.TabIndex = 2
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(29, 57)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(73, 13)
        Me.Label6.TabIndex = 18
        Me.Label6.Text = "Worker Name"
        '
        'WorkerName
        '
        Me.WorkerName.Location = New System.Drawing.Point(108, 54)
        Me.WorkerName.Name = "WorkerName"
        Me.WorkerName.Size = New System.Drawing.Size(238, 20)
        Me.WorkerName.TabIndex = 4
        '
        'ConsoleButton
        '
        Me.ConsoleButton.Location = New System.Drawing.Point(352, 79)
        Me.ConsoleButton.Name = "ConsoleButton"
        Me.ConsoleButton.Size = New System.Drawing.Size(90, 23)
        Me.ConsoleButton.TabIndex = 11
        Me.ConsoleButton.Text = "Open Console"
        Me.ConsoleButton.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.CPUEnabled)
        Me.Panel1.Controls.Add(Me.CPUDisabled)
        Me.Panel1.Location = New System.Drawing.Point(104, 80)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(136, 21)
        Me.Panel1.TabIndex = 0
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.ThreadsGPU)
        Me.Panel2.Controls.Add(Me.Label8)
        Me.Panel2.Controls.Add(Me.Device5)
        Me.Panel2.Controls.Add(Me.Device4)
        Me.Panel2.Controls.Add(Me.Label7)
        Me.Panel2.Controls.Add(Me.Device3)
        Me.Panel2.Controls.Add(Me.CUDA)
        Me.Panel2.Controls.Add(Me.Device2)
        Me.Panel2.Controls.Add(Me.OpenCL)
        Me.Panel2.Controls.Add(Me.Device1)
        Me.Panel2.Controls.Add(Me.GPUDisabled)
        Me.Panel2.Controls.Add(Me.Device0)
        Me.Panel2.Location = New System.Drawing.Point(104, 104)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(338, 53)
        Me.Panel2.TabIndex = 21
        '
        'ThreadsGPU
        '
        Me.ThreadsGPU.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ThreadsGPU.FormattingEnabled = True
        Me.ThreadsGPU.Items.AddRange(New Object() {"1", "2", "3", "4"})
        Me.ThreadsGPU.Location = New System.Drawing.Point(268, 2)
        Me.ThreadsGPU.Name = "ThreadsGPU"
        Me.ThreadsGPU.Size = New System.Drawing.Size(46, 21)
        Me.ThreadsGPU.TabIndex = 22
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(218, 5)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(49, 13)
        Me.Label8.TabIndex = 22
        Me.Label8.Text = "Threads:"
        '
        'Device5
        '
        Me.Device5.AutoSize = True
        Me.Device5.Enabled = False
        Me.Device5.Location = New System.Drawing.Point(217, 25)
        Me.Device5.Name = "Device5"
        Me.Device5.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Device5.Size = New System.Drawing.Size(32, 17)
        Me.Device5.TabIndex = 27
        Me.Device5.Text = "5"
        Me.Device5.UseVisualStyleBackColor = True
        '
        'Device4
        '
        Me.Device4.AutoSize = True
        Me.Device4.Enabled = False
        Me.Device4.Location = New System.Drawing.Point(184, 25)
        Me.Device4.Name = "Device4"
        Me.Device4.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Device4.Size = New System.Drawing.Size(32, 17)
        Me.Device4.TabIndex = 26
        Me.Device4.Text = "4"
        Me.Device4.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(3, 26)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(51, 13)
        Me.Label7.TabIndex = 22
        Me.Label7.Text = "Device #"
        '
        'Device3
        '
        Me.Device3.AutoSize = True
        Me.Device3.Enabled = False
        Me.Device3.Location = New System.Drawing.Point(150, 25)
        Me.Device3.Name = "Device3"
        Me.Device3.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Device3.Size = New System.Drawing.Size(32, 17)
        Me.Device3.TabIndex = 25
        Me.Device3.Text = "3"
        Me.Device3.UseVisualStyleBackColor = True
        '
        'Device2
        '
        Me.Device2.AutoSize = True
        Me.Device2.Enabled = False
        Me.Device2.Location = New System.Drawing.Point(117, 25)
        Me.Device2.Name = "Device2"
        Me.Device2.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Device2.Size = New System.Drawing.Size(32, 17)
        Me.Device2.TabIndex = 24
        Me.Device2.Text = "2"
        Me.Device2.UseVisualStyleBackColor = True
        '
        'Device1
        '
        Me.Device1.AutoSize = True
        Me.Device1.Enabled = False
        Me.Device1.Location = New System.Drawing.Point(84, 25)
        Me.Device1.Name = "Device1"
        Me.Device1.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Device1.Size = New System.Drawing.Size(32, 17)
        Me.Device1.TabIndex = 23
        Me.Device1.Text = "1"
        Me.Device1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Device1.UseVisualStyleBackColor = True
        '
        'Device0
        '
        Me.Device0.AutoSize = True
        Me.Device0.Enabled = False
        Me.Device0.Location = New System.Drawing.Point(50, 25)
        Me.Device0.Name = "Device0"
        Me.Device0.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Device0.Size = New System.Drawing.Size(32, 17)
        Me.Device0.TabIndex = 22
        Me.Device0.Text = "0"
        Me.Device0.UseVisualStyleBackColor = True
        '
        'WalletBalanceTimer
        '
        Me.WalletBalanceTimer.Interval = 60000
        '
        'TimeLabel
        '
        Me.TimeLabel.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.TimeLabel.BackColor = System.Drawing.Color.Red
        Me.TimeLabel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.TimeLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TimeLabel.Location = New System.Drawing.Point(356, 57)
        Me.TimeLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.TimeLabel.Name = "TimeLabel"
        Me.TimeLabel.Size = New System.Drawing.Size(82, 17)
        Me.TimeLabel.TabIndex = 100
        Me.TimeLabel.Text = "000:00:00:00"
        Me.TimeLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.TimeLabel.Visible = False
        '
        'OneSecondTimer
        '
        Me.OneSecondTimer.Enabled = True
        Me.OneSecondTimer.Interval = 1000
        '
        'NotifyIcon1
        '
        Me.NotifyIcon1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.NotifyIcon1.Icon = CType(resources.GetObject("NotifyIcon1.Icon"), System.Drawing.Icon)
        Me.NotifyIcon1.Text = "MxMinerGUI"
        Me.NotifyIcon1.Visible = True
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ShowToolStripMenuItem, Me.StartStopToolStripMenuItem, Me.ToolStripSeparator1, Me.SettingsToolStripMenuItem, Me.ExitToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(128, 98)
        '
        'ShowToolStripMenuItem
        '
        Me.ShowToolStripMenuItem.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ShowToolStripMenuItem.Name = "ShowToolStripMenuItem"
        Me.ShowToolStripMenuItem.Size = New System.Drawing.Size(127, 22)
        Me.ShowToolStripMenuItem.Text = "Open"
        '
        'StartStopToolStripMenuItem
        '
        Me.StartStopToolStripMenuItem.Name = "StartStopToolStripMenuItem"
        Me.StartStopToolStripMenuItem.Size = New System.Drawing.Size(127, 22)
        Me.StartStopToolStripMenuItem.Text = "Start/Stop"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(124, 6)
        '
        'SettingsToolStripMenuItem
        '
        Me.SettingsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StartWithWindowsToolStripMenuItem, Me.AutostartMiningToolStripMenuItem})
        Me.SettingsToolStripMenuItem.Name = "SettingsToolStripMenuItem"
        Me.SettingsToolStripMenuItem.Size = New System.Drawing.Size(127, 22)
        Me.SettingsToolStripMenuItem.Text = "Settings"
        '
        'StartWithWindowsToolStripMenuItem
        '
        Me.StartWithWindowsToolStripMenuItem.Name = "StartWithWindowsToolStripMenuItem"
        Me.StartWithWindowsToolStripMenuItem.Size = New System.Drawing.Size(176, 22)
        Me.StartWithWindowsToolStripMenuItem.Text = "Start with Windows"
        '
        'AutostartMiningToolStripMenuItem
        '
        Me.AutostartMiningToolStripMenuItem.Name = "AutostartMiningToolStripMenuItem"
        Me.AutostartMiningToolStripMenuItem.Size = New System.Drawing.Size(176, 22)
        Me.AutostartMiningToolStripMenuItem.Text = "Autostart Mining"
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(127, 22)
        Me.ExitToolStripMenuItem.Text = "Exit"
        '
        'SettingsButton
        '
        Me.SettingsButton.BackgroundImage = My.Resources.Resources.cogwheel
        Me.SettingsButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.SettingsButton.Location = New System.Drawing.Point(8, 5)
        Me.SettingsButton.Name = "SettingsButton"
        Me.SettingsButton.Size = New System.Drawing.Size(28, 28)
        Me.SettingsButton.TabIndex = 101
        Me.SettingsButton.UseVisualStyleBackColor = True
        '
        'SettingsContextB
        '
        Me.SettingsContextB.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StartWithWindowsToolStripMenuItem1, Me.AutostartMiningToolStripMenuItem1, Me.ToolStripSeparator3, Me.RestartMinerOn0SolToolStripMenuItem, Me.ToolStripSeparator2, Me.AboutToolStripMenuItem})
        Me.SettingsContextB.Name = "SettingsContextB"
        Me.SettingsContextB.Size = New System.Drawing.Size(201, 104)
        '
        'StartWithWindowsToolStripMenuItem1
        '
        Me.StartWithWindowsToolStripMenuItem1.Name = "StartWithWindowsToolStripMenuItem1"
        Me.StartWithWindowsToolStripMenuItem1.Size = New System.Drawing.Size(200, 22)
        Me.StartWithWindowsToolStripMenuItem1.Text = "Start with Windows"
        '
        'AutostartMiningToolStripMenuItem1
        '
        Me.AutostartMiningToolStripMenuItem1.Name = "AutostartMiningToolStripMenuItem1"
        Me.AutostartMiningToolStripMenuItem1.Size = New System.Drawing.Size(200, 22)
        Me.AutostartMiningToolStripMenuItem1.Text = "Autostart Mining"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(197, 6)
        '
        'RestartMinerOn0SolToolStripMenuItem
        '
        Me.RestartMinerOn0SolToolStripMenuItem.Name = "RestartMinerOn0SolToolStripMenuItem"
        Me.RestartMinerOn0SolToolStripMenuItem.Size = New System.Drawing.Size(200, 22)
        Me.RestartMinerOn0SolToolStripMenuItem.Text = "Restart on Thread Crash"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(197, 6)
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(200, 22)
        Me.AboutToolStripMenuItem.Text = "About"
        '
        'TenSecondTimer
        '
        Me.TenSecondTimer.Interval = 10000
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(450, 171)
        Me.Controls.Add(Me.SettingsButton)
        Me.Controls.Add(Me.TimeLabel)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.ConsoleButton)
        Me.Controls.Add(Me.WorkerName)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Port)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.LocationBox)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.ThreadsCPU)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Address)
        Me.Controls.Add(Me.StartButton)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.Panel2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "Form1"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.Text = "SoltaTo GUI"
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        CType(Me.BindingSource1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SettingsContextB.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents StartButton As System.Windows.Forms.Button
    Friend WithEvents CPUEnabled As System.Windows.Forms.RadioButton
    Friend WithEvents Address As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents CPUDisabled As System.Windows.Forms.RadioButton
    Friend WithEvents ThreadsCPU As System.Windows.Forms.ComboBox
    Friend WithEvents ShareBox As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents HashBox As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents OpenCL As System.Windows.Forms.RadioButton
    Friend WithEvents CUDA As System.Windows.Forms.RadioButton
    Friend WithEvents GPUDisabled As System.Windows.Forms.RadioButton
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents LocationBox As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Port As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents WorkerName As System.Windows.Forms.TextBox
    Friend WithEvents ConsoleButton As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Device3 As System.Windows.Forms.CheckBox
    Friend WithEvents Device2 As System.Windows.Forms.CheckBox
    Friend WithEvents Device1 As System.Windows.Forms.CheckBox
    Friend WithEvents Device0 As System.Windows.Forms.CheckBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Device5 As System.Windows.Forms.CheckBox
    Friend WithEvents Device4 As System.Windows.Forms.CheckBox
    Friend WithEvents DailyPayout As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents WalletBalance As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ThreadsGPU As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents WalletBalanceTimer As System.Windows.Forms.Timer
    Friend WithEvents TimeLabel As System.Windows.Forms.Label
    Friend WithEvents BindingSource1 As System.Windows.Forms.BindingSource
    Friend WithEvents OneSecondTimer As System.Windows.Forms.Timer
    Friend WithEvents NotifyIcon1 As System.Windows.Forms.NotifyIcon
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ShowToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StartStopToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SettingsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StartWithWindowsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AutostartMiningToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SettingsButton As System.Windows.Forms.Button
    Friend WithEvents SettingsContextB As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents StartWithWindowsToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AutostartMiningToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents RestartMinerOn0SolToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TenSecondTimer As System.Windows.Forms.Timer

End Class
