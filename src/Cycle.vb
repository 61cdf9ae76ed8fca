''' <summary>
''' Plays a timed sequence of output levels read from a file, sending each level to the connected
''' unit as a duty command or as a current setpoint, chosen by P805Main.newMode. Button1 parses the
''' file into two parallel list boxes: Duty holds each step's level and StepSize holds its time in
''' seconds. Button2 arms Timer1 with state 0. Each tick then selects the next step, sets the next
''' interval from that step's time and sends its level through SetDuty or SetI. Button3 and form
''' closing stop the timer and send a level of zero, and both senders fill the shared wbuffer before
''' calling P805Main.SendUSBCommand.
''' </summary>
Public Class Cycle
    '----------------------------------------------------------------------------------------------
    ' Cycle is used to repeatedly change the %Duty of the MOSFET between 0 an 100% for a
    ' user specified time at each intermediate Duty Cycle
    ' The Loop Count, %Duty, and Time (seconds) at each step is specified in a CSV file that is
    ' loaded by this function. If these values are incorrect, they are automatically set to
    ' default values. Maximum number of loops = 500, min/max Time = 0.5 sec/ 30000 seconds, min/max %Duty=0/100.
    ' The Timer is used to sequence through the Cycle.
    ' The state variable is used to indicate if a proper PWM Cycling File has been loaded and if the
    ' MOSFET Driver unit has been connected prior to the Start button being pressed.
    '----------------------------------------------------------------------------------------------
    ' State:  0 = Stopped
    '         1 = Running (Cycling)
    '         2 = Finished
    '         3 = Not Ready
    '----------------------------------------------------------------------------------------------
    Dim state As Integer = 0
    ''' <summary>
    ''' Index of the next step to send, from 0 up to maxsteps; reaching maxsteps marks the end of
    ''' one pass through the list.
    ''' </summary>
    Dim stepindex As Integer
    ''' <summary>
    ''' Step count taken from StepSize on the first tick of a run, so the bound checks use the list
    ''' size at start.
    ''' </summary>
    Dim maxsteps As Integer
    ''' <summary>
    ''' Pass now being played, counted from 1 and compared with lpcnt to choose between wrapping
    ''' into another pass and finishing.
    ''' </summary>
    Dim loopcnt As Integer
    Dim i As Integer
    Dim j As Integer
    Dim line As String
    Dim numloops As String
    Dim temp As String
    Dim DutyTemp As Integer
    ''' <summary>
    ''' Nbytes is the frame length handed to SendUSBCommand: 6 for a duty frame and 7 for a setpoint
    ''' frame.
    ''' </summary>
    Dim Nbytes As UInteger
    Dim RBytes As UInteger
    ''' <summary>
    ''' Seven bytes (indexes 0 to 6) shared by SetDuty and SetI; a duty frame fills bytes 0 to 5 and
    ''' a setpoint frame fills 0 to 6.
    ''' </summary>
    Dim wbuffer(6) As Byte
    Private Sub Cycle_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Mode 0 labels the level column as a duty; any other value labels it as a setpoint.
        If P805Main.newMode = 0 Then
            'POWER MODE
            Label2.Text = "Duty"
        Else
            'CURRENT MODE
            Label2.Text = "Setpoint"
        End If
    End Sub
    '----------------------------------------------------------------------------------------------
    ' Help
    '----------------------------------------------------------------------------------------------
    Private Sub HelpToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpToolStripMenuItem.Click
        Help.Show()
    End Sub

    ''' <summary>
    ''' The first line of the file is the loop count and the rest are level,time pairs; the pairs
    ''' become the Duty and StepSize items used by the timer.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim newfile As String = ""
        Dim temp1 As String
        Dim temp2 As Array
        OpenFileDialog1.ShowDialog()
        newfile = Me.OpenFileDialog1.FileName
        ' A file that cannot be opened shows its error; a cancelled dialog with no file chosen
        ' shows nothing.
        Try
            Dim myReader As System.IO.StreamReader = My.Computer.FileSystem.OpenTextFileReader(newfile)
            Try
                temp1 = myReader.ReadLine
                temp1.Replace("\r\n", "")
                ' A non-numeric first line throws here and its message is shown in TextBox4.
                ' Counts below 1 are raised to 1 and counts of 500 or more are capped at 500.
                If Convert.ToInt16(temp1) < 1 Then temp1 = "1"
                If Convert.ToInt16(temp1) < 500 Then
                    lpcnt.Text = temp1
                    numloops = temp1
                Else
                    lpcnt.Text = "500"
                    numloops = "500"
                End If
                ' The remaining-loop display starts at the full count, and the timer lowers it by
                ' one at the end of each pass.
                lprem.Text = lpcnt.Text
                temp1 = myReader.ReadToEnd()
                ' Line breaks and commas both become semicolons, giving a flat list where even
                ' indexes are levels and odd indexes are times: "50,2" CRLF "0,1.5" becomes
                ' 50;2;0;1.5.
                temp1 = temp1.Replace(vbCrLf, ";")
                temp1 = temp1.Replace(",", ";")
                temp2 = temp1.Split(";")
                i = temp2.Length
                If i <> 0 Then
                    ' The old steps are cleared, so a new file replaces the previous list rather
                    ' than adding to it.
                    Duty.Items.Clear()
                    StepSize.Items.Clear()
                End If
                For j As Integer = 0 To i - 1 Step 2
                    ' Empty entries, such as one left by a trailing line break, are skipped, and
                    ' each kept pair is read at j and j+1.
                    If temp2(j) <> "" Then
                        temp1 = temp2(j).ToString
                        If P805Main.newMode = 0 Then
                            'POWER MODE
                            If (Convert.ToDecimal(temp1) > 100) Or (Convert.ToDecimal(temp1) < 0) Then
                                ' A power-mode level outside 0 to 100 percent is replaced with 0.
                                temp2(j) = "0"
                            End If
                        Else
                            'CURRENT MODE
                            If (Convert.ToInt32(temp1) > 3500) Or (Convert.ToDecimal(temp1) < 0) Then
                                ' A current-mode level outside 0 to 3500 is replaced with 0.
                                temp2(j) = "0"
                            End If
                        End If
                        temp1 = temp2(j + 1).ToString
                        If (Convert.ToDecimal(temp1) > 30000) Or (Convert.ToDecimal(temp1) < 0.5) Then
                            ' A step time outside 0.5 to 30000 seconds is replaced with 1 second.
                            temp2(j + 1) = "1"
                        End If
                        ' Items are stored as the file's strings, and the timer converts them each
                        ' time a step is sent.
                        Duty.Items.Add(temp2(j))
                        StepSize.Items.Add(temp2(j + 1))
                    End If
                Next
                myReader.Close()
                TextBox4.Text = "PWM Cycling File Loaded"
            Catch ex As Exception
                TextBox4.Text = ex.Message
                myReader.Close()
            End Try
        Catch ex As Exception
            If newfile <> "" Then TextBox4.Text = ex.Message
        End Try


    End Sub

    ''' <summary>
    ''' If the unit is connected, closing sends zero output for the current mode and then stops the
    ''' timer.
    ''' </summary>
    Private Sub Cycle_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim wbuffer(6) As Byte
        RBytes = 1
        Nbytes = 6
        wbuffer(0) = &H44 'D
        wbuffer(5) = &H2A
        If (P805Main.device_open) Then
            If (P805Main.newMode = 0) Then
                SetDuty(0)
            Else
                SetI(0)
            End If
        End If
        Timer1.Stop()
        Timer1.Enabled = False
    End Sub

    ''' <summary>
    ''' Start needs an open device. State 0 makes the first tick set up the run, and lprem is
    ''' restored to the full count after an earlier run lowered it.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        If P805Main.device_open = True Then
            Timer1.Enabled = True
            Timer1.Start()
            state = 0
            If (lpcnt.Text <> lprem.Text) Then
                lprem.Text = lpcnt.Text
            End If
        Else
            TextBox4.Text = "PWMC805 unit not connected"
            ' If a tick still arrives, Case Else turns state 3 into 2, and the timer is then left
            ' stopped.
            state = 3
        End If
    End Sub

    ''' <summary>
    ''' Stops the sequence at once. With a connected unit it sends zero, sets a 500 ms interval and
    ''' reselects the first step in both lists. State is left as it is, because Start sets it back
    ''' to 0.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Timer1.Stop()
        Timer1.Enabled = False
        Dim wbuffer(6) As Byte
        RBytes = 1
        Nbytes = 6
        wbuffer(0) = &H44 'D
        wbuffer(5) = &H2A '*
        If (P805Main.device_open = True) Then
            Timer1.Interval = 500
            TextBox4.Text = "PWM Cycling Stopped"
            If (P805Main.newMode = 0) Then
                'Power Mode
                SetDuty(0)
                Duty.SelectedIndex = 0
                StepSize.SelectedIndex = 0
            Else
                'Current Mode
                SetI(0)
                Duty.SelectedIndex = 0
                StepSize.SelectedIndex = 0
            End If
        End If
    End Sub

    ''' <summary>
    ''' Each tick handles one step. The timer is stopped on entry and re-enabled at the end only
    ''' while state is 0 or 1, so ticks do not pile up while a step is handled.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Timer1.Stop()
        Select Case state
            ' The first tick after Start only sets up counters and sends nothing; step 0 is sent
            ' on the following tick.
            Case 0  'Start
                state = 1
                stepindex = 0
                loopcnt = 1
                maxsteps = StepSize.Items.Count 'Set Maximum number of Steps
                TextBox4.Text = "PWM Cycling ..." & vbCrLf
            Case 1 'Cycle Running
                ' Trace with lpcnt 2 and three steps: steps 0, 1 and 2 play, then stepindex 3
                ' wraps to pass 2, lprem goes from 2 to 1 and step 0 is sent; after steps 1 and 2
                ' the next tick finds loopcnt equal to lpcnt and finishes.
                If loopcnt < Convert.ToInt32(lpcnt.Text) Then
                    If (stepindex > maxsteps - 1) Then
                        loopcnt = loopcnt + 1
                        lprem.Text = Convert.ToString(Convert.ToInt32(lprem.Text) - 1)
                        stepindex = 0
                        StepSize.SelectedIndex = stepindex
                        ' A step time of 1.5 seconds becomes an interval of 1500 ms.
                        Timer1.Interval = Convert.ToInt32(Convert.ToDecimal(StepSize.SelectedItem.ToString) * 1000)
                        If (P805Main.newMode = 0) Then
                            'POWER MODE
                            Duty.SelectedIndex = stepindex
                            ' The percentage is scaled to a range of 0 to 5000 for the duty
                            ' command: 50 gives 50*5000/100 = 2500, sent as D2500*, and 33.3 gives
                            ' 1665.
                            DutyTemp = (Duty.SelectedItem * 5000) / 100
                            SetDuty(DutyTemp)
                        Else
                            'CURRENT MODE
                            Duty.SelectedIndex = stepindex
                            ' In current mode the level is sent unscaled as the setpoint.
                            DutyTemp = Duty.SelectedItem
                            SetI(DutyTemp)
                        End If
                        ' After a wrap, step 0 has already been sent, so the next tick continues
                        ' at step 1.
                        stepindex = stepindex + 1
                    Else
                        StepSize.SelectedIndex = stepindex
                        Timer1.Interval = Convert.ToInt32(Convert.ToDecimal(StepSize.SelectedItem.ToString) * 1000)
                        If (P805Main.newMode = 0) Then
                            'POWER MODE
                            Duty.SelectedIndex = stepindex
                            DutyTemp = (Duty.SelectedItem * 5000) / 100
                            SetDuty(DutyTemp)
                        Else
                            'CURRENT MODE
                            Duty.SelectedIndex = stepindex
                            DutyTemp = Duty.SelectedItem
                            SetI(DutyTemp)
                        End If
                        stepindex = stepindex + 1
                    End If
                ElseIf loopcnt = Convert.ToInt32(lpcnt.Text) Then
                    If (stepindex > maxsteps - 1) Then
                        ' lprem reaches 0 here, and zero output is sent before the timer is left
                        ' stopped.
                        lprem.Text = Convert.ToString(Convert.ToInt32(lprem.Text) - 1)
                        state = 2
                        TextBox4.AppendText("Done" & vbCrLf)
                        If (P805Main.newMode = 0) Then
                            SetDuty(0)
                        Else
                            SetI(0)
                        End If
                        Timer1.Interval = 500
                        ' loopcnt now exceeds lpcnt, so Case 1 would match neither branch if it
                        ' ran again.
                        loopcnt = loopcnt + 1
                    Else
                        StepSize.SelectedIndex = stepindex
                        Timer1.Interval = Convert.ToInt32(Convert.ToDecimal(StepSize.SelectedItem.ToString) * 1000)
                        If (P805Main.newMode = 0) Then
                            'POWER MODE
                            Duty.SelectedIndex = stepindex
                            DutyTemp = (Duty.SelectedItem * 5000) / 100
                            SetDuty(DutyTemp)
                        Else
                            'CURRENT MODE
                            Duty.SelectedIndex = stepindex
                            DutyTemp = Duty.SelectedItem
                            SetI(DutyTemp)
                        End If
                        stepindex = stepindex + 1
                    End If
                End If
            ' Reached only by a tick after the run has finished; it keeps the timer off.
            Case 2
                Timer1.Stop()
                Timer1.Enabled = False
            Case Else
                state = 2
        End Select
        ' States 2 and 3 leave the timer stopped, which ends the sequence.
        If (state = 0) Or (state = 1) Then
            Timer1.Enabled = True
        End If
    End Sub

    Private Sub ExitToolStripMenuItem_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        Me.Close()
    End Sub

    '----------------------------------------------------------------------------------------------
    ' Send a Duty command (D nnnn *) to the unit
    '----------------------------------------------------------------------------------------------
    Private Sub SetDuty(ByVal Duty As Integer)
        ' Builds a frame of the letter D, four ASCII digits and an asterisk terminator.
        RBytes = 1
        Nbytes = 6
        wbuffer(0) = &H44 'D
        wbuffer(5) = &H2A '*
        ' Each branch pads on the left with &H30, the digit 0, up to four digits: 7 gives D0007*
        ' and 250 gives D0250*.
        temp = CStr(Duty)
        If Duty < 10 Then
            wbuffer(1) = &H30
            wbuffer(2) = &H30
            wbuffer(3) = &H30
            wbuffer(4) = CByte(AscW(Mid(temp, 1, 1)))
        ElseIf Duty < 100 Then
            wbuffer(1) = &H30
            wbuffer(2) = &H30
            wbuffer(3) = CByte(AscW(Mid(temp, 1, 1)))
            wbuffer(4) = CByte(AscW(Mid(temp, 2, 1)))
        ElseIf Duty < 1000 Then
            wbuffer(1) = &H30
            wbuffer(2) = CByte(AscW(Mid(temp, 1, 1)))
            wbuffer(3) = CByte(AscW(Mid(temp, 2, 1)))
            wbuffer(4) = CByte(AscW(Mid(temp, 3, 1)))
        Else
            wbuffer(1) = CByte(AscW(Mid(temp, 1, 1)))
            wbuffer(2) = CByte(AscW(Mid(temp, 2, 1)))
            wbuffer(3) = CByte(AscW(Mid(temp, 3, 1)))
            wbuffer(4) = CByte(AscW(Mid(temp, 4, 1)))
        End If
        ' Nbytes 6 sends bytes 0 to 5 of wbuffer as one duty frame.
        P805Main.SendUSBCommand(wbuffer, Nbytes, RBytes)
    End Sub

    '----------------------------------------------------------------------------------------------
    ' Send a Current Setpoint command (KS nnnn *) to the unit
    '----------------------------------------------------------------------------------------------
    Private Sub SetI(ByVal Current As Integer)
        ' Uses the same digit layout as SetDuty, but after the two-letter prefix KS, giving a
        ' seven-byte frame: 350 gives KS0350*.
        RBytes = 1
        Nbytes = 7
        wbuffer(0) = &H4B 'K
        wbuffer(1) = &H53 'S
        wbuffer(6) = &H2A '*
        temp = CStr(Current)
        If Current < 10 Then
            wbuffer(2) = &H30
            wbuffer(3) = &H30
            wbuffer(4) = &H30
            wbuffer(5) = CByte(AscW(Mid(temp, 1, 1)))
        ElseIf Current < 100 Then
            wbuffer(2) = &H30
            wbuffer(3) = &H30
            wbuffer(4) = CByte(AscW(Mid(temp, 1, 1)))
            wbuffer(5) = CByte(AscW(Mid(temp, 2, 1)))
        ElseIf Current < 1000 Then
            wbuffer(2) = &H30
            wbuffer(3) = CByte(AscW(Mid(temp, 1, 1)))
            wbuffer(4) = CByte(AscW(Mid(temp, 2, 1)))
            wbuffer(5) = CByte(AscW(Mid(temp, 3, 1)))
        Else
            wbuffer(2) = CByte(AscW(Mid(temp, 1, 1)))
            wbuffer(3) = CByte(AscW(Mid(temp, 2, 1)))
            wbuffer(4) = CByte(AscW(Mid(temp, 3, 1)))
            wbuffer(5) = CByte(AscW(Mid(temp, 4, 1)))
        End If
        ' Nbytes 7 sends bytes 0 to 6 of wbuffer, which takes in the terminator at index 6.
        P805Main.SendUSBCommand(wbuffer, Nbytes, RBytes)
    End Sub
End Class
