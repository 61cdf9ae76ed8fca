<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Hardware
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
        Me.CalButton = New System.Windows.Forms.Button
        Me.SetFactoryDefault = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.calSetting = New System.Windows.Forms.NumericUpDown
        Me.Label2 = New System.Windows.Forms.Label
        Me.MessageCenter = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.ZeroButton = New System.Windows.Forms.Button
        Me.Label4 = New System.Windows.Forms.Label
        Me.SaveLogButton = New System.Windows.Forms.Button
CType(Me.calSetting, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CalButton
        '
        Me.CalButton.Location = New System.Drawing.Point(161, 63)
        Me.CalButton.Name = "CalButton"
        Me.CalButton.Size = New System.Drawing.Size(75, 23)
        Me.CalButton.TabIndex = 0
        Me.CalButton.Text = "Calibrate"
        Me.CalButton.UseVisualStyleBackColor = True
        '
        'SetFactoryDefault
        '
        Me.SetFactoryDefault.Location = New System.Drawing.Point(100, 131)
        Me.SetFactoryDefault.Name = "SetFactoryDefault"
        Me.SetFactoryDefault.Size = New System.Drawing.Size(75, 23)
        Me.SetFactoryDefault.TabIndex = 1
        Me.SetFactoryDefault.Text = "Reset"
        Me.SetFactoryDefault.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(51, 115)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(185, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Reset all parameters to factory default"
        '
        'calSetting
        '
        Me.calSetting.Location = New System.Drawing.Point(34, 63)
        Me.calSetting.Maximum = New Decimal(New Integer() {2000, 0, 0, 0})
        Me.calSetting.Minimum = New Decimal(New Integer() {200, 0, 0, 0})
        Me.calSetting.Name = "calSetting"
        Me.calSetting.Size = New System.Drawing.Size(97, 20)
        Me.calSetting.TabIndex = 3
        Me.calSetting.Value = New Decimal(New Integer() {1000, 0, 0, 0})
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(31, 44)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(65, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Current (mA)"
        '
        'MessageCenter
        '
        Me.MessageCenter.BackColor = System.Drawing.SystemColors.Control
        Me.MessageCenter.Location = New System.Drawing.Point(51, 236)
        Me.MessageCenter.Name = "MessageCenter"
        Me.MessageCenter.Size = New System.Drawing.Size(185, 20)
        Me.MessageCenter.TabIndex = 5
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(48, 220)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(37, 13)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Status"
        '
        'ZeroButton
        '
        Me.ZeroButton.Location = New System.Drawing.Point(161, 33)
        Me.ZeroButton.Name = "ZeroButton"
        Me.ZeroButton.Size = New System.Drawing.Size(75, 23)
        Me.ZeroButton.TabIndex = 7
        Me.ZeroButton.Text = "Zero"
        Me.ZeroButton.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(65, 169)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(149, 13)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "Save all parameters to Log file"
        '
        'SaveLogButton
        '
        Me.SaveLogButton.Location = New System.Drawing.Point(100, 185)
        Me.SaveLogButton.Name = "SaveLogButton"
        Me.SaveLogButton.Size = New System.Drawing.Size(75, 23)
        Me.SaveLogButton.TabIndex = 8
        Me.SaveLogButton.Text = "Save"
        Me.SaveLogButton.UseVisualStyleBackColor = True
        '
        'Hardware
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(299, 282)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.SaveLogButton)
        Me.Controls.Add(Me.ZeroButton)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.MessageCenter)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.calSetting)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.SetFactoryDefault)
        Me.Controls.Add(Me.CalButton)
        Me.Name = "Hardware"
        Me.Text = "Hardware Settings"
CType(Me.calSetting, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents CalButton As System.Windows.Forms.Button
    Friend WithEvents SetFactoryDefault As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents calSetting As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents MessageCenter As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ZeroButton As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents SaveLogButton As System.Windows.Forms.Button
End Class 
