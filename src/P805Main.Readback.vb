' Reads the device's stored settings back over USB and loads them into form controls and shared
' fields, and sets which peak-hold controls are usable for a given mode. Each read method puts an
' ASCII command ending in "*" into wbuffer, sets Nbytes to the bytes sent and RBytes to the bytes
' expected, and calls SendUSBCommand. Only when cmdSuccess is 0 does it parse fixed-position
' fields from the shared reply string s. Values outside accepted limits are clamped, and the
' shared OutOfRange flag is set. readQ replaces readResponse while the K reads append to it, so
' readQ has to run first for readResponse to hold the whole readback. phGroup does no I/O; it
' switches control groups and the timeout range by mode number.
Partial Public Class P805Main
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sends "Q*" and expects 37 bytes; the reply carries the model unit, frequency, duty, command
    ''' source, output action, duty resolution and enable setting at fixed 1-based positions read
    ''' with Mid.
    ''' </summary>
    Private Sub readQ()
        RBytes = 37
        Nbytes = 2
        wbuffer(0) = &H51 'Q
        wbuffer(1) = &H2A '*
        SendUSBCommand(wbuffer, Nbytes, RBytes)
        If cmdSuccess = 0 Then
            ' Plain assignment rather than append, so any earlier readback text is discarded and
            ' the K reads build on this.
            readResponse = s
            ' The unit limits are set before mFrequency.Value is assigned, because a NumericUpDown
            ' throws if Value is set outside its current Minimum and Maximum. The clamp below also
            ' tests against these new limits.
            If Mid(s, 14, 1) = "Z" Then ' sets unit corresponding to model
                HzRange.SelectedIndex = 0
                MHZ = False
                mFrequency.Minimum = 1
                mFrequency.Maximum = 10000
                mFrequency.Increment = 1
            Else
                HzRange.SelectedIndex = 1
                mFrequency.Minimum = 80
                mFrequency.Maximum = 1000
                mFrequency.Increment = 5
                MHZ = True
            End If
            ' Val reads characters 15–19 and yields 0 for text with no leading number. For
            ' example, in MHz mode a field of "00050" gives 50, which is below 80, so the value
            ' becomes 80 and the flag is set.
            If Val(Mid$(s, 15, 5)) > mFrequency.Maximum Then
                OutOfRange = True
                mFrequency.Value = mFrequency.Maximum
            ElseIf Val(Mid$(s, 15, 5)) < mFrequency.Minimum Then
                OutOfRange = True
                mFrequency.Value = mFrequency.Minimum
            Else
                mFrequency.Value = CDec(Val(Mid$(s, 15, 5)))
            End If

            ' The advanced GroupBox4 is enabled only at 1000 or more. In MHz mode the maximum is
            ' 1000, so only a reading of exactly 1000 enables it there.
            If mFrequency.Value < 1000 Then
                AdvancedSettings.GroupBox4.Enabled = False
            Else
                AdvancedSettings.GroupBox4.Enabled = True
            End If

            ' The raw duty field (characters 21–25) is on a 0–5000 scale and is mapped to percent.
            ' A raw 2500 gives 2500*100/5000 = 50; anything above 5000 is capped at 100 and
            ' flagged.
            If (Val(Mid$(s, 21, 5)) * 100 / 5000) > 100 Then
                OutOfRange = True
                mDuty.Value = 100
            Else
                mDuty.Value = CDec(Val(Mid$(s, 21, 5)) * 100 / 5000)
            End If
            ' Copies the duty after mDuty has been settled, so the hold duty always receives the
            ' clamped percent.
            phHoldDuty.Value = mDuty.Value

            ' Character 27 drives three source selectors together. A 0 selects index 0 in all
            ' three; 1 or any other value selects index 1, and values other than 0 or 1 also set
            ' OutOfRange.
            If Val(CDbl(Mid$(s, 27, 1)) = 0) Then
                mDCmdSrc.SelectedIndex = 0
                ccSetptSrc.SelectedIndex = 0
                hCmdSrc.SelectedIndex = 0
            ElseIf Val(CDbl(Mid$(s, 27, 1)) = 1) Then
                mDCmdSrc.SelectedIndex = 1
                ccSetptSrc.SelectedIndex = 1
                hCmdSrc.SelectedIndex = 1
            Else
                mDCmdSrc.SelectedIndex = 1
                ccSetptSrc.SelectedIndex = 1
                hCmdSrc.SelectedIndex = 1
                OutOfRange = True
            End If

            ' Character 29 maps 0 and 1 straight to indices; any other value falls back to index 1
            ' and is flagged.
            If Val(Mid$(s, 29, 1)) = 0 Then
                mOutAct.SelectedIndex = 0
            ElseIf Val(Mid$(s, 29, 1)) = 1 Then
                mOutAct.SelectedIndex = 1
            Else
                mOutAct.SelectedIndex = 1
                OutOfRange = True
            End If

            ' The duty resolution mapping from characters 31–35 is not in numeric order: raw 1
            ' gives index 0, 5 gives index 1 and 2 gives index 2. An unknown value falls back to
            ' index 0.
            If Val(Mid$(s, 31, 5)) = 2 Then
                mDutyRes.SelectedIndex = 2
            ElseIf Val(Mid$(s, 31, 5)) = 5 Then
                mDutyRes.SelectedIndex = 1
            ElseIf Val(Mid$(s, 31, 5)) = 1 Then
                mDutyRes.SelectedIndex = 0
            Else
                mDutyRes.SelectedIndex = 0
                OutOfRange = True
            End If

            ' Character 37 sets both enable selectors to the same index, so the global
            ' configuration selector follows this reply.
            If Val(Mid$(s, 37, 1)) = 0 Then
                mEnableSet.SelectedIndex = 0
                ccEnableSet.SelectedIndex = 0 ' same information on "Global System Configuration" commands, therefore defaulting to 0
            ElseIf Val(Mid$(s, 37, 1)) = 1 Then
                mEnableSet.SelectedIndex = 1
                ccEnableSet.SelectedIndex = 1
            Else
                mEnableSet.SelectedIndex = 1
                ccEnableSet.SelectedIndex = 1
                OutOfRange = True
            End If

        End If
    End Sub

    ''' <summary>
    ''' Sends "K2*" and expects 56 bytes holding five 5-character numbers, starting at positions 7,
    ''' 18, 29, 40 and 51 (11 apart). Results go to the fields rather than to controls.
    ''' </summary>
    Private Sub readK2()
        RBytes = 56
        Nbytes = 3
        wbuffer(0) = &H4B
        wbuffer(1) = &H32 'K2
        wbuffer(2) = &H2A
        SendUSBCommand(wbuffer, Nbytes, RBytes)
        If cmdSuccess = 0 Then
            ' Appends to the text that readQ started.
            readResponse = readResponse + s
            ' rmpdc is kept within 10–500. rampi below only has an upper cap of 1000.
            If Val(Mid$(s, 7, 5)) < 10 Then
                rmpdc = 10
                OutOfRange = True
            ElseIf Val(Mid$(s, 7, 5)) > 500 Then
                rmpdc = 500
                OutOfRange = True
            Else
                rmpdc = Val(Mid$(s, 7, 5))
            End If
            If Val(Mid$(s, 18, 5)) > 1000 Then
                rampi = 1000
                OutOfRange = True
            Else
                rampi = Val(Mid$(s, 18, 5))
            End If

            ' dcmax is held to 2500–5000; for example, a raw 6000 becomes 5000 with OutOfRange
            ' set. dcmin is only capped at 2500, so the two fields meet at 2500 at most.
            If Val(Mid$(s, 29, 5)) < 2500 Then
                dcmax = 2500
                OutOfRange = True
            ElseIf Val(Mid$(s, 29, 5)) > 5000 Then
                dcmax = 5000
                OutOfRange = True
            Else
                dcmax = Val(Mid$(s, 29, 5))
            End If
            If Val(Mid$(s, 40, 5)) > 2500 Then
                dcmin = 2500
                OutOfRange = True
            Else
                dcmin = Val(Mid$(s, 40, 5))
            End If
            ' dcxch is held to 50–5000.
            If Val(Mid$(s, 51, 5)) < 50 Then
                dcxch = 50
                OutOfRange = True
            ElseIf Val(Mid$(s, 51, 5)) > 5000 Then
                dcxch = 5000
                OutOfRange = True
            Else
                dcxch = Val(Mid$(s, 51, 5))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sends "K3*" and expects 41 bytes with five 5-character numbers at positions 4, 12, 20, 28
    ''' and 36 (8 apart). All are read first and then clamped in place.
    ''' </summary>
    Private Sub readK3()
        RBytes = 41
        Nbytes = 3
        wbuffer(0) = &H4B
        wbuffer(1) = &H33 'K3
        wbuffer(2) = &H2A
        SendUSBCommand(wbuffer, Nbytes, RBytes)
        If cmdSuccess = 0 Then
            readResponse = readResponse + s
            lt = Val(Mid$(s, 4, 5))
            kp = Val(Mid$(s, 12, 5))
            ki = Val(Mid$(s, 20, 5))
            kd = Val(Mid$(s, 28, 5))
            kg = Val(Mid$(s, 36, 5))

            ' Limits are lt 1–200, kp 1–1000 and kg 1–1000. ki and kd only get an upper cap of
            ' 1000.
            If lt < 1 Then
                lt = 1
                OutOfRange = True
            ElseIf lt > 200 Then
                lt = 200
                OutOfRange = True
            End If

            If kp < 1 Then
                kp = 1
                OutOfRange = True
            ElseIf kp > 1000 Then
                kp = 1000
                OutOfRange = True
            End If
            If ki > 1000 Then
                ki = 1000
                OutOfRange = True
            End If
            If kd > 1000 Then
                kd = 1000
                OutOfRange = True
            End If
            If kg < 1 Then
                kg = 1
                OutOfRange = True
            ElseIf kg > 1000 Then
                kg = 1000
                OutOfRange = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sends "K6*" and expects 39 bytes. The three values at positions 9, 22 and 34 are stored as
    ''' read, with no range check and no change to OutOfRange.
    ''' </summary>
    Private Sub readK6()
        RBytes = 39
        Nbytes = 3
        wbuffer(0) = &H4B
        wbuffer(1) = &H36 'k6
        wbuffer(2) = &H2A
        SendUSBCommand(wbuffer, Nbytes, RBytes)
        If cmdSuccess = 0 Then
            readResponse = readResponse + s
            minfreq = Val(Mid$(s, 9, 5))
            measrng = Val(Mid$(s, 22, 5))
            miniset = Val(Mid$(s, 34, 5))
        End If
    End Sub

    ''' <summary>
    ''' Sends "K7*" and expects 57 bytes carrying the trigger timing, trigger frequency and duty,
    ''' and the three dither settings.
    ''' </summary>
    Private Sub readK7()
        RBytes = 57
        Nbytes = 3
        wbuffer(0) = &H4B
        wbuffer(1) = &H37 'k7
        wbuffer(2) = &H2A
        SendUSBCommand(wbuffer, Nbytes, RBytes)
        If cmdSuccess = 0 Then
            readResponse = readResponse + s
            ' Characters 7–11 select the trigger timing. Any value other than 0 or 1 is forced to
            ' index 1 and flagged.
            If Val(Mid$(s, 7, 5)) = 0 Then
                TrigTiming.SelectedIndex = 0
            ElseIf Val(Mid$(s, 7, 5)) = 1 Then
                TrigTiming.SelectedIndex = 1
            Else
                TrigTiming.SelectedIndex = 1
                OutOfRange = True
            End If
            ' The trigger frequency and duty controls follow the selector that was just set.
            ' Because of that, an unexpected raw value, which is forced to index 1, leaves them
            ' enabled.
            If TrigTiming.SelectedIndex = 0 Then
                Label22.Enabled = False
                TFreqSetButton.Enabled = False
                TFrequency.Enabled = False
                Label21.Enabled = False
                TDuty.Enabled = False
                TDutySetButton.Enabled = False
            Else
                Label22.Enabled = True
                TFreqSetButton.Enabled = True
                TFrequency.Enabled = True
                Label21.Enabled = True
                TDuty.Enabled = True
                TDutySetButton.Enabled = True
            End If

            ' TFrequency is clamped against whatever Minimum and Maximum it already has, since
            ' this method does not set them.
            If Val(Mid$(s, 18, 5)) > TFrequency.Maximum Then
                OutOfRange = True
                TFrequency.Value = TFrequency.Maximum
            ElseIf Val(Mid$(s, 18, 5)) < TFrequency.Minimum Then
                OutOfRange = True
                TFrequency.Value = TFrequency.Minimum
            Else
                TFrequency.Value = CDec(Val(Mid$(s, 18, 5)))
            End If

            ' Trigger duty is held to 10–90.
            If Val(Mid(s, 29, 5)) > 90 Then
                OutOfRange = True
                TDuty.Value = 90
            ElseIf Val(Mid$(s, 29, 5)) < 10 Then
                OutOfRange = True
                TDuty.Value = 10
            Else
                TDuty.Value = CDec(Val(Mid$(s, 29, 5)))
            End If

            ' The dither fields are read out of position order: enable at 37, frequency at 45 and
            ' amplitude at 53. Convert.ToInt32 rounds a fractional Val result to the nearest even
            ' integer, so 2.5 becomes 2.
            ditherF = Convert.ToInt32(Val(Mid$(s, 45, 5)))
            ditherEn = Convert.ToInt32(Val(Mid$(s, 37, 5)))
            ditherA = Convert.ToInt32(Val(Mid$(s, 53, 5)))

            ' An enable value above 1 is reset to 0 rather than capped at 1, so a bad value leaves
            ' dither off.
            If ditherEn > 1 Then
                ditherEn = 0
                OutOfRange = True
            End If
            ' Dither frequency is held to 50–500 and amplitude to 1–10.
            If ditherF < 50 Then
                ditherF = 50
                OutOfRange = True
            ElseIf ditherF > 500 Then
                ditherF = 500
                OutOfRange = True
            End If
            If ditherA > 10 Then
                ditherA = 10
                OutOfRange = True
            ElseIf ditherA < 1 Then
                ditherA = 1
                OutOfRange = True
            End If

        End If
    End Sub

    ''' <summary>
    ''' Sends "K9*" and expects 14 bytes. The peak factor is in characters 9–13 and is accepted
    ''' within 10–100.
    ''' </summary>
    Private Sub readK9()
        RBytes = 14
        Nbytes = 3
        wbuffer(0) = &H4B
        wbuffer(1) = &H39 'K9
        wbuffer(2) = &H2A
        SendUSBCommand(wbuffer, Nbytes, RBytes)
        If cmdSuccess = 0 Then
            readResponse = readResponse + s
            If Val(Mid$(s, 9, 5)) > 100 Then
                OutOfRange = True
                peakFactor.Value = 100
            ElseIf Val(Mid$(s, 9, 5)) < 10 Then
                OutOfRange = True
                peakFactor.Value = 100
            Else
                peakFactor.Value = CDec(Val(Mid$(s, 9, 5)))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Takes a peak-hold mode 1–10 and sets which of four groups is usable: peak current, hold
    ''' current, hold duty and peak factor, each made of a label, a value control and a set button.
    ''' It also sets trigger timing and the timeout range. Any other sel changes nothing.
    ''' </summary>
    Private Sub phGroup(ByVal sel As Integer)

        If sel = 1 Then ' Peak Hold Mode Number 1: Duty Commanded; Peak Hold Current Setpoint
            Label14.Enabled = True
            peakCurrent.Enabled = True
            peakCurrentSet.Enabled = True

            Label15.Enabled = False
            phHoldCurrent.Enabled = False
            phHoldCSet.Enabled = False

            Label12.Enabled = False
            phHoldDuty.Enabled = False
            phHoldDutySet.Enabled = False

            Label23.Enabled = True
            peakFactor.Enabled = True
            setPeakFactor.Enabled = True

            TrigTiming.Enabled = True

            ' Modes 1–8 all leave the timeout range selector usable and give an integer timeout of
            ' 1–25000 in steps of 50.
            peakTORng.SelectedItem = 0
            peakTORng.Enabled = True

            ' Changing Minimum or Maximum makes a NumericUpDown pull its current Value into the
            ' new range. So a timeout of 0.5 left from mode 9 or 10 becomes 1 here.
            peakTimeout.DecimalPlaces = 0
            peakTimeout.Minimum = 1
            peakTimeout.Maximum = 25000
            peakTimeout.Increment = 50

        ElseIf sel = 2 Then ' Peak Hold Mode Number 2: Current Commanded; Peak Hold Current Setpoint
            Label14.Enabled = True
            peakCurrent.Enabled = True
            peakCurrentSet.Enabled = True

            Label15.Enabled = True
            phHoldCurrent.Enabled = True
            phHoldCSet.Enabled = True

            Label12.Enabled = False
            phHoldDuty.Enabled = False
            phHoldDutySet.Enabled = False

            Label23.Enabled = True
            peakFactor.Enabled = True
            setPeakFactor.Enabled = True

            TrigTiming.Enabled = True

            peakTORng.SelectedItem = 0
            peakTORng.Enabled = True

            peakTimeout.DecimalPlaces = 0
            peakTimeout.Minimum = 1
            peakTimeout.Maximum = 25000
            peakTimeout.Increment = 50

        ElseIf sel = 3 Then ' Peak Hold Mode Number 3: Internal Current Transducer Commanded
            Label14.Enabled = True
            peakCurrent.Enabled = True
            peakCurrentSet.Enabled = True

            Label15.Enabled = False
            phHoldCurrent.Enabled = False
            phHoldCSet.Enabled = False

            Label12.Enabled = False
            phHoldDuty.Enabled = False
            phHoldDutySet.Enabled = False

            Label23.Enabled = False
            peakFactor.Enabled = False
            setPeakFactor.Enabled = False

            TrigTiming.Enabled = True

            peakTORng.SelectedItem = 0
            peakTORng.Enabled = True

            peakTimeout.DecimalPlaces = 0
            peakTimeout.Minimum = 1
            peakTimeout.Maximum = 25000
            peakTimeout.Increment = 50

        ElseIf sel = 4 Then ' Peak Hold Mode Number 4: Duty Commanded
            Label14.Enabled = True
            peakCurrent.Enabled = True
            peakCurrentSet.Enabled = True

            Label15.Enabled = False
            phHoldCurrent.Enabled = False
            phHoldCSet.Enabled = False

            Label12.Enabled = True
            phHoldDuty.Enabled = True
            phHoldDutySet.Enabled = True

            Label23.Enabled = False
            peakFactor.Enabled = False
            setPeakFactor.Enabled = False

            TrigTiming.Enabled = True

            peakTORng.SelectedItem = 0
            peakTORng.Enabled = True

            peakTimeout.DecimalPlaces = 0
            peakTimeout.Minimum = 1
            peakTimeout.Maximum = 25000
            peakTimeout.Increment = 50

        ElseIf sel = 5 Then ' Peak Hold Mode Number 5: Current Disabled; Peak Hold Current Setpoint
            ' Modes 5–8 disable the peak current group. Of these, only 6 and 8 enable hold
            ' current, and only 8 enables hold duty.
            Label14.Enabled = False
            peakCurrent.Enabled = False
            peakCurrentSet.Enabled = False

            Label15.Enabled = False
            phHoldCurrent.Enabled = False
            phHoldCSet.Enabled = False

            Label12.Enabled = False
            phHoldDuty.Enabled = False
            phHoldDutySet.Enabled = False

            Label23.Enabled = True
            peakFactor.Enabled = True
            setPeakFactor.Enabled = True

            TrigTiming.Enabled = True

            peakTORng.SelectedItem = 0
            peakTORng.Enabled = True

            peakTimeout.DecimalPlaces = 0
            peakTimeout.Minimum = 1
            peakTimeout.Maximum = 25000
            peakTimeout.Increment = 50

        ElseIf sel = 6 Then ' Peak Hold Mode Number 6: Current Disabled; Peak Hold Current Setpoint
            Label14.Enabled = False
            peakCurrent.Enabled = False
            peakCurrentSet.Enabled = False

            Label15.Enabled = True
            phHoldCurrent.Enabled = True
            phHoldCSet.Enabled = True

            Label12.Enabled = False
            phHoldDuty.Enabled = False
            phHoldDutySet.Enabled = False

            Label23.Enabled = True
            peakFactor.Enabled = True
            setPeakFactor.Enabled = True

            TrigTiming.Enabled = True

            peakTORng.SelectedItem = 0
            peakTORng.Enabled = True

            peakTimeout.DecimalPlaces = 0
            peakTimeout.Minimum = 1
            peakTimeout.Maximum = 25000
            peakTimeout.Increment = 50

        ElseIf sel = 7 Then ' Peak Hold Mode Number 7: Current Disabled
            Label14.Enabled = False
            peakCurrent.Enabled = False
            peakCurrentSet.Enabled = False

            Label15.Enabled = False
            phHoldCurrent.Enabled = False
            phHoldCSet.Enabled = False

            Label12.Enabled = False
            phHoldDuty.Enabled = False
            phHoldDutySet.Enabled = False

            Label23.Enabled = False
            peakFactor.Enabled = False
            setPeakFactor.Enabled = False

            TrigTiming.Enabled = True

            peakTORng.SelectedItem = 0
            peakTORng.Enabled = True

            peakTimeout.DecimalPlaces = 0
            peakTimeout.Minimum = 1
            peakTimeout.Maximum = 25000
            peakTimeout.Increment = 50

        ElseIf sel = 8 Then ' Peak Hold Mode Number 8: Current Disabled
            Label14.Enabled = False
            peakCurrent.Enabled = False
            peakCurrentSet.Enabled = False

            Label15.Enabled = True
            phHoldCurrent.Enabled = True
            phHoldCSet.Enabled = True

            Label12.Enabled = True
            phHoldDuty.Enabled = True
            phHoldDutySet.Enabled = True

            Label23.Enabled = False
            peakFactor.Enabled = False
            setPeakFactor.Enabled = False

            TrigTiming.Enabled = True

            peakTORng.SelectedItem = 0
            peakTORng.Enabled = True

            peakTimeout.DecimalPlaces = 0
            peakTimeout.Minimum = 1
            peakTimeout.Maximum = 25000
            peakTimeout.Increment = 50

        ElseIf sel = 9 Then 'Peak Hold Mode Number 9: Sample & Hold; Pk Current Set; PkHold Curr disabled
            Label14.Enabled = True
            peakCurrent.Enabled = True
            peakCurrentSet.Enabled = True

            Label15.Enabled = False
            phHoldCurrent.Enabled = False
            phHoldCSet.Enabled = False

            Label12.Enabled = False
            phHoldDuty.Enabled = False
            phHoldDutySet.Enabled = False

            Label23.Enabled = False
            peakFactor.Enabled = False
            setPeakFactor.Enabled = False

            TrigTiming.Enabled = False

            peakTORng.SelectedIndex = 2 '65ms
            peakTORng.Enabled = False

            ' In modes 9 and 10 the timeout switches to 0.1–1000 with one decimal place. A larger
            ' value left from modes 1–8, for example 20000, is pulled down to 1000.
            peakTimeout.DecimalPlaces = 1
            peakTimeout.Minimum = 0.1
            peakTimeout.Maximum = 1000
            peakTimeout.Increment = 0.1
        ElseIf sel = 10 Then ' PH mode #10: Sample & Hold; Pk Current Set, and curr hold set
            Label14.Enabled = True
            peakCurrent.Enabled = True
            peakCurrentSet.Enabled = True

            Label15.Enabled = True
            phHoldCurrent.Enabled = True
            phHoldCSet.Enabled = True

            Label12.Enabled = False
            phHoldDuty.Enabled = False
            phHoldDutySet.Enabled = False

            Label23.Enabled = False
            peakFactor.Enabled = False
            setPeakFactor.Enabled = False

            TrigTiming.Enabled = False

            peakTORng.SelectedIndex = 2
            peakTORng.Enabled = False

            peakTimeout.DecimalPlaces = 1
            peakTimeout.Minimum = 0.1
            peakTimeout.Maximum = 1000
            peakTimeout.Increment = 0.1
        End If

    End Sub


End Class
