''' <summary>
''' Tells the user that a setting read from the unit was out of range and was replaced.
''' </summary>
Public Class settingError
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.Close()
    End Sub
End Class
