' Holds the designer half of the main form. It declares the controls that other code reaches
' through WithEvents. It also declares the fields that track a HID-UART device handle, connection
' flags, byte buffers and string fields for command readback. The constructor builds the controls
' through InitializeComponent. Dispose releases the designer's component container before handing
' off to the base form.
Imports System.Text

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class P805Main
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses attach event handlers to these controls, and Friend makes
    ''' them reachable from other code in the same assembly.
    ''' </summary>
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents ModeSetting As System.Windows.Forms.TextBox
    Friend WithEvents ccSetptSrc As System.Windows.Forms.ComboBox
    Friend WithEvents AdvancedToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents hCmdSrc As System.Windows.Forms.ComboBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents ReadButton As System.Windows.Forms.Button
    Friend WithEvents DisconnectToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HWToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TDutySetButton As System.Windows.Forms.Button
    Friend WithEvents TFreqSetButton As System.Windows.Forms.Button
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents TDuty As System.Windows.Forms.NumericUpDown
    Friend WithEvents TFrequency As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents TrigTiming As System.Windows.Forms.ComboBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents setPeakFactor As System.Windows.Forms.Button
    Friend WithEvents peakFactor As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents peakTORng As System.Windows.Forms.ComboBox
    Friend WithEvents CommandInterfaceToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' Dim at class level declares private fields, so Status and i are both private Integers.
    ''' </summary>
    Dim Status As Integer, i As Integer
    Dim OpMode As Integer
    Dim NumDevices As UInt32 'number of HID-UART devices connected
    Dim vid As UInt16, pid As UInt16 'VID & PID
    Dim deviceVid As UInt16, devicePid As UInt16
    Dim deviceReleaseNumber As UInt16 'Device release number in BCD.
    Dim deviceString As New StringBuilder("", 256)
    ''' <summary>
    ''' Starts as IntPtr.Zero, the default for IntPtr, until a device handle is stored here.
    ''' </summary>
    Dim m_hiduart As IntPtr 'pointer to HID_UART device on the PC
    Friend device_open As Boolean 'if P805 is connected to the system
    Friend deviceFound As Boolean
    Private MHZ As Boolean = False
    Friend NumbytesWritten As UInt32, NumbytesRead As UInt32
    ''' <summary>
    ''' VB array bounds are inclusive, so rbuffer(100) holds 101 bytes, indices 0 to 100.
    ''' </summary>
    Friend rbuffer(100) As Byte
    ''' <summary>
    ''' Likewise wbuffer(10) holds 11 bytes, indices 0 to 10.
    ''' </summary>
    Private wbuffer(10) As Byte
    ''' <summary>
    ''' Both Nbytes and RBytes are typed UInt32, because the As clause applies to every name in the
    ''' list.
    ''' </summary>
    Private Nbytes, RBytes As UInt32
    Private Ival As Integer
    Private connected As Boolean = False

    'commands readback
    Friend s As String
    Friend cmdSuccess As Integer
    Friend pNumber As String
    Friend sNumber As String
    Friend hVersion As String
    Friend sVersion As String
    Friend rmpdc As String
    Friend rampi As String
    Friend dcmax As String
    Friend dcmin As String
    Friend dcxch As String
    Friend lt As String
    Friend kp As String
    Friend ki As String
    Friend kd As String
    Friend kg As String
    ''' <summary>
    ''' These dither fields are Integers, unlike the string readback fields above them.
    ''' </summary>
    Friend ditherF As Integer
    Friend ditherEn As Integer
    Friend ditherA As Integer
    Dim minfreq As String
    Dim miniset As String
    Friend measrng As String
    Friend aType As String
    Friend newMode As Integer

    'temporary setting
    Dim peakCurrentTemp As Integer
    Dim peakTimeoutTemp As Integer
    Dim ccCurrentSPTemp As Integer
    Dim sel As Integer 'selected mode
    Dim settingsChanged As Boolean = False

    Dim OutOfRange As Boolean = False 'value enterred is out of range?
    Friend readResponse As String

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes MyBase.Dispose run even if disposing the component container throws.
        Try
            ' AndAlso short-circuits, so components is only touched when it exists. When disposing
            ' is False, managed components are left alone.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
