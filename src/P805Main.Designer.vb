Partial Class P805Main
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.ProgramToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ConnectStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeviceInformationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpModeStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AdvancedToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DisconnectToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CycleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RampToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HWToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CommandInterfaceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DocumentationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MessageCenter = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.SaveButton = New System.Windows.Forms.Button()
        Me.CcurrentGB = New System.Windows.Forms.GroupBox()
        Me.ccSetptSrc = New System.Windows.Forms.ComboBox()
        Me.ccEnableSet = New System.Windows.Forms.ComboBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.ccCSSet = New System.Windows.Forms.Button()
        Me.ccCurrentSetpoint = New System.Windows.Forms.NumericUpDown()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.ccFrqSet = New System.Windows.Forms.Button()
        Me.ccFrequency = New System.Windows.Forms.NumericUpDown()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.ManualGB = New System.Windows.Forms.GroupBox()
        Me.mDCmdSrc = New System.Windows.Forms.ComboBox()
        Me.mOutAct = New System.Windows.Forms.ComboBox()
        Me.mDutyRes = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.mEnableSet = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.mDutySet = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.mDuty = New System.Windows.Forms.NumericUpDown()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.HzRange = New System.Windows.Forms.ComboBox()
        Me.mFrqSet = New System.Windows.Forms.Button()
        Me.mFrequency = New System.Windows.Forms.NumericUpDown()
        Me.PhGB = New System.Windows.Forms.GroupBox()
        Me.peakTORng = New System.Windows.Forms.ComboBox()
        Me.setPeakFactor = New System.Windows.Forms.Button()
        Me.peakFactor = New System.Windows.Forms.NumericUpDown()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.TDutySetButton = New System.Windows.Forms.Button()
        Me.TFreqSetButton = New System.Windows.Forms.Button()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.TDuty = New System.Windows.Forms.NumericUpDown()
        Me.TFrequency = New System.Windows.Forms.NumericUpDown()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.TrigTiming = New System.Windows.Forms.ComboBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.hCmdSrc = New System.Windows.Forms.ComboBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.phHoldDutySet = New System.Windows.Forms.Button()
        Me.phHoldCSet = New System.Windows.Forms.Button()
        Me.peakTimeoutSet = New System.Windows.Forms.Button()
        Me.peakCurrentSet = New System.Windows.Forms.Button()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.phHoldDuty = New System.Windows.Forms.NumericUpDown()
        Me.phHoldCurrent = New System.Windows.Forms.NumericUpDown()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.peakTimeout = New System.Windows.Forms.NumericUpDown()
        Me.peakCurrent = New System.Windows.Forms.NumericUpDown()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.phFSet = New System.Windows.Forms.Button()
        Me.phFrequency = New System.Windows.Forms.NumericUpDown()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.ModeSetting = New System.Windows.Forms.TextBox()
        Me.ReadButton = New System.Windows.Forms.Button()
        Me.MenuStrip1.SuspendLayout()
        Me.CcurrentGB.SuspendLayout()
        CType(Me.ccCurrentSetpoint, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ccFrequency, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ManualGB.SuspendLayout()
        CType(Me.mDuty, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.mFrequency, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PhGB.SuspendLayout()
        CType(Me.peakFactor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TDuty, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TFrequency, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.phHoldDuty, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.phHoldCurrent, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.peakTimeout, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.peakCurrent, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.phFrequency, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ProgramToolStripMenuItem, Me.CycleToolStripMenuItem, Me.RampToolStripMenuItem, Me.HWToolStripMenuItem, Me.CommandInterfaceToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Padding = New System.Windows.Forms.Padding(7, 2, 0, 2)
        Me.MenuStrip1.Size = New System.Drawing.Size(952, 24)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'ProgramToolStripMenuItem
        '
        Me.ProgramToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConnectStripMenuItem, Me.DeviceInformationToolStripMenuItem, Me.OpModeStripMenuItem, Me.AdvancedToolStripMenuItem, Me.DisconnectToolStripMenuItem, Me.ExitToolStripMenuItem})
        Me.ProgramToolStripMenuItem.Name = "ProgramToolStripMenuItem"
        Me.ProgramToolStripMenuItem.Size = New System.Drawing.Size(65, 20)
        Me.ProgramToolStripMenuItem.Text = "Program"
        '
        'ConnectStripMenuItem
        '
        Me.ConnectStripMenuItem.Name = "ConnectStripMenuItem"
        Me.ConnectStripMenuItem.Size = New System.Drawing.Size(175, 22)
        Me.ConnectStripMenuItem.Text = "Connect"
        '
        'DeviceInformationToolStripMenuItem
        '
        Me.DeviceInformationToolStripMenuItem.Name = "DeviceInformationToolStripMenuItem"
        Me.DeviceInformationToolStripMenuItem.Size = New System.Drawing.Size(175, 22)
        Me.DeviceInformationToolStripMenuItem.Text = "Device Information"
        '
        'OpModeStripMenuItem
        '
        Me.OpModeStripMenuItem.Name = "OpModeStripMenuItem"
        Me.OpModeStripMenuItem.Size = New System.Drawing.Size(175, 22)
        Me.OpModeStripMenuItem.Text = "Operation Mode"
        '
        'AdvancedToolStripMenuItem
        '
        Me.AdvancedToolStripMenuItem.Name = "AdvancedToolStripMenuItem"
        Me.AdvancedToolStripMenuItem.Size = New System.Drawing.Size(175, 22)
        Me.AdvancedToolStripMenuItem.Text = "Advanced Settings"
        '
        'DisconnectToolStripMenuItem
        '
        Me.DisconnectToolStripMenuItem.Name = "DisconnectToolStripMenuItem"
        Me.DisconnectToolStripMenuItem.Size = New System.Drawing.Size(175, 22)
        Me.DisconnectToolStripMenuItem.Text = "Disconnect"
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(175, 22)
        Me.ExitToolStripMenuItem.Text = "Exit"
        '
        'CycleToolStripMenuItem
        '
        Me.CycleToolStripMenuItem.Name = "CycleToolStripMenuItem"
        Me.CycleToolStripMenuItem.Size = New System.Drawing.Size(48, 20)
        Me.CycleToolStripMenuItem.Text = "Cycle"
        '
        'RampToolStripMenuItem
        '
        Me.RampToolStripMenuItem.Name = "RampToolStripMenuItem"
        Me.RampToolStripMenuItem.Size = New System.Drawing.Size(50, 20)
        Me.RampToolStripMenuItem.Text = "Ramp"
        '
        'HWToolStripMenuItem
        '
        Me.HWToolStripMenuItem.Name = "HWToolStripMenuItem"
        Me.HWToolStripMenuItem.Size = New System.Drawing.Size(70, 20)
        Me.HWToolStripMenuItem.Text = "Hardware"
        '
        'CommandInterfaceToolStripMenuItem
        '
        Me.CommandInterfaceToolStripMenuItem.Name = "CommandInterfaceToolStripMenuItem"
        Me.CommandInterfaceToolStripMenuItem.Size = New System.Drawing.Size(125, 20)
        Me.CommandInterfaceToolStripMenuItem.Text = "Command Interface"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DocumentationToolStripMenuItem, Me.AboutToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.HelpToolStripMenuItem.Text = "Help"
        '
        'DocumentationToolStripMenuItem
        '
        Me.DocumentationToolStripMenuItem.Name = "DocumentationToolStripMenuItem"
        Me.DocumentationToolStripMenuItem.Size = New System.Drawing.Size(157, 22)
        Me.DocumentationToolStripMenuItem.Text = "Documentation"
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(157, 22)
        Me.AboutToolStripMenuItem.Text = "About"
        '
        'MessageCenter
        '
        Me.MessageCenter.Location = New System.Drawing.Point(248, 400)
        Me.MessageCenter.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.MessageCenter.Multiline = True
        Me.MessageCenter.Name = "MessageCenter"
        Me.MessageCenter.ReadOnly = True
        Me.MessageCenter.Size = New System.Drawing.Size(258, 50)
        Me.MessageCenter.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(245, 382)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(39, 15)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Status"
        '
        'SaveButton
        '
        Me.SaveButton.Location = New System.Drawing.Point(518, 415)
        Me.SaveButton.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.SaveButton.Name = "SaveButton"
        Me.SaveButton.Size = New System.Drawing.Size(103, 39)
        Me.SaveButton.TabIndex = 4
        Me.SaveButton.Text = "Save Configuration"
        Me.SaveButton.UseVisualStyleBackColor = True
        '
        'CcurrentGB
        '
        Me.CcurrentGB.Controls.Add(Me.ccSetptSrc)
        Me.CcurrentGB.Controls.Add(Me.ccEnableSet)
        Me.CcurrentGB.Controls.Add(Me.Label17)
        Me.CcurrentGB.Controls.Add(Me.ccCSSet)
        Me.CcurrentGB.Controls.Add(Me.ccCurrentSetpoint)
        Me.CcurrentGB.Controls.Add(Me.Label16)
        Me.CcurrentGB.Controls.Add(Me.Label2)
        Me.CcurrentGB.Controls.Add(Me.Label10)
        Me.CcurrentGB.Controls.Add(Me.ccFrqSet)
        Me.CcurrentGB.Controls.Add(Me.ccFrequency)
        Me.CcurrentGB.Location = New System.Drawing.Point(14, 45)
        Me.CcurrentGB.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CcurrentGB.Name = "CcurrentGB"
        Me.CcurrentGB.Padding = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CcurrentGB.Size = New System.Drawing.Size(303, 317)
        Me.CcurrentGB.TabIndex = 8
        Me.CcurrentGB.TabStop = False
        Me.CcurrentGB.Text = "Proportional Control"
        '
        'ccSetptSrc
        '
        Me.ccSetptSrc.FormattingEnabled = True
        Me.ccSetptSrc.Items.AddRange(New Object() {"USB", "Analog"})
        Me.ccSetptSrc.Location = New System.Drawing.Point(136, 144)
        Me.ccSetptSrc.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ccSetptSrc.Name = "ccSetptSrc"
        Me.ccSetptSrc.Size = New System.Drawing.Size(140, 23)
        Me.ccSetptSrc.TabIndex = 23
        '
        'ccEnableSet
        '
        Me.ccEnableSet.FormattingEnabled = True
        Me.ccEnableSet.Items.AddRange(New Object() {"Disabled", "Enabled"})
        Me.ccEnableSet.Location = New System.Drawing.Point(136, 204)
        Me.ccEnableSet.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ccEnableSet.Name = "ccEnableSet"
        Me.ccEnableSet.Size = New System.Drawing.Size(140, 23)
        Me.ccEnableSet.TabIndex = 22
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(7, 208)
        Me.Label17.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(87, 15)
        Me.Label17.TabIndex = 21
        Me.Label17.Text = "External Enable"
        '
        'ccCSSet
        '
        Me.ccCSSet.Location = New System.Drawing.Point(252, 87)
        Me.ccCSSet.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ccCSSet.Name = "ccCSSet"
        Me.ccCSSet.Size = New System.Drawing.Size(41, 27)
        Me.ccCSSet.TabIndex = 20
        Me.ccCSSet.Text = "Set"
        Me.ccCSSet.UseVisualStyleBackColor = True
        '
        'ccCurrentSetpoint
        '
        Me.ccCurrentSetpoint.Increment = New Decimal(New Integer() {5, 0, 0, 0})
        Me.ccCurrentSetpoint.Location = New System.Drawing.Point(136, 90)
        Me.ccCurrentSetpoint.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ccCurrentSetpoint.Maximum = New Decimal(New Integer() {3500, 0, 0, 0})
        Me.ccCurrentSetpoint.Name = "ccCurrentSetpoint"
        Me.ccCurrentSetpoint.Size = New System.Drawing.Size(105, 23)
        Me.ccCurrentSetpoint.TabIndex = 19
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(7, 92)
        Me.Label16.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(124, 15)
        Me.Label16.TabIndex = 18
        Me.Label16.Text = "Current Setpoint (mA)"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(7, 150)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(90, 15)
        Me.Label2.TabIndex = 15
        Me.Label2.Text = "Setpoint Source"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(7, 35)
        Me.Label10.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(119, 15)
        Me.Label10.TabIndex = 10
        Me.Label10.Text = "PWM Frequency (Hz)"
        '
        'ccFrqSet
        '
        Me.ccFrqSet.Location = New System.Drawing.Point(252, 29)
        Me.ccFrqSet.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ccFrqSet.Name = "ccFrqSet"
        Me.ccFrqSet.Size = New System.Drawing.Size(41, 27)
        Me.ccFrqSet.TabIndex = 8
        Me.ccFrqSet.Text = "Set"
        Me.ccFrqSet.UseVisualStyleBackColor = True
        '
        'ccFrequency
        '
        Me.ccFrequency.Location = New System.Drawing.Point(136, 32)
        Me.ccFrequency.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ccFrequency.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.ccFrequency.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.ccFrequency.Name = "ccFrequency"
        Me.ccFrequency.Size = New System.Drawing.Size(105, 23)
        Me.ccFrequency.TabIndex = 7
        Me.ccFrequency.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(7, 96)
        Me.Label13.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(69, 30)
        Me.Label13.TabIndex = 19
        Me.Label13.Text = "Peak Timeout"
        '
        'ManualGB
        '
        Me.ManualGB.Controls.Add(Me.mDCmdSrc)
        Me.ManualGB.Controls.Add(Me.mOutAct)
        Me.ManualGB.Controls.Add(Me.mDutyRes)
        Me.ManualGB.Controls.Add(Me.Label9)
        Me.ManualGB.Controls.Add(Me.mEnableSet)
        Me.ManualGB.Controls.Add(Me.Label4)
        Me.ManualGB.Controls.Add(Me.Label8)
        Me.ManualGB.Controls.Add(Me.Label7)
        Me.ManualGB.Controls.Add(Me.Label6)
        Me.ManualGB.Controls.Add(Me.mDutySet)
        Me.ManualGB.Controls.Add(Me.Label5)
        Me.ManualGB.Controls.Add(Me.mDuty)
        Me.ManualGB.Controls.Add(Me.Label3)
        Me.ManualGB.Controls.Add(Me.HzRange)
        Me.ManualGB.Controls.Add(Me.mFrqSet)
        Me.ManualGB.Controls.Add(Me.mFrequency)
        Me.ManualGB.Location = New System.Drawing.Point(324, 45)
        Me.ManualGB.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ManualGB.Name = "ManualGB"
        Me.ManualGB.Padding = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ManualGB.Size = New System.Drawing.Size(303, 317)
        Me.ManualGB.TabIndex = 9
        Me.ManualGB.TabStop = False
        Me.ManualGB.Text = "Manual"
        '
        'mDCmdSrc
        '
        Me.mDCmdSrc.FormattingEnabled = True
        Me.mDCmdSrc.Items.AddRange(New Object() {"USB", "Analog"})
        Me.mDCmdSrc.Location = New System.Drawing.Point(132, 227)
        Me.mDCmdSrc.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.mDCmdSrc.Name = "mDCmdSrc"
        Me.mDCmdSrc.Size = New System.Drawing.Size(140, 23)
        Me.mDCmdSrc.TabIndex = 17
        '
        'mOutAct
        '
        Me.mOutAct.FormattingEnabled = True
        Me.mOutAct.Items.AddRange(New Object() {"Normal", "Reverse Acting"})
        Me.mOutAct.Location = New System.Drawing.Point(132, 181)
        Me.mOutAct.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.mOutAct.Name = "mOutAct"
        Me.mOutAct.Size = New System.Drawing.Size(140, 23)
        Me.mOutAct.TabIndex = 16
        '
        'mDutyRes
        '
        Me.mDutyRes.FormattingEnabled = True
        Me.mDutyRes.Items.AddRange(New Object() {"1%", "0.5%", "0.2%"})
        Me.mDutyRes.Location = New System.Drawing.Point(132, 129)
        Me.mDutyRes.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.mDutyRes.Name = "mDutyRes"
        Me.mDutyRes.Size = New System.Drawing.Size(140, 23)
        Me.mDutyRes.TabIndex = 15
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(9, 231)
        Me.Label9.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(115, 38)
        Me.Label9.TabIndex = 14
        Me.Label9.Text = "Duty Cycle Command Source"
        '
        'mEnableSet
        '
        Me.mEnableSet.FormattingEnabled = True
        Me.mEnableSet.Items.AddRange(New Object() {"Disabled", "Enabled"})
        Me.mEnableSet.Location = New System.Drawing.Point(132, 273)
        Me.mEnableSet.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.mEnableSet.Name = "mEnableSet"
        Me.mEnableSet.Size = New System.Drawing.Size(140, 23)
        Me.mEnableSet.TabIndex = 9
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(10, 277)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(87, 15)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "External Enable"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(10, 185)
        Me.Label8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(83, 15)
        Me.Label8.TabIndex = 13
        Me.Label8.Text = "Output Action"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(9, 138)
        Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(112, 15)
        Me.Label7.TabIndex = 12
        Me.Label7.Text = "Duty Resolution (%)"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.Label6.Location = New System.Drawing.Point(206, 82)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(19, 16)
        Me.Label6.TabIndex = 11
        Me.Label6.Text = "%"
        '
        'mDutySet
        '
        Me.mDutySet.Location = New System.Drawing.Point(255, 77)
        Me.mDutySet.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.mDutySet.Name = "mDutySet"
        Me.mDutySet.Size = New System.Drawing.Size(41, 27)
        Me.mDutySet.TabIndex = 7
        Me.mDutySet.Text = "Set"
        Me.mDutySet.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(13, 83)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(32, 15)
        Me.Label5.TabIndex = 10
        Me.Label5.Text = "Duty"
        '
        'mDuty
        '
        Me.mDuty.DecimalPlaces = 1
        Me.mDuty.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.mDuty.Location = New System.Drawing.Point(86, 77)
        Me.mDuty.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.mDuty.Name = "mDuty"
        Me.mDuty.Size = New System.Drawing.Size(97, 23)
        Me.mDuty.TabIndex = 7
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(13, 28)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(66, 40)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "PWM Frequency"
        '
        'HzRange
        '
        Me.HzRange.FormattingEnabled = True
        Me.HzRange.Items.AddRange(New Object() {"Hz", "mHz"})
        Me.HzRange.Location = New System.Drawing.Point(190, 28)
        Me.HzRange.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.HzRange.Name = "HzRange"
        Me.HzRange.Size = New System.Drawing.Size(58, 23)
        Me.HzRange.TabIndex = 6
        '
        'mFrqSet
        '
        Me.mFrqSet.Location = New System.Drawing.Point(255, 25)
        Me.mFrqSet.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.mFrqSet.Name = "mFrqSet"
        Me.mFrqSet.Size = New System.Drawing.Size(41, 27)
        Me.mFrqSet.TabIndex = 1
        Me.mFrqSet.Text = "Set"
        Me.mFrqSet.UseVisualStyleBackColor = True
        '
        'mFrequency
        '
        Me.mFrequency.Location = New System.Drawing.Point(86, 28)
        Me.mFrequency.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.mFrequency.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.mFrequency.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.mFrequency.Name = "mFrequency"
        Me.mFrequency.Size = New System.Drawing.Size(97, 23)
        Me.mFrequency.TabIndex = 0
        Me.mFrequency.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'PhGB
        '
        Me.PhGB.Controls.Add(Me.peakTORng)
        Me.PhGB.Controls.Add(Me.setPeakFactor)
        Me.PhGB.Controls.Add(Me.peakFactor)
        Me.PhGB.Controls.Add(Me.Label23)
        Me.PhGB.Controls.Add(Me.TDutySetButton)
        Me.PhGB.Controls.Add(Me.TFreqSetButton)
        Me.PhGB.Controls.Add(Me.Label21)
        Me.PhGB.Controls.Add(Me.TDuty)
        Me.PhGB.Controls.Add(Me.TFrequency)
        Me.PhGB.Controls.Add(Me.Label22)
        Me.PhGB.Controls.Add(Me.Label13)
        Me.PhGB.Controls.Add(Me.TrigTiming)
        Me.PhGB.Controls.Add(Me.Label20)
        Me.PhGB.Controls.Add(Me.hCmdSrc)
        Me.PhGB.Controls.Add(Me.Label19)
        Me.PhGB.Controls.Add(Me.phHoldDutySet)
        Me.PhGB.Controls.Add(Me.phHoldCSet)
        Me.PhGB.Controls.Add(Me.peakTimeoutSet)
        Me.PhGB.Controls.Add(Me.peakCurrentSet)
        Me.PhGB.Controls.Add(Me.Label12)
        Me.PhGB.Controls.Add(Me.phHoldDuty)
        Me.PhGB.Controls.Add(Me.phHoldCurrent)
        Me.PhGB.Controls.Add(Me.Label15)
        Me.PhGB.Controls.Add(Me.peakTimeout)
        Me.PhGB.Controls.Add(Me.peakCurrent)
        Me.PhGB.Controls.Add(Me.Label14)
        Me.PhGB.Controls.Add(Me.Label11)
        Me.PhGB.Controls.Add(Me.phFSet)
        Me.PhGB.Controls.Add(Me.phFrequency)
        Me.PhGB.Location = New System.Drawing.Point(635, 45)
        Me.PhGB.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.PhGB.Name = "PhGB"
        Me.PhGB.Padding = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.PhGB.Size = New System.Drawing.Size(303, 410)
        Me.PhGB.TabIndex = 9
        Me.PhGB.TabStop = False
        Me.PhGB.Text = "Peak and Hold"
        '
        'peakTORng
        '
        Me.peakTORng.FormattingEnabled = True
        Me.peakTORng.Items.AddRange(New Object() {"usec", "msec", "sec"})
        Me.peakTORng.Location = New System.Drawing.Point(68, 102)
        Me.peakTORng.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.peakTORng.Name = "peakTORng"
        Me.peakTORng.Size = New System.Drawing.Size(55, 23)
        Me.peakTORng.TabIndex = 41
        '
        'setPeakFactor
        '
        Me.setPeakFactor.Location = New System.Drawing.Point(255, 62)
        Me.setPeakFactor.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.setPeakFactor.Name = "setPeakFactor"
        Me.setPeakFactor.Size = New System.Drawing.Size(41, 27)
        Me.setPeakFactor.TabIndex = 40
        Me.setPeakFactor.Text = "Set"
        Me.setPeakFactor.UseVisualStyleBackColor = True
        '
        'peakFactor
        '
        Me.peakFactor.Location = New System.Drawing.Point(136, 65)
        Me.peakFactor.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.peakFactor.Minimum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.peakFactor.Name = "peakFactor"
        Me.peakFactor.Size = New System.Drawing.Size(105, 23)
        Me.peakFactor.TabIndex = 39
        Me.peakFactor.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(7, 69)
        Me.Label23.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(89, 15)
        Me.Label23.TabIndex = 38
        Me.Label23.Text = "Peak Factor (%)"
        '
        'TDutySetButton
        '
        Me.TDutySetButton.Location = New System.Drawing.Point(255, 358)
        Me.TDutySetButton.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TDutySetButton.Name = "TDutySetButton"
        Me.TDutySetButton.Size = New System.Drawing.Size(41, 27)
        Me.TDutySetButton.TabIndex = 37
        Me.TDutySetButton.Text = "Set"
        Me.TDutySetButton.UseVisualStyleBackColor = True
        '
        'TFreqSetButton
        '
        Me.TFreqSetButton.Location = New System.Drawing.Point(255, 321)
        Me.TFreqSetButton.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TFreqSetButton.Name = "TFreqSetButton"
        Me.TFreqSetButton.Size = New System.Drawing.Size(41, 27)
        Me.TFreqSetButton.TabIndex = 36
        Me.TFreqSetButton.Text = "Set"
        Me.TFreqSetButton.UseVisualStyleBackColor = True
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(7, 368)
        Me.Label21.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(92, 15)
        Me.Label21.TabIndex = 35
        Me.Label21.Text = "Trigger Duty (%)"
        '
        'TDuty
        '
        Me.TDuty.Location = New System.Drawing.Point(136, 360)
        Me.TDuty.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TDuty.Maximum = New Decimal(New Integer() {90, 0, 0, 0})
        Me.TDuty.Minimum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.TDuty.Name = "TDuty"
        Me.TDuty.Size = New System.Drawing.Size(105, 23)
        Me.TDuty.TabIndex = 34
        Me.TDuty.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'TFrequency
        '
        Me.TFrequency.Location = New System.Drawing.Point(136, 323)
        Me.TFrequency.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TFrequency.Maximum = New Decimal(New Integer() {80, 0, 0, 0})
        Me.TFrequency.Minimum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.TFrequency.Name = "TFrequency"
        Me.TFrequency.Size = New System.Drawing.Size(105, 23)
        Me.TFrequency.TabIndex = 33
        Me.TFrequency.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'Label22
        '
        Me.Label22.Location = New System.Drawing.Point(10, 321)
        Me.Label22.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(105, 32)
        Me.Label22.TabIndex = 32
        Me.Label22.Text = "Trigger Frequency (Hz)"
        '
        'TrigTiming
        '
        Me.TrigTiming.FormattingEnabled = True
        Me.TrigTiming.Items.AddRange(New Object() {"External Signal", "Self-Timed"})
        Me.TrigTiming.Location = New System.Drawing.Point(136, 286)
        Me.TrigTiming.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TrigTiming.Name = "TrigTiming"
        Me.TrigTiming.Size = New System.Drawing.Size(140, 23)
        Me.TrigTiming.TabIndex = 31
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(7, 288)
        Me.Label20.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(83, 15)
        Me.Label20.TabIndex = 30
        Me.Label20.Text = "Trigger Timing"
        '
        'hCmdSrc
        '
        Me.hCmdSrc.FormattingEnabled = True
        Me.hCmdSrc.Items.AddRange(New Object() {"USB", "Analog"})
        Me.hCmdSrc.Location = New System.Drawing.Point(136, 249)
        Me.hCmdSrc.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.hCmdSrc.Name = "hCmdSrc"
        Me.hCmdSrc.Size = New System.Drawing.Size(140, 23)
        Me.hCmdSrc.TabIndex = 29
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(7, 252)
        Me.Label19.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(72, 15)
        Me.Label19.TabIndex = 28
        Me.Label19.Text = "Hold Source"
        '
        'phHoldDutySet
        '
        Me.phHoldDutySet.Location = New System.Drawing.Point(255, 210)
        Me.phHoldDutySet.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.phHoldDutySet.Name = "phHoldDutySet"
        Me.phHoldDutySet.Size = New System.Drawing.Size(41, 27)
        Me.phHoldDutySet.TabIndex = 27
        Me.phHoldDutySet.Text = "Set"
        Me.phHoldDutySet.UseVisualStyleBackColor = True
        '
        'phHoldCSet
        '
        Me.phHoldCSet.Location = New System.Drawing.Point(255, 173)
        Me.phHoldCSet.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.phHoldCSet.Name = "phHoldCSet"
        Me.phHoldCSet.Size = New System.Drawing.Size(41, 27)
        Me.phHoldCSet.TabIndex = 26
        Me.phHoldCSet.Text = "Set"
        Me.phHoldCSet.UseVisualStyleBackColor = True
        '
        'peakTimeoutSet
        '
        Me.peakTimeoutSet.Location = New System.Drawing.Point(255, 99)
        Me.peakTimeoutSet.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.peakTimeoutSet.Name = "peakTimeoutSet"
        Me.peakTimeoutSet.Size = New System.Drawing.Size(41, 27)
        Me.peakTimeoutSet.TabIndex = 25
        Me.peakTimeoutSet.Text = "Set"
        Me.peakTimeoutSet.UseVisualStyleBackColor = True
        '
        'peakCurrentSet
        '
        Me.peakCurrentSet.Location = New System.Drawing.Point(255, 25)
        Me.peakCurrentSet.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.peakCurrentSet.Name = "peakCurrentSet"
        Me.peakCurrentSet.Size = New System.Drawing.Size(41, 27)
        Me.peakCurrentSet.TabIndex = 24
        Me.peakCurrentSet.Text = "Set"
        Me.peakCurrentSet.UseVisualStyleBackColor = True
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(7, 215)
        Me.Label12.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(114, 15)
        Me.Label12.TabIndex = 23
        Me.Label12.Text = "Hold Duty Cycle (%)"
        '
        'phHoldDuty
        '
        Me.phHoldDuty.DecimalPlaces = 1
        Me.phHoldDuty.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.phHoldDuty.Location = New System.Drawing.Point(136, 212)
        Me.phHoldDuty.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.phHoldDuty.Name = "phHoldDuty"
        Me.phHoldDuty.Size = New System.Drawing.Size(105, 23)
        Me.phHoldDuty.TabIndex = 22
        '
        'phHoldCurrent
        '
        Me.phHoldCurrent.Increment = New Decimal(New Integer() {5, 0, 0, 0})
        Me.phHoldCurrent.Location = New System.Drawing.Point(136, 175)
        Me.phHoldCurrent.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.phHoldCurrent.Maximum = New Decimal(New Integer() {3500, 0, 0, 0})
        Me.phHoldCurrent.Name = "phHoldCurrent"
        Me.phHoldCurrent.Size = New System.Drawing.Size(105, 23)
        Me.phHoldCurrent.TabIndex = 21
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(7, 180)
        Me.Label15.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(106, 15)
        Me.Label15.TabIndex = 20
        Me.Label15.Text = "Hold Current (mA)"
        '
        'peakTimeout
        '
        Me.peakTimeout.Increment = New Decimal(New Integer() {50, 0, 0, 0})
        Me.peakTimeout.Location = New System.Drawing.Point(136, 102)
        Me.peakTimeout.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.peakTimeout.Maximum = New Decimal(New Integer() {25000, 0, 0, 0})
        Me.peakTimeout.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.peakTimeout.Name = "peakTimeout"
        Me.peakTimeout.Size = New System.Drawing.Size(105, 23)
        Me.peakTimeout.TabIndex = 18
        Me.peakTimeout.Value = New Decimal(New Integer() {500, 0, 0, 0})
        '
        'peakCurrent
        '
        Me.peakCurrent.Increment = New Decimal(New Integer() {50, 0, 0, 0})
        Me.peakCurrent.Location = New System.Drawing.Point(136, 28)
        Me.peakCurrent.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.peakCurrent.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.peakCurrent.Minimum = New Decimal(New Integer() {100, 0, 0, 0})
        Me.peakCurrent.Name = "peakCurrent"
        Me.peakCurrent.Size = New System.Drawing.Size(105, 23)
        Me.peakCurrent.TabIndex = 17
        Me.peakCurrent.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(7, 32)
        Me.Label14.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(105, 15)
        Me.Label14.TabIndex = 16
        Me.Label14.Text = "Peak Current (mA)"
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(7, 144)
        Me.Label11.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(121, 28)
        Me.Label11.TabIndex = 14
        Me.Label11.Text = "PWM Frequency (Hz)"
        '
        'phFSet
        '
        Me.phFSet.Location = New System.Drawing.Point(255, 136)
        Me.phFSet.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.phFSet.Name = "phFSet"
        Me.phFSet.Size = New System.Drawing.Size(41, 27)
        Me.phFSet.TabIndex = 12
        Me.phFSet.Text = "Set"
        Me.phFSet.UseVisualStyleBackColor = True
        '
        'phFrequency
        '
        Me.phFrequency.Location = New System.Drawing.Point(136, 138)
        Me.phFrequency.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.phFrequency.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.phFrequency.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.phFrequency.Name = "phFrequency"
        Me.phFrequency.Size = New System.Drawing.Size(105, 23)
        Me.phFrequency.TabIndex = 11
        Me.phFrequency.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(21, 382)
        Me.Label18.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(78, 15)
        Me.Label18.TabIndex = 11
        Me.Label18.Text = "Mode Setting"
        '
        'ModeSetting
        '
        Me.ModeSetting.Location = New System.Drawing.Point(24, 400)
        Me.ModeSetting.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ModeSetting.Multiline = True
        Me.ModeSetting.Name = "ModeSetting"
        Me.ModeSetting.ReadOnly = True
        Me.ModeSetting.Size = New System.Drawing.Size(216, 50)
        Me.ModeSetting.TabIndex = 10
        '
        'ReadButton
        '
        Me.ReadButton.Location = New System.Drawing.Point(518, 369)
        Me.ReadButton.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ReadButton.Name = "ReadButton"
        Me.ReadButton.Size = New System.Drawing.Size(103, 39)
        Me.ReadButton.TabIndex = 12
        Me.ReadButton.Text = "Read Current Settings"
        Me.ReadButton.UseVisualStyleBackColor = True
        '
        'P805Main
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(952, 474)
        Me.Controls.Add(Me.ReadButton)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.ModeSetting)
        Me.Controls.Add(Me.PhGB)
        Me.Controls.Add(Me.ManualGB)
        Me.Controls.Add(Me.CcurrentGB)
        Me.Controls.Add(Me.SaveButton)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.MessageCenter)
        Me.Controls.Add(Me.MenuStrip1)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Name = "P805Main"
        Me.RightToLeftLayout = True
        Me.Text = "PWMC 805 Control Application                                       "
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.CcurrentGB.ResumeLayout(False)
        Me.CcurrentGB.PerformLayout()
        CType(Me.ccCurrentSetpoint, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ccFrequency, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ManualGB.ResumeLayout(False)
        Me.ManualGB.PerformLayout()
        CType(Me.mDuty, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mFrequency, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PhGB.ResumeLayout(False)
        Me.PhGB.PerformLayout()
        CType(Me.peakFactor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TDuty, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TFrequency, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.phHoldDuty, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.phHoldCurrent, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.peakTimeout, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.peakCurrent, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.phFrequency, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
