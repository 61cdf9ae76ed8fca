<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AdvancedHelp
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.Button1 = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(12, 12)
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ReadOnly = True
        Me.TextBox1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBox1.Size = New System.Drawing.Size(460, 300)
        Me.TextBox1.Text = "Each Set button sends its value to the PWMC 805 at once." & vbCrLf & vbCrLf & _
            "Current Loop Update Time (msec): how often the current control loop runs, 5 to 1000 ms in steps of 5." & vbCrLf & _
            "Ramp Adder per Loop Update (%): duty cycle added each loop while ramping up at turn-on, 0.2 to 10 %." & vbCrLf & _
            "Target Start-up Current (mA): the current the turn-on ramp aims for, 0 to 1000 mA." & vbCrLf & _
            "Maximum DutyCycle (%): the highest duty cycle current control may use, 50 to 100 %." & vbCrLf & _
            "Minimum DutyCycle (%): the lowest duty cycle current control may use, 0 to 50 %." & vbCrLf & _
            "Maximum DutyCycle Change per Loop Update (%): the largest step of duty cycle in one loop, 1 to 100 %." & vbCrLf & _
            "Proportional, Integral and Derivative Constants: the PID terms of the current loop, 0 to 1000 (Proportional from 1)." & vbCrLf & _
            "Scaling/Gain Constant: overall gain of the current loop, 1 to 1000." & vbCrLf & _
            "PWM Dither: turns dither of the PWM frequency on or off. Dither is available only at 1000 Hz and above." & vbCrLf & _
            "PWM Dither Frequency (Hz): how fast the PWM frequency is dithered, 50 to 500 Hz." & vbCrLf & _
            "PWM Dither Amplitude (%): how far the PWM frequency is dithered, 1 to 10 %." & vbCrLf & _
            "Save: writes the settings to the unit's memory so they are kept at power-off." & vbCrLf & _
            "Close: closes the window, asking first whether changed settings are saved."
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(397, 320)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.Text = "Close"
        '
        'AdvancedHelp
        '
        Me.ClientSize = New System.Drawing.Size(484, 355)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.Button1)
        Me.Name = "AdvancedHelp"
        Me.Text = "Advanced Settings - Help"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
End Class
