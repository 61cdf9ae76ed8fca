' Sends settings from the form's controls to a HID-to-UART attached controller and reads its
' current settings back into the form. Each setter fills the shared wbuffer with one or two
' command letters, usually a zero-padded ASCII decimal field, and a closing byte 42 at index
' Nbytes-1. It then calls SendUSBCommand, which writes the frame, reads RBytes of reply through
' the HidUart library and leaves the outcome in cmdSuccess. The setters map cmdSuccess 0, 4 and
' anything else to MessageCenter text, set settingsChanged on success and then reset cmdSuccess.
' ReadandUpdate chains read routines that run only while cmdSuccess stays 0. readK1 parses a
' fixed-layout reply into the operating mode, control enablement and temporary values, which
' ReadandUpdate then clamps into the controls.
Option Strict Off
Option Explicit On

Imports System.Text
Imports P805ControlV1._3.SLABHIDTOUART

Partial Public Class P805Main
    Inherits System.Windows.Forms.Form
    'When out of range condition occurs during Initialization

#Region "Mode Setting"
    'NEW, MODS THAT IMPLEMENT USER INPUT LIMITATIONS--DO NOT UNDERSTAND IT 100% YET BUT IT WORKS

    Private Sub peakTimeoutSet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles peakTimeoutSet.Click
        ' A set command expects a one-byte status reply. The 8-byte frame is two letters, a
        ' five-character decimal field in bytes 2 to 6, and 42 in byte 7.
        RBytes = 1
        Nbytes = 8
        wbuffer(0) = vbKeyK
        wbuffer(1) = vbKeyT
        wbuffer(7) = 42
        Dim svar As String
        Dim setValue As Integer
        ' The shown value is converted back to the device's scale, inverting what readK1 did on
        ' readback. In the short range, 2500 / 100 gives 25. In the one-decimal range used in mode
        ' 6, 25.0 * 10 gives 250. In the long range the value is sent as is. CInt rounds halves to
        ' even, so 2450 / 100 gives 24.
        If peakTORng.SelectedIndex = 1 Then
            setValue = CInt(peakTimeout.Value / 100)
        ElseIf peakTORng.SelectedIndex = 2 Then
            setValue = CInt(peakTimeout.Value * 10)
        Else
            setValue = CInt((peakTimeout.Value))
        End If
        svar = CStr(setValue)
        ' Left-pads the digits of svar with "0" characters to exactly five bytes, so 250 goes out
        ' as "00250". A number of six or more digits keeps only its first five characters.
        If setValue < 10 Then
            wbuffer(2) = Asc("0")
            wbuffer(3) = Asc("0")
            wbuffer(4) = Asc("0")
            wbuffer(5) = Asc("0")
            wbuffer(6) = AscW(Mid(svar, 1, 1)) '46h if svar can be just one digit
        ElseIf setValue < 100 Then
            wbuffer(2) = Asc("0")
            wbuffer(3) = Asc("0")
            wbuffer(4) = Asc("0")
            wbuffer(5) = AscW(Mid(svar, 1, 1))
            wbuffer(6) = AscW(Mid(svar, 2, 1))
        ElseIf setValue < 1000 Then
            wbuffer(2) = Asc("0")
            wbuffer(3) = Asc("0")
            wbuffer(4) = AscW(Mid(svar, 1, 1))
            wbuffer(5) = AscW(Mid(svar, 2, 1))
            wbuffer(6) = AscW(Mid(svar, 3, 1))
        ElseIf setValue < 10000 Then
            wbuffer(2) = Asc("0")
            wbuffer(3) = AscW(Mid(svar, 1, 1))
            wbuffer(4) = AscW(Mid(svar, 2, 1))
            wbuffer(5) = AscW(Mid(svar, 3, 1))
            wbuffer(6) = AscW(Mid(svar, 4, 1))
        Else
            wbuffer(2) = AscW(Mid(svar, 1, 1))
            wbuffer(3) = AscW(Mid(svar, 2, 1))
            wbuffer(4) = AscW(Mid(svar, 3, 1))
            wbuffer(5) = AscW(Mid(svar, 4, 1))
            wbuffer(6) = AscW(Mid(svar, 5, 1))
        End If
        ' SendUSBCommand reports through cmdSuccess: 0 means a "$" reply, 4 means any other
        ' single-byte reply, and other values mean a USB or device failure.
        SendUSBCommand(wbuffer, Nbytes, RBytes)
        If cmdSuccess = 0 Then
            MessageCenter.Text = "Peak Timeout set"
            settingsChanged = True
        ElseIf cmdSuccess = 4 Then
            MessageCenter.Text = "Command Error"
        Else
            MessageCenter.Text = "Device Error"
        End If
        cmdSuccess = 0
    End Sub

    ''' <summary>
    ''' Sets the hold frequency. At the same time it keeps dither consistent with the 1000 Hz limit,
    ''' and it snaps the requested value onto the steps sent to the device.
    ''' </summary>
    Private Sub phFSet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles phFSet.Click
        Dim svar As String
        Dim ADithB As Boolean = False
        ' Below 1000 Hz the advanced dither group is greyed out. If dither was on, it is switched
        ' off with the KQS frame. ADithB records that this switch-off succeeded, so the final
        ' message can explain why dither is gone.
        If phFrequency.Value < 1000 Then
            AdvancedSettings.GroupBox4.Enabled = False
            If ditherEn = 1 Then    'disable first, must update readout
                ditherEn = 0
                AdvancedSettings.DitherCmdSrc.SelectedIndex = ditherEn

                RBytes = 1
                Nbytes = 4  'has one parameter
                wbuffer(0) = vbKeyK
                wbuffer(1) = vbKeyQ
                wbuffer(2) = vbKeyS
                wbuffer(3) = 42
                SendUSBCommand(wbuffer, Nbytes, RBytes)
                If cmdSuccess = 0 Then
                    settingsChanged = True
                    ADithB = True
                End If
            End If
        Else
            AdvancedSettings.GroupBox4.Enabled = True
        End If
        ' Values from 5001 to 9999 are forced down to fixed steps. For example, 5600 becomes 5000,
        ' 7300 becomes 7000 and 8450 becomes 8000. The value 5000 itself and anything of 10000 or
        ' more are left alone by this chain.
        If (phFrequency.Value) > 5000 And (phFrequency.Value) < 6000 Then
            phFrequency.Value = 5000
        ElseIf (phFrequency.Value) > 5999 And (phFrequency.Value) < 7000 Then
            phFrequency.Value = 6000
        ElseIf (phFrequency.Value) > 6999 And (phFrequency.Value) < 7500 Then
            phFrequency.Value = 7000
        ElseIf (phFrequency.Value) > 7499 And (phFrequency.Value) < 8000 Then
            phFrequency.Value = 7500
        ElseIf (phFrequency.Value) > 7999 And (phFrequency.Value) < 9000 Then
            phFrequency.Value = 8000
        ElseIf (phFrequency.Value) > 8999 And (phFrequency.Value) < 10000 Then
            phFrequency.Value = 9000
        End If
        RBytes = 1
        Nbytes = 8  'has one parameter
        wbuffer(0) = vbKeyH
        wbuffer(1) = vbKeyZ
        ' Above 1000 the value is rounded down to a multiple of 5, so 1237 becomes 1235. The
        ' control is updated too, so it shows exactly what is sent.
        If phFrequency.Value > 1000 Then
            phFrequency.Value = phFrequency.Value - (phFrequency.Value Mod 5)
        End If
        wbuffer(7) = 42
        svar = CStr(phFrequency.Value)
        ' Same five-character zero-padded field as the peak timeout, so 1235 goes out as "01235".
        If phFrequency.Value < 10 Then
            wbuffer(2) = Asc("0")
            wbuffer(3) = Asc("0")
            wbuffer(4) = Asc("0")
            wbuffer(5) = Asc("0")
            wbuffer(6) = AscW(Mid(svar, 1, 1))
        ElseIf phFrequency.Value < 100 Then
            wbuffer(2) = Asc("0")
            wbuffer(3) = Asc("0")
            wbuffer(4) = Asc("0")
            wbuffer(5) = AscW(Mid(svar, 1, 1))
            wbuffer(6) = AscW(Mid(svar, 2, 1))
        ElseIf phFrequency.Value < 1000 Then
            wbuffer(2) = Asc("0")
            wbuffer(3) = Asc("0")
            wbuffer(4) = AscW(Mid(svar, 1, 1))
            wbuffer(5) = AscW(Mid(svar, 2, 1))
            wbuffer(6) = AscW(Mid(svar, 3, 1))
        ElseIf phFrequency.Value < 10000 Then
            wbuffer(2) = Asc("0")
            wbuffer(3) = AscW(Mid(svar, 1, 1))
            wbuffer(4) = AscW(Mid(svar, 2, 1))
            wbuffer(5) = AscW(Mid(svar, 3, 1))
            wbuffer(6) = AscW(Mid(svar, 4, 1))
        Else
            wbuffer(2) = AscW(Mid(svar, 1, 1))
            wbuffer(3) = AscW(Mid(svar, 2, 1))
            wbuffer(4) = AscW(Mid(svar, 3, 1))
            wbuffer(5) = AscW(Mid(svar, 4, 1))
            wbuffer(6) = AscW(Mid(svar, 5, 1))
        End If
        ' The frame is sent a second time only after the first send reports success. The message
        ' shown comes from the second send's result, or from the first one's if it failed.
        SendUSBCommand(wbuffer, Nbytes, RBytes)
        If cmdSuccess = 0 Then
            SendUSBCommand(wbuffer, Nbytes, RBytes)
            If cmdSuccess = 0 Then
                MessageCenter.Text = "Hold Frequency set"
                settingsChanged = True
                If ADithB = True Then
                    MessageCenter.AppendText(". Dither Not available if frequency less than 1000Hz.")
                End If
            ElseIf cmdSuccess = 4 Then
                MessageCenter.Text = "Command Error"
            Else
                MessageCenter.Text = "Device Error"
            End If
        ElseIf cmdSuccess = 4 Then
            MessageCenter.Text = "Command Error"
        Else
            MessageCenter.Text = "Device Error"
        End If
        cmdSuccess = 0
    End Sub

    Private Sub phHoldCSet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles phHoldCSet.Click
        ' A positive hold current below miniset is raised to miniset. Zero is allowed through
        ' unchanged.
        If (CDbl(phHoldCurrent.Value) < CDbl(miniset)) And phHoldCurrent.Value > 0 Then phHoldCurrent.Value = CDec(miniset)
        RBytes = 1
        Nbytes = 7  'has one parameter
        wbuffer(0) = vbKeyK
        wbuffer(1) = vbKeyS
        wbuffer(6) = 42
        Dim setValue As Integer
        Dim svar As String
        setValue = CInt(phHoldCurrent.Value)
        svar = CStr(setValue)
        ' The hold current uses a four-character field in bytes 2 to 5 of a 7-byte frame, so 75
        ' goes out as "0075".
        If setValue < 10 Then
            wbuffer(2) = Asc("0")
            wbuffer(3) = Asc("0")
            wbuffer(4) = Asc("0")
            wbuffer(5) = AscW(Mid(svar, 1, 1))
        ElseIf setValue < 100 Then
            wbuffer(2) = Asc("0")
            wbuffer(3) = Asc("0")
            wbuffer(4) = AscW(Mid(svar, 1, 1))
            wbuffer(5) = AscW(Mid(svar, 2, 1))
        ElseIf setValue < 1000 Then
            wbuffer(2) = Asc("0")
            wbuffer(3) = AscW(Mid(svar, 1, 1))
            wbuffer(4) = AscW(Mid(svar, 2, 1))
            wbuffer(5) = AscW(Mid(svar, 3, 1))
        Else
            wbuffer(2) = AscW(Mid(svar, 1, 1))
            wbuffer(3) = AscW(Mid(svar, 2, 1))
            wbuffer(4) = AscW(Mid(svar, 3, 1))
            wbuffer(5) = AscW(Mid(svar, 4, 1))
        End If
        SendUSBCommand(wbuffer, Nbytes, RBytes)
        If cmdSuccess = 0 Then
            MessageCenter.Text = "Hold Current set"
            settingsChanged = True
        ElseIf cmdSuccess = 4 Then
            MessageCenter.Text = "Command Error"
        Else
            MessageCenter.Text = "Device Error"
        End If
        cmdSuccess = 0
    End Sub
    ''' <summary>
    ''' Index 0 sends parameter S and disables the trigger frequency and duty inputs. Any other
    ''' index sends N and enables them. The control changes apply even when no device is connected.
    ''' </summary>
    Private Sub TrigTiming_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrigTiming.SelectionChangeCommitted
        RBytes = 1
        Nbytes = 4  'has one parameter
        wbuffer(0) = vbKeyK
        wbuffer(1) = vbKeyU
        wbuffer(3) = 42
        If TrigTiming.SelectedIndex = 0 Then
            wbuffer(2) = vbKeyS
            Label22.Enabled = False
            TFreqSetButton.Enabled = False
            TFrequency.Enabled = False
            Label21.Enabled = False
            TDuty.Enabled = False
            TDutySetButton.Enabled = False
            phFrequency.Focus()
        Else
            wbuffer(2) = vbKeyN
            Label22.Enabled = True
            TFreqSetButton.Enabled = True
            TFrequency.Enabled = True
            Label21.Enabled = True
            TDuty.Enabled = True
            TDutySetButton.Enabled = True
            TFrequency.Focus()
        End If
        ' The command is sent only while connected. When offline, cmdSuccess is not touched here.
        If connected = True Then
            SendUSBCommand(wbuffer, Nbytes, RBytes)
            If cmdSuccess = 0 Then
                MessageCenter.Text = "Trigger Timing Select updated"
                settingsChanged = True
            ElseIf cmdSuccess = 4 Then
                MessageCenter.Text = "Command Error"
            Else
                MessageCenter.Text = "Device Error"
            End If
            cmdSuccess = 0
        End If
    End Sub

    Private Sub phHoldDutySet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles phHoldDutySet.Click
        RBytes = 1
        Nbytes = 6  'has one parameter
        wbuffer(0) = vbKeyD
        wbuffer(5) = 42
        Dim setValue As Integer
        Dim svar As String
        ' Converts the duty percentage to a 0 to 5000 scale: 37.5 % becomes 1875 and 100 % becomes
        ' 5000. It is sent after the single letter D as four characters in bytes 1 to 4 of a
        ' 6-byte frame.
        setValue = CInt(phHoldDuty.Value * 5000 / 100)
        svar = CStr(setValue)
        If setValue < 10 Then
            wbuffer(1) = Asc("0")
            wbuffer(2) = Asc("0")
            wbuffer(3) = Asc("0")
            wbuffer(4) = AscW(Mid(svar, 1, 1))
        ElseIf setValue < 100 Then
            wbuffer(1) = Asc("0")
            wbuffer(2) = Asc("0")
            wbuffer(3) = AscW(Mid(svar, 1, 1))
            wbuffer(4) = AscW(Mid(svar, 2, 1))
        ElseIf setValue < 1000 Then
            wbuffer(1) = Asc("0")
            wbuffer(2) = AscW(Mid(svar, 1, 1))
            wbuffer(3) = AscW(Mid(svar, 2, 1))
            wbuffer(4) = AscW(Mid(svar, 3, 1))
        Else
            wbuffer(1) = AscW(Mid(svar, 1, 1))
            wbuffer(2) = AscW(Mid(svar, 2, 1))
            wbuffer(3) = AscW(Mid(svar, 3, 1))
            wbuffer(4) = AscW(Mid(svar, 4, 1))
        End If
        SendUSBCommand(wbuffer, Nbytes, RBytes)
        If cmdSuccess = 0 Then
            MessageCenter.Text = "Hold Duty set"
            settingsChanged = True
        ElseIf cmdSuccess = 4 Then
            MessageCenter.Text = "Command Error"
        Else
            MessageCenter.Text = "Device Error"
        End If
        cmdSuccess = 0
    End Sub


#End Region

    ''' <summary>
    ''' Writes NB bytes of cbuffer, then reads up to RB bytes into the shared rbuffer and s. The
    ''' result goes in cmdSuccess: 0 for success, 4 for a single non-"$" reply byte, 1 when the
    ''' write or read fails or returns nothing, and 2 when the library cannot even report the open
    ''' state. In the case of 2 the handle is closed and connected is cleared.
    ''' </summary>
    Friend Sub SendUSBCommand(ByVal cbuffer() As Byte, ByVal NB As UInt32, ByVal RB As UInt32)
        'The HidUart functions, e.g. HidUart_Write return and integer. 
        'The the return code = 0 function was successful.
        'Missing device shows as 1538 (0x602) and generates and exception
        'Added 2009-12-19
        cmdSuccess = 1
        device_open = False
        ' Discards bytes still queued in either direction, so that the read below sees only the
        ' reply to this frame. The flush status is overwritten by the next call.
        Status = HidUart_FlushBuffers(m_hiduart, True, True)
        Status = HidUart_IsOpened(m_hiduart, device_open)
        If Status = 0 Then
            If device_open = True Then
                ' A nonzero Status from the write or the read leaves cmdSuccess at its preset
                ' value of 1.
                Status = HidUart_Write(m_hiduart, cbuffer, NB, NumbytesWritten)
                If Status = 0 Then
                    Status = HidUart_Read(m_hiduart, rbuffer, RB, NumbytesRead)
                    If Status = 0 Then
                        If NumbytesRead > 0 Then
                            ' The whole rbuffer is decoded and then cut to NumbytesRead. This
                            ' keeps leftover bytes from an earlier, longer reply, such as the
                            ' 56-byte readK1 reply, out of s.
                            s = Encoding.UTF8.GetString(rbuffer)
                            s = s.Substring(0, CInt(NumbytesRead))
                            ' Only single-byte replies are judged by their content. Longer replies
                            ' count as success whatever they contain, and callers parse them from
                            ' s.
                            If NumbytesRead = 1 Then 'if reading flash/eeprom
                                If s.Substring(0, 1) = "$" Then 'normal return 24h
                                    cmdSuccess = 0 ' S = "$" successful write or retrieval
                                Else 'error returns 25h
                                    cmdSuccess = 4  'programming error  S = "%" FAILED
                                End If
                            Else
                                cmdSuccess = 0 'reading controller variables success
                            End If
                        Else
                            cmdSuccess = 1  'device error!
                        End If
                    End If
                End If
            End If
        Else
            'bad practice, status does not check error 1538 till "write" is performed
            'open instance needed to have write executed and so error returned
            cmdSuccess = 2  'hidd has been unplugged
            'The CP2110 does not reset with usb disconnect 
            'or return a USB error code so close and reopen is needed
            device_open = False
            ' The open state is queried again before closing, so HidUart_Close is called only on a
            ' handle the library still reports as open.
            Status = HidUart_IsOpened(m_hiduart, device_open)
            If Status = 0 Then
                If device_open = True Then
                    Status = HidUart_Close(m_hiduart)
                    connected = False  'disable interface here
                End If
            End If
        End If
    End Sub


    ''' <summary>
    ''' Reads the device state in a fixed order, and each step runs only if every earlier one left
    ''' cmdSuccess at 0. Limits and values gathered by the reads are then pushed into the form
    ''' controls. readK1's raw fields are reconciled here only after readK6 has run.
    ''' </summary>
    Private Sub ReadandUpdate()
        readResponse = ""
        readQ()  'DC Power
        If cmdSuccess = 0 Then readK1()  'Operating Mode prefix
        If cmdSuccess = 0 Then readK2()  'Dither Enable
        If cmdSuccess = 0 Then readK3()  'Maximum Measurement range
        If cmdSuccess = 0 Then
            readK6()  'Upadte PHOLD readings and maximums  fmax
            ' Minimum and Maximum are assigned before any Value. A NumericUpDown throws if Value
            ' falls outside its range, so reversing this order could fail on a narrower range.
            ccFrequency.Minimum = CDec(minfreq)
            phFrequency.Minimum = CDec(minfreq)
            peakCurrent.Minimum = CDec(miniset)
            peakCurrent.Maximum = CDec(measrng)
            ' With a measurement range of exactly 2000 the current inputs are capped at 2000. Any
            ' other range allows 3500.
            If CDbl(measrng) = 2000 Then
                ccCurrentSetpoint.Maximum = 2000
                phHoldCurrent.Maximum = 2000
            Else
                ccCurrentSetpoint.Maximum = 3500
                phHoldCurrent.Maximum = 3500
            End If

            ' The manual frequency is copied to both frequency inputs unless it is below minfreq
            ' or MHZ is set. In either of those cases both inputs start at minfreq.
            If ((CDbl(mFrequency.Value) < CDbl(minfreq))) Or MHZ = True Then
                ccFrequency.Value = CDec(minfreq)
                phFrequency.Value = CDec(minfreq)
            Else
                ccFrequency.Value = mFrequency.Value
                phFrequency.Value = mFrequency.Value
            End If
            'Update readings
            If peakCurrentTemp > CDbl(measrng) Or peakCurrentTemp < CDbl(miniset) Then
                ' A peak current outside miniset to measrng falls back to miniset, so a device
                ' value of 0 shows as miniset.
                peakCurrent.Value = CDec(miniset)
            Else
                peakCurrent.Value = peakCurrentTemp
            End If
            ' A setpoint of zero is kept as zero, and nonzero values below miniset are raised to
            ' it. This matches phHoldCSet, which also lets zero through.
            If ccCurrentSPTemp = 0 Then
                ccCurrentSetpoint.Value = 0
            ElseIf ccCurrentSPTemp < CDbl(miniset) Then
                ccCurrentSetpoint.Value = CDec(miniset)
            Else
                ccCurrentSetpoint.Value = ccCurrentSPTemp
            End If
            ' The hold current input mirrors the constant-current setpoint after clamping.
            phHoldCurrent.Value = ccCurrentSetpoint.Value
            If peakTORng.SelectedIndex = 2 Then
                ' In mode 6, readK1 keeps the raw device value and sets one decimal place on the
                ' input, so a raw 250 is shown as 25.0.
                peakTimeout.Value = peakTimeoutTemp / 10
            Else
                ' Outside mode 6, readK1 has scaled the device value to the range shown and kept it
                ' within that range.
                peakTimeout.Value = peakTimeoutTemp
            End If
        End If
        ' The remaining reads follow the same gating. The first failure stops the chain, and its
        ' code picks the message below.
        If cmdSuccess = 0 Then readK7()  'mode settings readbacks
        If cmdSuccess = 0 Then readK9()  'Update manual mode frequency and duty
        If cmdSuccess = 0 Then
            MessageCenter.Text = "Current settings read and updated"
        ElseIf cmdSuccess = 4 Then
            MessageCenter.Text = "Command Error"
        Else
            MessageCenter.Text = "Device Error"
        End If
        ' Reset so that the next handler starts from a success state.
        cmdSuccess = 0
    End Sub
    ''' <summary>
    ''' Sends the three-byte K1 request and parses the 56-character reply by fixed positions. From
    ''' it, it selects the operating mode, enables the control groups for that mode and stores the
    ''' peak current, peak timeout and setpoint in temporaries. Those temporaries are clamped later
    ''' in ReadandUpdate.
    ''' </summary>
    Private Sub readK1()
        RBytes = 56  'Number of characters expected return
        Nbytes = 3  'number of characters sent
        'Will throw an error if the USB cable is disconnected here i.e. custom return
        wbuffer(0) = vbKeyK
        wbuffer(1) = vbKeyOne
        wbuffer(2) = 42
        SendUSBCommand(wbuffer, Nbytes, RBytes)
        If cmdSuccess = 0 Then  'Pres, ditherauton, globalmax, globalmin, minuset, maxuset
            ' Ramp and Cycle are disabled first and re-enabled only in modes 0 and 2 and in the
            ' out-of-range branch.
            RampToolStripMenuItem.Enabled = False
            CycleToolStripMenuItem.Enabled = False
            readResponse &= s
            ' Characters 7 to 11 hold the mode. Val returns 0 for text with no leading number,
            ' which selects the Manual case.
            OpMode = (Val(Mid(s, 7, 5)))
            newMode = OpMode
            Select Case OpMode
                Case 0 'Manual
                    ModeSetting.Text = "Manual Duty Cycle Control"
                    ManualGB.Enabled = True
                    CcurrentGB.Enabled = False
                    PhGB.Enabled = False
                    CycleToolStripMenuItem.Enabled = True
                    RampToolStripMenuItem.Enabled = True
                    If mDCmdSrc.SelectedIndex = 0 Then
                        wbuffer(1) = vbKeyZero
                        Label5.Enabled = True
                        Label6.Enabled = True
                        mDuty.Enabled = True
                        mDutySet.Enabled = True
                        Label7.Enabled = False
                        mDutyRes.Enabled = False
                    Else
                        wbuffer(1) = vbKeyOne
                        Label5.Enabled = False
                        Label6.Enabled = False
                        mDuty.Enabled = False
                        mDutySet.Enabled = False
                        Label7.Enabled = True
                        mDutyRes.Enabled = True
                    End If
                Case 1 'Full-On to Peak Current, Duty Cycle Hold
                    ModeSetting.Text = "Full-On to Peak Current, Duty Cycle Hold"
                    CcurrentGB.Enabled = False
                    ManualGB.Enabled = False
                    If hCmdSrc.SelectedIndex = 1 Then    'Pulse width selected
                        sel = 3  'pulseWidth Peak set both
                    Else
                        sel = 4  'manual peak, manual duty
                    End If
                    ' phGroup receives a layout code chosen by both the mode and the hold command
                    ' source. Pulse-width source gives 3 and any other source gives 4 in mode 1.
                    ' The other modes use the pairs 1 and 2, 7 and 8, 5 and 6, and 9 and 10.
                    phGroup(sel)
                    PhGB.Enabled = True
                    peakCurrentSet.Select()
                Case 2 'Proportional PWM(Current) Control
                    ModeSetting.Text = "Proportional PWM (Current) Control"
                    ManualGB.Enabled = False
                    PhGB.Enabled = False
                    CcurrentGB.Enabled = True
                    CycleToolStripMenuItem.Enabled = True
                    RampToolStripMenuItem.Enabled = True
                    If ccSetptSrc.SelectedIndex = 1 Then
                        Label16.Enabled = False
                        ccCurrentSetpoint.Enabled = False
                        ccCSSet.Enabled = False
                    Else
                        Label16.Enabled = True
                        ccCurrentSetpoint.Enabled = True
                        ccCSSet.Enabled = True
                    End If
                Case 3 'Fullon-on to peak Current, PWM current Hold
                    ModeSetting.Text = "Full-On to Peak Current, PWM Current Hold"
                    CcurrentGB.Enabled = False
                    ManualGB.Enabled = False
                    peakCurrentSet.Select()
                    If hCmdSrc.SelectedIndex = 1 Then
                        sel = 1  'pulseWidth Peak set both
                    Else
                        sel = 2  'manual peak, 
                    End If
                    phGroup(sel)
                    PhGB.Enabled = True
                Case 4 'Timed Full-On Peak Current with duty cycle hold
                    ModeSetting.Text = "Timed Full-On Peak, Duty Cycle Hold"
                    CcurrentGB.Enabled = False
                    ManualGB.Enabled = False
                    peakCurrentSet.Select()
                    If hCmdSrc.SelectedIndex = 1 Then
                        sel = 7  ' timed peak manual, hFrequency, hDuty
                    Else
                        sel = 8  'timed peak manual, hFrequency, manual hDuty
                    End If
                    phGroup(sel)
                    PhGB.Enabled = True
                Case 5 'Timed Full-On Peak with PWM Current Hold
                    ModeSetting.Text = "Full-On Timed Peak, PWM Current Hold"
                    CcurrentGB.Enabled = False
                    ManualGB.Enabled = False
                    peakCurrentSet.Select()
                    If hCmdSrc.SelectedIndex = 1 Then
                        sel = 5  ' timed peak Set then hDuty
                    Else
                        sel = 6  'timed peak set then manual hDuty
                    End If
                    phGroup(sel)
                    PhGB.Enabled = True
                Case 6 'Timed PWM Controlled Current Peak with PWM Current Hold
                    ModeSetting.Text = "Timed PWM Current Control Peak, PWM Current Hold"
                    CcurrentGB.Enabled = False
                    ManualGB.Enabled = False
                    peakCurrentSet.Select()
                    If hCmdSrc.SelectedIndex = 1 Then
                        sel = 9  ' timed peak Set then hDuty
                    Else
                        sel = 10 'timed peak set then manual hDuty
                    End If
                    phGroup(sel)
                    PhGB.Enabled = True
                ' Any mode number outside 0 to 6 falls back to the manual layout and raises
                ' OutOfRange.
                Case Else   'Manual Duty Cycle Control
                    ModeSetting.Text = "Manual"
                    ManualGB.Enabled = True
                    CcurrentGB.Enabled = False
                    PhGB.Enabled = False
                    RampToolStripMenuItem.Enabled = True
                    CycleToolStripMenuItem.Enabled = True
                    OutOfRange = True
            End Select
            ' The fixed reply offsets are 1-based for Mid: setpoint at 51 to 55, peak current at
            ' 18 to 22, and peak timeout at 40 to 44.
            ccCurrentSPTemp = Val(Mid(s, 51, 5)) 'Update value
            peakCurrentTemp = Val(Mid(s, 18, 5))
            peakTimeoutTemp = Val(Mid(s, 40, 5))
            ' Mode 6 forces the one-decimal range and locks the range selector. The raw timeout is
            ' left unscaled for ReadandUpdate to divide by 10.
            If OpMode = 6 Then  'The Timed PWM current does not have a long option, don't know why
                peakTORng.SelectedIndex = 2
                peakTORng.Enabled = False
                peakTimeout.DecimalPlaces = 1
                peakTimeout.Minimum = 0.1D
                peakTimeout.Maximum = 1000
                peakTimeout.Increment = 0.1D
            Else
                peakTORng.Enabled = True
                ' A raw value below 500 selects the short range, scaled by 100 and clamped to 100
                ' to 5000. A raw 25 gives 2500, 0 gives 100 and 80 gives 5000.
                If peakTimeoutTemp < 500 Then
                    peakTORng.SelectedIndex = 1  '  short
                    peakTimeoutTemp = Math.Min(Math.Max(peakTimeoutTemp * 100, 100), 5000)
                    ' Setting SelectedIndex from code does not raise SelectionChangeCommitted, so
                    ' no trigger-timing command is sent here.
                    TrigTiming.SelectedIndex = 1  'next trigger
                    peakTimeout.Maximum = 5000
                    peakTimeout.Minimum = 100
                    peakTimeout.Increment = 100
                Else
                    peakTORng.SelectedIndex = 0  '  long
                    ' A raw value of 500 or more selects the long range, capped at 25000, so 30000
                    ' shows as 25000.
                    peakTimeoutTemp = Math.Min(peakTimeoutTemp, 25000)
                    peakTimeout.Maximum = 25000
                    peakTimeout.Minimum = 500
                    peakTimeout.Increment = 50

                End If
            End If
        End If
    End Sub
End Class
