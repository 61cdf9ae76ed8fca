' STAND-IN: replaces the CP2110 HID-to-UART library, whose Windows DLL can't be had here.
' It offers only the calls the program makes and hands the bytes written to the P805 unit
' stand-in (P805Unit.vb), reading its replies back as the real bridge would.
Public Module SLABHIDTOUART
    Public Const HID_UART_SUCCESS As Integer = 0
    Private Const HID_UART_DEVICE_NOT_FOUND As Integer = 1
    Private Const HID_UART_INVALID_HANDLE As Integer = 2
    Private Const HID_UART_READ_TIMED_OUT As Integer = 3
    Private Const HID_UART_WRITE_ERROR As Integer = &H602

    Private Const UnitVid As UInt16 = 4292
    Private Const UnitPid As UInt16 = 35476

    Private lastHandle As Integer = 0
    Private openHandle As Integer = 0
    Private received As New List(Of Byte)
    Private sent As New List(Of Byte)

    Public Function HidUart_GetNumDevices(ByRef numDevices As UInt32, ByVal vid As UInt16, ByVal pid As UInt16) As Integer
        ' Reports the one unit whatever vid and pid are passed, whereas the library counts only
        ' devices that match them.
        numDevices = If(P805Unit.Attached, 1UI, 0UI)
        Return HID_UART_SUCCESS
    End Function

    Public Function HidUart_GetAttributes(ByVal deviceNum As UInt32, ByVal vid As UInt16, ByVal pid As UInt16, ByRef deviceVid As UInt16, ByRef devicePid As UInt16, ByRef deviceReleaseNumber As UInt16) As Integer
        If Not P805Unit.Attached OrElse deviceNum <> 0 Then Return HID_UART_DEVICE_NOT_FOUND
        deviceVid = UnitVid
        devicePid = UnitPid
        deviceReleaseNumber = &H100
        Return HID_UART_SUCCESS
    End Function

    Public Function HidUart_Open(ByRef device As IntPtr, ByVal deviceNum As UInt32, ByVal vid As UInt16, ByVal pid As UInt16) As Integer
        If Not P805Unit.Attached OrElse deviceNum <> 0 Then Return HID_UART_DEVICE_NOT_FOUND
        lastHandle += 1
        openHandle = lastHandle
        device = New IntPtr(openHandle)
        received.Clear()
        sent.Clear()
        Return HID_UART_SUCCESS
    End Function

    ' A handle Open gave is known, open or closed; any other handle is refused.
    Private Function Known(ByVal device As IntPtr) As Boolean
        Return device.ToInt32() > 0 AndAlso device.ToInt32() <= lastHandle
    End Function

    Private Function IsOpen(ByVal device As IntPtr) As Boolean
        Return device.ToInt32() = openHandle AndAlso openHandle <> 0
    End Function

    Public Function HidUart_IsOpened(ByVal device As IntPtr, ByRef opened As Boolean) As Integer
        If Not Known(device) Then Return HID_UART_INVALID_HANDLE
        opened = IsOpen(device)
        Return HID_UART_SUCCESS
    End Function

    Public Function HidUart_SetUartConfig(ByVal device As IntPtr, ByVal baudRate As UInt32, ByVal dataBits As Byte, ByVal parity As Byte, ByVal stopBits As Byte, ByVal flowControl As Byte) As Integer
        ' The baud rate, framing and flow control are ignored here, whereas the library applies
        ' them to the device.
        Return If(IsOpen(device), HID_UART_SUCCESS, HID_UART_INVALID_HANDLE)
    End Function

    Public Function HidUart_SetTimeouts(ByVal device As IntPtr, ByVal readTimeout As UInt32, ByVal writeTimeout As UInt32) As Integer
        Return If(IsOpen(device), HID_UART_SUCCESS, HID_UART_INVALID_HANDLE)
    End Function

    ' Bytes go to the unit as they come; each "*" ends a command, whose reply then waits to be read.
    Public Function HidUart_Write(ByVal device As IntPtr, ByVal buffer() As Byte, ByVal numBytesToWrite As UInt32, ByRef numBytesWritten As UInt32) As Integer
        numBytesWritten = 0
        If Not IsOpen(device) Then Return HID_UART_INVALID_HANDLE
        If Not P805Unit.Attached Then Return HID_UART_WRITE_ERROR
        For n As Integer = 0 To CInt(numBytesToWrite) - 1
            sent.Add(buffer(n))
            If buffer(n) = 42 Then
                received.AddRange(System.Text.Encoding.ASCII.GetBytes(P805Unit.Answer(System.Text.Encoding.ASCII.GetString(sent.ToArray()))))
                sent.Clear()
            End If
        Next
        numBytesWritten = numBytesToWrite
        Return HID_UART_SUCCESS
    End Function

    ' Returns what is waiting, up to the count asked; fewer bytes than asked is a timed-out read.
    Public Function HidUart_Read(ByVal device As IntPtr, ByVal buffer() As Byte, ByVal numBytesToRead As UInt32, ByRef numBytesRead As UInt32) As Integer
        ' Returns at once with whatever is queued, whereas the library waits up to the read
        ' timeout before it reports a short read.
        numBytesRead = 0
        If Not IsOpen(device) Then Return HID_UART_INVALID_HANDLE
        Dim count As Integer = Math.Min(CInt(numBytesToRead), received.Count)
        received.CopyTo(0, buffer, 0, count)
        received.RemoveRange(0, count)
        numBytesRead = CUInt(count)
        Return If(count < numBytesToRead, HID_UART_READ_TIMED_OUT, HID_UART_SUCCESS)
    End Function

    Public Function HidUart_FlushBuffers(ByVal device As IntPtr, ByVal flushTransmit As Boolean, ByVal flushReceive As Boolean) As Integer
        If Not IsOpen(device) Then Return HID_UART_INVALID_HANDLE
        If flushTransmit Then sent.Clear()
        If flushReceive Then received.Clear()
        Return HID_UART_SUCCESS
    End Function

    Public Function HidUart_Close(ByVal device As IntPtr) As Integer
        If Not IsOpen(device) Then Return HID_UART_INVALID_HANDLE
        openHandle = 0
        Return HID_UART_SUCCESS
    End Function
End Module
