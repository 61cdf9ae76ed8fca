''' <summary>
''' VB6 key codes that the command builders use as ASCII bytes: each is the character code of
''' that letter or digit.
''' </summary>
Module KeyCodeConstants
    Public Const vbKeyD As Byte = 68
    Public Const vbKeyH As Byte = 72
    Public Const vbKeyK As Byte = 75
    Public Const vbKeyN As Byte = 78
    Public Const vbKeyQ As Byte = 81
    Public Const vbKeyS As Byte = 83
    Public Const vbKeyT As Byte = 84
    Public Const vbKeyU As Byte = 85
    Public Const vbKeyZ As Byte = 90
    Public Const vbKeyZero As Byte = 48
    Public Const vbKeyOne As Byte = 49
End Module
