''' <summary>
''' Exercises each setting control of the main window after Connect: the set buttons, the choice
''' boxes, the command interface and the help and about windows. When a test needs a mode, it puts
''' the unit in that mode with a KM command. Each test then changes a control and checks the status
''' text together with the five-digit field that Reads takes from a read reply. Choose sets an index
''' and raises SelectionChangeCommitted, so the window reacts as it does to a user's choice.
''' </summary>
<TestFixture, Apartment(Threading.ApartmentState.STA)>
Public Class MainWindowTests
    <Test>
    Sub HardwareMenu_OpensTheHardwareWindow()
        Connect()
        P805Main.HWToolStripMenuItem.PerformClick()
        Assert.IsTrue(Hardware.Visible)
    End Sub

    <Test>
    Sub CommandInterface_SendsTheTypedCommandAndShowsTheReply()
        Connect()
        P805Main.CommandInterfaceToolStripMenuItem.PerformClick()
        CommandInterface.CommandText.Text = "K1*"
        CommandInterface.SendButton.PerformClick()
        ' A read command shows the unit's reply unchanged.
        Assert.AreEqual(P805Unit.Answer("K1*"), CommandInterface.MessageCenter.Text)
        CommandInterface.CommandText.Text = "KA0700*"
        CommandInterface.SendButton.PerformClick()
        ' A write is answered with $, and its value then shows in the field at position 18 of the
        ' K1* reply.
        Assert.AreEqual("$", CommandInterface.MessageCenter.Text)
        Assert.AreEqual(700, Reads("K1*", 18))
        CommandInterface.CommandText.Text = ""
        ' An empty command box sends nothing to the unit.
        Assert.AreEqual("", Sent(Sub() CommandInterface.SendButton.PerformClick()))
    End Sub

    <Test>
    Sub DutySet_SendsThePercentAsCounts()
        Connect()
        P805Main.mDuty.Value = 40
        P805Main.mDutySet.PerformClick()
        Assert.AreEqual("Duty set", P805Main.MessageCenter.Text)
        ' Duty is sent as counts, 50 per percent: 40 percent gives 2000.
        Assert.AreEqual(2000, Reads("Q*", 21))
    End Sub

    <Test>
    Sub ManualFrequencySet_SnapsAndSends()
        Connect()
        ' 7300 Hz is snapped down to 7000, both in the box and on the unit.
        P805Main.mFrequency.Value = 7300
        P805Main.mFrqSet.PerformClick()
        Assert.AreEqual("Frequency set", P805Main.MessageCenter.Text)
        Assert.AreEqual(7000D, P805Main.mFrequency.Value)
        Assert.AreEqual(7000, Reads("Q*", 15))
    End Sub

    <Test>
    Sub ProportionalFrequencySet_SnapsStepsAndTrimsToFives()
        Connect("KM0002*")
        ' In the proportional mode 8999 reaches the unit as 8000, and 1234 is trimmed to 1230,
        ' which the box then also shows.
        P805Main.ccFrequency.Value = 8999
        P805Main.ccFrqSet.PerformClick()
        Assert.AreEqual(8000, Reads("Q*", 15))
        P805Main.ccFrequency.Value = 1234
        P805Main.ccFrqSet.PerformClick()
        Assert.AreEqual(1230D, P805Main.ccFrequency.Value)
        Assert.AreEqual(1230, Reads("Q*", 15))
        Assert.AreEqual("Frequency set", P805Main.MessageCenter.Text)
    End Sub

    <Test>
    Sub FrequencyBelow1000_SwitchesDitherOff()
        ' Starting from KQN*, a 500 Hz frequency leaves 0 in the field at position 37 of the K7*
        ' reply in both the proportional and the hold mode, and the status adds the dither note.
        Connect("KQN*", "KM0002*")
        P805Main.ccFrequency.Value = 500
        P805Main.ccFrqSet.PerformClick()
        Assert.AreEqual(0, Reads("K7*", 37))
        Assert.AreEqual("Frequency set. Dither Not available if frequency less than 1000Hz.", P805Main.MessageCenter.Text)

        Connect("KQN*", "KM0003*")
        P805Main.phFrequency.Value = 500
        P805Main.phFSet.PerformClick()
        Assert.AreEqual(0, Reads("K7*", 37))
        Assert.AreEqual("Hold Frequency set. Dither Not available if frequency less than 1000Hz.", P805Main.MessageCenter.Text)
    End Sub

    <Test>
    Sub HoldFrequencySet_TrimsAndSends()
        Connect("KM0003*")
        P805Main.phFrequency.Value = 1234
        P805Main.phFSet.PerformClick()
        Assert.AreEqual("Hold Frequency set", P805Main.MessageCenter.Text)
        Assert.AreEqual(1230, Reads("Q*", 15))
    End Sub

    <Test>
    Sub CurrentSetpointSet_RaisesBelowMinimum()
        Connect("KM0002*")
        ' A setpoint below the minimum is raised: 20 reaches the unit as 50.
        P805Main.ccCurrentSetpoint.Value = 20
        P805Main.ccCSSet.PerformClick()
        Assert.AreEqual("Current Setpoint set", P805Main.MessageCenter.Text)
        Assert.AreEqual(50, Reads("K1*", 51))
    End Sub

    <Test>
    Sub HoldCurrentSet_RaisesBelowMinimumButKeepsZero()
        Connect("KM0003*")
        P805Main.phHoldCurrent.Value = 20
        P805Main.phHoldCSet.PerformClick()
        Assert.AreEqual("Hold Current set", P805Main.MessageCenter.Text)
        Assert.AreEqual(50, Reads("K1*", 51))
        ' Zero is kept as zero, although it lies below the minimum that raises 20 to 50.
        P805Main.phHoldCurrent.Value = 0
        P805Main.phHoldCSet.PerformClick()
        Assert.AreEqual(0, Reads("K1*", 51))
    End Sub

    <Test>
    Sub HoldDutySet_SendsThePercentAsCounts()
        Connect("KM0001*")
        P805Main.phHoldDuty.Value = 40
        P805Main.phHoldDutySet.PerformClick()
        Assert.AreEqual("Hold Duty set", P805Main.MessageCenter.Text)
        Assert.AreEqual(2000, Reads("Q*", 21))
    End Sub

    <Test>
    Sub PeakCurrentAndFactorSets_ReachTheUnit()
        Connect("KM0003*")
        P805Main.peakCurrent.Value = 600
        P805Main.peakCurrentSet.PerformClick()
        Assert.AreEqual("Peak Current set", P805Main.MessageCenter.Text)
        Assert.AreEqual(600, Reads("K1*", 18))
        P805Main.peakFactor.Value = 60
        P805Main.setPeakFactor.PerformClick()
        Assert.AreEqual("Peak Factor set", P805Main.MessageCenter.Text)
        Assert.AreEqual(60, Reads("K9*", 9))
    End Sub

    <Test>
    Sub PeakTimeoutSet_ScalesByItsUnits()
        Connect("KM0003*")
        ' Range 1 gives a 100 to 5000 box and divides by 100 on sending (2300 becomes 23); range 2
        ' has one decimal and multiplies by 10 (12.5 becomes 125); range 0 sends the value
        ' unchanged.
        Choose(P805Main.peakTORng, 1)
        Assert.AreEqual(100D, P805Main.peakTimeout.Minimum)
        Assert.AreEqual(5000D, P805Main.peakTimeout.Maximum)
        P805Main.peakTimeout.Value = 2300
        P805Main.peakTimeoutSet.PerformClick()
        Assert.AreEqual("Peak Timeout set", P805Main.MessageCenter.Text)
        Assert.AreEqual(23, Reads("K1*", 40))
        ' Reading back must recover both the range and the value, turning the stored 23 back into
        ' 2300.
        P805Main.ReadButton.PerformClick()
        Assert.AreEqual(1, P805Main.peakTORng.SelectedIndex)
        Assert.AreEqual(2300D, P805Main.peakTimeout.Value)
        Choose(P805Main.peakTORng, 2)
        Assert.AreEqual(1, P805Main.peakTimeout.DecimalPlaces)
        P805Main.peakTimeout.Value = 12.5D
        P805Main.peakTimeoutSet.PerformClick()
        Assert.AreEqual(125, Reads("K1*", 40))
        Choose(P805Main.peakTORng, 0)
        P805Main.peakTimeout.Value = 1500
        P805Main.peakTimeoutSet.PerformClick()
        Assert.AreEqual(1500, Reads("K1*", 40))
        P805Main.ReadButton.PerformClick()
        Assert.AreEqual(1500D, P805Main.peakTimeout.Value)
    End Sub

    <Test>
    Sub TriggerSets_ReachTheUnitAndExternalSignalLocksThem()
        Connect("KM0003*")
        P805Main.TFrequency.Value = 30
        P805Main.TFreqSetButton.PerformClick()
        Assert.AreEqual("Trigger Frequency set", P805Main.MessageCenter.Text)
        Assert.AreEqual(30, Reads("K7*", 18))
        P805Main.TDuty.Value = 70
        P805Main.TDutySetButton.PerformClick()
        Assert.AreEqual("Trigger Duty set", P805Main.MessageCenter.Text)
        Assert.AreEqual(70, Reads("K7*", 29))
        ' Timing choice 0 writes 0 at position 7 of the K7* reply and disables the trigger
        ' frequency and duty controls.
        Choose(P805Main.TrigTiming, 0)
        Assert.AreEqual("Trigger Timing Select updated", P805Main.MessageCenter.Text)
        Assert.AreEqual(0, Reads("K7*", 7))
        Assert.IsFalse(P805Main.TFrequency.Enabled)
        Assert.IsFalse(P805Main.TDutySetButton.Enabled)
    End Sub

    <Test>
    Sub CommandSource_IsOneSettingThatAllBoxesFollow()
        Connect()
        ' The command source is one setting, character 27 of the Q* reply, mirrored into the
        ' proportional and hold boxes; source 1 disables the manual duty box and enables the
        ' resolution box.
        Choose(P805Main.mDCmdSrc, 1)
        Assert.AreEqual("1", Mid(P805Unit.Answer("Q*"), 27, 1))
        Assert.AreEqual(1, P805Main.ccSetptSrc.SelectedIndex)
        Assert.AreEqual(1, P805Main.hCmdSrc.SelectedIndex)
        Assert.IsFalse(P805Main.mDuty.Enabled)
        Assert.IsTrue(P805Main.mDutyRes.Enabled)
    End Sub

    <Test>
    Sub ManualBoxes_SendOutputActionResolutionAndEnable()
        Connect()
        Choose(P805Main.mOutAct, 1)
        Assert.AreEqual("Output Action updated", P805Main.MessageCenter.Text)
        Assert.AreEqual("1", Mid(P805Unit.Answer("Q*"), 29, 1))
        ' Resolution choice 1 is stored as 5 and choice 2 as 2 in the field at position 31 of the
        ' Q* reply.
        Choose(P805Main.mDutyRes, 1)
        Assert.AreEqual(5, Reads("Q*", 31))
        Choose(P805Main.mDutyRes, 2)
        Assert.AreEqual("Duty Resolution updated", P805Main.MessageCenter.Text)
        Assert.AreEqual(2, Reads("Q*", 31))
        ' The enable choice, character 37 of the Q* reply, is shared with the proportional box.
        Choose(P805Main.mEnableSet, 1)
        Assert.AreEqual("External Enable updated", P805Main.MessageCenter.Text)
        Assert.AreEqual("1", Mid(P805Unit.Answer("Q*"), 37, 1))
        Assert.AreEqual(1, P805Main.ccEnableSet.SelectedIndex)
    End Sub

    <Test>
    Sub FrequencyUnits_SetTheLimitsAndSendNothing()
        Connect()
        ' Changing frequency units only sets the box limits and sends nothing: units 1 give 80 to
        ' 1000, and units 0 allow up to 10000.
        Assert.AreEqual("", Sent(Sub() Choose(P805Main.HzRange, 1)))
        Assert.AreEqual(80D, P805Main.mFrequency.Minimum)
        Assert.AreEqual(1000D, P805Main.mFrequency.Maximum)
        Choose(P805Main.HzRange, 0)
        Assert.AreEqual(10000D, P805Main.mFrequency.Maximum)
    End Sub

    <Test>
    Sub Documentation_ShowsTheHelpFile()
        Connect()
        P805Main.DocumentationToolStripMenuItem.PerformClick()
        ' The help window's text must begin with the application title.
        StringAssert.StartsWith("PWMC 805 Control Application", Help.RichTextBox1.Text)
    End Sub

    <Test>
    Sub About_ShowsTitleAndVersion()
        Connect()
        P805Main.AboutToolStripMenuItem.PerformClick()
        StringAssert.Contains(My.Application.Info.Version.ToString, AboutBox1.Label1.Text)
    End Sub
End Class
