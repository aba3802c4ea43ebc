' Holds the state of a Windows Forms window that moves data between two UART devices, A and B,
' through the designer controls, a serial port and per-side send and receive buffers. Four
' manual-reset events, one each for A-to-B, B-to-A and a loopback on each side, start unsignaled
' for test runs. A separate flow-control group gives each side its own thread slot, stop flag,
' fixed 200000-byte send and receive buffers and byte counters, and all share one random
' generator. The constructor only builds the controls, and Dispose releases the component
' container before the base form.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents sp_B As System.IO.Ports.SerialPort
    Friend WithEvents lblTotalDataLength As System.Windows.Forms.Label
    Friend WithEvents btExport As System.Windows.Forms.Button
    Friend WithEvents btCheck As System.Windows.Forms.Button
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents num_PacketLength As System.Windows.Forms.NumericUpDown
    Friend WithEvents num_TotalDataLength As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents btCloseAll As System.Windows.Forms.Button
    Friend WithEvents combo_WakeupTime As System.Windows.Forms.ComboBox
    Friend WithEvents chk_WakeupTime As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' Both device objects are created by field initializers, so they exist before the constructor
    ''' body calls InitializeComponent.
    ''' </summary>
    Public m_UartA As New CRFUartDevice
    Public m_UartB As New CRFUartDevice

    ''' <summary>
    ''' The length starts at zero and the four arrays below start as Nothing, because nothing here
    ''' allocates them.
    ''' </summary>
    Public m_BufferLength As Integer = 0
    Public m_SendBufferA As Byte()
    Public m_RecvBufferA As Byte()
    Public m_SendBufferB As Byte()
    Public m_RecvBufferB As Byte()

    Public m_TestStartEvent_AtoB As New Threading.ManualResetEvent(False)
    Public m_TestStartEvent_BtoA As New Threading.ManualResetEvent(False)
    Public m_TestStartEvent_LoopbackA As New Threading.ManualResetEvent(False)
    Public m_TestStartEvent_LoopbackB As New Threading.ManualResetEvent(False)

    Public m_IntervalTime As Integer = 0

    '--------------------Flow Control-----------------------------'
    Private m_FlowStart As Boolean = False
    ''' <summary>
    ''' Manual-reset events stay signaled after Set until Reset is called, so every waiting thread
    ''' is released, not just one.
    ''' </summary>
    Public m_FlowStartEvent_AtoB As New Threading.ManualResetEvent(False)
    Public m_FlowStartEvent_BtoA As New Threading.ManualResetEvent(False)
    Private m_FlowThreadA As Threading.Thread = Nothing
    Private m_FlowThreadB As Threading.Thread = Nothing
    Private m_FlowThreadA_Stopped As Boolean = False
    Private m_FlowThreadB_Stopped As Boolean = False
    Private Const FLOW_MAX_BUFFER_LEN As Integer = 200000
    ''' <summary>
    ''' A VB array bound is the upper index, so each buffer holds exactly FLOW_MAX_BUFFER_LEN bytes,
    ''' indexed 0 to 199999.
    ''' </summary>
    Private m_FlowRecvBufferA(FLOW_MAX_BUFFER_LEN - 1) As Byte
    Private m_FlowRecvBufferB(FLOW_MAX_BUFFER_LEN - 1) As Byte
    Private m_FlowSendBufferA(FLOW_MAX_BUFFER_LEN - 1) As Byte
    Private m_FlowSendBufferB(FLOW_MAX_BUFFER_LEN - 1) As Byte
    Private m_Rand As New Random()
    Private m_FlowRecvLength_A As Integer = 0
    Private m_FlowRecvLength_B As Integer = 0
    Private m_FlowSendLength_A As Integer = 0
    Private m_FlowSendLength_B As Integer = 0
    Private m_TotalSendLength As Integer = 0
    Private Const FLOW_PACKET_LENGTH As Integer = 100

    Private m_TestStarted As Boolean = False
    Private m_ThreadA As Threading.Thread = Nothing
    Private m_ThreadB As Threading.Thread = Nothing

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes sure the base form is disposed even if disposing the container throws.
        Try
            ' The container is disposed only on an explicit Dispose call and only when it was
            ' assigned.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
