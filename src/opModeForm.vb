''' <summary>
''' Chooses the operation mode. The list starts at P805Main.newMode each time it is shown, and OK
''' sets P805Main.newMode to the mode chosen; P805Main sends it.
''' </summary>
Public Class opModeForm
    Private Sub opModeForm_VisibleChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
        If Visible Then ModeList.SelectedIndex = P805Main.newMode
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        P805Main.newMode = ModeList.SelectedIndex
    End Sub
End Class
