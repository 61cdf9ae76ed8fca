Partial Public Class Help
    Private Sub Help_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The relative path resolves against the current working directory, which may not be the
        ' program folder.
        If My.Computer.FileSystem.FileExists(".\p805_HelpFile.rtf") Then             ' load the rtf file on start up if the file exist
            RichTextBox1.LoadFile("p805_HelpFile.rtf", RichTextBoxStreamType.RichText)
        Else
            RichTextBox1.Text = "Help file not found" 'display a message if it the file is missing
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub
End Class 
