''' <summary>
''' Confirms the reset to factory defaults: OK resets, Cancel does not; Hardware sends the command.
''' </summary>
Public Class FDDialog
End Class
