''' <summary>
''' Tests the hardware window opened from the main menu: a factory reset behind a confirmation
''' dialog, zeroing, calibration and writing a settings log. Each test checks what P805Unit printed
''' or now reports. OpenHardware connects with optional starting unit commands and then opens the
''' window.
''' </summary>
<TestFixture, Apartment(Threading.ApartmentState.STA)>
Public Class HardwareTests
    Private Sub OpenHardware(ByVal ParamArray unitCommands() As String)
        Connect(unitCommands)
        P805Main.HWToolStripMenuItem.PerformClick()
    End Sub

    <Test>
    Sub Reset_RestoresFactoryDefaultsOnlyWhenConfirmed()
        OpenHardware("HZ02000*")
        ' With Cancel answered, the click sends nothing, and the field at position 15 of the Q*
        ' reply keeps the 2000 set before connecting.
        AnswerDialog(Of FDDialog)(Sub(f) f.Cancel_Button.PerformClick())
        Assert.AreEqual("", Sent(Sub() Hardware.SetFactoryDefault.PerformClick()))
        Assert.AreEqual(2000, Reads("Q*", 15))
        AnswerDialog(Of FDDialog)(Sub(f) f.OK_Button.PerformClick())
        Hardware.SetFactoryDefault.PerformClick()
        Assert.AreEqual("Factory Default set", Hardware.MessageCenter.Text)
        Assert.AreEqual(1000, Reads("Q*", 15))
    End Sub

    <Test>
    Sub Zero_ZeroesTheCurrentReading()
        OpenHardware()
        StringAssert.Contains("CIB* -> $", Sent(Sub() Hardware.ZeroButton.PerformClick()))
        Assert.AreEqual("Zero Complete", Hardware.MessageCenter.Text)
    End Sub

    <Test>
    Sub Calibrate_SendsFourDigits()
        OpenHardware()
        Hardware.calSetting.Value = 250
        ' The calibration value is zero-padded to four digits: 250 gives CIM0250* and 1500 gives
        ' CIM1500*.
        StringAssert.Contains("CIM0250* -> $", Sent(Sub() Hardware.CalButton.PerformClick()))
        Hardware.calSetting.Value = 1500
        StringAssert.Contains("CIM1500* -> $", Sent(Sub() Hardware.CalButton.PerformClick()))
        Assert.AreEqual("Calibration Complete", Hardware.MessageCenter.Text)
    End Sub

    <Test>
    Sub SaveLogFile_WritesEveryReadReply()
        OpenHardware()
        Hardware.SaveLogButton.PerformClick()
        Dim path = IO.Path.GetTempFileName()
        ' The file dialog is answered by a timer, so the path and the answer are armed before OK
        ' is clicked.
        ChooseFile(LogInfoForm.SaveFileDialog1, path)
        LogInfoForm.OKButton.PerformClick()
        Assert.AreEqual("PWMC 805 settings file written", Hardware.MessageCenter.Text)
        Dim written = IO.File.ReadAllText(path)
        For Each read In {"I*", "Q*", "RD*", "K1*", "K2*", "K3*", "K6*", "K7*", "K9*"}
            ' Each read reply, without its trailing $, must appear in the written file.
            StringAssert.Contains(P805Unit.Answer(read).TrimEnd("$"c), written)
        Next
    End Sub
End Class
