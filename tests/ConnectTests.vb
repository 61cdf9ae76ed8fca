''' <summary>
''' Drives the main window through connecting, choosing a mode, reading, saving, disconnecting and
''' exiting, and checks both the window's text and controls and what P805Unit records or prints.
''' Each test starts from Connect, which resets every form and the unit, so no test depends on
''' another. Unit settings under test are given as commands before or after connecting. ExitAsks
''' wraps the exit path: it arms a save-dialog answer, records what was sent and reports whether the
''' dialog appeared.
''' </summary>
<TestFixture, Apartment(Threading.ApartmentState.STA)>
Public Class ConnectTests
    <Test>
    Sub Connect_ReadsTheUnitIntoTheMainWindow()
        Connect()
        Assert.AreEqual("Current settings read and updated", P805Main.MessageCenter.Text)
        Assert.AreEqual("Manual Duty Cycle Control", P805Main.ModeSetting.Text)
        Assert.IsTrue(P805Main.ManualGB.Enabled)
        ' Reset sends EDF* to the unit, after which it reports 1000 Hz, and the connect read
        ' copies that into the manual frequency box.
        Assert.AreEqual(1000D, P805Main.mFrequency.Value)
        Assert.IsFalse(SettingErrorShown())
        P805Main.DeviceInformationToolStripMenuItem.PerformClick()
        For Each shown In {"805", "12345", "01006", "00103", "4 to 20mA"}
            StringAssert.Contains(shown, DeviceInformation.Label1.Text)
        Next
    End Sub

    <Test>
    Sub OperationMode_ChosenInTheDialogIsSentAndShown()
        Connect()
        ' The answer is armed before the click because the dialog is modal; the timer fires inside
        ' its message loop, picks index 3 and presses OK.
        AnswerDialog(Of opModeForm)(Sub(f)
                                        f.ModeList.SelectedIndex = 3
                                        f.OK_Button.PerformClick()
                                    End Sub)
        P805Main.OpModeStripMenuItem.PerformClick()
        ' The chosen mode comes back as the five-digit field starting at position 7 of the K1*
        ' reply.
        Assert.AreEqual(3, Reads("K1*", 7))
        Assert.AreEqual("Full-On to Peak Current, PWM Current Hold", P805Main.ModeSetting.Text)
        Assert.IsTrue(P805Main.PhGB.Enabled)
        Assert.IsFalse(P805Main.ManualGB.Enabled)
    End Sub

    <Test>
    Sub Disconnect_ClosesTheUnitAndTurnsControlsOff()
        Connect()
        P805Main.DisconnectToolStripMenuItem.PerformClick()
        Assert.AreEqual("Device disconnected", P805Main.MessageCenter.Text)
        Assert.IsFalse(P805Main.ManualGB.Enabled)
        Assert.IsFalse(P805Main.ReadButton.Enabled)
        Assert.IsFalse(P805Main.HWToolStripMenuItem.Enabled)
    End Sub

    <Test>
    Sub ReadCurrentSettings_ShowsWhatTheUnitNowHolds()
        Connect()
        ' These commands change the unit after the connect read, so the window shows 2000 Hz and
        ' mode 2 only if Read fetches the settings again.
        P805Unit.Answer("HZ02000*")
        P805Unit.Answer("KM0002*")
        P805Main.ReadButton.PerformClick()
        Assert.AreEqual(2000D, P805Main.mFrequency.Value)
        Assert.AreEqual("Proportional PWM (Current) Control", P805Main.ModeSetting.Text)
        Assert.IsTrue(P805Main.CcurrentGB.Enabled)
    End Sub

    <Test>
    Sub SaveConfiguration_SendsTheSaveCommandOfTheMode()
        ' Each entry is a mode digit followed by the save command expected for it; for example,
        ' "2KEC*" connects in mode 2 through KM0002* and expects KEC* to be sent and answered with
        ' $.
        For Each modeAndSave In {"0EAV*", "2KEC*", "3KEP*"}
            Connect("KM000" & modeAndSave(0) & "*")
            StringAssert.Contains(modeAndSave.Substring(1) & " -> $", Sent(Sub() P805Main.SaveButton.PerformClick()))
            Assert.AreEqual("Configuration Saved", P805Main.MessageCenter.Text)
        Next
    End Sub

    ''' <summary>Exits, answering the save dialog if it asks; returns whether it asked.</summary>
    Private Function ExitAsks(ByVal answer As String, ByRef log As String) As Boolean
        ' The form is kept in a local because exit disposes it, and a later access to P805Main
        ' would yield a fresh default instance.
        Dim main = P805Main
        Dim asked As Boolean = False
        AnswerDialog(Of saveSettings)(Sub(f)
                                          asked = True
                                          If answer = "OK" Then f.OK_Button.PerformClick() Else f.Cancel_Button.PerformClick()
                                      End Sub)
        log = Sent(Sub() P805Main.ExitToolStripMenuItem.PerformClick())
        Assert.IsTrue(main.IsDisposed)
        Return asked
    End Function

    <Test>
    Sub Exit_AsksToSaveOnlyAfterChanges()
        Dim log As String = ""
        Connect()
        ' Right after connecting nothing has changed, so exit closes without the dialog and sends
        ' no save command.
        Assert.IsFalse(ExitAsks("OK", log))
        StringAssert.DoesNotContain("EAV*", log)

        Connect()
        P805Main.mDutySet.PerformClick()
        Assert.IsTrue(ExitAsks("OK", log))
        StringAssert.Contains("EAV* -> $", log)

        Connect()
        P805Main.mDutySet.PerformClick()
        Assert.IsTrue(ExitAsks("Cancel", log))
        StringAssert.DoesNotContain("EAV*", log)

        Connect()
        P805Main.mDutySet.PerformClick()
        ' With the unit gone after a change, the save fails, so the window must stay open and
        ' report Device Error.
        P805Unit.Attached = False
        Dim main = P805Main
        AnswerDialog(Of saveSettings)(Sub(f) f.OK_Button.PerformClick())
        main.ExitToolStripMenuItem.PerformClick()
        Assert.IsFalse(main.IsDisposed)
        Assert.AreEqual("Device Error", main.MessageCenter.Text)
    End Sub

    <Test>
    Sub MissingOrLostUnit_IsReportedAndChangesNothing()
        ' Reset is called rather than Connect so the unit can be altered before the connect click.
        Reset()
        P805Unit.Attached = False
        P805Main.Show()
        P805Main.ConnectStripMenuItem.PerformClick()
        Assert.AreEqual("No Devices Found", P805Main.MessageCenter.Text)

        Reset()
        ' A unit reporting another model number counts as not found and leaves the read and
        ' hardware controls disabled.
        P805Unit.Model = 806
        P805Main.Show()
        P805Main.ConnectStripMenuItem.PerformClick()
        Assert.AreEqual("Device not found", P805Main.MessageCenter.Text)
        Assert.IsFalse(P805Main.ReadButton.Enabled)
        Assert.IsFalse(P805Main.HWToolStripMenuItem.Enabled)

        Connect()
        ' The failed duty set must not count as an unsaved change, so the later exit closes
        ' without asking.
        P805Unit.Attached = False
        P805Main.mDutySet.PerformClick()
        Assert.AreEqual("Device Error", P805Main.MessageCenter.Text)
        Assert.IsFalse(ExitAsks("OK", ""))
    End Sub

    <Test>
    Sub RefusedCommand_IsACommandErrorAndChangesNothing()
        Connect()
        P805Main.CommandInterfaceToolStripMenuItem.PerformClick()
        ' The unit refuses ZZ*, so the window reports Command Error, and the refused command
        ' leaves nothing to save at exit.
        CommandInterface.CommandText.Text = "ZZ*"
        CommandInterface.SendButton.PerformClick()
        Assert.AreEqual("Command Error", CommandInterface.MessageCenter.Text)
        Assert.IsFalse(ExitAsks("OK", ""))
    End Sub
End Class
