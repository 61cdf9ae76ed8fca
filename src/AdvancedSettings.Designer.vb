<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AdvancedSettings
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
        Me.LoopUpdateTm = New System.Windows.Forms.NumericUpDown
        Me.Label1 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.TargetSet = New System.Windows.Forms.Button
        Me.RampSet = New System.Windows.Forms.Button
        Me.IStartup = New System.Windows.Forms.NumericUpDown
        Me.Label3 = New System.Windows.Forms.Label
        Me.RampAdderUpdate = New System.Windows.Forms.NumericUpDown
        Me.Label2 = New System.Windows.Forms.Label
        Me.MessageCenter = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.MaxDCLpSet = New System.Windows.Forms.Button
        Me.MinDCSet = New System.Windows.Forms.Button
        Me.MaxDCSet = New System.Windows.Forms.Button
        Me.maxDutyChange = New System.Windows.Forms.NumericUpDown
        Me.Label7 = New System.Windows.Forms.Label
        Me.minDuty = New System.Windows.Forms.NumericUpDown
        Me.Label5 = New System.Windows.Forms.Label
        Me.maxDuty = New System.Windows.Forms.NumericUpDown
        Me.Label6 = New System.Windows.Forms.Label
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.SGConstantSet = New System.Windows.Forms.Button
        Me.DConstantSet = New System.Windows.Forms.Button
        Me.IConstantSet = New System.Windows.Forms.Button
        Me.PConstantSet = New System.Windows.Forms.Button
        Me.SGConstant = New System.Windows.Forms.NumericUpDown
        Me.Label11 = New System.Windows.Forms.Label
        Me.DConstant = New System.Windows.Forms.NumericUpDown
        Me.Label8 = New System.Windows.Forms.Label
        Me.IConstant = New System.Windows.Forms.NumericUpDown
        Me.Label9 = New System.Windows.Forms.Label
        Me.PConstant = New System.Windows.Forms.NumericUpDown
        Me.Label10 = New System.Windows.Forms.Label
        Me.LoopUpdateTmSet = New System.Windows.Forms.Button
        Me.Save_Button = New System.Windows.Forms.Button
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.CloseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DitherCmdSrc = New System.Windows.Forms.ComboBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.DFreqSetButton = New System.Windows.Forms.Button
        Me.DFrequency = New System.Windows.Forms.NumericUpDown
        Me.Label22 = New System.Windows.Forms.Label
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.SetDAmpButton = New System.Windows.Forms.Button
        Me.DAmplitude = New System.Windows.Forms.NumericUpDown
        Me.Label12 = New System.Windows.Forms.Label
        CType(Me.LoopUpdateTm, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.IStartup, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RampAdderUpdate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.maxDutyChange, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.minDuty, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.maxDuty, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        CType(Me.SGConstant, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DConstant, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IConstant, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PConstant, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.DFrequency, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        CType(Me.DAmplitude, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LoopUpdateTm
        '
        Me.LoopUpdateTm.Location = New System.Drawing.Point(121, 44)
        Me.LoopUpdateTm.Name = "LoopUpdateTm"
        Me.LoopUpdateTm.Size = New System.Drawing.Size(100, 20)
        Me.LoopUpdateTm.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(18, 35)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(103, 29)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Current Loop Update Time (msec)"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.TargetSet)
        Me.GroupBox1.Controls.Add(Me.RampSet)
        Me.GroupBox1.Controls.Add(Me.IStartup)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.RampAdderUpdate)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 83)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(230, 123)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Duty Cycle Ramp on Turn-on"
        '
        'TargetSet
        '
        Me.TargetSet.Location = New System.Drawing.Point(186, 84)
        Me.TargetSet.Name = "TargetSet"
        Me.TargetSet.Size = New System.Drawing.Size(35, 23)
        Me.TargetSet.TabIndex = 9
        Me.TargetSet.Text = "Set"
        Me.TargetSet.UseVisualStyleBackColor = True
        '
        'RampSet
        '
        Me.RampSet.Location = New System.Drawing.Point(186, 37)
        Me.RampSet.Name = "RampSet"
        Me.RampSet.Size = New System.Drawing.Size(35, 23)
        Me.RampSet.TabIndex = 4
        Me.RampSet.Text = "Set"
        Me.RampSet.UseVisualStyleBackColor = True
        '
        'IStartup
        '
        Me.IStartup.Location = New System.Drawing.Point(109, 87)
        Me.IStartup.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.IStartup.Name = "IStartup"
        Me.IStartup.Size = New System.Drawing.Size(71, 20)
        Me.IStartup.TabIndex = 3
        Me.IStartup.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(6, 77)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(100, 30)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Target Start-up Current (mA)"
        '
        'RampAdderUpdate
        '
        Me.RampAdderUpdate.DecimalPlaces = 1
        Me.RampAdderUpdate.Location = New System.Drawing.Point(109, 37)
        Me.RampAdderUpdate.Name = "RampAdderUpdate"
        Me.RampAdderUpdate.Size = New System.Drawing.Size(71, 20)
        Me.RampAdderUpdate.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(6, 27)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(100, 30)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Ramp Adder per Loop Update (%)"
        '
        'MessageCenter
        '
        Me.MessageCenter.BackColor = System.Drawing.SystemColors.Control
        Me.MessageCenter.Location = New System.Drawing.Point(248, 294)
        Me.MessageCenter.Multiline = True
        Me.MessageCenter.Name = "MessageCenter"
        Me.MessageCenter.Size = New System.Drawing.Size(219, 43)
        Me.MessageCenter.TabIndex = 3
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(256, 273)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(37, 13)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "Status"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.MaxDCLpSet)
        Me.GroupBox2.Controls.Add(Me.MinDCSet)
        Me.GroupBox2.Controls.Add(Me.MaxDCSet)
        Me.GroupBox2.Controls.Add(Me.maxDutyChange)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.minDuty)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.maxDuty)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Location = New System.Drawing.Point(247, 83)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(230, 175)
        Me.GroupBox2.TabIndex = 5
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Current Control Min/Max Settings"
        '
        'MaxDCLpSet
        '
        Me.MaxDCLpSet.Location = New System.Drawing.Point(189, 134)
        Me.MaxDCLpSet.Name = "MaxDCLpSet"
        Me.MaxDCLpSet.Size = New System.Drawing.Size(35, 23)
        Me.MaxDCLpSet.TabIndex = 9
        Me.MaxDCLpSet.Text = "Set"
        Me.MaxDCLpSet.UseVisualStyleBackColor = True
        '
        'MinDCSet
        '
        Me.MinDCSet.Location = New System.Drawing.Point(189, 87)
        Me.MinDCSet.Name = "MinDCSet"
        Me.MinDCSet.Size = New System.Drawing.Size(35, 23)
        Me.MinDCSet.TabIndex = 9
        Me.MinDCSet.Text = "Set"
        Me.MinDCSet.UseVisualStyleBackColor = True
        '
        'MaxDCSet
        '
        Me.MaxDCSet.Location = New System.Drawing.Point(189, 37)
        Me.MaxDCSet.Name = "MaxDCSet"
        Me.MaxDCSet.Size = New System.Drawing.Size(35, 23)
        Me.MaxDCSet.TabIndex = 9
        Me.MaxDCSet.Text = "Set"
        Me.MaxDCSet.UseVisualStyleBackColor = True
        '
        'maxDutyChange
        '
        Me.maxDutyChange.DecimalPlaces = 1
        Me.maxDutyChange.Location = New System.Drawing.Point(112, 137)
        Me.maxDutyChange.Name = "maxDutyChange"
        Me.maxDutyChange.Size = New System.Drawing.Size(71, 20)
        Me.maxDutyChange.TabIndex = 9
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(9, 127)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(109, 45)
        Me.Label7.TabIndex = 8
        Me.Label7.Text = "Maximum DutyCycle Change per Loop Update(%)"
        '
        'minDuty
        '
        Me.minDuty.DecimalPlaces = 1
        Me.minDuty.Location = New System.Drawing.Point(112, 87)
        Me.minDuty.Name = "minDuty"
        Me.minDuty.Size = New System.Drawing.Size(71, 20)
        Me.minDuty.TabIndex = 7
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(9, 77)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(97, 30)
        Me.Label5.TabIndex = 6
        Me.Label5.Text = "Minimum DutyCycle (%)"
        '
        'maxDuty
        '
        Me.maxDuty.DecimalPlaces = 1
        Me.maxDuty.Location = New System.Drawing.Point(112, 37)
        Me.maxDuty.Name = "maxDuty"
        Me.maxDuty.Size = New System.Drawing.Size(71, 20)
        Me.maxDuty.TabIndex = 5
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(9, 27)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(100, 30)
        Me.Label6.TabIndex = 4
        Me.Label6.Text = "Maximum DutyCycle (%)"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.SGConstantSet)
        Me.GroupBox3.Controls.Add(Me.DConstantSet)
        Me.GroupBox3.Controls.Add(Me.IConstantSet)
        Me.GroupBox3.Controls.Add(Me.PConstantSet)
        Me.GroupBox3.Controls.Add(Me.SGConstant)
        Me.GroupBox3.Controls.Add(Me.Label11)
        Me.GroupBox3.Controls.Add(Me.DConstant)
        Me.GroupBox3.Controls.Add(Me.Label8)
        Me.GroupBox3.Controls.Add(Me.IConstant)
        Me.GroupBox3.Controls.Add(Me.Label9)
        Me.GroupBox3.Controls.Add(Me.PConstant)
        Me.GroupBox3.Controls.Add(Me.Label10)
        Me.GroupBox3.Location = New System.Drawing.Point(483, 83)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(230, 224)
        Me.GroupBox3.TabIndex = 8
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Current Control PID Settings"
        '
        'SGConstantSet
        '
        Me.SGConstantSet.Location = New System.Drawing.Point(189, 184)
        Me.SGConstantSet.Name = "SGConstantSet"
        Me.SGConstantSet.Size = New System.Drawing.Size(35, 23)
        Me.SGConstantSet.TabIndex = 9
        Me.SGConstantSet.Text = "Set"
        Me.SGConstantSet.UseVisualStyleBackColor = True
        '
        'DConstantSet
        '
        Me.DConstantSet.Location = New System.Drawing.Point(189, 137)
        Me.DConstantSet.Name = "DConstantSet"
        Me.DConstantSet.Size = New System.Drawing.Size(35, 23)
        Me.DConstantSet.TabIndex = 9
        Me.DConstantSet.Text = "Set"
        Me.DConstantSet.UseVisualStyleBackColor = True
        '
        'IConstantSet
        '
        Me.IConstantSet.Location = New System.Drawing.Point(189, 87)
        Me.IConstantSet.Name = "IConstantSet"
        Me.IConstantSet.Size = New System.Drawing.Size(35, 23)
        Me.IConstantSet.TabIndex = 9
        Me.IConstantSet.Text = "Set"
        Me.IConstantSet.UseVisualStyleBackColor = True
        '
        'PConstantSet
        '
        Me.PConstantSet.Location = New System.Drawing.Point(189, 37)
        Me.PConstantSet.Name = "PConstantSet"
        Me.PConstantSet.Size = New System.Drawing.Size(35, 23)
        Me.PConstantSet.TabIndex = 9
        Me.PConstantSet.Text = "Set"
        Me.PConstantSet.UseVisualStyleBackColor = True
        '
        'SGConstant
        '
        Me.SGConstant.Location = New System.Drawing.Point(114, 187)
        Me.SGConstant.Name = "SGConstant"
        Me.SGConstant.Size = New System.Drawing.Size(71, 20)
        Me.SGConstant.TabIndex = 17
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(9, 182)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(109, 30)
        Me.Label11.TabIndex = 16
        Me.Label11.Text = "Scaling/Gain Constant"
        '
        'DConstant
        '
        Me.DConstant.Location = New System.Drawing.Point(112, 137)
        Me.DConstant.Name = "DConstant"
        Me.DConstant.Size = New System.Drawing.Size(71, 20)
        Me.DConstant.TabIndex = 15
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(9, 142)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(100, 13)
        Me.Label8.TabIndex = 14
        Me.Label8.Text = "Derivative Constant"
        '
        'IConstant
        '
        Me.IConstant.Location = New System.Drawing.Point(112, 87)
        Me.IConstant.Name = "IConstant"
        Me.IConstant.Size = New System.Drawing.Size(71, 20)
        Me.IConstant.TabIndex = 13
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(9, 92)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(90, 13)
        Me.Label9.TabIndex = 12
        Me.Label9.Text = "Intergral Constant"
        '
        'PConstant
        '
        Me.PConstant.Location = New System.Drawing.Point(112, 37)
        Me.PConstant.Name = "PConstant"
        Me.PConstant.Size = New System.Drawing.Size(71, 20)
        Me.PConstant.TabIndex = 11
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(9, 27)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(100, 30)
        Me.Label10.TabIndex = 10
        Me.Label10.Text = "Proportional Constant"
        '
        'LoopUpdateTmSet
        '
        Me.LoopUpdateTmSet.Location = New System.Drawing.Point(227, 44)
        Me.LoopUpdateTmSet.Name = "LoopUpdateTmSet"
        Me.LoopUpdateTmSet.Size = New System.Drawing.Size(35, 23)
        Me.LoopUpdateTmSet.TabIndex = 9
        Me.LoopUpdateTmSet.Text = "Set"
        Me.LoopUpdateTmSet.UseVisualStyleBackColor = True
        '
        'Save_Button
        '
        Me.Save_Button.Location = New System.Drawing.Point(556, 326)
        Me.Save_Button.Name = "Save_Button"
        Me.Save_Button.Size = New System.Drawing.Size(75, 23)
        Me.Save_Button.TabIndex = 11
        Me.Save_Button.Text = "Save"
        Me.Save_Button.UseVisualStyleBackColor = True
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CloseToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(725, 24)
        Me.MenuStrip1.TabIndex = 12
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'CloseToolStripMenuItem
        '
        Me.CloseToolStripMenuItem.Name = "CloseToolStripMenuItem"
        Me.CloseToolStripMenuItem.Size = New System.Drawing.Size(48, 20)
        Me.CloseToolStripMenuItem.Text = "Close"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.HelpToolStripMenuItem.Text = "Help"
        '
        'DitherCmdSrc
        '
        Me.DitherCmdSrc.FormattingEnabled = True
        Me.DitherCmdSrc.Items.AddRange(New Object() {"Off", "On"})
        Me.DitherCmdSrc.Location = New System.Drawing.Point(109, 25)
        Me.DitherCmdSrc.Name = "DitherCmdSrc"
        Me.DitherCmdSrc.Size = New System.Drawing.Size(59, 21)
        Me.DitherCmdSrc.TabIndex = 31
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(6, 28)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(65, 13)
        Me.Label19.TabIndex = 30
        Me.Label19.Text = "PWM Dither"
        '
        'DFreqSetButton
        '
        Me.DFreqSetButton.Location = New System.Drawing.Point(186, 57)
        Me.DFreqSetButton.Name = "DFreqSetButton"
        Me.DFreqSetButton.Size = New System.Drawing.Size(35, 23)
        Me.DFreqSetButton.TabIndex = 39
        Me.DFreqSetButton.Text = "Set"
        Me.DFreqSetButton.UseVisualStyleBackColor = True
        '
        'DFrequency
        '
        Me.DFrequency.Location = New System.Drawing.Point(109, 59)
        Me.DFrequency.Maximum = New Decimal(New Integer() {500, 0, 0, 0})
        Me.DFrequency.Minimum = New Decimal(New Integer() {50, 0, 0, 0})
        Me.DFrequency.Name = "DFrequency"
        Me.DFrequency.Size = New System.Drawing.Size(71, 20)
        Me.DFrequency.TabIndex = 38
        Me.DFrequency.Value = New Decimal(New Integer() {50, 0, 0, 0})
        '
        'Label22
        '
        Me.Label22.Location = New System.Drawing.Point(6, 57)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(79, 28)
        Me.Label22.TabIndex = 37
        Me.Label22.Text = "PWM Dither Frequency (Hz)"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.SetDAmpButton)
        Me.GroupBox4.Controls.Add(Me.DAmplitude)
        Me.GroupBox4.Controls.Add(Me.Label12)
        Me.GroupBox4.Controls.Add(Me.Label19)
        Me.GroupBox4.Controls.Add(Me.DFreqSetButton)
        Me.GroupBox4.Controls.Add(Me.DitherCmdSrc)
        Me.GroupBox4.Controls.Add(Me.DFrequency)
        Me.GroupBox4.Controls.Add(Me.Label22)
        Me.GroupBox4.Location = New System.Drawing.Point(12, 212)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(230, 137)
        Me.GroupBox4.TabIndex = 40
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Dither Controls"
        '
        'SetDAmpButton
        '
        Me.SetDAmpButton.Location = New System.Drawing.Point(186, 102)
        Me.SetDAmpButton.Name = "SetDAmpButton"
        Me.SetDAmpButton.Size = New System.Drawing.Size(35, 23)
        Me.SetDAmpButton.TabIndex = 42
        Me.SetDAmpButton.Text = "Set"
        Me.SetDAmpButton.UseVisualStyleBackColor = True
        '
        'DAmplitude
        '
        Me.DAmplitude.Location = New System.Drawing.Point(109, 105)
        Me.DAmplitude.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.DAmplitude.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.DAmplitude.Name = "DAmplitude"
        Me.DAmplitude.Size = New System.Drawing.Size(71, 20)
        Me.DAmplitude.TabIndex = 41
        Me.DAmplitude.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(6, 97)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(79, 28)
        Me.Label12.TabIndex = 40
        Me.Label12.Text = "PWM Dither Amplitude (%)"
        '
        'AdvancedSettings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(725, 370)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.Save_Button)
        Me.Controls.Add(Me.LoopUpdateTmSet)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.MessageCenter)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.LoopUpdateTm)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Name = "AdvancedSettings"
        Me.Text = "Advanced Settings"
        CType(Me.LoopUpdateTm, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.IStartup, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RampAdderUpdate, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.maxDutyChange, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.minDuty, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.maxDuty, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.SGConstant, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DConstant, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IConstant, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PConstant, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.DFrequency, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.DAmplitude, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LoopUpdateTm As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents RampAdderUpdate As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents IStartup As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents MessageCenter As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents maxDutyChange As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents minDuty As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents maxDuty As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents SGConstant As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents DConstant As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents IConstant As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents PConstant As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents TargetSet As System.Windows.Forms.Button
    Friend WithEvents RampSet As System.Windows.Forms.Button
    Friend WithEvents MaxDCLpSet As System.Windows.Forms.Button
    Friend WithEvents MinDCSet As System.Windows.Forms.Button
    Friend WithEvents MaxDCSet As System.Windows.Forms.Button
    Friend WithEvents SGConstantSet As System.Windows.Forms.Button
    Friend WithEvents DConstantSet As System.Windows.Forms.Button
    Friend WithEvents IConstantSet As System.Windows.Forms.Button
    Friend WithEvents PConstantSet As System.Windows.Forms.Button
    Friend WithEvents LoopUpdateTmSet As System.Windows.Forms.Button
    Friend WithEvents Save_Button As System.Windows.Forms.Button
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents CloseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DitherCmdSrc As System.Windows.Forms.ComboBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents DFreqSetButton As System.Windows.Forms.Button
    Friend WithEvents DFrequency As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents SetDAmpButton As System.Windows.Forms.Button
    Friend WithEvents DAmplitude As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label12 As System.Windows.Forms.Label
End Class
