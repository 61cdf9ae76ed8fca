''' <summary>
''' Edits a device's loop, duty-cycle, gain and dither parameters over USB. Each Set handler packs
''' one value into a short ASCII command, sends it through P805Main.SendUSBCommand and shows the
''' outcome in MessageCenter. Load fills the controls from text values cached on P805Main, scaling
''' them back from the units the Set handlers send. Each accepted Set writes its value back to that
''' cache, so reopening the form shows it. Every handler reuses the shared wbuffer, Nbytes and
''' RBytes fields, reads P805Main.cmdSuccess after the send and then resets it to 0. An accepted Set
''' marks settingsChanged, which Close uses to offer a permanent save before closing.
''' </summary>
Public Class AdvancedSettings

    ''' <summary>
    ''' Shared by every handler. Each command rewrites only the positions it sends, so bytes past
    ''' the current Nbytes are not rewritten and can still hold an earlier command's bytes.
    ''' </summary>
    Dim wbuffer(10) As Byte                                     ' Send buffer      
    ''' <summary>
    ''' Passed to SendUSBCommand as the length of the command in wbuffer. It is 7 for the digit
    ''' commands and 4 for the letter-only commands.
    ''' </summary>
    Dim Nbytes As UInt32                                        ' # of bytes to be read from the buffer      
    ''' <summary>
    ''' Passed to SendUSBCommand as the expected reply length. It is 1 for every command here.
    ''' </summary>
    Dim RBytes As UInt32                                        ' # of bytes to be received in response
    Dim messageTemp As String
    ''' <summary>
    ''' Becomes True only after the device accepts a value. Close reads it to decide whether to show
    ''' the save dialog, and only the OK path there clears it again.
    ''' </summary>
    Dim settingsChanged As Boolean = False

    ''' <summary>
    ''' Ranges are assigned before any Value because a NumericUpDown throws when Value falls outside
    ''' Minimum..Maximum. In the reverse order, a cached value beyond a default limit, such as a
    ''' duty of 80, would fail to load.
    ''' </summary>
    Private Sub AdvancedSettings_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' 5..1000 ms in 5 ms steps becomes 1..200 on the wire after the Set handler divides by 5.
        LoopUpdateTm.Maximum = 1000
        LoopUpdateTm.Minimum = 5
        LoopUpdateTm.Increment = 5

        RampAdderUpdate.Maximum = 10
        ' The Set handler multiplies by 5000/100, that is by 50, so 0.2..10 becomes 10..500 and
        ' the 0.2 step becomes one unit of 10.
        RampAdderUpdate.Minimum = 0.2
        RampAdderUpdate.Increment = 0.2

        ' Sent unscaled, so 1000 is the only value that needs all four digits.
        IStartup.Maximum = 1000
        IStartup.Minimum = 0
        IStartup.Increment = 5

        maxDuty.Maximum = 100
        ' Scaled by 50, so 50..100 becomes 2500..5000. Every value in this range reaches the
        ' four-digit branch of the Set handler.
        maxDuty.Minimum = 50
        maxDuty.Increment = 0.2

        minDuty.Maximum = 50
        ' Scaled by 50, so 0..50 becomes 0..2500. At 0 the command carries four ASCII zeros.
        minDuty.Minimum = 0
        minDuty.Increment = 0.2

        maxDutyChange.Maximum = 100
        ' Scaled by 50, so 1..100 becomes 50..5000.
        maxDutyChange.Minimum = 1
        maxDutyChange.Increment = 0.2

        ' The four gain constants are sent unscaled. All their ranges stay below 10000 and are
        ' non-negative, so the four-digit encoding never loses digits.
        PConstant.Maximum = 1000
        PConstant.Minimum = 1
        PConstant.Increment = 1

        IConstant.Maximum = 1000
        IConstant.Minimum = 0
        IConstant.Increment = 1

        DConstant.Maximum = 1000
        DConstant.Minimum = 0
        DConstant.Increment = 1

        SGConstant.Maximum = 1000
        SGConstant.Minimum = 1
        SGConstant.Increment = 1

        ' lt holds the count of 5 ms steps last sent, so multiplying by 5 restores milliseconds.
        ' For example, "20" becomes 100.
        LoopUpdateTm.Value = Convert.ToInt32(P805Main.lt) * 5
        ' These four caches hold device units. Multiplying by 100 and dividing by 5000 inverts the
        ' Set scaling; for example, rmpdc 50 gives 1.0 and dcmax 4000 gives 80. Decimal arithmetic
        ' keeps steps such as 0.2 exact.
        RampAdderUpdate.Value = (Convert.ToDecimal(P805Main.rmpdc) * 100) / 5000
        IStartup.Value = Convert.ToInt32(P805Main.rampi)
        maxDuty.Value = (Convert.ToDecimal(P805Main.dcmax) * 100) / 5000
        minDuty.Value = (Convert.ToDecimal(P805Main.dcmin) * 100) / 5000
        maxDutyChange.Value = (Convert.ToDecimal(P805Main.dcxch) * 100) / 5000
        PConstant.Value = Convert.ToInt32(P805Main.kp)
        IConstant.Value = Convert.ToInt32(P805Main.ki)
        DConstant.Value = Convert.ToInt32(P805Main.kd)
        SGConstant.Value = Convert.ToInt32(P805Main.kg)
        ' The dither values are cached exactly as the controls held them when sent, so they load
        ' back without scaling.
        DFrequency.Value = P805Main.ditherF
        DAmplitude.Value = P805Main.ditherA
        ' WinForms raises SelectionChangeCommitted only for a user's choice, not for this
        ' assignment, so loading the form sends no dither command.
        DitherCmdSrc.SelectedIndex = P805Main.ditherEn

    End Sub

    ''' <summary>
    ''' With nothing changed, the form closes at once. Otherwise the saveSettings dialog decides: OK
    ''' sends the save command and then closes, Cancel closes without saving, and any other result
    ''' leaves the form open.
    ''' </summary>
    Private Sub CloseToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseToolStripMenuItem.Click

        Dim retResult As DialogResult
        If settingsChanged = False Then
            Me.Close()
        Else

            retResult = saveSettings.ShowDialog
            If retResult = Windows.Forms.DialogResult.OK Then
                ' The flag is cleared before the send, so it stays False whatever the save
                ' reports.
                settingsChanged = False

                ' EEPROM Save - "KEN*" Command
                Nbytes = 4
                RBytes = 1
                wbuffer(0) = &H4B
                wbuffer(1) = &H45
                wbuffer(2) = &H4E
                wbuffer(3) = &H2A
                P805Main.SendUSBCommand(wbuffer, Nbytes, RBytes)

                ' The save path distinguishes more codes than the Set handlers do: 1 for a failed
                ' save and 2 for no device. Any other nonzero code leaves the previous message
                ' text in place.
                If P805Main.cmdSuccess = 0 Then
                    MessageCenter.Text = "Configuration Saved"
                ElseIf P805Main.cmdSuccess = 1 Then
                    MessageCenter.Text = "Configuration save error"
                ElseIf P805Main.cmdSuccess = 4 Then
                    MessageCenter.Text = "Command Error"
                ElseIf P805Main.cmdSuccess = 2 Then
                    MessageCenter.Text = "Device Not Found"
                End If
                ' cmdSuccess lives on P805Main and is shared by every command, so it is reset to
                ' the success value before the next command reads it.
                P805Main.cmdSuccess = 0

                Me.Close()
            ElseIf retResult = Windows.Forms.DialogResult.Cancel Then
                Me.Close()
            End If

        End If

    End Sub

    Private Sub HelpToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpToolStripMenuItem.Click
        AdvancedHelp.Show()

    End Sub

    ''' <summary>
    ''' Sends the update time as a count of 5 ms steps in four zero-padded ASCII digits. For
    ''' example, 250 ms gives 50, which is sent as '0','0','5','0'.
    ''' </summary>
    Private Sub LoopUpdateTmSet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LoopUpdateTmSet.Click
        ' Command String "KL####*"

        RBytes = &H1
        Nbytes = &H7


        wbuffer(0) = &H4B
        wbuffer(1) = &H4C
        wbuffer(6) = &H2A

        Dim hex_str As String
        Dim msecs As Int32
        ' Convert.ToInt32 rounds a Decimal to the nearest integer, sending halves to the even
        ' neighbour. A typed value off the 5 ms grid, such as 12, gives 2.4 and is sent as 2.
        msecs = Convert.ToInt32(LoopUpdateTm.Value / 5)
        ' The implicit Int32-to-String conversion yields plain decimal digits, whatever the
        ' variable's name says. The ladder below picks its branch by how many digits that text
        ' has.
        hex_str = msecs

        ' Each branch writes ASCII '0' for the missing leading positions and copies the digits
        ' after them, so the command always carries exactly four digits in positions 2..5.
        If msecs < 10 Then
            wbuffer(2) = &H30
            wbuffer(3) = &H30
            wbuffer(4) = &H30
            wbuffer(5) = Microsoft.VisualBasic.AscW(Mid(hex_str, 1, 1))
        ElseIf msecs < 100 Then
            wbuffer(2) = &H30
            wbuffer(3) = &H30
            wbuffer(4) = Microsoft.VisualBasic.AscW(Mid(hex_str, 1, 1))
            wbuffer(5) = Microsoft.VisualBasic.AscW(Mid(hex_str, 2, 1))
        ElseIf msecs < 1000 Then
            wbuffer(2) = &H30
            wbuffer(3) = Microsoft.VisualBasic.AscW(Mid(hex_str, 1, 1))
            wbuffer(4) = Microsoft.VisualBasic.AscW(Mid(hex_str, 2, 1))
            wbuffer(5) = Microsoft.VisualBasic.AscW(Mid(hex_str, 3, 1))
        Else
            wbuffer(2) = Microsoft.VisualBasic.AscW(Mid(hex_str, 1, 1))
            wbuffer(3) = Microsoft.VisualBasic.AscW(Mid(hex_str, 2, 1))
            wbuffer(4) = Microsoft.VisualBasic.AscW(Mid(hex_str, 3, 1))
            wbuffer(5) = Microsoft.VisualBasic.AscW(Mid(hex_str, 4, 1))
        End If
 
        ' SendUSBCommand reports through P805Main.cmdSuccess rather than a return value. Here 0
        ' means accepted, 4 means the command was rejected, and anything else is shown as a device
        ' error.
        P805Main.SendUSBCommand(wbuffer, Nbytes, RBytes)

        If P805Main.cmdSuccess = 0 Then
            MessageCenter.Text = "Current Loop Update time set"
            settingsChanged = True
            ' Stores the 5 ms unit count that was sent, which Load multiplies by 5.
            P805Main.lt = Convert.ToString(msecs)
        ElseIf P805Main.cmdSuccess = 4 Then
            MessageCenter.Text = "Command Error"
        Else
            MessageCenter.Text = "Device Error"
        End If
        ' The reset is needed because the next handler checks the same shared flag.
        P805Main.cmdSuccess = 0

    End Sub

    ''' <summary>
    ''' Sends the ramp adder scaled by 50, so 1.0 is sent as '0050'. Over the 0.2..10 range, only
    ''' the under-100 and under-1000 branches are reached.
    ''' </summary>
    Private Sub RampSet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RampSet.Click
        ' Command String "KR####*"

        RBytes = &H1
        Nbytes = &H7


        wbuffer(0) = &H4B
        wbuffer(1) = &H52
        wbuffer(6) = &H2A

        Dim hex_str As String
        Dim mAdder As Int32
        ' The product is rounded before encoding. A typed 0.3 gives 15, which is sent as '0015'.
        mAdder = Convert.ToInt32((RampAdderUpdate.Value * 5000) / 100)
        hex_str = mAdder

        If mAdder < 10 Then
            wbuffer(2) = &H30
            wbuffer(3) = &H30
            wbuffer(4) = &H30
            wbuffer(5) = Microsoft.VisualBasic.AscW(Mid(hex_str, 1, 1))
        ElseIf mAdder < 100 Then
            wbuffer(2) = &H30
            wbuffer(3) = &H30
            wbuffer(4) = Microsoft.VisualBasic.AscW(Mid(hex_str, 1, 1))
            wbuffer(5) = Microsoft.VisualBasic.AscW(Mid(hex_str, 2, 1))
        ElseIf mAdder < 1000 Then
            wbuffer(2) = &H30
            wbuffer(3) = Microsoft.VisualBasic.AscW(Mid(hex_str, 1, 1))
            wbuffer(4) = Microsoft.VisualBasic.AscW(Mid(hex_str, 2, 1))
            wbuffer(5) = Microsoft.VisualBasic.AscW(Mid(hex_str, 3, 1))
        Else
            wbuffer(2) = Microsoft.VisualBasic.AscW(Mid(hex_str, 1, 1))
            wbuffer(3) = Microsoft.VisualBasic.AscW(Mid(hex_str, 2, 1))
            wbuffer(4) = Microsoft.VisualBasic.AscW(Mid(hex_str, 3, 1))
            wbuffer(5) = Microsoft.VisualBasic.AscW(Mid(hex_str, 4, 1))
        End If

        P805Main.SendUSBCommand(wbuffer, Nbytes, RBytes)

        If P805Main.cmdSuccess = 0 Then
            MessageCenter.Text = "Ramp Adder per Loop set"
            settingsChanged = True
            ' The cache stores the product recomputed from the control, not the rounded integer
            ' that was encoded. Load divides it by 50 again.
            P805Main.rmpdc = Convert.ToString(((RampAdderUpdate.Value * 5000) / 100))
        ElseIf P805Main.cmdSuccess = 4 Then
            MessageCenter.Text = "Command Error"
        Else
            MessageCenter.Text = "Device Error"
        End If
        P805Main.cmdSuccess = 0


    End Sub

    ''' <summary>
    ''' Sends IStartup unscaled over 0..1000. For example, 5 is sent as '0005' and 1000 as '1000'.
    ''' </summary>
    Private Sub TargetSet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TargetSet.Click
        ' Command String "KC####*"

        RBytes = &H1
        Nbytes = &H7


        wbuffer(0) = &H4B
        wbuffer(1) = &H43
        wbuffer(6) = &H2A


        Dim hex_str As String
        Dim target As Int32
        ' A fractional typed value is rounded here, but the cache written below keeps the
        ' control's own value.
        target = Convert.ToInt32(IStartup.Value)
        hex_str = target

        If target < 10 Then
            wbuffer(2) = &H30
            wbuffer(3) = &H30
            wbuffer(4) = &H30
            wbuffer(5) = Microsoft.VisualBasic.AscW(Mid(hex_str, 1, 1))
        ElseIf target < 100 Then
            wbuffer(2) = &H30
            wbuffer(3) = &H30
            wbuffer(4) = Microsoft.VisualBasic.AscW(Mid(hex_str, 1, 1))
            wbuffer(5) = Microsoft.VisualBasic.AscW(Mid(hex_str, 2, 1))
        ElseIf target < 1000 Then
            wbuffer(2) = &H30
            wbuffer(3) = Microsoft.VisualBasic.AscW(Mid(hex_str, 1, 1))
            wbuffer(4) = Microsoft.VisualBasic.AscW(Mid(hex_str, 2, 1))
            wbuffer(5) = Microsoft.VisualBasic.AscW(Mid(hex_str, 3, 1))
        Else
            wbuffer(2) = Microsoft.VisualBasic.AscW(Mid(hex_str, 1, 1))
            wbuffer(3) = Microsoft.VisualBasic.AscW(Mid(hex_str, 2, 1))
            wbuffer(4) = Microsoft.VisualBasic.AscW(Mid(hex_str, 3, 1))
            wbuffer(5) = Microsoft.VisualBasic.AscW(Mid(hex_str, 4, 1))
        End If

        P805Main.SendUSBCommand(wbuffer, Nbytes, RBytes)

        If P805Main.cmdSuccess = 0 Then
            MessageCenter.Text = "Target Start-up Current set"
            settingsChanged = True
            P805Main.rampi = Convert.ToString(IStartup.Value)
        ElseIf P805Main.cmdSuccess = 4 Then
            MessageCenter.Text = "Command Error"
        Else
            MessageCenter.Text = "Device Error"
        End If
        P805Main.cmdSuccess = 0
    End Sub

    ''' <summary>
    ''' Scales the maximum duty by 50, so 80 becomes 4000. Within 50..100 every result is 2500..5000
    ''' and uses the four-digit branch.
    ''' </summary>
    Private Sub MaxDCSet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MaxDCSet.Click
        ' Command String "KX####*"

        RBytes = &H1
        Nbytes = &H7


        wbuffer(0) = &H4B
        wbuffer(1) = &H58
        wbuffer(6) = &H2A

        Dim hex_str As String
        Dim maxDCycle As Int32
        maxDCycle = Convert.ToInt32((maxDuty.Value * 5000) / 100)
        hex_str = maxDCycle

        If maxDCycle < 10 Then
            wbuffer(2) = &H30
            wbuffer(3) = &H30
            wbuffer(4) = &H30
            wbuffer(5) = Microsoft.VisualBasic.AscW(Mid(hex_str, 1, 1))
        ElseIf maxDCycle < 100 Then
            wbuffer(2) = &H30
            wbuffer(3) = &H30
            wbuffer(4) = Microsoft.VisualBasic.AscW(Mid(hex_str, 1, 1))
            wbuffer(5) = Microsoft.VisualBasic.AscW(Mid(hex_str, 2, 1))
        ElseIf maxDCycle < 1000 Then
            wbuffer(2) = &H30
            wbuffer(3) = Microsoft.VisualBasic.AscW(Mid(hex_str, 1, 1))
            wbuffer(4) = Microsoft.VisualBasic.AscW(Mid(hex_str, 2, 1))
            wbuffer(5) = Microsoft.VisualBasic.AscW(Mid(hex_str, 3, 1))
        Else
            wbuffer(2) = Microsoft.VisualBasic.AscW(Mid(hex_str, 1, 1))
            wbuffer(3) = Microsoft.VisualBasic.AscW(Mid(hex_str, 2, 1))
            wbuffer(4) = Microsoft.VisualBasic.AscW(Mid(hex_str, 3, 1))
            wbuffer(5) = Microsoft.VisualBasic.AscW(Mid(hex_str, 4, 1))
        End If

        P805Main.SendUSBCommand(wbuffer, Nbytes, RBytes)

        If P805Main.cmdSuccess = 0 Then
            MessageCenter.Text = "Maximum Duty Cycle set"
            settingsChanged = True
            ' Stored in device units, which Load converts back with *100/5000.
            P805Main.dcmax = Convert.ToString(((maxDuty.Value * 5000) / 100))
        ElseIf P805Main.cmdSuccess = 4 Then
            MessageCenter.Text = "Command Error"
        Else
            MessageCenter.Text = "Device Error"
        End If
        P805Main.cmdSuccess = 0

    End Sub

    ''' <summary>
    ''' Scales the minimum duty by 50, so 0.2 becomes 10 ('0010') and 12.5 becomes 625 ('0625'). At
    ''' 0 the under-10 branch sends four '0' digits.
    ''' </summary>
    Private Sub MinDCSet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MinDCSet.Click
        ' Command String "KN####*"

        RBytes = &H1
        Nbytes = &H7


        wbuffer(0) = &H4B
        wbuffer(1) = &H4E
        wbuffer(6) = &H2A

        Dim hex_str As String
        Dim minDCycle As Int32
        minDCycle = Convert.ToInt32((minDuty.Value * 5000) / 100)
        hex_str = minDCycle

        If minDCycle < 10 Then
            wbuffer(2) = &H30
            wbuffer(3) = &H30
            wbuffer(4) = &H30
            wbuffer(5) = Microsoft.VisualBasic.AscW(Mid(hex_str, 1, 1))
        ElseIf minDCycle < 100 Then
            wbuffer(2) = &H30
            wbuffer(3) = &H30
            wbuffer(4) = Microsoft.VisualBasic.AscW(Mid(hex_str, 1, 1))
            wbuffer(5) = Microsoft.VisualBasic.AscW(Mid(hex_str, 2, 1))
        ElseIf minDCycle < 1000 Then
            wbuffer(2) = &H30
            wbuffer(3) = Microsoft.VisualBasic.AscW(Mid(hex_str, 1, 1))
            wbuffer(4) = Microsoft.VisualBasic.AscW(Mid(hex_str, 2, 1))
            wbuffer(5) = Microsoft.VisualBasic.AscW(Mid(hex_str, 3, 1))
        Else
            wbuffer(2) = Microsoft.VisualBasic.AscW(Mid(hex_str, 1, 1))
            wbuffer(3) = Microsoft.VisualBasic.AscW(Mid(hex_str, 2, 1))
            wbuffer(4) = Microsoft.VisualBasic.AscW(Mid(hex_str, 3, 1))
            wbuffer(5) = Microsoft.VisualBasic.AscW(Mid(hex_str, 4, 1))
        End If

        P805Main.SendUSBCommand(wbuffer, Nbytes, RBytes)

        If P805Main.cmdSuccess = 0 Then
            MessageCenter.Text = "Minimum Duty Cycle set"
            settingsChanged = True
            ' Stored in device units for Load to divide back.
            P805Main.dcmin = Convert.ToString(((minDuty.Value * 5000) / 100))
        ElseIf P805Main.cmdSuccess = 4 Then
            MessageCenter.Text = "Command Error"
        Else
            MessageCenter.Text = "Device Error"
        End If
        P805Main.cmdSuccess = 0


    End Sub

    ''' <summary>
    ''' Scales the per-loop duty change by 50 over 1..100, so the smallest setting, 1, is sent as
    ''' '0050' and the largest, 100, as '5000'.
    ''' </summary>
    Private Sub MaxDCLpSet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MaxDCLpSet.Click
        ' Command String "KH####*"

        RBytes = &H1
        Nbytes = &H7


        wbuffer(0) = &H4B
        wbuffer(1) = &H48
        wbuffer(6) = &H2A

        Dim hex_str As String
        Dim maxDCycleLp As Int32
        maxDCycleLp = Convert.ToInt32((maxDutyChange.Value * 5000) / 100)
        hex_str = maxDCycleLp

        If maxDCycleLp < 10 Then
            wbuffer(2) = &H30
            wbuffer(3) = &H30
            wbuffer(4) = &H30
            wbuffer(5) = Microsoft.VisualBasic.AscW(Mid(hex_str, 1, 1))
        ElseIf maxDCycleLp < 100 Then
            wbuffer(2) = &H30
            wbuffer(3) = &H30
            wbuffer(4) = Microsoft.VisualBasic.AscW(Mid(hex_str, 1, 1))
            wbuffer(5) = Microsoft.VisualBasic.AscW(Mid(hex_str, 2, 1))
        ElseIf maxDCycleLp < 1000 Then
            wbuffer(2) = &H30
            wbuffer(3) = Microsoft.VisualBasic.AscW(Mid(hex_str, 1, 1))
            wbuffer(4) = Microsoft.VisualBasic.AscW(Mid(hex_str, 2, 1))
            wbuffer(5) = Microsoft.VisualBasic.AscW(Mid(hex_str, 3, 1))
        Else
            wbuffer(2) = Microsoft.VisualBasic.AscW(Mid(hex_str, 1, 1))
            wbuffer(3) = Microsoft.VisualBasic.AscW(Mid(hex_str, 2, 1))
            wbuffer(4) = Microsoft.VisualBasic.AscW(Mid(hex_str, 3, 1))
            wbuffer(5) = Microsoft.VisualBasic.AscW(Mid(hex_str, 4, 1))
        End If

        P805Main.SendUSBCommand(wbuffer, Nbytes, RBytes)

        If P805Main.cmdSuccess = 0 Then
            MessageCenter.Text = "Max Duty Cycle Change per Loop set"
            settingsChanged = True
            ' Stored in device units for Load to divide back.
            P805Main.dcxch = Convert.ToString(((maxDutyChange.Value * 5000) / 100))
        ElseIf P805Main.cmdSuccess = 4 Then
            MessageCenter.Text = "Command Error"
        Else
            MessageCenter.Text = "Device Error"
        End If
        P805Main.cmdSuccess = 0


    End Sub

    ''' <summary>
    ''' Sends the proportional constant unscaled over 1..1000. For example, 42 is sent as '0042'.
    ''' </summary>
    Private Sub PConstantSet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PConstantSet.Click
        ' Command String "KP####*"

        RBytes = &H1
        Nbytes = &H7


        wbuffer(0) = &H4B
        wbuffer(1) = &H50
        wbuffer(6) = &H2A

        Dim hex_str As String
        Dim PConst As Int32
        PConst = Convert.ToInt32(PConstant.Value)
        hex_str = PConst

        If PConst < 10 Then
            wbuffer(2) = &H30
            wbuffer(3) = &H30
            wbuffer(4) = &H30
            wbuffer(5) = Microsoft.VisualBasic.AscW(Mid(hex_str, 1, 1))
        ElseIf PConst < 100 Then
            wbuffer(2) = &H30
            wbuffer(3) = &H30
            wbuffer(4) = Microsoft.VisualBasic.AscW(Mid(hex_str, 1, 1))
            wbuffer(5) = Microsoft.VisualBasic.AscW(Mid(hex_str, 2, 1))
        ElseIf PConst < 1000 Then
            wbuffer(2) = &H30
            wbuffer(3) = Microsoft.VisualBasic.AscW(Mid(hex_str, 1, 1))
            wbuffer(4) = Microsoft.VisualBasic.AscW(Mid(hex_str, 2, 1))
            wbuffer(5) = Microsoft.VisualBasic.AscW(Mid(hex_str, 3, 1))
        Else
            wbuffer(2) = Microsoft.VisualBasic.AscW(Mid(hex_str, 1, 1))
            wbuffer(3) = Microsoft.VisualBasic.AscW(Mid(hex_str, 2, 1))
            wbuffer(4) = Microsoft.VisualBasic.AscW(Mid(hex_str, 3, 1))
            wbuffer(5) = Microsoft.VisualBasic.AscW(Mid(hex_str, 4, 1))
        End If

        P805Main.SendUSBCommand(wbuffer, Nbytes, RBytes)

        If P805Main.cmdSuccess = 0 Then
            MessageCenter.Text = "Proportional Constant set"
            settingsChanged = True
            ' Stored unscaled, matching the plain Convert.ToInt32 in Load.
            P805Main.kp = Convert.ToString(PConstant.Value)
        ElseIf P805Main.cmdSuccess = 4 Then
            MessageCenter.Text = "Command Error"
        Else
            MessageCenter.Text = "Device Error"
        End If
        P805Main.cmdSuccess = 0


    End Sub

    ''' <summary>
    ''' Sends the integral constant unscaled over 0..1000. For example, 0 is sent as '0000' through
    ''' the under-10 branch.
    ''' </summary>
    Private Sub IConstantSet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IConstantSet.Click
        ' Command String "KI####*"

        RBytes = &H1
        Nbytes = &H7


        wbuffer(0) = &H4B
        wbuffer(1) = &H49
        wbuffer(6) = &H2A

        Dim hex_str As String
        Dim IConst As Int32
        IConst = Convert.ToInt32(IConstant.Value)
        hex_str = IConst

        If IConst < 10 Then
            wbuffer(2) = &H30
            wbuffer(3) = &H30
            wbuffer(4) = &H30
            wbuffer(5) = Microsoft.VisualBasic.AscW(Mid(hex_str, 1, 1))
        ElseIf IConst < 100 Then
            wbuffer(2) = &H30
            wbuffer(3) = &H30
            wbuffer(4) = Microsoft.VisualBasic.AscW(Mid(hex_str, 1, 1))
            wbuffer(5) = Microsoft.VisualBasic.AscW(Mid(hex_str, 2, 1))
        ElseIf IConst < 1000 Then
            wbuffer(2) = &H30
            wbuffer(3) = Microsoft.VisualBasic.AscW(Mid(hex_str, 1, 1))
            wbuffer(4) = Microsoft.VisualBasic.AscW(Mid(hex_str, 2, 1))
            wbuffer(5) = Microsoft.VisualBasic.AscW(Mid(hex_str, 3, 1))
        Else
            wbuffer(2) = Microsoft.VisualBasic.AscW(Mid(hex_str, 1, 1))
            wbuffer(3) = Microsoft.VisualBasic.AscW(Mid(hex_str, 2, 1))
            wbuffer(4) = Microsoft.VisualBasic.AscW(Mid(hex_str, 3, 1))
            wbuffer(5) = Microsoft.VisualBasic.AscW(Mid(hex_str, 4, 1))
        End If

        P805Main.SendUSBCommand(wbuffer, Nbytes, RBytes)

        If P805Main.cmdSuccess = 0 Then
            MessageCenter.Text = "Integral Constant set"
            settingsChanged = True
            ' Stored unscaled, matching the plain Convert.ToInt32 in Load.
            P805Main.ki = Convert.ToString(IConstant.Value)
        ElseIf P805Main.cmdSuccess = 4 Then
            MessageCenter.Text = "Command Error"
        Else
            MessageCenter.Text = "Device Error"
        End If
        P805Main.cmdSuccess = 0


    End Sub

    ''' <summary>
    ''' Sends the derivative constant unscaled over 0..1000 with the same four-digit padding.
    ''' </summary>
    Private Sub DConstantSet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DConstantSet.Click
        ' Command String "KD####*"

        RBytes = &H1
        Nbytes = &H7


        wbuffer(0) = &H4B
        wbuffer(1) = &H44
        wbuffer(6) = &H2A

        Dim hex_str As String
        Dim DConst As Int32
        DConst = Convert.ToInt32(DConstant.Value)
        hex_str = DConst

        If DConst < 10 Then
            wbuffer(2) = &H30
            wbuffer(3) = &H30
            wbuffer(4) = &H30
            wbuffer(5) = Microsoft.VisualBasic.AscW(Mid(hex_str, 1, 1))
        ElseIf DConst < 100 Then
            wbuffer(2) = &H30
            wbuffer(3) = &H30
            wbuffer(4) = Microsoft.VisualBasic.AscW(Mid(hex_str, 1, 1))
            wbuffer(5) = Microsoft.VisualBasic.AscW(Mid(hex_str, 2, 1))
        ElseIf DConst < 1000 Then
            wbuffer(2) = &H30
            wbuffer(3) = Microsoft.VisualBasic.AscW(Mid(hex_str, 1, 1))
            wbuffer(4) = Microsoft.VisualBasic.AscW(Mid(hex_str, 2, 1))
            wbuffer(5) = Microsoft.VisualBasic.AscW(Mid(hex_str, 3, 1))
        Else
            wbuffer(2) = Microsoft.VisualBasic.AscW(Mid(hex_str, 1, 1))
            wbuffer(3) = Microsoft.VisualBasic.AscW(Mid(hex_str, 2, 1))
            wbuffer(4) = Microsoft.VisualBasic.AscW(Mid(hex_str, 3, 1))
            wbuffer(5) = Microsoft.VisualBasic.AscW(Mid(hex_str, 4, 1))
        End If

        P805Main.SendUSBCommand(wbuffer, Nbytes, RBytes)

        If P805Main.cmdSuccess = 0 Then
            MessageCenter.Text = "Derivative Constant set"
            settingsChanged = True
            ' Stored unscaled, matching the plain Convert.ToInt32 in Load.
            P805Main.kd = Convert.ToString(DConstant.Value)
        ElseIf P805Main.cmdSuccess = 4 Then
            MessageCenter.Text = "Command Error"
        Else
            MessageCenter.Text = "Device Error"
        End If
        P805Main.cmdSuccess = 0

    End Sub

    ''' <summary>
    ''' Sends the scaling/gain constant unscaled over 1..1000 with the same four-digit padding.
    ''' </summary>
    Private Sub SGConstantSet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SGConstantSet.Click
        ' Command String "KG####*"

        RBytes = &H1
        Nbytes = &H7


        wbuffer(0) = &H4B
        wbuffer(1) = &H47
        wbuffer(6) = &H2A

        Dim hex_str As String
        Dim SGConst As Int32
        SGConst = Convert.ToInt32(SGConstant.Value)
        hex_str = SGConst

        If SGConst < 10 Then
            wbuffer(2) = &H30
            wbuffer(3) = &H30
            wbuffer(4) = &H30
            wbuffer(5) = Microsoft.VisualBasic.AscW(Mid(hex_str, 1, 1))
        ElseIf SGConst < 100 Then
            wbuffer(2) = &H30
            wbuffer(3) = &H30
            wbuffer(4) = Microsoft.VisualBasic.AscW(Mid(hex_str, 1, 1))
            wbuffer(5) = Microsoft.VisualBasic.AscW(Mid(hex_str, 2, 1))
        ElseIf SGConst < 1000 Then
            wbuffer(2) = &H30
            wbuffer(3) = Microsoft.VisualBasic.AscW(Mid(hex_str, 1, 1))
            wbuffer(4) = Microsoft.VisualBasic.AscW(Mid(hex_str, 2, 1))
            wbuffer(5) = Microsoft.VisualBasic.AscW(Mid(hex_str, 3, 1))
        Else
            wbuffer(2) = Microsoft.VisualBasic.AscW(Mid(hex_str, 1, 1))
            wbuffer(3) = Microsoft.VisualBasic.AscW(Mid(hex_str, 2, 1))
            wbuffer(4) = Microsoft.VisualBasic.AscW(Mid(hex_str, 3, 1))
            wbuffer(5) = Microsoft.VisualBasic.AscW(Mid(hex_str, 4, 1))
        End If

        P805Main.SendUSBCommand(wbuffer, Nbytes, RBytes)

        If P805Main.cmdSuccess = 0 Then
            MessageCenter.Text = "Scaling / Gain Constant set"
            settingsChanged = True
            ' Stored unscaled, matching the plain Convert.ToInt32 in Load.
            P805Main.kg = Convert.ToString(SGConstant.Value)
        ElseIf P805Main.cmdSuccess = 4 Then
            MessageCenter.Text = "Command Error"
        Else
            MessageCenter.Text = "Device Error"
        End If
        P805Main.cmdSuccess = 0

    End Sub

    ''' <summary>
    ''' Positions 1 and 2 are both fixed letters here, so only three digit positions remain. The
    ''' frequency is clamped rather than padded to four digits.
    ''' </summary>
    Private Sub DFreqSetButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DFreqSetButton.Click
        ' Command String "KQF###*"

        RBytes = &H1
        Nbytes = &H7


        wbuffer(0) = &H4B
        wbuffer(1) = &H51
        wbuffer(2) = &H46
        wbuffer(6) = &H2A

        Dim hex_str As String
        hex_str = DFrequency.Value

        ' The order of the tests matters. Values below 50 are sent as 050, values above 500 as
        ' 500, values from 50 to 99 get one leading '0' (75 gives '075'), and the rest are copied
        ' as three digits.
        If DFrequency.Value < 50 Then
            wbuffer(3) = &H30
            wbuffer(4) = &H35
            wbuffer(5) = &H30
        ElseIf DFrequency.Value > 500 Then
            wbuffer(3) = &H35
            wbuffer(4) = &H30
            wbuffer(5) = &H30
        ElseIf DFrequency.Value < 100 Then
            wbuffer(3) = &H30
            wbuffer(4) = Microsoft.VisualBasic.AscW(Mid(hex_str, 1, 1))
            wbuffer(5) = Microsoft.VisualBasic.AscW(Mid(hex_str, 2, 1))
        Else
            wbuffer(3) = Microsoft.VisualBasic.AscW(Mid(hex_str, 1, 1))
            wbuffer(4) = Microsoft.VisualBasic.AscW(Mid(hex_str, 2, 1))
            wbuffer(5) = Microsoft.VisualBasic.AscW(Mid(hex_str, 3, 1))
        End If


        P805Main.SendUSBCommand(wbuffer, Nbytes, RBytes)

        If P805Main.cmdSuccess = 0 Then
            MessageCenter.Text = "Dither Frequency set"
            settingsChanged = True
            ' The cache takes the control's value, not the clamped digits sent, and Load assigns
            ' it back unchanged.
            P805Main.ditherF = Convert.ToString(DFrequency.Value)
        ElseIf P805Main.cmdSuccess = 4 Then
            MessageCenter.Text = "Command Error"
        Else
            MessageCenter.Text = "Device Error"
        End If
        P805Main.cmdSuccess = 0

    End Sub

    ''' <summary>
    ''' A four-byte command with no digits: the letter in position 2 alone carries the choice, and
    ''' '*' moves up to position 3.
    ''' </summary>
    Private Sub DitherCmdSrc_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DitherCmdSrc.SelectionChangeCommitted
        ' Command String "KQS*" or "KQN*"

        RBytes = &H1
        Nbytes = &H4


        wbuffer(0) = &H4B
        wbuffer(1) = &H51
        wbuffer(3) = &H2A

        ' Index 0 selects one letter and every other index the other, so only whether index 0 is
        ' chosen matters to the device.
        If DitherCmdSrc.SelectedIndex = 0 Then
            wbuffer(2) = &H53
        Else
            wbuffer(2) = &H4E
        End If
        P805Main.SendUSBCommand(wbuffer, Nbytes, RBytes)

        If P805Main.cmdSuccess = 0 Then
            MessageCenter.Text = "Dither Enable updated"
            ' The index is cached as text, and Load assigns it straight back to SelectedIndex.
            P805Main.ditherEn = Convert.ToString(DitherCmdSrc.SelectedIndex)
            settingsChanged = True

        ElseIf P805Main.cmdSuccess = 4 Then
            MessageCenter.Text = "Command Error"
        Else
            MessageCenter.Text = "Device Error"
        End If
        P805Main.cmdSuccess = 0

    End Sub

    ''' <summary>
    ''' Sends the dither amplitude in the three digit positions after the two fixed letters.
    ''' </summary>
    Private Sub SetDAmpButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetDAmpButton.Click
        ' Command String "KQD###*"

        RBytes = &H1
        Nbytes = &H7


        wbuffer(0) = &H4B
        wbuffer(1) = &H51
        wbuffer(2) = &H44
        wbuffer(6) = &H2A

        Dim hex_str As String
        hex_str = DAmplitude.Value

        ' Below 10, a single digit follows two '0' pads, so 7 is sent as '007'. Any value of 10 or
        ' more is sent as 10.
        If DAmplitude.Value < 10 Then
            wbuffer(3) = &H30
            wbuffer(4) = &H30
            wbuffer(5) = Microsoft.VisualBasic.AscW(Mid(hex_str, 1, 1))
        Else
            wbuffer(3) = &H30
            wbuffer(4) = &H31
            wbuffer(5) = &H30
        End If

        P805Main.SendUSBCommand(wbuffer, Nbytes, RBytes)

        If P805Main.cmdSuccess = 0 Then
            MessageCenter.Text = "Dither Amplitude set"
            settingsChanged = True
            ' The cache keeps the control's value, which Load restores unchanged.
            P805Main.ditherA = Convert.ToString(DAmplitude.Value)
        ElseIf P805Main.cmdSuccess = 4 Then
            MessageCenter.Text = "Command Error"
        Else
            MessageCenter.Text = "Device Error"
        End If
        P805Main.cmdSuccess = 0
    End Sub

    ''' <summary>
    ''' Sends the same save command as the Close path but without asking first.
    ''' </summary>
    Private Sub Save_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Save_Button.Click
        ' EEPROM Save - "KEN*" Command
        Nbytes = 4
        RBytes = 1
        wbuffer(0) = &H4B
        wbuffer(1) = &H45
        wbuffer(2) = &H4E
        wbuffer(3) = &H2A
        P805Main.SendUSBCommand(wbuffer, Nbytes, RBytes)

        ' Code 2 has no message of its own here and falls under the generic device error.
        ' settingsChanged is not touched, so Close still asks about saving afterwards.
        If P805Main.cmdSuccess = 0 Then
            MessageCenter.Text = "Advanced Configuration Saved"
        ElseIf P805Main.cmdSuccess = 1 Then
            MessageCenter.Text = "Configuration save error"
        ElseIf P805Main.cmdSuccess = 4 Then
            MessageCenter.Text = "Command Error"
        Else
            MessageCenter.Text = "Device Error"
        End If
        ' Reset so the next command reads a fresh result from the shared flag.
        P805Main.cmdSuccess = 0
    
    End Sub
End Class
