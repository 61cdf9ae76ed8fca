<TestFixture, Apartment(Threading.ApartmentState.STA)>
Public Class AdvancedSettingsTests
    Private Sub OpenAdvancedSettings(ByVal ParamArray unitCommands() As String)
        Connect(unitCommands)
        P805Main.AdvancedToolStripMenuItem.PerformClick()
    End Sub

    ''' <summary>
    ''' The box name is the assert message, so a failure names the control that sent the wrong
    ''' value.
    ''' </summary>
    Private Sub SetAndRead(ByVal box As NumericUpDown, ByVal value As Decimal, ByVal button As Button, ByVal read As String, ByVal position As Integer, ByVal expected As Integer)
        box.Value = value
        button.PerformClick()
        Assert.AreEqual(expected, Reads(read, position), box.Name)
    End Sub

    <Test>
    Sub EachSet_ReachesTheUnitInItsUnits()
        OpenAdvancedSettings()
        With AdvancedSettings
            ' Loop update time is stored in steps of five, so 40 is stored as 8.
            SetAndRead(.LoopUpdateTm, 40, .LoopUpdateTmSet, "K3*", 4, 8)
            Assert.AreEqual("Current Loop Update time set", .MessageCenter.Text)
            ' The window's ramp and duty values are scaled by 50 on the way out: 2.4 becomes 120,
            ' 80 percent becomes 4000 of the 5000 full-duty counts, 10 becomes 500 and 20 becomes
            ' 1000.
            SetAndRead(.RampAdderUpdate, 2.4D, .RampSet, "K2*", 7, 120)
            SetAndRead(.IStartup, 300, .TargetSet, "K2*", 18, 300)
            SetAndRead(.maxDuty, 80, .MaxDCSet, "K2*", 29, 4000)
            SetAndRead(.minDuty, 10, .MinDCSet, "K2*", 40, 500)
            SetAndRead(.maxDutyChange, 20, .MaxDCLpSet, "K2*", 51, 1000)
            ' The loop constants reach the unit unscaled.
            SetAndRead(.PConstant, 20, .PConstantSet, "K3*", 12, 20)
            SetAndRead(.IConstant, 30, .IConstantSet, "K3*", 20, 30)
            SetAndRead(.DConstant, 40, .DConstantSet, "K3*", 28, 40)
            SetAndRead(.SGConstant, 50, .SGConstantSet, "K3*", 36, 50)
            SetAndRead(.DFrequency, 75, .DFreqSetButton, "K7*", 45, 75)
            SetAndRead(.DFrequency, 200, .DFreqSetButton, "K7*", 45, 200)
            SetAndRead(.DAmplitude, 7, .SetDAmpButton, "K7*", 53, 7)
            SetAndRead(.DAmplitude, 10, .SetDAmpButton, "K7*", 53, 10)
            Assert.AreEqual("Dither Amplitude set", .MessageCenter.Text)
        End With
    End Sub

    <Test>
    Sub LoopTimeNotAMultipleOfFive_ReopensShowingWhatTheUnitHolds()
        OpenAdvancedSettings()
        Dim window = AdvancedSettings
        ' 12 is not a multiple of five, and the unit stores 2, so the reopened window shows 2 × 5
        ' = 10.
        SetAndRead(window.LoopUpdateTm, 12, window.LoopUpdateTmSet, "K3*", 4, 2)
        ' The set marks the settings as changed, so closing the window asks whether to save.
        AnswerDialog(Of saveSettings)(Sub(f) f.Cancel_Button.PerformClick())
        window.CloseToolStripMenuItem.PerformClick()
        P805Main.AdvancedToolStripMenuItem.PerformClick()
        Assert.AreEqual(10D, AdvancedSettings.LoopUpdateTm.Value)
    End Sub

    <Test>
    Sub Dither_TurnsOnAndOff()
        OpenAdvancedSettings()
        Choose(AdvancedSettings.DitherCmdSrc, 1)
        Assert.AreEqual("Dither Enable updated", AdvancedSettings.MessageCenter.Text)
        ' Position 37 is the five digits after "DE" in the K7 reply.
        Assert.AreEqual(1, Reads("K7*", 37))
        Choose(AdvancedSettings.DitherCmdSrc, 0)
        Assert.AreEqual(0, Reads("K7*", 37))
    End Sub

    <Test>
    Sub Save_WritesTheSettingsToTheUnitsMemory()
        OpenAdvancedSettings()
        StringAssert.Contains("KEN* -> $", Sent(Sub() AdvancedSettings.Save_Button.PerformClick()))
        Assert.AreEqual("Advanced Configuration Saved", AdvancedSettings.MessageCenter.Text)
    End Sub

    <Test>
    Sub Close_AfterChangesAsksToSave()
        ' Each answer repeats the whole open, change and close sequence, because closing disposes
        ' the window.
        For Each reply In {"OK", "Cancel"}
            OpenAdvancedSettings()
            Dim window = AdvancedSettings
            ' Clicking Set without changing the value is enough to make closing ask.
            window.PConstantSet.PerformClick()
            AnswerDialog(Of saveSettings)(Sub(f) If reply = "OK" Then f.OK_Button.PerformClick() Else f.Cancel_Button.PerformClick())
            Dim log = Sent(Sub() window.CloseToolStripMenuItem.PerformClick())
            Assert.AreEqual(reply = "OK", log.Contains("KEN* -> $"))
            Assert.IsTrue(window.IsDisposed)
        Next
    End Sub

    <Test>
    Sub RampAdderInCounts_IsWithinRange()
        ' KR0120 gives the unit 120 counts, which the window shows as 2.4, the inverse of the
        ' scaling above, and no setting error appears.
        OpenAdvancedSettings("KR0120*")
        Assert.IsFalse(SettingErrorShown())
        Assert.AreEqual(2.4D, AdvancedSettings.RampAdderUpdate.Value)
    End Sub

    <Test>
    Sub MaximumDutyOutOfRange_IsReplacedInCounts()
        ' KX1000 gives a maximum duty that the window reports as out of range; the box shows 50
        ' instead.
        OpenAdvancedSettings("KX1000*")
        Assert.IsTrue(SettingErrorShown())
        Assert.AreEqual(50D, AdvancedSettings.maxDuty.Value)
    End Sub
End Class
