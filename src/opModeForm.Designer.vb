<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class opModeForm
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ModeList = New System.Windows.Forms.ComboBox
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'ModeList
        '
        Me.ModeList.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ModeList.Items.AddRange(New Object() {"Manual Duty Cycle Control", "Full-On to Peak Current, Duty Cycle Hold", "Proportional PWM (Current) Control", "Full-On to Peak Current, PWM Current Hold", "Timed Full-On Peak, Duty Cycle Hold", "Full-On Timed Peak, PWM Current Hold", "Timed PWM Current Control Peak, PWM Current Hold"})
        Me.ModeList.Location = New System.Drawing.Point(12, 12)
        Me.ModeList.Name = "ModeList"
        Me.ModeList.Size = New System.Drawing.Size(320, 21)
        '
        'OK_Button
        '
        Me.OK_Button.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OK_Button.Location = New System.Drawing.Point(176, 48)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(75, 23)
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(257, 48)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(75, 23)
        Me.Cancel_Button.Text = "Cancel"
        '
        'opModeForm
        '
        Me.AcceptButton = Me.OK_Button
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(344, 83)
        Me.Controls.Add(Me.ModeList)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.Cancel_Button)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "opModeForm"
        Me.Text = "Operation Mode"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ModeList As System.Windows.Forms.ComboBox
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
End Class
