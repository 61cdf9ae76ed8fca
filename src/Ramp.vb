Public Class Ramp
    ''' <summary>
    ''' Ramp states: 0 = set up and output the minimum, 1 = ramp up, 2 = ramp down, 3 = finished or
    ''' stopped, where ticks do nothing.
    ''' </summary>
    Dim state As Integer = 0
    ''' <summary>
    ''' Seven bytes, enough for the longer current frame. Duty frames send only the first six, so
    ''' byte 6 is left over from earlier current commands.
    ''' </summary>
    Dim wbuffer(6) As Byte
    Dim DutyMin, DutyMax, DutyTemp, LCount As Integer
    Dim RampTime As Decimal
    Dim StepUp, StepDown As Integer
    Dim err As Integer
    Dim temp As String
    Dim Nbytes, RBytes As UInt32


    Private Sub Ramp_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'modifies numeric up down controls to match mode specified
        If (P805Main.newMode = 0) Then
            'duty modification
            Label4.Text = "Current Duty"
            Label2.Text = "Duty Min"
            Label3.Text = "Duty Max"
            Label5.Text = "Duty Step Down"
            Label6.Text = "Duty Step Up"
            'sets min, max and increment of DutyMin control
            DutyMinNum.Minimum = 0
            DutyMinNum.Maximum = 100
            DutyMinNum.Increment = 1
            'sets min, max and increment of DutyMax control
            DutyMaxNum.Minimum = 1
            DutyMaxNum.Maximum = 100
            DutyMaxNum.Increment = 1
            'sets min, max, increment and decimal places of StepUp control
            StepUpNum.DecimalPlaces = 1
            StepUpNum.Minimum = 1
            StepUpNum.Maximum = 100
            StepUpNum.Increment = 0.2D
            'sets min, max, increment and decimal places of StepDown control
            StepDownNum.DecimalPlaces = 1
            StepDownNum.Minimum = 1
            StepDownNum.Maximum = 100
            StepDownNum.Increment = 0.2D
        Else
            'current modification
            Label4.Text = "Current Setpoint"
            Label2.Text = "Setpoint Min"
            Label3.Text = "Setpoint Max"
            Label5.Text = "Setpoint Step Down"
            Label6.Text = "Setpoint Step Up"
            'sets min, max and increment of DutyMin control
            DutyMinNum.Minimum = 0
            DutyMinNum.Maximum = 3500
            DutyMinNum.Increment = 5
            'sets min, max and increment of DutyMax control
            DutyMaxNum.Minimum = 0
            DutyMaxNum.Maximum = 3500
            DutyMaxNum.Increment = 5
            'sets min, max, increment and decimal places of StepUp control
            StepUpNum.DecimalPlaces = 0
            StepUpNum.Minimum = 5
            StepUpNum.Maximum = 3500
            StepUpNum.Increment = 5
            'sets min, max, increment and decimal places of StepDown control
            StepDownNum.DecimalPlaces = 0
            StepDownNum.Minimum = 5
            StepDownNum.Maximum = 3500
            StepDownNum.Increment = 5
        End If

    End Sub


    Private Sub ExitButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Close()
    End Sub

    Private Sub StartButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StartButton.Click
        err = 0
        ' Take in the parameters from GUI and write them into the program global variables
        ' DutyMin,DutyMax are the min/max duty cycle range in number of steps 5000=100% duty cycle
        ' RampTime is the time between two steps in seconds
        ' StepUp/StepDown: the number of steps to increase or decrease the duty cycle with each time period.
        ' when state=0 the program will take the initial duty cycle and increase it by the amount StepUp every local timer1 time period.
        'Duty cycle is increased by duty cycle steps (0 to 5000) every timer tick.

        RampTime = RampTimeNum.Value
        If (P805Main.newMode = 0) Then
            ' Percent is scaled to device steps, where 5000 means 100%. For example, 40% gives
            ' 2000, and a 1.4% step gives 70.
            DutyMax = Convert.ToInt32((DutyMaxNum.Value * 5000) / 100)
            If DutyMax < 0 Then DutyMax = 0
            If DutyMax > 5000 Then DutyMax = 5000

            DutyMin = Convert.ToInt32((DutyMinNum.Value * 5000) / 100)
            If DutyMin < 0 Then DutyMin = 0
            If DutyMin > 5000 Then DutyMin = 5000

            CurrentDuty.Text = CStr(DutyMinNum.Value)
            ' Equal minimum and maximum are accepted. Only a maximum below the minimum is
            ' rejected.
            If DutyMax < DutyMin Then
                err = 1
            End If
            StepUp = Convert.ToInt32((StepUpNum.Value * 5000) / 100)
            StepDown = Convert.ToInt32((StepDownNum.Value * 5000) / 100)
        Else
            DutyMax = Convert.ToInt32(DutyMaxNum.Value)
            If DutyMax < 0 Then DutyMax = 0
            If DutyMax > 3500 Then DutyMax = 3500 'resets value to maximum current

            DutyMin = Convert.ToInt32(DutyMinNum.Value)
            If DutyMin < 0 Then DutyMin = 0
            If DutyMin > 3500 Then DutyMin = 3500 'resets value to maximum current

            CurrentDuty.Text = CStr(DutyMinNum.Value)
            If DutyMax < DutyMin Then
                err = 1
            End If
            StepUp = Convert.ToInt32(StepUpNum.Value)
            StepDown = Convert.ToInt32(StepDownNum.Value)
        End If

        If err = 0 Then
            If (P805Main.device_open = True) Then
                Timer1.Enabled = True
                Timer1.Start()
                ' Start always resets the state to 0, so a stopped ramp restarts from the minimum
                ' rather than resuming.
                state = 0
                ' LoopsRem is refreshed at every Start so the display begins from the full loop
                ' count.
                If (LoopCount.Text <> LoopsRem.Text) Then
                    LoopsRem.Text = LoopCount.Text
                End If
            Else
                Messages.Text = "PWMC805 unit not connected"
                ' State 3 makes any tick that is still pending do nothing.
                state = 3
            End If
        Else
            Messages.Text = "Input data error.  Please check values"
        End If

    End Sub
    ''' <summary>
    ''' The timer is restarted at the end only for states 0 to 2, so state 3 leaves it stopped.
    ''' Stopping it first keeps a slow USB send from overlapping the next tick.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick

        'main timer routine.  Processes loop up/down commands and sends to P805
        Timer1.Stop() 'stop timer during this call
        'controls the state machine of the ramp function
        Select Case state
            'State 0 - setting up ramp function for duty cycle sweep from duty min to duty max
            Case 0
                state = 1 'set first loop of duty min to duty max
                LCount = 0 'initial loop count = 0
                DutyTemp = DutyMin 'ramp starts from the minimum of the range
                ' The interval is set only here, so the first tick after Start uses whatever
                ' interval the timer already had. For example, 1.5 s gives 1500 ms, and the 30000
                ' s maximum gives 30,000,000 ms, which still fits an Int32.
                Timer1.Interval = Convert.ToInt32(RampTime * 1000) 'set timer period of actual ramp
                'sets duty or current to minimum value of range
                If (P805Main.newMode = 0) Then
                    SetDuty(DutyMin)
                Else
                    SetI(DutyMin)
                End If
                Messages.Text = "Performing Ramp Up Function ..." & vbNewLine
            Case 1
                LoopsRem.Text = CStr(LoopCount.Value - LCount) 'sets number of repeat loops remaining
                'continues ramp while the loop count has not been filled i.e LCount < LoopCount.Text
                If (LCount < Convert.ToInt32(LoopCount.Text)) Then
                    DutyTemp = DutyTemp + StepUp 'increases duty cycle temp variable by set increment
                    ' The last step up is clamped to DutyMax and held for one tick before ramping
                    ' down. For example, with min 0, max 5000 and step 1500 the outputs are 1500,
                    ' 3000, 4500, then 5000.
                    If (DutyTemp < DutyMax) Then 'checks if maximum duty cycle has been reached
                        'sets new maximum duty or current to output
                        If (P805Main.newMode = 0) Then
                            SetDuty(DutyTemp)
                            ' "/" is floating division, so step counts show as percentages with
                            ' decimals. For example, 70 shows as 1.4.
                            CurrentDuty.Text = CStr((DutyTemp * 100) / 5000)
                        Else
                            SetI(DutyTemp)
                            CurrentDuty.Text = CStr(DutyTemp)
                        End If
                    Else
                        'once maximum duty has been reached sets duty or current to maximum and moving ramp immediately on to next state
                        state = 2
                        DutyTemp = DutyMax 'ramp down starts from the maximum that was sent
                        If (P805Main.newMode = 0) Then
                            SetDuty(DutyMax)
                            CurrentDuty.Text = CStr((DutyMax * 100) / 5000)
                        Else
                            SetI(DutyMax)
                            CurrentDuty.Text = CStr(DutyMax)
                        End If
                    End If
                    Messages.Text = "Performing Ramp Up Function ..." & vbNewLine
                Else
                    'finishes ramp function when maximum number of loops has been performed
                    state = 3
                    'sets duty or current to zero
                    If (P805Main.device_open = True) Then
                        If (P805Main.newMode = 0) Then
                            SetDuty(0)
                        Else
                            SetI(0)
                        End If
                    End If
                    'sets GUI and timer
                    Messages.Text = "Ramp Function Complete ..." & vbNewLine
                    LoopsRem.Text = "0"
                    CurrentDuty.Text = "0"
                    Timer1.Stop()
                    Timer1.Enabled = False
                End If
            Case 2
                'performs ramp down loop
                DutyTemp = DutyTemp - StepDown 'decreases duty cycle temp variable by set decrement
                ' Reaching or passing DutyMin outputs exactly DutyMin, so every loop ends at the
                ' bottom of the range.
                If (DutyTemp > DutyMin) Then 'checks if minimum duty cycle has been reached
                    'sets new minimum duty or current to output
                    If (P805Main.newMode = 0) Then
                        SetDuty(DutyTemp)
                        CurrentDuty.Text = CStr((DutyTemp * 100) / 5000)
                    Else
                        SetI(DutyTemp)
                        CurrentDuty.Text = CStr(DutyTemp)
                    End If
                Else
                    'once minimum duty has been reached sets duty or current to minimum and moving ramp immediately on to next state
                    LCount = LCount + 1
                    state = 1
                    DutyTemp = DutyMin 'next loop's ramp up starts from the minimum that was sent
                    If (P805Main.newMode = 0) Then
                        SetDuty(DutyMin)
                        CurrentDuty.Text = CStr((DutyMin * 100) / 5000)
                    Else
                        SetI(DutyMin)
                        CurrentDuty.Text = CStr(DutyMin)
                    End If
                End If
                Messages.Text = "Performing Ramp Down Function ..." & vbNewLine
            Case 3
            Case Else
                state = 3
        End Select

        If (state = 0 Or state = 1 Or state = 2) Then
            'enables timer ticks until ramp has completed
            Timer1.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' The state is not changed here. The timer stays stopped until Start runs again, and Start
    ''' resets the state.
    ''' </summary>
    Private Sub StopButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StopButton.Click
        'sets state to terminated and sets output values to zero
        Timer1.Stop()
        Timer1.Enabled = False
        If (P805Main.device_open = True) Then
            If (P805Main.newMode = 0) Then
                SetDuty(0)
            Else
                SetI(0)
            End If
        End If
        Messages.Text = "Ramp Function Stopped"
        CurrentDuty.Text = "0"
    End Sub

    ''' <summary>
    ''' The output is set to zero on every close, even when no ramp is running, as long as the
    ''' device is open.
    ''' </summary>
    Private Sub Ramp_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        'ensures unit is switched off when user closes the window during active ramp function
        Timer1.Stop()
        Timer1.Enabled = False
        If (P805Main.device_open = True) Then
            If (P805Main.newMode = 0) Then
                SetDuty(0)
            Else
                SetI(0)
            End If
        End If
    End Sub
    Private Sub ExitToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        Close()
    End Sub

    Private Sub HelpToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles HelpToolStripMenuItem.Click
        Help.Show()
    End Sub

    ''' <summary>
    ''' Builds a 6-byte frame: "D", four zero-padded ASCII digits, then "*". For example, 250 gives
    ''' "D0250*". Callers clamp the value to 0..5000 so it always fits in four digits.
    ''' </summary>
    Private Sub SetDuty(ByVal Duty As Integer) 'function that sets the duty cycle and sends the value to the USB device 
        'generates string for duty command as well as number of bytes
        RBytes = 1 : Nbytes = 6
        wbuffer(0) = &H44 'D
        wbuffer(5) = &H2A '*
        temp = CStr(Duty)
        If (Duty < 10) Then
            wbuffer(1) = &H30
            wbuffer(2) = &H30
            wbuffer(3) = &H30
            wbuffer(4) = AscW(Mid(temp, 1, 1))
        ElseIf (Duty < 100) Then
            wbuffer(1) = &H30
            wbuffer(2) = &H30
            wbuffer(3) = AscW(Mid(temp, 1, 1))
            wbuffer(4) = AscW(Mid(temp, 2, 1))
        ElseIf (Duty < 1000) Then
            wbuffer(1) = &H30
            wbuffer(2) = AscW(Mid(temp, 1, 1))
            wbuffer(3) = AscW(Mid(temp, 2, 1))
            wbuffer(4) = AscW(Mid(temp, 3, 1))
        Else
            wbuffer(1) = AscW(Mid(temp, 1, 1))
            wbuffer(2) = AscW(Mid(temp, 2, 1))
            wbuffer(3) = AscW(Mid(temp, 3, 1))
            wbuffer(4) = AscW(Mid(temp, 4, 1))
        End If

        P805Main.SendUSBCommand(wbuffer, Nbytes, RBytes)


    End Sub

    ''' <summary>
    ''' Builds a 7-byte frame: "KS", four zero-padded ASCII digits, then "*". For example, 3500
    ''' gives "KS3500*". Callers clamp the value to 0..3500 so it always fits in four digits.
    ''' </summary>
    Private Sub SetI(ByVal Current As Integer)
        'generates string for current command as well as number of bytes
        RBytes = 1 : Nbytes = 7
        wbuffer(0) = &H4B 'K
        wbuffer(1) = &H53 'S
        wbuffer(6) = &H2A '*
        temp = CStr(Current)
        If (Current < 10) Then
            wbuffer(2) = &H30
            wbuffer(3) = &H30
            wbuffer(4) = &H30
            wbuffer(5) = AscW(Mid(temp, 1, 1))
        ElseIf (Current < 100) Then
            wbuffer(2) = &H30
            wbuffer(3) = &H30
            wbuffer(4) = AscW(Mid(temp, 1, 1))
            wbuffer(5) = AscW(Mid(temp, 2, 1))
        ElseIf (Current < 1000) Then
            wbuffer(2) = &H30
            wbuffer(3) = AscW(Mid(temp, 1, 1))
            wbuffer(4) = AscW(Mid(temp, 2, 1))
            wbuffer(5) = AscW(Mid(temp, 3, 1))
        Else
            wbuffer(2) = AscW(Mid(temp, 1, 1))
            wbuffer(3) = AscW(Mid(temp, 2, 1))
            wbuffer(4) = AscW(Mid(temp, 3, 1))
            wbuffer(5) = AscW(Mid(temp, 4, 1))
        End If

        P805Main.SendUSBCommand(wbuffer, Nbytes, RBytes)

    End Sub


End Class
