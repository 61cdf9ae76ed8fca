''' <summary>
''' Drives the program's forms through their default instances, on one thread, against the unit
''' stand-in; modal dialogs are answered from the test.
''' </summary>
Module Harness
    ''' <summary>Disposes every default form instance and puts the unit back to its starting state.</summary>
    Sub Reset()
        For Each p In GetType(My.MyProject.MyForms).GetProperties()
            p.SetValue(My.Forms, Nothing)
        Next
        P805Unit.Attached = True
        P805Unit.Answer("EDF*")
    End Sub

    ''' <summary>Starts the main window as the program does and connects to the unit.</summary>
    Sub Connect()
        Reset()
        P805Main.Show()
        P805Main.ConnectStripMenuItem.PerformClick()
    End Sub

    ''' <summary>Answers the next form of type T that opens, as the user would.</summary>
    Sub AnswerDialog(Of T As Form)(ByVal answer As Action(Of T))
        Dim timer As New Timer With {.Interval = 20}
        AddHandler timer.Tick, Sub()
                                   Dim f = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(x) x.Visible)
                                   If f IsNot Nothing Then
                                       timer.Stop()
                                       answer(f)
                                   End If
                               End Sub
        timer.Start()
    End Sub

    ''' <summary>Runs the message loop until the condition holds, failing after ten seconds.</summary>
    Sub WaitFor(ByVal condition As Func(Of Boolean))
        Dim limit = DateTime.Now.AddSeconds(10)
        Do Until condition()
            If DateTime.Now > limit Then Assert.Fail("timed out")
            Application.DoEvents()
            Threading.Thread.Sleep(5)
        Loop
    End Sub

    ''' <summary>The field of five digits at a 1-based position of the unit's reply to a read.</summary>
    Function Reads(ByVal command As String, ByVal position As Integer) As Integer
        Return CInt(Mid(P805Unit.Answer(command), position, 5))
    End Function
End Module
