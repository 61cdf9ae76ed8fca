' Handles the main window's menus and buttons for a device reached through a HID-to-UART bridge:
' connecting, disconnecting, saving the configuration, reading it back, and setting frequency and
' operating mode. Every device command is an ASCII byte string built in the shared wbuffer and
' ending in '*' (42). SendUSBCommand sends it, given Nbytes to write and RBytes to read, and the
' outcome arrives in the shared cmdSuccess, where 0 means success and 4 a command error. The
' connected flag gates most handlers, and settingsChanged records unsaved device changes so Exit
' can offer to store them. Connect must succeed first, because it opens m_hiduart.
Imports System
Imports System.Text

Partial Public Class P805Main
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every device control starts disabled until Connect succeeds. The advanced-settings variables
    ''' are seeded with host-side defaults, and nothing is sent to the device here.
    ''' </summary>
    Private Sub P805Main_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'set all controls off
        CcurrentGB.Enabled = False
        ManualGB.Enabled = False
        PhGB.Enabled = False
        SaveButton.Enabled = False
        ReadButton.Enabled = False
        RampToolStripMenuItem.Enabled = False
        CycleToolStripMenuItem.Enabled = False
        HWToolStripMenuItem.Enabled = False
        CommandInterfaceToolStripMenuItem.Enabled = False

        'defaults for advanced settings
        rmpdc = 0.2
        rampi = 0
        dcmax = 2500
        dcmin = 0
        dcxch = 50
        lt = 1
        kp = 1
        ki = 1
        kd = 1
        kg = 1
        ditherF = 50
        ditherEn = 0
    End Sub

    Private Sub ConnectStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConnectStripMenuItem.Click
        If connected = False Then
            If connected = False Then
                ' Ival is 1 for the connect attempt and is reset to 0 only when the device-count
                ' query succeeded.
                Ival = 1
                deviceFound = False

                wbuffer(0) = 73 'I
                wbuffer(1) = 42 'termination
                ' Counts the attached devices matching vid and pid. The loop then checks each
                ' device's attributes against the fixed vendor and product IDs.
                Status = HidUart_GetNumDevices(NumDevices, vid, pid)
                i = 0
                If Status = HID_UART_SUCCESS Then
                    While (i < NumDevices)
                        If (HidUart_GetAttributes(i, vid, pid, deviceVid, devicePid, deviceReleaseNumber) = HID_UART_SUCCESS) Then
                            If (deviceVid = 4292 And devicePid = 35476) Then
                                Status = HidUart_Open(m_hiduart, i, vid, pid)
                                deviceFound = True
                                ' Setting i to NumDevices makes the following increment end the
                                ' loop, so only the first matching device is opened.
                                i = NumDevices
                            End If
                        End If
                        i = i + 1
                    End While

                    ' deviceFound only says a match was seen. Whether the Open call succeeded is
                    ' checked through HidUart_IsOpened.
                    If deviceFound Then
                        Status = HidUart_IsOpened(m_hiduart, device_open)
                        If (Status = HID_UART_SUCCESS) Then
                            If (device_open = True) Then
                                ' The UART is set to 9600 baud and timeouts are set before the
                                ' identify exchange. The statuses of these two calls are replaced
                                ' by the next call.
                                Status = HidUart_SetUartConfig(m_hiduart, 9600, 3, 0, 0, 0)
                                Status = HidUart_SetTimeouts(m_hiduart, 2000, 1000)

                                'See what device this is
                                Status = HidUart_Write(m_hiduart, wbuffer, 2, NumbytesWritten)
                                ' After the two-byte identify command "I*" is written, a reply of
                                ' up to 45 bytes is read.
                                If Status = HID_UART_SUCCESS Then
                                    Status = HidUart_Read(m_hiduart, rbuffer, 45, NumbytesRead)
                                    If (Status = HID_UART_SUCCESS) Then
                                        If (NumbytesRead > 0) Then
                                            ' The whole buffer is decoded and then trimmed to the
                                            ' bytes actually read. This drops bytes left over from
                                            ' an earlier, longer reply.
                                            s = System.Text.Encoding.UTF8.GetString(rbuffer)
                                            s = s.Substring(0, NumbytesRead)
                                            'parse data buffer for fields
                                            If s.Substring(NumbytesRead - 1, 1) = "$" Then

                                                ' The reply is fixed-width, and a valid one ends in
                                                ' '$'. The zero-based slices give the product number
                                                ' at 6-10, hardware version at 17-21, software
                                                ' version at 28-32 and serial number at 39-43, so a
                                                ' full reply has at least 44 characters. Only
                                                ' product 805 is accepted.
                                                If Convert.ToInt32(Convert.ToDecimal(s.Substring(6, 5))) = 805 Then
                                                    pNumber = "805"
                                                    sNumber = s.Substring(39, 5)
                                                    hVersion = s.Substring(17, 5)
                                                    sVersion = s.Substring(28, 5)
                                                    ' The analog type comes from index 21, the last
                                                    ' character of the hardware-version field: '6' means
                                                    ' 4 to 20mA, '5' means 0 to 10V, and anything else
                                                    ' means 0 to 5V.
                                                    If s.Substring(21, 1) = "6" Then
                                                        aType = "4 to 20mA"
                                                    ElseIf s.Substring(21, 1) = "5" Then
                                                        aType = "0 to 10V"
                                                    Else
                                                        aType = "0 to 5V"
                                                    End If

                                                    MessageCenter.Text = "Device connected"
                                                    ' Loads the device's current settings into the form.
                                                    ' If OutOfRange is set afterwards, it is cleared and
                                                    ' the settingError window is shown.
                                                    ReadandUpdate()
                                                    If OutOfRange Then
                                                        OutOfRange = False
                                                        settingError.Show()
                                                    End If
                                                    ' connected is set before the close check below, so
                                                    ' a successfully identified device keeps its handle
                                                    ' open.
                                                    connected = True
                                                    'set controls on
                                                    HWToolStripMenuItem.Enabled = True
                                                    CommandInterfaceToolStripMenuItem.Enabled = True
                                                    SaveButton.Enabled = True
                                                    ReadButton.Enabled = True
                                                Else
                                                    MessageCenter.Text = "Device not found"
                                                End If

                                            Else
                                                MessageCenter.Text = "Bad Data"
                                            End If
                                        Else
                                            MessageCenter.Text = "Bad Data"
                                        End If
                                    End If
                                End If

                            End If
                            ' A device that was opened but not connected is closed again, so the
                            ' next connect opens it afresh.
                            If connected = False Then Status = HidUart_Close(m_hiduart)

                        Else
                            MessageCenter.Text = "Device open error"
                        End If
                    Else
                        MessageCenter.Text = "No Devices Found"
                    End If
                    Ival = 0
                End If

            End If
        End If
    End Sub


    Private Sub DeviceInformationToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeviceInformationToolStripMenuItem.Click
        If connected Then
            DeviceInformation.Show()
        End If
    End Sub

    Private Sub OpModeStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpModeStripMenuItem.Click
        If connected Then
            Dim tbuf As String
            ' Nothing is sent unless the dialog returns OK, and newMode is read only after the
            ' dialog closes.
            If opModeForm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                RBytes = 1
                Nbytes = 7

                wbuffer(0) = 75 'K
                wbuffer(1) = 77 'M
                wbuffer(6) = 42 'termination

                ' Builds "KM", then three '0' (48) padding characters, then the first character of
                ' newMode's text. For example, newMode 2 gives "KM0002*".
                tbuf = CStr(newMode)
                wbuffer(2) = 48
                wbuffer(3) = 48
                wbuffer(4) = 48
                wbuffer(5) = AscW(Mid(tbuf, 1, 1))

                SendUSBCommand(wbuffer, Nbytes, RBytes)

                ' On success the device is read back and settingsChanged marks the change as
                ' unsaved. On failure, cmdSuccess is reset here.
                If cmdSuccess = 0 Then
                    settingsChanged = True
                    ReadandUpdate()
                    If OutOfRange Then
                        OutOfRange = False
                        settingError.Show()
                    End If
                Else
                    MessageCenter.Text = "Device Error"
                    cmdSuccess = 0
                End If
                If OutOfRange Then
                    OutOfRange = False
                    settingError.Show()
                End If
            End If
            MessageCenter.SelectionLength = 0


        End If
    End Sub

    Private Sub AdvancedToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AdvancedToolStripMenuItem.Click
        If connected Then
            AdvancedSettings.Show()
        End If
    End Sub

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        ' With nothing unsaved, the handle is closed if it is open and the application exits
        ' without prompting.
        If settingsChanged = False Then
            device_open = False
            Status = HidUart_IsOpened(m_hiduart, device_open)
            If Status = HID_UART_SUCCESS Then
                If device_open = True Then
                    Status = HidUart_Close(m_hiduart)
                    connected = False
                End If
            End If
            Application.Exit()

        Else

            Dim settingstatus As New System.Windows.Forms.DialogResult
            settingstatus = saveSettings.ShowDialog()

            ' OK writes the configuration to device memory and exits once it is saved; a failed
            ' save stays open with its error shown. Cancel exits without saving. The handle is
            ' closed before exiting.
            If settingstatus = Windows.Forms.DialogResult.OK Then
                ' The save command depends on OpMode: 0 sends "EAV*", 2 sends "KEC*" and any other
                ' mode sends "KEP*".
                If OpMode = 0 Then
                    Nbytes = 4
                    RBytes = 1

                    wbuffer(0) = 69 'E
                    wbuffer(1) = 65 'A
                    wbuffer(2) = 86 'V
                    wbuffer(3) = 42

                ElseIf OpMode = 2 Then
                    Nbytes = 4
                    RBytes = 1
                    wbuffer(0) = 75 'K
                    wbuffer(1) = 69 'E
                    wbuffer(2) = 67 'C
                    wbuffer(3) = 42
                Else
                    Nbytes = 4
                    RBytes = 1
                    wbuffer(0) = 75 'K
                    wbuffer(1) = 69 'E
                    wbuffer(2) = 80 'P
                    wbuffer(3) = 42
                End If
                SendUSBCommand(wbuffer, Nbytes, RBytes)

                If cmdSuccess = 0 Then
                    MessageCenter.Text = "Configuration Saved"
                    settingsChanged = False

                ElseIf cmdSuccess = 4 Then
                    MessageCenter.Text = "Command Error"

                Else

                    MessageCenter.Text = "Device Error"
                End If
                cmdSuccess = 0


            End If
            ' A dialog result other than OK or Cancel, or a failed save, leaves settingsChanged
            ' True, so the application keeps running.
            If settingstatus = Windows.Forms.DialogResult.Cancel Or settingsChanged = False Then
                device_open = False
                Status = HidUart_IsOpened(m_hiduart, device_open)
                If Status = HID_UART_SUCCESS Then
                    If device_open = True Then
                        Status = HidUart_Close(m_hiduart)
                        connected = False
                    End If
                End If
                Application.Exit()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Cycle and Ramp open without checking connected. They rely on their menu items being enabled,
    ''' and Load and Disconnect switch those items off.
    ''' </summary>
    Private Sub CycleToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CycleToolStripMenuItem.Click
        Cycle.Show()
    End Sub

    Private Sub RampToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RampToolStripMenuItem.Click
        Ramp.Show()
    End Sub
    Private Sub DocumentationToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DocumentationToolStripMenuItem.Click
        Help.Show()
    End Sub

    Private Sub AboutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem.Click
        AboutBox1.Show()
    End Sub

    Private Sub SaveButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveButton.Click


        ' Chooses the save command from OpMode exactly as the Exit handler does. A result of 0 is
        ' reported as saved and clears settingsChanged, 4 as a command error, and any other code
        ' as a device error.
        If OpMode = 0 Then
            Nbytes = 4
            RBytes = 1

            wbuffer(0) = 69 'E
            wbuffer(1) = 65 'A
            wbuffer(2) = 86 'V
            wbuffer(3) = 42

        ElseIf OpMode = 2 Then
            Nbytes = 4
            RBytes = 1
            wbuffer(0) = 75 'Keep
            wbuffer(1) = 69 'Eeprom
            wbuffer(2) = 67 'Cc
            wbuffer(3) = 42
        Else
            Nbytes = 4
            RBytes = 1
            wbuffer(0) = 75 'Keep
            wbuffer(1) = 69 'Eeprom
            wbuffer(2) = 80 'Pwr
            wbuffer(3) = 42
        End If
        SendUSBCommand(wbuffer, Nbytes, RBytes)

        If cmdSuccess = 0 Then
            MessageCenter.Text = "Configuration Saved"
            settingsChanged = False

        ElseIf cmdSuccess = 4 Then
            MessageCenter.Text = "Command Error"

        Else

            MessageCenter.Text = "Device Error"
        End If
        cmdSuccess = 0
    End Sub

    ''' <summary>
    ''' Adjusts the chosen frequency to a step the device accepts and writes the adjusted value back
    ''' to the control. It then sends "HZ" followed by a five-digit zero-padded field.
    ''' </summary>
    Private Sub ccFrqSet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ccFrqSet.Click, mFrqSet.Click
        ' mFrqSet sets mFrequency with the same snapping, trimming and dither handling.
        Dim frequency As NumericUpDown = If(sender Is mFrqSet, mFrequency, ccFrequency)
        Dim s As String
        ' disabledither records that this call switched dither off, so the status message can say
        ' why.
        Dim disabledither As Boolean = False
        ' Below 1000 Hz the dither settings group is disabled. If dither is on (ditherEn = 1),
        ' the device is told to turn it off with "KQS*" before the frequency is sent.
        If frequency.Value < 1000 Then
            AdvancedSettings.GroupBox4.Enabled = False
            If ditherEn = 1 Then
                ditherEn = 0
                AdvancedSettings.DitherCmdSrc.SelectedIndex = ditherEn
                RBytes = 1
                Nbytes = 4
                wbuffer(0) = 75 'K
                wbuffer(1) = 81 'Q
                wbuffer(2) = 83 'S
                wbuffer(3) = 42 ' terminal

                SendUSBCommand(wbuffer, Nbytes, RBytes)
                ' Only a successful "KQS*" counts as a change. If it fails, cmdSuccess stays
                ' nonzero and the frequency command below is skipped.
                If cmdSuccess = 0 Then
                    settingsChanged = True
                    disabledither = True
                End If
            End If
        Else
            AdvancedSettings.GroupBox4.Enabled = True
        End If
        'limit the frequency steps
        If frequency.Value > 5000 And frequency.Value < 6000 Then
            ' Between 5000 and 10000 the value snaps down to the listed step: 6543 becomes 6000
            ' and 7600 becomes 7500. Values up to 5000 and from 10000 upward are left unchanged.
            frequency.Value = 5000
        ElseIf frequency.Value > 5999 And frequency.Value < 7000 Then
            frequency.Value = 6000
        ElseIf frequency.Value > 6999 And frequency.Value < 7500 Then
            frequency.Value = 7000
        ElseIf frequency.Value > 7499 And frequency.Value < 8000 Then
            frequency.Value = 7500
        ElseIf frequency.Value > 7999 And frequency.Value < 9000 Then
            frequency.Value = 8000
        ElseIf frequency.Value > 8999 And frequency.Value < 10000 Then
            frequency.Value = 9000
        End If

        RBytes = 1
        Nbytes = 8

        wbuffer(0) = 72 'H
        wbuffer(1) = 90 'Z
        ' Above 1000 the value is rounded down to a multiple of 5, so 1234 becomes 1230. A value
        ' of 1000 or less is not rounded, and the control shows the adjusted value.
        If frequency.Value > 1000 Then frequency.Value = frequency.Value - (frequency.Value Mod 5)
        wbuffer(7) = 42

        ' The digits of s are right-aligned into wbuffer(2) to wbuffer(6) with '0' (48) padding.
        ' For example, 750 gives "HZ00750*" and 12345 gives "HZ12345*".
        s = CStr(frequency.Value)

        ' if the value is less than 10 then the msb is a zero and string width offset is one position bigger
        If frequency.Value < 10 Then
            wbuffer(2) = 48
            wbuffer(3) = 48
            wbuffer(4) = 48
            wbuffer(5) = 48
            wbuffer(6) = AscW(Mid(s, 1, 1))
        Else
            If frequency.Value < 100 Then
                wbuffer(2) = 48
                wbuffer(3) = 48
                wbuffer(4) = 48
                wbuffer(5) = AscW(Mid(s, 1, 1))
                wbuffer(6) = AscW(Mid(s, 2, 1))

            Else
                'hundred
                If frequency.Value < 1000 Then
                    wbuffer(2) = 48
                    wbuffer(3) = 48
                    wbuffer(4) = AscW(Mid(s, 1, 1))
                    wbuffer(5) = AscW(Mid(s, 2, 1))
                    wbuffer(6) = AscW(Mid(s, 3, 1))

                Else
                    ' thousand
                    If frequency.Value < 10000 Then
                        wbuffer(2) = 48
                        wbuffer(3) = AscW(Mid(s, 1, 1))
                        wbuffer(4) = AscW(Mid(s, 2, 1))
                        wbuffer(5) = AscW(Mid(s, 3, 1))
                        wbuffer(6) = AscW(Mid(s, 4, 1))

                    Else
                        wbuffer(2) = AscW(Mid(s, 1, 1))
                        wbuffer(3) = AscW(Mid(s, 2, 1))
                        wbuffer(4) = AscW(Mid(s, 3, 1))
                        wbuffer(5) = AscW(Mid(s, 4, 1))
                        wbuffer(6) = AscW(Mid(s, 5, 1))

                    End If
                End If
            End If
        End If
        ' cmdSuccess here still holds the result of the dither-off command, or the value left by
        ' an earlier handler. The frequency is sent only when it is 0.
        If cmdSuccess = 0 Then

            SendUSBCommand(wbuffer, Nbytes, RBytes)

            If cmdSuccess = 0 Then
                MessageCenter.Text = "Frequency set"
                settingsChanged = True
                If disabledither Then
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

    ''' <summary>
    ''' Reading back requires a connection, and the button is enabled only after Connect succeeds.
    ''' </summary>
    Private Sub ReadButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReadButton.Click
        If connected Then

            ReadandUpdate()
        End If
    End Sub

    Private Sub DisconnectToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DisconnectToolStripMenuItem.Click
        device_open = False
        ' Only an open handle is closed, and then the controls are disabled as at Load. If
        ' IsOpened succeeds but reports the device closed, nothing changes and no message is
        ' shown. The advanced-settings values are not reset.
        Status = HidUart_IsOpened(m_hiduart, device_open)
        If Status = HID_UART_SUCCESS Then
            If device_open = True Then
                Status = HidUart_Close(m_hiduart)
                connected = False
                MessageCenter.Text = "Device disconnected"
                'set all controls off
                CcurrentGB.Enabled = False
                ManualGB.Enabled = False
                PhGB.Enabled = False
                ReadButton.Enabled = False
                SaveButton.Enabled = False
                RampToolStripMenuItem.Enabled = False
                CycleToolStripMenuItem.Enabled = False
                HWToolStripMenuItem.Enabled = False
                CommandInterfaceToolStripMenuItem.Enabled = False
            End If
        Else
            MessageCenter.Text = "Device Error"
        End If

    End Sub

End Class
