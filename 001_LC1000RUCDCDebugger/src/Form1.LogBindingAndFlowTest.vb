' Logs serial traffic of two devices, A and B, into a colored rich-text box. It pairs the two
' devices by writing each one's local address as the other's TX address, and it turns a saved log
' back into binary. It also runs a two-port throughput test. Worker and serial threads reach the
' controls through Invoke, which blocks them until the UI thread has made the change. The flow
' test shares send and receive buffers, byte counters, two reset events and two stopped flags
' among the Start/Stop button, the sender threads, the DataReceived handlers and Timer1. When
' every running sender has set its flag, StopCheck arms Timer1, whose tick verifies both
' directions and brings back Start.
Imports System.Threading
Imports System.Text
Imports System.IO.Ports

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "Log"

    ''' <summary>
    ''' Appends one colored line per transfer: the timestamp, the device, DAT or CFG, RD or WT, then
    ''' the first length bytes of data as two-digit uppercase hex, each followed by a space. Off the
    ''' UI thread it re-enters itself through Invoke with the same arguments and waits until the
    ''' line is written. length must not exceed data's length; a zero or negative length writes a
    ''' line with no bytes.
    ''' </summary>
    Private Sub AddToLog(ByVal dev As DEV_TYPE, ByVal isdata As Boolean, ByVal inorout As RW_TYPE, ByRef data As Byte(), ByVal length As Integer)
        If rtb_Log.InvokeRequired Then
            Dim d As New dlAddToLog(AddressOf AddToLog)
            Me.Invoke(d, New Object() {dev, isdata, inorout, data, length})
        Else
            ' Once the box holds 102400 characters or more, all earlier log text is dropped before
            ' the new line is added.
            If rtb_Log.TextLength >= (1024 * 100) Then
                rtb_Log.ResetText()
            End If

            Dim type As String = ""

            Dim tmNow As DateTime = Now()
            ' Milliseconds are zero-padded to three digits, so 7 ms gives ":007, " after the long
            ' time string.
            Dim strDate As String = tmNow.ToLongTimeString & ":" & tmNow.Millisecond.ToString("D3") & ", "
            ' Moving the selection to the end before setting SelectionColor makes that color apply
            ' to the text appended next.
            rtb_Log.SelectionStart = rtb_Log.TextLength
            rtb_Log.SelectionColor = Color.Chocolate
            rtb_Log.AppendText(strDate)

            rtb_Log.SelectionStart = rtb_Log.TextLength
            If dev = DEV_TYPE.A Then
                type = "A - "
                rtb_Log.SelectionColor = Color.Blue
            Else
                type = "B - "
                rtb_Log.SelectionColor = Color.BlueViolet
            End If
            rtb_Log.AppendText(type)

            If isdata Then
                type = "DAT - "
            Else
                type = "CFG - "
            End If
            ' No new selection or color is set for this label, so DAT or CFG is drawn in the
            ' device color chosen above.
            rtb_Log.AppendText(type)

            rtb_Log.SelectionStart = rtb_Log.TextLength
            If inorout = RW_TYPE.read Then
                rtb_Log.SelectionColor = Color.Teal
                type = "RD: "
            Else
                rtb_Log.SelectionColor = Color.HotPink
                type = "WT: "
            End If
            rtb_Log.AppendText(type)
            If inorout = RW_TYPE.read Then
                rtb_Log.SelectionColor = Color.SlateBlue
            Else
                rtb_Log.SelectionColor = Color.DarkTurquoise
            End If
            type = ""
            ' For data {&H4F, &H0A} and length 2 this builds "4F 0A ", the format that
            ' btCheck_Click parses back into bytes.
            For i As Integer = 0 To length - 1
                type = type & data(i).ToString("X2") & " "
            Next
            rtb_Log.AppendText(type & vbCrLf)

            ' Keeps the newest line in view after each append.
            rtb_Log.ScrollToCaret()
        End If
    End Sub
    ''' <summary>
    ''' The eight public notify methods differ only in the device, the DAT/CFG flag and the
    ''' direction they pass to AddToLog, so any thread may call them.
    ''' </summary>
    Public Sub DataWroteToDeviceNotifyA(ByRef data As Byte(), ByVal length As Integer)
        Me.AddToLog(DEV_TYPE.A, True, RW_TYPE.write, data, length)
    End Sub
    Public Sub DataReadFromDeviceNotifyA(ByRef data As Byte(), ByVal length As Integer)
        Me.AddToLog(DEV_TYPE.A, True, RW_TYPE.read, data, length)
    End Sub
    Public Sub ConfigWroteToDeviceNotifyA(ByRef data As Byte(), ByVal length As Integer)
        Me.AddToLog(DEV_TYPE.A, False, RW_TYPE.write, data, length)
    End Sub
    Public Sub ConfigReadFromDeviceNotifyA(ByRef data As Byte(), ByVal length As Integer)
        Me.AddToLog(DEV_TYPE.A, False, RW_TYPE.read, data, length)
    End Sub
    Public Sub DataWroteToDeviceNotifyB(ByRef data As Byte(), ByVal length As Integer)
        Me.AddToLog(DEV_TYPE.B, True, RW_TYPE.write, data, length)
    End Sub
    Public Sub DataReadFromDeviceNotifyB(ByRef data As Byte(), ByVal length As Integer)
        Me.AddToLog(DEV_TYPE.B, True, RW_TYPE.read, data, length)
    End Sub
    Public Sub ConfigWroteToDeviceNotifyB(ByRef data As Byte(), ByVal length As Integer)
        Me.AddToLog(DEV_TYPE.B, False, RW_TYPE.write, data, length)
    End Sub
    Public Sub ConfigReadFromDeviceNotifyB(ByRef data As Byte(), ByVal length As Integer)
        Me.AddToLog(DEV_TYPE.B, False, RW_TYPE.read, data, length)
    End Sub

#End Region

#Region "UI"

    Private Sub bt_Clear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_Clear.Click
        ClearAllLog()
    End Sub

    ''' <summary>
    ''' Shared by the three mode buttons. Only the button that becomes checked stores its Tag,
    ''' because the button being unchecked raises the same event. Each Tag must convert to Integer.
    ''' </summary>
    Private Sub rbMode1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbMode2.CheckedChanged, rbMode3.CheckedChanged, rbMode1.CheckedChanged
        Dim btn As RadioButton = CType(sender, RadioButton)
        If btn.Checked Then
            My.Settings.CHK_MODE = CType(btn.Tag, Integer)
        End If
    End Sub

    Private Sub combo_SleepTime_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles combo_SleepTime.TextChanged
        ' Val reads empty or non-numeric text, met while the field is being edited, as its leading
        ' number or 0. Assigning Text raises TextChanged again, and the value 65535 then passes.
        Dim num As Double = Val(combo_SleepTime.Text)
        If num > 65535 Then
            MsgBox("Sleep time must less than 65535.")
            combo_SleepTime.Text = 65535
        End If
    End Sub
#End Region

#Region "FCC/Binding/ExBinding"

    ''' <summary>
    ''' Sends the chosen channel and power to device A only. Both fields must be non-empty and must
    ''' hold integer text for the conversions to succeed.
    ''' </summary>
    Private Sub btFCC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btFCC.Click
        If comboChn.Text.Length = 0 Then
            MsgBox("Please Select a Channel!")
            Return
        End If
        If comboPower.Text.Length = 0 Then
            MsgBox("Please Select a Power level!")
            Return
        End If
        m_UartA.SetFccMode(CType(comboChn.Text, Integer), CType(comboPower.Text, Integer))
    End Sub

    Private Sub bt_Binding_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_Binding.Click
        Dim flag As Boolean = True

        ' The flow test opens ports on the same names from combo_PortA and combo_PortB, so they
        ' are closed first to let m_UartA and m_UartB open them.
        If sp_A.IsOpen Then
            sp_A.Close()
        End If
        If sp_B.IsOpen Then
            sp_B.Close()
        End If

        tb_Info.Text = "Open Device A..."
        If combo_PortA.Text.Length = 0 Then
            MsgBox("Please Select Device A Port!")
            Return
        Else
            ' Here " OK" only means a port name was chosen; the port itself is opened below.
            tb_Info.Text &= " OK" & vbCrLf
        End If
        If combo_UartRate.Text.Length = 0 Then
            MsgBox("Please Select Config Uart Rate!")
            Return
        End If
        If Not m_UartA.Open(combo_PortA.Text, CType(combo_UartRate.Text, Integer)) Then
            MsgBox("Open Device A Port Error!")
            Return
        End If

        tb_Info.Text &= "Open Device B..."
        If combo_PortB.Text.Length = 0 Then
            MsgBox("Please Select Device B Port!")
            Return
        Else
            tb_Info.Text &= " OK" & vbCrLf
        End If

        If Not m_UartB.Open(combo_PortB.Text, CType(combo_UartRate.Text, Integer)) Then
            MsgBox("Open Device B Port Error!")
            Return
        End If

        Dim localA As String
        Dim localB As String
        Dim tmp As String

        tb_Info.Text &= "Read Device A: Local Address = "
        localA = m_UartA.GetLocalAddress()
        tb_Info.Text &= localA & vbCrLf

        tb_Info.Text &= "Read Device B: Local Address = "
        localB = m_UartB.GetLocalAddress()
        tb_Info.Text &= localB & vbCrLf

        ' Pairing needs both addresses to be exactly 11 characters. Any other length, an empty
        ' reply included, goes straight to the failure path.
        If localA.Length = 11 AndAlso localB.Length = 11 Then
            tb_Info.Text &= "Write Device A: TX Address = " & localB & vbCrLf
            ' A False from SetTXAddr skips the verify step. A read-back that differs, compared
            ' case-insensitively, jumps to EndBinding after "Verify ..." has been written without
            ' " OK".
            If m_UartA.SetTXAddr(localB, True) Then

                tb_Info.Text &= "Verify Device A: TX Address..."
                tmp = m_UartA.GetTXAddr()
                If tmp.ToUpper() <> localB.ToUpper Then
                    GoTo EndBinding
                End If

                tb_Info.Text &= " OK" & vbCrLf
                tb_Info.Text &= "Write Device B: TX Address = " & localA & vbCrLf
                If m_UartB.SetTXAddr(localA, True) Then

                    tb_Info.Text &= "Verify Device B: TX Address..."
                    tmp = m_UartB.GetTXAddr()
                    If tmp.ToUpper <> localA.ToUpper Then
                        GoTo EndBinding
                    End If

                    tb_Info.Text &= " OK" & vbCrLf
                    ' On success both devices leave config mode and the method returns before the
                    ' failure block below.
                    tb_Info.ForeColor = Color.Green
                    tb_Info.Text &= "Device A exit Config Mode." & vbCrLf
                    m_UartA.SetDeviceExitFromConfigMode()
                    tb_Info.Text &= "Device B exit Config Mode." & vbCrLf
                    m_UartB.SetDeviceExitFromConfigMode()
                    tb_Info.Text &= "Binding Success." & vbCrLf
                    Return
                End If
            End If
        End If
' Reached on every failure after both ports opened. Both devices are still told to leave config
' mode, then the info box turns red.
EndBinding:

        m_UartA.SetDeviceExitFromConfigMode()
        m_UartB.SetDeviceExitFromConfigMode()

        tb_Info.Text &= "Binding Fail." & vbCrLf
        tb_Info.ForeColor = Color.Red
    End Sub

#End Region

    Private Sub btCheck_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btCheck.Click
        ' Turns a saved log file into raw bytes. The hex byte tokens of every line, reads and
        ' writes from both devices alike, go in file order into one output file.
        Dim opfile As OpenFileDialog = New OpenFileDialog()
        Dim opresult As DialogResult = opfile.ShowDialog()
        Dim hexReader As IO.StreamReader
        Dim binStream As IO.FileStream
        Dim allContent As String
        Dim tokens As String()
        Dim value As Byte
        If opresult <> Windows.Forms.DialogResult.OK Then
            Return
        End If

        ' Encoding.Default reads the file with the system's ANSI code page.
        hexReader = New IO.StreamReader(opfile.FileName, System.Text.Encoding.Default)
        ' The output is the input path with "_bin" appended, and an existing file of that name is
        ' overwritten. If it cannot be made, the input is closed and the reason shown.
        Try
            binStream = New IO.FileStream(opfile.FileName & "_bin", IO.FileMode.Create, IO.FileAccess.ReadWrite, IO.FileShare.Read)
        Catch ex As Exception
            hexReader.Close()
            MsgBox(ex.Message)
            Return
        End Try

        allContent = hexReader.ReadToEnd()
        ' Splitting only on spaces works on log text because each hex byte, a line's last one
        ' included, is followed by a space. Each line break therefore stays attached to the
        ' timestamp that follows it rather than to a byte.
        tokens = Split(allContent, " ")

        value = 0
        ' Each space-separated token of two hex digits, as the log writes them, is parsed as a byte,
        ' so "4F" gives 79. Other tokens, such as timestamps or the device labels A and B, are
        ' silently dropped.
        For i As Integer = 0 To tokens.Length - 1 Step 1
            Try
                If tokens(i).Length = 2 Then
                    ' A two-character token that is not hex, such as "0G", fails the conversion
                    ' and is skipped by the empty Catch, and the bytes already written stay in
                    ' place.
                    value = CType("&h" & tokens(i), Byte)
                    binStream.WriteByte(value)
                End If
            Catch ex As Exception
            End Try
        Next

        hexReader.Close()
        binStream.Close()

        MsgBox("Complete!")
    End Sub

    ''' <summary>
    ''' Exceptions from closing the flow-test ports are ignored so that the device wrappers below
    ''' are still closed.
    ''' </summary>
    Private Sub btCloseAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btCloseAll.Click
        Try
            sp_A.Close()
        Catch ex As Exception
        End Try
        Try
            sp_B.Close()
        Catch ex As Exception
        End Try

        m_UartA.Close()
        m_UartB.Close()
    End Sub

#Region "FLOW TEST"

    ''' <summary>
    ''' These four setters show the byte counters. The _A pair fills the to-B and from-B boxes
    ''' because port A's sends go to B and its reads come from B, and the _B pair mirrors that. From
    ''' a worker thread they block on Invoke until the box is updated.
    ''' </summary>
    Private Sub UpdateSendBytes_A(ByVal bytes As Integer)
        If tbBytesToB.InvokeRequired Then
            Dim d As New dlUpdateSendBytes_A(AddressOf UpdateSendBytes_A)
            Me.Invoke(d, New Object() {bytes})
        Else
            tbBytesToB.Text = bytes
        End If
    End Sub
    Private Sub UpdateRecvBytes_A(ByVal bytes As Integer)
        If tbBytesFromB.InvokeRequired Then
            Dim d As New dlUpdateRecvBytes_A(AddressOf UpdateRecvBytes_A)
            Me.Invoke(d, New Object() {bytes})
        Else
            tbBytesFromB.Text = bytes
        End If
    End Sub
    Private Sub UpdateSendBytes_B(ByVal bytes As Integer)
        If tbBytesToA.InvokeRequired Then
            Dim d As New dlUpdateSendBytes_B(AddressOf UpdateSendBytes_B)
            Me.Invoke(d, New Object() {bytes})
        Else
            tbBytesToA.Text = bytes
        End If
    End Sub
    Private Sub UpdateRecvBytes_B(ByVal bytes As Integer)
        If tbBytesFromA.InvokeRequired Then
            Dim d As New dlUpdateRecvBytes_B(AddressOf UpdateRecvBytes_B)
            Me.Invoke(d, New Object() {bytes})
        Else
            tbBytesFromA.Text = bytes
        End If
    End Sub

    ''' <summary>
    ''' Runs on the serial port's event thread, not the UI thread. The read is clamped so that the
    ''' receive count never passes FLOW_MAX_BUFFER_LEN. With 10 bytes of room and 30 waiting, only
    ''' 10 are read and the other 20 stay queued in the port; with no room left, nothing is read.
    ''' </summary>
    Private Sub sp_A_DataReceived(ByVal sender As System.Object, ByVal e As SerialDataReceivedEventArgs) Handles sp_A.DataReceived
        Dim cnt As Integer = sp_A.BytesToRead
        Dim total As Integer = m_FlowRecvLength_A + cnt

        If total > FLOW_MAX_BUFFER_LEN Then
            cnt = FLOW_MAX_BUFFER_LEN - m_FlowRecvLength_A
        End If

        If cnt > 0 Then
            sp_A.Read(m_FlowRecvBufferA, m_FlowRecvLength_A, cnt)
            m_FlowRecvLength_A += cnt
            UpdateRecvBytes_A(m_FlowRecvLength_A)
        End If
    End Sub
    ''' <summary>
    ''' Same clamped read for port B into m_FlowRecvBufferB, the buffer that
    ''' VerifyFlowTransferData_A compares with what A sent.
    ''' </summary>
    Private Sub sp_B_DataReceived(ByVal sender As System.Object, ByVal e As SerialDataReceivedEventArgs) Handles sp_B.DataReceived
        Dim cnt As Integer = sp_B.BytesToRead
        Dim total As Integer = m_FlowRecvLength_B + cnt

        If total > FLOW_MAX_BUFFER_LEN Then
            cnt = FLOW_MAX_BUFFER_LEN - m_FlowRecvLength_B
        End If

        If cnt > 0 Then
            sp_B.Read(m_FlowRecvBufferB, m_FlowRecvLength_B, cnt)
            m_FlowRecvLength_B += cnt
            UpdateRecvBytes_B(m_FlowRecvLength_B)
        End If
    End Sub

    ''' <summary>
    ''' The Start branch checks the inputs, fills both send buffers and clears the receive side. It
    ''' then opens the raw ports and starts the sender thread or threads for the selected direction.
    ''' </summary>
    Private Sub btFlowStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btFlowStart.Click
        If Not m_FlowStart Then
            ' The device wrappers are closed first because they open the same port names the flow
            ' test uses.
            m_UartA.Close()
            m_UartB.Close()

            If combo_PortA.Text.Length = 0 Then
                MsgBox("Please Select Device A port!")
                Return
            End If
            If combo_PortB.Text.Length = 0 Then
                MsgBox("Please Select Device B port!")
                Return
            End If
            If combo_UartRate.Text.Length = 0 Then
                MsgBox("Please Select Uart Rate!")
                Return
            End If

            ' The total must lie from 1 to FLOW_MAX_BUFFER_LEN, the same cap the receive handlers
            ' enforce.
            m_TotalSendLength = Convert.ToInt32(num_TotalDataLength.Value)
            If m_TotalSendLength > FLOW_MAX_BUFFER_LEN Then
                MsgBox("Total Data Length cannot exceed: " & FLOW_MAX_BUFFER_LEN)
                Return
            End If
            If m_TotalSendLength = 0 Then
                MsgBox("Total Data Length cannot be 0")
                Return
            End If

            lblVerifyA.Text = "Wait"
            lblVerifyA.BackColor = Color.White
            lblVerifyB.Text = "Wait"
            lblVerifyB.BackColor = Color.White

            ' Both directions send the same counting pattern, the low byte of the index. For a
            ' total of 300 that is 00 to FF, then 00 to 2B.
            For i As Integer = 0 To m_TotalSendLength - 1 Step 1
                m_FlowSendBufferA(i) = CByte(i And &HFF)
            Next
            For i As Integer = 0 To m_TotalSendLength - 1 Step 1
                m_FlowSendBufferB(i) = CByte(i And &HFF)
            Next

            ' With the buffers cleared, every byte that never arrives reads as zero during
            ' verification.
            Array.Clear(m_FlowRecvBufferA, 0, m_FlowRecvBufferA.Length)
            Array.Clear(m_FlowRecvBufferB, 0, m_FlowRecvBufferB.Length)

            m_FlowRecvLength_A = 0
            m_FlowRecvLength_B = 0
            m_FlowSendLength_A = 0
            m_FlowSendLength_B = 0
            UpdateSendBytes_A(m_FlowSendLength_A)
            UpdateRecvBytes_A(m_FlowRecvLength_A)
            UpdateSendBytes_B(m_FlowSendLength_B)
            UpdateRecvBytes_B(m_FlowRecvLength_B)

            ' Up to five attempts. Each attempt closes whatever an earlier try left open and
            ' reopens both ports. A failure is swallowed and retried at once; if all five fail,
            ' the IsOpen check below skips the start without a message.
            For times As Integer = 0 To 4 Step 1
                Try
                    If sp_A.IsOpen Then
                        sp_A.Close()
                    End If
                    If sp_B.IsOpen Then
                        sp_B.Close()
                    End If
                    sp_A.PortName = combo_PortA.Text
                    sp_A.BaudRate = CType(combo_UartRate.Text, Integer)
                    sp_B.PortName = combo_PortB.Text
                    sp_B.BaudRate = CType(combo_UartRate.Text, Integer)

                    sp_A.Open()
                    sp_B.Open()
                    Exit For
                Catch ex As Exception
                End Try
            Next

            If sp_A.IsOpen AndAlso sp_B.IsOpen Then
                Try
                    sp_A.DiscardInBuffer()
                    sp_A.DiscardOutBuffer()
                    sp_B.DiscardInBuffer()
                    sp_B.DiscardOutBuffer()

                    CRFUartDevice.SetPortDtr(sp_A, True)
                    CRFUartDevice.SetPortDtr(sp_B, True)

                    CRFUartDevice.DelayMillSecond(10)

                    ' Both flags start True, so in a one-way run the flag of the thread that never
                    ' runs stays True. StopCheck can then arm Timer1 when the single sender
                    ' finishes. Each thread sets its own flag False on entry.
                    m_FlowThreadA_Stopped = True
                    m_FlowThreadB_Stopped = True

                    ' Setting the events lets the senders' WaitOne calls return at once until Stop
                    ' resets them.
                    m_FlowStartEvent_AtoB.Set()
                    m_FlowStartEvent_BtoA.Set()

                    If rbFlowAtoB.Checked Then
                        m_FlowThreadA = New Thread(New ParameterizedThreadStart(AddressOf FlowTestProc_AToB))
                        m_FlowThreadA.Start(Me)
                    ElseIf rbFlowBtoA.Checked Then
                        ' In this mode the B-to-A sender is held in m_FlowThreadA.
                        m_FlowThreadA = New Thread(New ParameterizedThreadStart(AddressOf FlowTestProc_BToA))
                        m_FlowThreadA.Start(Me)
                    ElseIf rbFlowAandB.Checked Then
                        m_FlowThreadA = New Thread(New ParameterizedThreadStart(AddressOf FlowTestProc_AToB))
                        m_FlowThreadB = New Thread(New ParameterizedThreadStart(AddressOf FlowTestProc_BToA))
                        m_FlowThreadA.Start(Me)
                        m_FlowThreadB.Start(Me)
                    End If

                    ' From here the button acts as Stop until Timer1_Tick restores it.
                    m_FlowStart = True
                    btFlowStart.Text = "Stop"
                Catch exp As Exception
                    MsgBox(exp.Message)
                End Try
            End If
        Else
            ' Stop only resets the events. The threads notice within 100 ms, and m_FlowStart and
            ' the button return to "Start" only when Timer1 fires after both have exited, so a
            ' click meanwhile starts no second run.
            m_FlowStartEvent_AtoB.Reset()
            m_FlowStartEvent_BtoA.Reset()
        End If
    End Sub

    ''' <summary>
    ''' Fires once, a second after StopCheck arms it, so bytes that arrive within that second are
    ''' counted before the check. Disabling the timer first keeps it from repeating.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Timer1.Enabled = False
        ' Both directions are verified in every mode. A direction that sent nothing has a send
        ' count of 0, so its loop is empty and it reports OK.
        VerifyFlowTransferData_A()
        VerifyFlowTransferData_B()
        m_FlowStart = False
        btFlowStart.Text = "Start"
    End Sub

    ''' <summary>
    ''' Each sender calls this as its last step. On the UI thread it arms Timer1 only when both
    ''' flags are True. In a two-way run the first thread to finish therefore does nothing, and the
    ''' second starts the one-second wait.
    ''' </summary>
    Private Sub StopCheck()
        If btFlowStart.InvokeRequired Then
            Dim d As New dlStopCheck(AddressOf StopCheck)
            Me.Invoke(d)
        Else
            If m_FlowThreadA_Stopped AndAlso m_FlowThreadB_Stopped Then
                Timer1.Interval = 1000
                Timer1.Enabled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sends m_FlowSendBufferA out of port A in chunks of at most FLOW_PACKET_LENGTH until
    ''' m_TotalSendLength bytes have gone or Stop resets the event. For example, with a packet
    ''' length of 100 and a total of 250 it sends 100, 100 and 50, then computes 0 and exits.
    ''' </summary>
    Private Sub FlowTestProc_AToB(ByVal obj As Object)
        Dim snd_cnt As Integer = 0 '不能超过MAX_DATA_PACKET_LEN，因为底层接口存在超时溢出
        Dim sum As Integer = 0
        Dim buffer As Byte() = New Byte(FLOW_PACKET_LENGTH - 1) {}

        m_FlowSendLength_A = 0 '默认节点B已经开始接收
        m_FlowThreadA_Stopped = False
        While True
            ' While the event is set, the wait returns at once. After Stop resets it, the wait
            ' times out within 100 ms and the thread leaves the loop.
            If Not m_FlowStartEvent_AtoB.WaitOne(100) Then
                Exit While
            End If

            snd_cnt = FLOW_PACKET_LENGTH
            sum = snd_cnt + m_FlowSendLength_A
            If sum > m_TotalSendLength Then
                snd_cnt = m_TotalSendLength - m_FlowSendLength_A
            End If

            If snd_cnt <= 0 Then
                Exit While
            End If

            ' A chunk goes out only while CtsHolding is False. While it is True the thread just
            ' sleeps 100 ms and checks again, for as long as the event stays set.
            If Not sp_A.CtsHolding Then
                '模拟从Relay状态开始发送数据
                Array.Copy(m_FlowSendBufferA, m_FlowSendLength_A, buffer, 0, snd_cnt)
                Try
                    ' If the write throws, the count does not advance and the same chunk is tried
                    ' again on the next pass.
                    sp_A.Write(buffer, 0, snd_cnt)
                    m_FlowSendLength_A += snd_cnt
                    UpdateSendBytes_A(m_FlowSendLength_A)
                Catch exp As Exception
                End Try
                ' After a chunk the thread waits for a span that CRFUartDevice.GetTimeout derives
                ' from the baud rate and chunk size, then waits 100 ms more below.
                Thread.Sleep(CRFUartDevice.GetTimeout(sp_A.BaudRate, snd_cnt))
            End If
            Thread.Sleep(100)
        End While
        ' Set before StopCheck, which reads this flag on the UI thread.
        m_FlowThreadA_Stopped = True
        StopCheck()
    End Sub
    ''' <summary>
    ''' Mirrors FlowTestProc_AToB, using port B, m_FlowSendBufferB, m_FlowSendLength_B,
    ''' m_FlowStartEvent_BtoA and m_FlowThreadB_Stopped. It follows the same chunking, CTS check and
    ''' stop rules.
    ''' </summary>
    Private Sub FlowTestProc_BToA(ByVal obj As Object)
        Dim snd_cnt As Integer = 0 '不能超过MAX_DATA_PACKET_LEN，因为底层接口存在超时溢出
        Dim sum As Integer = 0
        Dim buffer As Byte() = New Byte(FLOW_PACKET_LENGTH - 1) {}

        m_FlowSendLength_B = 0 '默认节点A已经开始接收
        m_FlowThreadB_Stopped = False
        While True
            If Not m_FlowStartEvent_BtoA.WaitOne(100) Then
                Exit While
            End If
            snd_cnt = FLOW_PACKET_LENGTH
            sum = snd_cnt + m_FlowSendLength_B
            If sum > m_TotalSendLength Then
                snd_cnt = m_TotalSendLength - m_FlowSendLength_B
            End If

            If snd_cnt <= 0 Then
                Exit While
            End If

            If Not sp_B.CtsHolding Then
                '模拟从Relay状态开始发送数据
                Array.Copy(m_FlowSendBufferB, m_FlowSendLength_B, buffer, 0, snd_cnt)
                Try
                    sp_B.Write(buffer, 0, snd_cnt)
                    m_FlowSendLength_B += snd_cnt
                    UpdateSendBytes_B(m_FlowSendLength_B)
                Catch exp As Exception
                End Try
                Thread.Sleep(CRFUartDevice.GetTimeout(sp_B.BaudRate, snd_cnt))
            End If
            Thread.Sleep(100)
        End While
        m_FlowThreadB_Stopped = True
        StopCheck()
    End Sub

    ''' <summary>
    ''' Works like the mode buttons: only the newly checked direction button saves its Tag, which
    ''' must convert to Integer.
    ''' </summary>
    Private Sub rbFlowAtoB_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbFlowBtoA.CheckedChanged, rbFlowAandB.CheckedChanged, rbFlowAtoB.CheckedChanged
        Dim rb As RadioButton = CType(sender, RadioButton)
        If rb.Checked Then
            My.Settings.FLOW_TEST_MODE = CType(rb.Tag, Integer)
        End If
    End Sub
    ''' <summary>
    ''' Checks the A-to-B direction: the first m_FlowSendLength_A bytes A sent must equal the same
    ''' positions in B's receive buffer, and the loop stops at the first difference. Extra received
    ''' bytes are never examined. A byte that never arrived reads as 0, so if only 00 and 01
    ''' arrived, the check fails at index 2. Called from another thread, it runs through Invoke and
    ''' returns that result.
    ''' </summary>
    Private Function VerifyFlowTransferData_A() As Boolean
        If lblVerifyA.InvokeRequired Then
            Dim d As New dlVerifyFlowTransferData_A(AddressOf VerifyFlowTransferData_A)
            Return CType(Me.Invoke(d), Boolean)
        End If

        Dim verify_ok As Boolean = True
        For i As Integer = 0 To m_FlowSendLength_A - 1 Step 1
            If m_FlowSendBufferA(i) <> m_FlowRecvBufferB(i) Then
                verify_ok = False
                Exit For
            End If
        Next
        If verify_ok Then
            lblVerifyA.Text = "OK"
            lblVerifyA.BackColor = Color.Green
        Else
            lblVerifyA.Text = "ERROR"
            lblVerifyA.BackColor = Color.Red
        End If
        Return verify_ok
    End Function
    ''' <summary>
    ''' Runs the same check for B to A: B's sent bytes against A's receive buffer, with the result
    ''' shown on lblVerifyB.
    ''' </summary>
    Private Function VerifyFlowTransferData_B() As Boolean
        If lblVerifyB.InvokeRequired Then
            Dim d As New dlVerifyFlowTransferData_B(AddressOf VerifyFlowTransferData_B)
            Return CType(Me.Invoke(d), Boolean)
        End If

        Dim verify_ok As Boolean = True
        For i As Integer = 0 To m_FlowSendLength_B - 1 Step 1
            If m_FlowSendBufferB(i) <> m_FlowRecvBufferA(i) Then
                verify_ok = False
                Exit For
            End If
        Next
        If verify_ok Then
            lblVerifyB.Text = "OK"
            lblVerifyB.BackColor = Color.Green
        Else
            lblVerifyB.Text = "ERROR"
            lblVerifyB.BackColor = Color.Red
        End If
        Return verify_ok
    End Function

#End Region

    ''' <summary>
    ''' Writes each buffer, up to its current count, to one of four files in the application's start
    ''' folder, replacing any earlier files. A_recv.dat holds what port A received and B_recv.dat
    ''' what port B received.
    ''' </summary>
    Private Sub btExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btExport.Click
        Dim appPath As String = Application.StartupPath
        Dim ArecvStream As IO.FileStream
        Dim BrecvStream As IO.FileStream
        Dim AsendStream As IO.FileStream
        Dim BsendStream As IO.FileStream

        Dim AsendFileName As String = appPath & "\A_send.dat"
        Dim ArecvFileName As String = appPath & "\A_recv.dat"
        Dim BsendFileName As String = appPath & "\B_send.dat"
        Dim BrecvFileName As String = appPath & "\B_recv.dat"

        ' All four files are created before any is written, and a count of zero still leaves an
        ' empty file.
        AsendStream = New IO.FileStream(AsendFileName, IO.FileMode.Create, IO.FileAccess.ReadWrite, IO.FileShare.Read)
        ArecvStream = New IO.FileStream(ArecvFileName, IO.FileMode.Create, IO.FileAccess.ReadWrite, IO.FileShare.Read)
        BsendStream = New IO.FileStream(BsendFileName, IO.FileMode.Create, IO.FileAccess.ReadWrite, IO.FileShare.Read)
        BrecvStream = New IO.FileStream(BrecvFileName, IO.FileMode.Create, IO.FileAccess.ReadWrite, IO.FileShare.Read)

        AsendStream.Write(m_FlowSendBufferA, 0, m_FlowSendLength_A)
        ArecvStream.Write(m_FlowRecvBufferA, 0, m_FlowRecvLength_A)
        BsendStream.Write(m_FlowSendBufferB, 0, m_FlowSendLength_B)
        BrecvStream.Write(m_FlowRecvBufferB, 0, m_FlowRecvLength_B)

        AsendStream.Close()
        ArecvStream.Close()
        BsendStream.Close()
        BrecvStream.Close()

        MsgBox("Export OK!")
    End Sub

End Class
