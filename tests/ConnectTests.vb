<TestFixture, Apartment(Threading.ApartmentState.STA)>
Public Class ConnectTests
    <Test>
    Sub Connect_ReadsTheUnitIntoTheMainWindow()
        Connect()
        Assert.AreEqual("Current settings read and updated", P805Main.MessageCenter.Text)
        Assert.AreEqual("Manual Duty Cycle Control", P805Main.ModeSetting.Text)
        Assert.IsTrue(P805Main.ManualGB.Enabled)
        Assert.AreEqual(1000D, P805Main.mFrequency.Value)
        P805Main.DeviceInformationToolStripMenuItem.PerformClick()
        StringAssert.Contains("805", DeviceInformation.Label1.Text)
        StringAssert.Contains("12345", DeviceInformation.Label1.Text)
        StringAssert.Contains("01006", DeviceInformation.Label1.Text)
        StringAssert.Contains("00103", DeviceInformation.Label1.Text)
        StringAssert.Contains("4 to 20mA", DeviceInformation.Label1.Text)
    End Sub

    <Test>
    Sub OperationMode_ChosenInTheDialogIsSentAndShown()
        Connect()
        AnswerDialog(Of opModeForm)(Sub(f)
                                          f.ModeList.SelectedIndex = 3
                                          f.OK_Button.PerformClick()
                                      End Sub)
        P805Main.OpModeStripMenuItem.PerformClick()
        Assert.AreEqual(3, Reads("K1*", 7))
        Assert.AreEqual("Full-On to Peak Current, PWM Current Hold", P805Main.ModeSetting.Text)
        Assert.IsTrue(P805Main.PhGB.Enabled)
        Assert.IsFalse(P805Main.ManualGB.Enabled)
    End Sub
End Class
