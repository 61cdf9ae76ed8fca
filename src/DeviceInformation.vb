''' <summary>
''' Shows the unit's model, serial number, versions and output type, as Connect read them.
''' </summary>
Public Class DeviceInformation
    Private Sub DeviceInformation_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Label1.Text = "Model: PWMC " & P805Main.pNumber & vbCrLf & "Serial Number: " & P805Main.sNumber & vbCrLf & _
            "Hardware Version: " & P805Main.hVersion & vbCrLf & "Software Version: " & P805Main.sVersion & vbCrLf & _
            "Output Type: " & P805Main.aType
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub
End Class
