' STAND-IN: a plain replacement for the P805 PWM power controller, built to the command set
' the program uses. It holds every setting, answers each read from what it holds, stores what
' each set command carries, and prints each command with its reply to standard output.
Public Module P805Unit
    ''' <summary>Whether the unit is plugged in; for tests of a missing or lost unit alone.</summary>
    Public Attached As Boolean = True
    ''' <summary>The model number the unit reports; for tests of another model alone.</summary>
    Public Model As Integer = 805

    Private settings As Dictionary(Of String, Integer) = FactorySettings()

    ' Commands without digits: the setting each one sets and the value it sets it to.
    Private ReadOnly Fixed As New Dictionary(Of String, KeyValuePair(Of String, Integer)) From {
        {"KUS", Setting("trigger", 0)}, {"KUN", Setting("trigger", 1)},
        {"KQS", Setting("dither", 0)}, {"KQN", Setting("dither", 1)},
        {"S0", Setting("source", 0)}, {"S1", Setting("source", 1)},
        {"A0", Setting("action", 0)}, {"A1", Setting("action", 1)},
        {"R1", Setting("resolution", 1)}, {"R5", Setting("resolution", 5)},
        {"R2", Setting("resolution", 2)},
        {"E0", Setting("enable", 0)}, {"E1", Setting("enable", 1)}}

    ' Commands that carry digits: the setting each one sets and how many digits it carries.
    Private ReadOnly Numeric As New Dictionary(Of String, KeyValuePair(Of String, Integer)) From {
        {"KM", Setting("mode", 4)}, {"HZ", Setting("frequency", 5)},
        {"D", Setting("duty", 4)}, {"KS", Setting("setpoint", 4)},
        {"KT", Setting("timeout", 5)}, {"KA", Setting("peak", 4)},
        {"KF", Setting("factor", 4)}, {"KUF", Setting("trigfreq", 3)},
        {"KUD", Setting("trigduty", 3)}, {"KQF", Setting("ditherfreq", 3)},
        {"KQD", Setting("ditheramp", 3)}, {"KL", Setting("loop", 4)},
        {"KR", Setting("ramp", 4)}, {"KC", Setting("startup", 4)},
        {"KX", Setting("maxduty", 4)}, {"KN", Setting("minduty", 4)},
        {"KH", Setting("dutychange", 4)}, {"KP", Setting("kp", 4)},
        {"KI", Setting("ki", 4)}, {"KD", Setting("kd", 4)},
        {"KG", Setting("kg", 4)}, {"CIM", Setting("calibration", 4)}}

    Private Function Setting(ByVal name As String, ByVal number As Integer) As KeyValuePair(Of String, Integer)
        Return New KeyValuePair(Of String, Integer)(name, number)
    End Function

    ' Every setting's starting value, inside every range the program checks.
    Private Function FactorySettings() As Dictionary(Of String, Integer)
        Return New Dictionary(Of String, Integer) From {
            {"frequency", 1000}, {"duty", 2500}, {"source", 0}, {"action", 0}, {"resolution", 1}, {"enable", 0},
            {"mode", 0}, {"peak", 1000}, {"timeout", 1000}, {"setpoint", 500},
            {"ramp", 10}, {"startup", 100}, {"maxduty", 5000}, {"minduty", 0}, {"dutychange", 500},
            {"loop", 8}, {"kp", 10}, {"ki", 5}, {"kd", 0}, {"kg", 1},
            {"minfreq", 1}, {"range", 3500}, {"minset", 50},
            {"trigger", 1}, {"trigfreq", 50}, {"trigduty", 50}, {"dither", 0}, {"ditherfreq", 100}, {"ditheramp", 5},
            {"factor", 80}, {"deadtime", 10}, {"calibration", 1000}}
    End Function

    Private Function F(ByVal name As String) As String
        Return settings(name).ToString("00000")
    End Function

    ''' <summary>Takes one command ending in "*" and gives the unit's reply.</summary>
    Public Function Answer(ByVal command As String) As String
        Dim reply As String = Respond(command.TrimEnd("*"c))
        Console.WriteLine(command & " -> " & reply)
        Return reply
    End Function

    Private Function Respond(ByVal c As String) As String
        Select Case c
            Case "I" : Return "PWMC I" & Model.ToString("00000") & " HW   01006 SW   00103 SN   12345$"
            Case "Q" : Return "PWMC805 Q   HZ" & F("frequency") & "D" & F("duty") & "S" & settings("source") & "A" & settings("action") &
                    "R" & F("resolution") & "E" & settings("enable") & "$"
            Case "K1" : Return "K1 MD " & F("mode") & " PKI  " & F("peak") & " SPR  00000 PKT  " & F("timeout") & " SET  " & F("setpoint") & "$"
            Case "K2" : Return "K2 RA " & F("ramp") & " ISU  " & F("startup") & " DMX  " & F("maxduty") & " DMN  " & F("minduty") & " DCH  " & F("dutychange") & "$"
            Case "K3" : Return "LT " & F("loop") & " P " & F("kp") & " I " & F("ki") & " D " & F("kd") & " G " & F("kg") & "$"
            Case "K6" : Return "K6 FMIN " & F("minfreq") & " MRANGE " & F("range") & " ISMIN " & F("minset") & "$"
            Case "K7" : Return "K7 TT " & F("trigger") & " TFQ  " & F("trigfreq") & " TDC  " & F("trigduty") & " DE" & F("dither") &
                    " DF" & F("ditherfreq") & " DA" & F("ditheramp") & "$"
            Case "K9" : Return "K9 PKF  " & F("factor") & "$"
            Case "RD" : Return "RD DEAD " & F("deadtime") & "$"
            Case "EAV", "KEC", "KEP", "KEN", "CIB" : Return "$"
            Case "EDF"
                settings = FactorySettings()
                Return "$"
        End Select
        If Fixed.ContainsKey(c) Then
            settings(Fixed(c).Key) = Fixed(c).Value
            Return "$"
        End If
        For Each entry In Numeric
            Dim digits As String = c.Substring(Math.Min(entry.Key.Length, c.Length))
            If c.StartsWith(entry.Key) AndAlso digits.Length = entry.Value.Value AndAlso digits.All(AddressOf Char.IsDigit) Then
                If entry.Key = "KM" AndAlso CInt(digits) > 6 Then Return "%"
                settings(entry.Value.Key) = CInt(digits)
                Return "$"
            End If
        Next
        Return "%"
    End Function
End Module
