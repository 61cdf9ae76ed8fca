<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Ramp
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.CurrentDuty = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.LoopsRem = New System.Windows.Forms.TextBox()
        Me.StartButton = New System.Windows.Forms.Button()
        Me.StopButton = New System.Windows.Forms.Button()
        Me.Messages = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RampTimeNum = New System.Windows.Forms.NumericUpDown()
        Me.DutyMinNum = New System.Windows.Forms.NumericUpDown()
        Me.DutyMaxNum = New System.Windows.Forms.NumericUpDown()
        Me.StepDownNum = New System.Windows.Forms.NumericUpDown()
        Me.StepUpNum = New System.Windows.Forms.NumericUpDown()
        Me.LoopCount = New System.Windows.Forms.NumericUpDown()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.RampTimeNum, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DutyMinNum, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DutyMaxNum, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StepDownNum, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StepUpNum, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LoopCount, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(45, 104)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(30, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Time"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(45, 161)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(49, 13)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Duty Min"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(45, 214)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(52, 13)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Duty Max"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(45, 32)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(66, 13)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "Current Duty"
        '
        'CurrentDuty
        '
        Me.CurrentDuty.Location = New System.Drawing.Point(48, 48)
        Me.CurrentDuty.Name = "CurrentDuty"
        Me.CurrentDuty.ReadOnly = True
        Me.CurrentDuty.Size = New System.Drawing.Size(100, 20)
        Me.CurrentDuty.TabIndex = 7
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(213, 214)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(85, 13)
        Me.Label5.TabIndex = 14
        Me.Label5.Text = "Duty Step Down"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(213, 161)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(71, 13)
        Me.Label6.TabIndex = 13
        Me.Label6.Text = "Duty Step Up"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(213, 104)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(62, 13)
        Me.Label7.TabIndex = 9
        Me.Label7.Text = "Loop Count"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(213, 32)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(89, 13)
        Me.Label8.TabIndex = 16
        Me.Label8.Text = "Loops Remaining"
        '
        'LoopsRem
        '
        Me.LoopsRem.Location = New System.Drawing.Point(216, 48)
        Me.LoopsRem.Name = "LoopsRem"
        Me.LoopsRem.ReadOnly = True
        Me.LoopsRem.Size = New System.Drawing.Size(100, 20)
        Me.LoopsRem.TabIndex = 15
        '
        'StartButton
        '
        Me.StartButton.Location = New System.Drawing.Point(368, 45)
        Me.StartButton.Name = "StartButton"
        Me.StartButton.Size = New System.Drawing.Size(75, 23)
        Me.StartButton.TabIndex = 17
        Me.StartButton.Text = "Start"
        Me.StartButton.UseVisualStyleBackColor = True
        '
        'StopButton
        '
        Me.StopButton.Location = New System.Drawing.Point(471, 45)
        Me.StopButton.Name = "StopButton"
        Me.StopButton.Size = New System.Drawing.Size(75, 23)
        Me.StopButton.TabIndex = 18
        Me.StopButton.Text = "Stop"
        Me.StopButton.UseVisualStyleBackColor = True
        '
        'Messages
        '
        Me.Messages.Location = New System.Drawing.Point(368, 121)
        Me.Messages.Multiline = True
        Me.Messages.Name = "Messages"
        Me.Messages.Size = New System.Drawing.Size(178, 73)
        Me.Messages.TabIndex = 19
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(365, 104)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(55, 13)
        Me.Label9.TabIndex = 20
        Me.Label9.Text = "Messages"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ExitToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(607, 24)
        Me.MenuStrip1.TabIndex = 21
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(48, 20)
        Me.ExitToolStripMenuItem.Text = "Close"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.HelpToolStripMenuItem.Text = "Help"
        '
        'RampTimeNum
        '
        Me.RampTimeNum.DecimalPlaces = 1
        Me.RampTimeNum.Increment = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.RampTimeNum.Location = New System.Drawing.Point(48, 122)
        Me.RampTimeNum.Maximum = New Decimal(New Integer() {30000, 0, 0, 0})
        Me.RampTimeNum.Minimum = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.RampTimeNum.Name = "RampTimeNum"
        Me.RampTimeNum.Size = New System.Drawing.Size(100, 20)
        Me.RampTimeNum.TabIndex = 22
        Me.RampTimeNum.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'DutyMinNum
        '
        Me.DutyMinNum.Location = New System.Drawing.Point(48, 178)
        Me.DutyMinNum.Name = "DutyMinNum"
        Me.DutyMinNum.Size = New System.Drawing.Size(100, 20)
        Me.DutyMinNum.TabIndex = 23
        '
        'DutyMaxNum
        '
        Me.DutyMaxNum.Location = New System.Drawing.Point(48, 231)
        Me.DutyMaxNum.Name = "DutyMaxNum"
        Me.DutyMaxNum.Size = New System.Drawing.Size(100, 20)
        Me.DutyMaxNum.TabIndex = 24
        Me.DutyMaxNum.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'StepDownNum
        '
        Me.StepDownNum.DecimalPlaces = 1
        Me.StepDownNum.Increment = New Decimal(New Integer() {2, 0, 0, 65536})
        Me.StepDownNum.Location = New System.Drawing.Point(216, 231)
        Me.StepDownNum.Minimum = New Decimal(New Integer() {2, 0, 0, 65536})
        Me.StepDownNum.Name = "StepDownNum"
        Me.StepDownNum.Size = New System.Drawing.Size(100, 20)
        Me.StepDownNum.TabIndex = 27
        Me.StepDownNum.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'StepUpNum
        '
        Me.StepUpNum.DecimalPlaces = 1
        Me.StepUpNum.Increment = New Decimal(New Integer() {2, 0, 0, 65536})
        Me.StepUpNum.Location = New System.Drawing.Point(216, 178)
        Me.StepUpNum.Minimum = New Decimal(New Integer() {2, 0, 0, 65536})
        Me.StepUpNum.Name = "StepUpNum"
        Me.StepUpNum.Size = New System.Drawing.Size(100, 20)
        Me.StepUpNum.TabIndex = 26
        Me.StepUpNum.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'LoopCount
        '
        Me.LoopCount.Location = New System.Drawing.Point(216, 122)
        Me.LoopCount.Maximum = New Decimal(New Integer() {500, 0, 0, 0})
        Me.LoopCount.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.LoopCount.Name = "LoopCount"
        Me.LoopCount.Size = New System.Drawing.Size(100, 20)
        Me.LoopCount.TabIndex = 25
        Me.LoopCount.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Ramp
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(607, 303)
        Me.Controls.Add(Me.StepDownNum)
        Me.Controls.Add(Me.StepUpNum)
        Me.Controls.Add(Me.LoopCount)
        Me.Controls.Add(Me.DutyMaxNum)
        Me.Controls.Add(Me.DutyMinNum)
        Me.Controls.Add(Me.RampTimeNum)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Messages)
        Me.Controls.Add(Me.StopButton)
        Me.Controls.Add(Me.StartButton)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.LoopsRem)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.CurrentDuty)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "Ramp"
        Me.Text = "Ramp Function"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.RampTimeNum, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DutyMinNum, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DutyMaxNum, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StepDownNum, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StepUpNum, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LoopCount, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents CurrentDuty As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents LoopsRem As System.Windows.Forms.TextBox
    Friend WithEvents StartButton As System.Windows.Forms.Button
    Friend WithEvents StopButton As System.Windows.Forms.Button
    Friend WithEvents Messages As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RampTimeNum As System.Windows.Forms.NumericUpDown
    Friend WithEvents DutyMinNum As System.Windows.Forms.NumericUpDown
    Friend WithEvents DutyMaxNum As System.Windows.Forms.NumericUpDown
    Friend WithEvents StepDownNum As System.Windows.Forms.NumericUpDown
    Friend WithEvents StepUpNum As System.Windows.Forms.NumericUpDown
    Friend WithEvents LoopCount As System.Windows.Forms.NumericUpDown
End Class
