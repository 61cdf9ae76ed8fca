''' <summary>
''' Asks whether the changed settings are saved to the unit's memory. OK saves, Cancel does not;
''' the callers send the save command.
''' </summary>
Public Class saveSettings
End Class
