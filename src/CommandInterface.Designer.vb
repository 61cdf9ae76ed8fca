<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CommandInterface
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.CommandText = New System.Windows.Forms.TextBox
        Me.SendButton = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.MessageCenter = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(60, 20)
        Me.Label1.Text = "Command"
        '
        'CommandText
        '
        Me.CommandText.Location = New System.Drawing.Point(78, 12)
        Me.CommandText.Name = "CommandText"
        Me.CommandText.Size = New System.Drawing.Size(200, 20)
        '
        'SendButton
        '
        Me.SendButton.Location = New System.Drawing.Point(287, 10)
        Me.SendButton.Name = "SendButton"
        Me.SendButton.Size = New System.Drawing.Size(75, 23)
        Me.SendButton.Text = "Send"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(12, 45)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(60, 20)
        Me.Label2.Text = "Reply"
        '
        'MessageCenter
        '
        Me.MessageCenter.Location = New System.Drawing.Point(78, 42)
        Me.MessageCenter.Multiline = True
        Me.MessageCenter.Name = "MessageCenter"
        Me.MessageCenter.ReadOnly = True
        Me.MessageCenter.Size = New System.Drawing.Size(284, 50)
        '
        'CommandInterface
        '
        Me.AcceptButton = Me.SendButton
        Me.ClientSize = New System.Drawing.Size(374, 104)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.CommandText)
        Me.Controls.Add(Me.SendButton)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.MessageCenter)
        Me.Name = "CommandInterface"
        Me.Text = "Command Interface"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents CommandText As System.Windows.Forms.TextBox
    Friend WithEvents SendButton As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents MessageCenter As System.Windows.Forms.TextBox
End Class
