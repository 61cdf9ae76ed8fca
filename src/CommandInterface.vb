''' <summary>
''' Sends a command typed by hand, such as "K1*", and shows the unit's reply. A read waits for the
''' reply length the program's readers use for it; any other command for the one-byte answer.
''' </summary>
Public Class CommandInterface
    Private Sub SendButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SendButton.Click
        Dim command As String = CommandText.Text
        Dim RBytes As UInt32 = 1
        If command = "" Then Exit Sub
        Select Case command
            Case "I*" : RBytes = 45
            Case "Q*" : RBytes = 38
            Case "K1*", "K2*" : RBytes = 56
            Case "K3*" : RBytes = 41
            Case "K6*" : RBytes = 39
            Case "K7*" : RBytes = 57
            Case "K9*", "RD*" : RBytes = 14
        End Select
        P805Main.SendUSBCommand(System.Text.Encoding.ASCII.GetBytes(command), command.Length, RBytes)
        If P805Main.cmdSuccess = 0 Then
            MessageCenter.Text = P805Main.s
        ElseIf P805Main.cmdSuccess = 4 Then
            MessageCenter.Text = "Command Error"
        Else
            MessageCenter.Text = "Device Error"
        End If
        P805Main.cmdSuccess = 0
    End Sub
End Class
