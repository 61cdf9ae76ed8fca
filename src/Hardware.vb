' Sends fixed commands to the device through P805Main.SendUSBCommand: each button handler fills
' the shared wbuffer with command bytes ending in '*', sets Nbytes and RBytes, then reads
' P805Main.cmdSuccess to choose the MessageCenter text. On failure a handler sets the flag back to
' zero, so the next command is checked from a cleared state. Factory default runs only after
' FDDialog returns OK, and the log button opens LogInfoForm.
Partial Public Class Hardware
    Inherits System.Windows.Forms.Form


    Dim wbuffer(10) As Byte
    Dim Nbytes As UInt32
    Dim RBytes As UInt32
    Dim messageTemp As String
    Private Sub SetFactoryDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetFactoryDefault.Click
        If FDDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
            RBytes = 1
            Nbytes = 4
            wbuffer(0) = 69
            wbuffer(1) = 68
            wbuffer(2) = 70
            wbuffer(3) = Asc("*")
            P805Main.SendUSBCommand(wbuffer, Nbytes, RBytes)
            If P805Main.cmdSuccess = 0 Then
                MessageCenter.Text = "Factory Default set"
            Else
                MessageCenter.Text = "Device Error"
                P805Main.cmdSuccess = 0
            End If

        End If
    End Sub
    Private Sub ZeroButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ZeroButton.Click
        RBytes = 1
        Nbytes = 4
        wbuffer(0) = 67
        wbuffer(1) = 73
        wbuffer(2) = 66
        wbuffer(3) = Asc("*")

        P805Main.SendUSBCommand(wbuffer, Nbytes, RBytes)
        If P805Main.cmdSuccess = 0 Then
            MessageCenter.Text = "Zero Complete"
        Else
            MessageCenter.Text = "Device Error"
            P805Main.cmdSuccess = 0
        End If

    End Sub

    Private Sub SaveLogButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveLogButton.Click
        LogInfoForm.Show()
    End Sub
    Private Sub CalButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CalButton.Click
        RBytes = 1
        Nbytes = 8
        wbuffer(0) = 67
        wbuffer(1) = 73
        wbuffer(2) = 77
        ' Index 7 holds the terminator, and indexes 3 to 6 take four digit bytes, so Nbytes is 8.
        wbuffer(7) = Asc("*")

        Dim sCalI As String

        sCalI = CStr(calSetting.Value)
        ' Values under 1000 get byte 48 in front so the digits still fill four bytes. For example,
        ' 750 becomes 48 followed by '7', '5' and '0', while 1234 becomes '1', '2', '3', '4'.
        If calSetting.Value < 1000 Then
            wbuffer(3) = 48
            wbuffer(4) = AscW(Mid(sCalI, 1, 1))
            wbuffer(5) = AscW(Mid(sCalI, 2, 1))
            wbuffer(6) = AscW(Mid(sCalI, 3, 1))
        Else
            wbuffer(3) = AscW(Mid(sCalI, 1, 1))
            wbuffer(4) = AscW(Mid(sCalI, 2, 1))
            wbuffer(5) = AscW(Mid(sCalI, 3, 1))
            wbuffer(6) = AscW(Mid(sCalI, 4, 1))
        End If

        P805Main.SendUSBCommand(wbuffer, Nbytes, RBytes)
        If P805Main.cmdSuccess = 0 Then
            MessageCenter.Text = "Calibration Complete"
        Else
            MessageCenter.Text = "Device Error"
            P805Main.cmdSuccess = 0
        End If

    End Sub


End Class
