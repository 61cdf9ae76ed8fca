' Reads a series of device settings and saves their reply texts into a single file. Each query
' fills wbuffer with command bytes ending in '*' and sets its own reply length in RBytes. After
' each P805Main.SendUSBCommand call, the reply is appended from P805Main.s. Each later query runs
' only while P805Main.cmdSuccess is still 0, and the file is written only if every query
' succeeded. The outcome is shown in Hardware's MessageCenter, and the form closes afterwards.
Imports System.IO

Partial Public Class LogInfoForm
    Dim rbuffer(100) As Byte        'receive buffer
    Dim wbuffer(10) As Byte         'send buffer

    Dim Nbytes As UInt32            'Number of bytes sent
    Dim RBytes As UInt32            'Number of byte read


    Private Sub OKButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKButton.Click
        Dim filename As String = ""
        Dim entireMessage As String = ""
        SaveFileDialog1.ShowDialog()
        ' The name is taken whatever ShowDialog returns.
        filename = SaveFileDialog1.FileName                         ' get the filename

        ' RBytes differs per query, from 14 to 57, so it is set again before every call.
        RBytes = 45
        Nbytes = 2                                                  ' Get PWM Frequency
        wbuffer(0) = Asc("I")
        wbuffer(1) = Asc("*")
        P805Main.SendUSBCommand(wbuffer, Nbytes, RBytes)
        ' Text is taken from P805Main.s after each send, so replies are joined in the order the
        ' queries run.
        entireMessage = P805Main.s                                  ' new string to hold all parameters

        ' If any query fails, every later block is skipped and nothing more is appended.
        If P805Main.cmdSuccess = 0 Then
            RBytes = 38
            Nbytes = 2                                                  ' Get Current  mode(0-7)
            wbuffer(0) = Asc("Q")
            wbuffer(1) = Asc("*")

            P805Main.SendUSBCommand(wbuffer, Nbytes, RBytes)
            entireMessage = entireMessage + P805Main.s                 ' add to string to hold all parameters
        End If
        If P805Main.cmdSuccess = 0 Then
            RBytes = 14
            Nbytes = 3                                                  ' Get dead time
            wbuffer(0) = Asc("R")
            wbuffer(1) = Asc("D")
            wbuffer(2) = Asc("*")
            P805Main.SendUSBCommand(wbuffer, Nbytes, RBytes)
            entireMessage = entireMessage + P805Main.s
        End If

        If P805Main.cmdSuccess = 0 Then
            RBytes = 56
            Nbytes = 3                                          ' Get Kp for Current Mode
            wbuffer(0) = Asc("K")
            wbuffer(1) = Asc("1")
            wbuffer(2) = Asc("*")
            P805Main.SendUSBCommand(wbuffer, Nbytes, RBytes)
            entireMessage = entireMessage + P805Main.s
        End If
        If P805Main.cmdSuccess = 0 Then
            RBytes = 56
            Nbytes = 3                                            ' Get Kp for Current Mode
            wbuffer(0) = Asc("K")
            wbuffer(1) = Asc("2")
            wbuffer(2) = Asc("*")
            P805Main.SendUSBCommand(wbuffer, Nbytes, RBytes)
            entireMessage = entireMessage + P805Main.s
        End If
        If P805Main.cmdSuccess = 0 Then
            RBytes = 41
            Nbytes = 3                                           ' Get Max ON PWM Duty Cycle for Current Mode
            wbuffer(0) = Asc("K")
            wbuffer(1) = Asc("3")
            wbuffer(2) = Asc("*")
            P805Main.SendUSBCommand(wbuffer, Nbytes, RBytes)
            entireMessage = entireMessage + P805Main.s
        End If
        If P805Main.cmdSuccess = 0 Then
            RBytes = 39
            Nbytes = 3                                                  ' Get Output Current for Current Mode
            wbuffer(0) = Asc("K")
            wbuffer(1) = Asc("6")
            wbuffer(2) = Asc("*")
            P805Main.SendUSBCommand(wbuffer, Nbytes, RBytes)
            entireMessage = entireMessage + P805Main.s
        End If
        If P805Main.cmdSuccess = 0 Then
            RBytes = 57
            Nbytes = 3                                                  ' Get PWM Frequency for Current Mode
            wbuffer(0) = Asc("K")
            wbuffer(1) = Asc("7")
            wbuffer(2) = Asc("*")
            P805Main.SendUSBCommand(wbuffer, Nbytes, RBytes)
            entireMessage = entireMessage + P805Main.s
        End If
        If P805Main.cmdSuccess = 0 Then
            RBytes = 14
            Nbytes = 3                                             ' Get Current Feedback for Current Mode
            wbuffer(0) = Asc("K")
            wbuffer(1) = Asc("9")
            wbuffer(2) = Asc("*")
            P805Main.SendUSBCommand(wbuffer, Nbytes, RBytes)
            entireMessage = entireMessage + P805Main.s
        End If

        ' File.WriteAllText creates the file or replaces an existing one. A write error is caught
        ' and its message shown instead of the success text.
        If P805Main.cmdSuccess = 0 Then
            Try
                File.WriteAllText(filename, entireMessage)                         ' write all the parameters to the file
                Hardware.MessageCenter.Text = "PWMC 805 settings file written"
            Catch ex As Exception
                Hardware.MessageCenter.Text = ex.Message
            End Try

        Else
            Hardware.MessageCenter.Text = "Device Error"
        End If

        ' Runs on every path, so the form closes whether or not the file was written.
        Me.Close()

    End Sub
End Class
