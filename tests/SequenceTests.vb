''' <summary>
''' Runs the Cycle and Ramp windows, which step the output over time, and checks the ordered D or KS
''' commands in the log that Sent captures. LoadCycle writes a temporary cycling file and loads it
''' through the open dialog. OpenRamp sets the ramp limits with 5 percent steps and a 0.5 ramp time.
''' Starting a run and waiting for its Done or Complete text both happen inside Sent, so every
''' command lands in the log.
''' </summary>
<TestFixture, Apartment(Threading.ApartmentState.STA)>
Public Class SequenceTests
    ''' <summary>Opens Cycle and loads a cycling file of the given lines, as the user does.</summary>
    Private Sub LoadCycle(ByVal ParamArray lines() As String)
        Dim path = IO.Path.GetTempFileName()
        ' The first line is the loop count and each later line a duty and a step size, joined with
        ' CRLF and ended by one.
        IO.File.WriteAllText(path, String.Join(vbCrLf, lines) & vbCrLf)
        P805Main.CycleToolStripMenuItem.PerformClick()
        ChooseFile(Cycle.OpenFileDialog1, path)
        Cycle.Button1.PerformClick()
    End Sub

    <Test>
    Sub CycleLoadFile_CapsTheCountAndReplacesBadSteps()
        Connect()
        ' 600 loops are capped to 500, a duty of 150 becomes 0 and a step size of 40000 becomes 1,
        ' while the valid parts of each line are kept.
        LoadCycle("600", "50,0.5", "150,1", "20,40000")
        Assert.AreEqual("PWM Cycling File Loaded", Cycle.TextBox4.Text)
        Assert.AreEqual("500", Cycle.lpcnt.Text)
        CollectionAssert.AreEqual({"50", "0", "20"}, Cycle.Duty.Items)
        CollectionAssert.AreEqual({"0.5", "1", "1"}, Cycle.StepSize.Items)
    End Sub

    <Test>
    Sub CycleStart_RunsEveryStepOfEachLoopThenZero()
        Connect()
        LoadCycle("2", "50,0.5", "20,0.5")
        Dim log = Sent(Sub()
                           Cycle.Button2.PerformClick()
                           WaitFor(Function() Cycle.TextBox4.Text.Contains("Done"))
                       End Sub)
        ' Two loops of 50 and 20 percent give D2500 and D1000 twice, then D0000 ends the run.
        CollectionAssert.AreEqual({"D2500*", "D1000*", "D2500*", "D1000*", "D0000*"}, Commands(log, "D"))
    End Sub

    <Test>
    Sub CycleInACurrentMode_SendsSetpoints()
        Connect("KM0002*")
        LoadCycle("1", "300,0.5")
        Dim log = Sent(Sub()
                           Cycle.Button2.PerformClick()
                           WaitFor(Function() Cycle.TextBox4.Text.Contains("Done"))
                       End Sub)
        ' In the proportional mode the steps go out as KS setpoints, 300 and then 0, and no D
        ' command is sent.
        CollectionAssert.AreEqual({"KS0300*", "KS0000*"}, Commands(log, "KS"))
        CollectionAssert.IsEmpty(Commands(log, "D"))
    End Sub

    <Test>
    Sub CycleStop_ZeroesTheOutput()
        Connect()
        LoadCycle("1", "50,0.5")
        Cycle.Button2.PerformClick()
        ' Stop is clicked while the run is still going and must send D0000.
        StringAssert.Contains("D0000* -> $", Sent(Sub() Cycle.Button3.PerformClick()))
        Assert.AreEqual("PWM Cycling Stopped", Cycle.TextBox4.Text)
    End Sub

    Private Sub OpenRamp(ByVal minimum As Decimal, ByVal maximum As Decimal)
        Connect()
        P805Main.RampToolStripMenuItem.PerformClick()
        Ramp.DutyMinNum.Value = minimum
        Ramp.DutyMaxNum.Value = maximum
        Ramp.StepUpNum.Value = 5
        Ramp.StepDownNum.Value = 5
        Ramp.RampTimeNum.Value = 0.5D
    End Sub

    <Test>
    Sub RampStart_RampsUpAndDownForEachLoopThenZero()
        OpenRamp(0, 10)
        Ramp.LoopCount.Value = 1
        Dim log = Sent(Sub()
                           Ramp.StartButton.PerformClick()
                           WaitFor(Function() Ramp.Messages.Text.StartsWith("Ramp Function Complete"))
                       End Sub)
        ' A loop steps from the minimum up to the maximum and back down by 5 percent (250 counts),
        ' and a final D0000 follows the last loop.
        CollectionAssert.AreEqual({"D0000*", "D0250*", "D0500*", "D0250*", "D0000*", "D0000*"}, Commands(log, "D"))
        Assert.AreEqual("0", Ramp.LoopsRem.Text)
    End Sub

    <Test>
    Sub RampPastItsLimits_KeepsEachLoopWithinMinToMax()
        OpenRamp(10, 40)
        Ramp.StepUpNum.Value = 17.6D
        Ramp.StepDownNum.Value = 30
        Ramp.LoopCount.Value = 2
        Dim log = Sent(Sub()
                           Ramp.StartButton.PerformClick()
                           WaitFor(Function() Ramp.Messages.Text.StartsWith("Ramp Function Complete"))
                       End Sub)
        ' Steps past a limit stop at it: 10 plus 17.6 gives 27.6 (1380), the next step is held at
        ' 40 (2000), and 40 minus 30 lands on 10. The second loop starts from that bottom value,
        ' so 500 is not sent again.
        CollectionAssert.AreEqual({"D0500*", "D1380*", "D2000*", "D0500*", "D1380*", "D2000*", "D0500*", "D0000*"}, Commands(log, "D"))

        OpenRamp(0, 2)
        Ramp.StepUpNum.Value = 1
        Ramp.StepDownNum.Value = 10
        Ramp.LoopCount.Value = 2
        log = Sent(Sub()
                       Ramp.StartButton.PerformClick()
                       WaitFor(Function() Ramp.Messages.Text.StartsWith("Ramp Function Complete"))
                   End Sub)
        ' Stepping down 10 from 2 is held at the minimum 0.
        CollectionAssert.AreEqual({"D0000*", "D0050*", "D0100*", "D0000*", "D0050*", "D0100*", "D0000*", "D0000*"}, Commands(log, "D"))
    End Sub

    <Test>
    Sub RampStop_ZeroesTheOutput()
        OpenRamp(0, 10)
        Ramp.StartButton.PerformClick()
        StringAssert.Contains("D0000* -> $", Sent(Sub() Ramp.StopButton.PerformClick()))
        Assert.AreEqual("Ramp Function Stopped", Ramp.Messages.Text)
    End Sub

    <Test>
    Sub RampWithMaximumBelowMinimum_IsAnInputError()
        OpenRamp(50, 10)
        ' A maximum below the minimum sends nothing and shows the input error.
        Assert.AreEqual("", Sent(Sub() Ramp.StartButton.PerformClick()))
        Assert.AreEqual("Input data error.  Please check values", Ramp.Messages.Text)
    End Sub
End Class
