Partial Public Class P805Main
    Inherits System.Windows.Forms.Form

    Private Sub HWToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HWToolStripMenuItem.Click
        Hardware.Show()
    End Sub

    Private Sub CommandInterfaceToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CommandInterfaceToolStripMenuItem.Click
        CommandInterface.Show()
    End Sub

    ''' <summary>
    ''' Sends an ASCII set command such as "KA0500*" and reports it as the other Set handlers do.
    ''' Returns True when the unit accepted it.
    ''' </summary>
    Private Function SetCommand(ByVal command As String, ByVal message As String) As Boolean
        SendUSBCommand(System.Text.Encoding.ASCII.GetBytes(command), command.Length, 1)
        SetCommand = (cmdSuccess = 0)
        If cmdSuccess = 0 Then
            MessageCenter.Text = message
            settingsChanged = True
        ElseIf cmdSuccess = 4 Then
            MessageCenter.Text = "Command Error"
        Else
            MessageCenter.Text = "Device Error"
        End If
        cmdSuccess = 0
    End Function

    Private Sub mDutySet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mDutySet.Click
        ' Percent to counts, 5000 being full duty, as phHoldDutySet sends it.
        SetCommand("D" & CInt(mDuty.Value * 5000 / 100).ToString("0000") & "*", "Duty set")
    End Sub

    Private Sub ccCSSet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ccCSSet.Click
        ' A nonzero setpoint below miniset is raised to miniset; zero is left as zero.
        If (CDbl(ccCurrentSetpoint.Value) < CDbl(miniset)) And ccCurrentSetpoint.Value > 0 Then ccCurrentSetpoint.Value = CDec(miniset)
        SetCommand("KS" & CInt(ccCurrentSetpoint.Value).ToString("0000") & "*", "Current Setpoint set")
    End Sub

    Private Sub peakCurrentSet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles peakCurrentSet.Click
        SetCommand("KA" & CInt(peakCurrent.Value).ToString("0000") & "*", "Peak Current set")
    End Sub

    Private Sub setPeakFactor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles setPeakFactor.Click
        SetCommand("KF" & CInt(peakFactor.Value).ToString("0000") & "*", "Peak Factor set")
    End Sub

    Private Sub TFreqSetButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TFreqSetButton.Click
        SetCommand("KUF" & CInt(TFrequency.Value).ToString("000") & "*", "Trigger Frequency set")
    End Sub

    Private Sub TDutySetButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TDutySetButton.Click
        SetCommand("KUD" & CInt(TDuty.Value).ToString("000") & "*", "Trigger Duty set")
    End Sub

    ''' <summary>
    ''' The three source boxes are one setting of the unit. After a change the settings are read
    ''' back, as after a mode change, so all three boxes and the controls for the source follow.
    ''' </summary>
    Private Sub mDCmdSrc_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mDCmdSrc.SelectionChangeCommitted, ccSetptSrc.SelectionChangeCommitted, hCmdSrc.SelectionChangeCommitted
        If connected = True Then
            If SetCommand("S" & CType(sender, ComboBox).SelectedIndex & "*", "Command Source updated") Then
                ReadandUpdate()
                If OutOfRange Then
                    OutOfRange = False
                    settingError.Show()
                End If
            End If
        End If
    End Sub

    Private Sub mOutAct_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mOutAct.SelectionChangeCommitted
        If connected = True Then SetCommand("A" & mOutAct.SelectedIndex & "*", "Output Action updated")
    End Sub

    Private Sub mDutyRes_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mDutyRes.SelectionChangeCommitted
        ' Index 0, 1, 2 is sent as 1, 5, 2, the mapping readQ reads back.
        If connected = True Then SetCommand("R" & Mid("152", mDutyRes.SelectedIndex + 1, 1) & "*", "Duty Resolution updated")
    End Sub

    ''' <summary>
    ''' One setting drives both enable boxes, so they always show the same value.
    ''' </summary>
    Private Sub mEnableSet_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mEnableSet.SelectionChangeCommitted, ccEnableSet.SelectionChangeCommitted
        Dim index As Integer = CType(sender, ComboBox).SelectedIndex
        mEnableSet.SelectedIndex = index
        ccEnableSet.SelectedIndex = index
        If connected = True Then SetCommand("E" & index & "*", "External Enable updated")
    End Sub

    ''' <summary>
    ''' The frequency units: sets mFrequency's limits as readQ sets them for that index.
    ''' </summary>
    Private Sub HzRange_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HzRange.SelectionChangeCommitted
        MHZ = (HzRange.SelectedIndex = 1)
        mFrequency.Minimum = If(MHZ, 80, 1)
        mFrequency.Maximum = If(MHZ, 1000, 10000)
        mFrequency.Increment = If(MHZ, 5, 1)
    End Sub

    ''' <summary>
    ''' The peak timeout units: sets peakTimeout's limits as readK1 sets them for that index;
    ''' peakTimeoutSet scales the value it sends by the same index.
    ''' </summary>
    Private Sub peakTORng_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles peakTORng.SelectionChangeCommitted
        Dim index As Integer = peakTORng.SelectedIndex
        peakTimeout.DecimalPlaces = If(index = 2, 1, 0)
        peakTimeout.Minimum = {500D, 100D, 0.1D}(index)
        peakTimeout.Maximum = {25000D, 5000D, 1000D}(index)
        peakTimeout.Increment = {50D, 100D, 0.1D}(index)
    End Sub
End Class
