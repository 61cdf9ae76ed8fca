''' <summary>
''' Drives the program's forms through their default instances, on one thread, against the unit
''' stand-in; modal dialogs are answered from the test.
''' </summary>
Module Harness
    Private answers As New List(Of Timer)

    ''' <summary>Disposes every default form instance and puts the unit back to its starting state.</summary>
    Sub Reset()
        ' Lets a quit that an earlier Exit posted run out, so later dialogs open as usual.
        Application.DoEvents()
        answers.ForEach(Sub(t) t.Dispose())
        answers.Clear()
        For Each f In Application.OpenForms.Cast(Of Form)().ToList()
            f.Close()
        Next
        For Each p In GetType(My.MyProject.MyForms).GetProperties()
            p.SetValue(My.Forms, Nothing)
        Next
        P805Unit.Attached = True
        P805Unit.Model = 805
        P805Unit.Answer("EDF*")
    End Sub

    ''' <summary>Gives the unit the commands, then starts the main window and connects as the user does.</summary>
    Sub Connect(ByVal ParamArray unitCommands() As String)
        Reset()
        For Each unitCommand In unitCommands
            P805Unit.Answer(unitCommand)
        Next
        P805Main.Show()
        P805Main.ConnectStripMenuItem.PerformClick()
    End Sub

    ''' <summary>Answers the next modal form of type T that opens, as the user would.</summary>
    Sub AnswerDialog(Of T As Form)(ByVal answer As Action(Of T))
        Dim timer As New Timer With {.Interval = 20}
        AddHandler timer.Tick, Sub()
                                   Dim f = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(x) x.Visible AndAlso x.Modal)
                                   If f IsNot Nothing Then
                                       timer.Stop()
                                       answer(f)
                                   End If
                               End Sub
        answers.Add(timer)
        timer.Start()
    End Sub

    ''' <summary>Answers the next file dialog with the file given.</summary>
    Sub ChooseFile(ByVal dialog As FileDialog, ByVal path As String)
        dialog.FileName = path
        AnswerDialog(Of Form)(Sub(f) f.DialogResult = DialogResult.OK)
    End Sub

    ''' <summary>Chooses an item of a box as the user does, which raises SelectionChangeCommitted.</summary>
    Sub Choose(ByVal box As ComboBox, ByVal index As Integer)
        box.SelectedIndex = index
        box.GetType().GetMethod("OnSelectionChangeCommitted", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(box, {EventArgs.Empty})
    End Sub

    ''' <summary>What the unit printed while the action ran: each command with its reply.</summary>
    Function Sent(ByVal action As Action) As String
        Dim saved = Console.Out
        Dim log As New IO.StringWriter
        Console.SetOut(log)
        Try
            action()
        Finally
            Console.SetOut(saved)
        End Try
        Return log.ToString()
    End Function

    ''' <summary>The commands of the log that start with the prefix, in the order sent.</summary>
    Function Commands(ByVal log As String, ByVal prefix As String) As String()
        Return log.Split({vbCrLf, vbLf}, StringSplitOptions.RemoveEmptyEntries).Where(Function(l) l.StartsWith(prefix)).Select(Function(l) l.Split(" "c)(0)).ToArray()
    End Function

    ''' <summary>Runs the message loop until the condition holds, failing after ten seconds.</summary>
    Sub WaitFor(ByVal condition As Func(Of Boolean))
        Dim limit = DateTime.Now.AddSeconds(10)
        Do Until condition()
            If DateTime.Now > limit Then Assert.Fail("timed out")
            Application.DoEvents()
            Threading.Thread.Sleep(5)
        Loop
    End Sub

    ''' <summary>The five-digit field at a 1-based position of the unit's reply to a read.</summary>
    Function Reads(ByVal command As String, ByVal position As Integer) As Integer
        Return CInt(Mid(P805Unit.Answer(command), position, 5))
    End Function

    Function SettingErrorShown() As Boolean
        Return Application.OpenForms.OfType(Of settingError)().Any()
    End Function
End Module
