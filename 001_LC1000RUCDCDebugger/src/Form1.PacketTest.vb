Imports System.IO.Ports
Imports System.Threading
Imports System.Runtime
Partial Public Class Form1
    Inherits System.Windows.Forms.Form


    Public Enum DEV_TYPE
        A
        B
    End Enum

    Public Enum RW_TYPE
        write
        read
    End Enum

    Delegate Sub dlAddToLog(ByVal dev As DEV_TYPE, ByVal isdata As Boolean, ByVal inorout As RW_TYPE, ByRef data As Byte(), ByVal length As Integer)


    Delegate Sub dlUpdateSendBytes_A(ByVal bytes As Integer)
    Delegate Sub dlUpdateRecvBytes_A(ByVal bytes As Integer)
    Delegate Sub dlUpdateSendBytes_B(ByVal bytes As Integer)
    Delegate Sub dlUpdateRecvBytes_B(ByVal bytes As Integer)
    Delegate Sub dlStopCheck()
    Delegate Function dlVerifyFlowTransferData_A() As Boolean
    Delegate Function dlVerifyFlowTransferData_B() As Boolean

    Delegate Sub dlUpdateTestInfo(ByVal tPkts As Integer, ByVal ePkts As Integer, ByVal tBytes As Integer, ByVal eBytes As Integer)

    ''' <summary>
    ''' Start and Stop share this one button, and m_TestStarted picks the branch. Start checks that
    ''' no worker is alive, checks the selections, opens both ports, prepares the buffers, sets the
    ''' run events and then launches the workers for the chosen mode. Stop only resets the events
    ''' and lets each worker leave its loop by itself.
    ''' </summary>
    Private Sub btStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btStart.Click

        If Not m_TestStarted Then

            ' A start is refused while an earlier worker is still alive, before anything it uses is
            ' touched. Workers from a previous run can still be draining their last packet.
            If Not m_ThreadA Is Nothing AndAlso m_ThreadA.IsAlive Then
                MsgBox("Thread A is running, please wait a moment!")
                Return
            End If
            If Not m_ThreadB Is Nothing AndAlso m_ThreadB.IsAlive Then
                MsgBox("Thread B is running, please wait a moment!")
                Return
            End If

            ' sp_A and sp_B are closed before m_UartA and m_UartB open the selected ports at the
            ' chosen rate.
            If sp_A.IsOpen Then sp_A.Close()
            If sp_B.IsOpen Then sp_B.Close()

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

            m_UartA.SetPortInfo(combo_PortA.Text, CInt(combo_UartRate.Text))
            m_UartB.SetPortInfo(combo_PortB.Text, CInt(combo_UartRate.Text))

            If Not m_UartA.Open(combo_PortA.Text, CInt(combo_UartRate.Text)) Then
                MsgBox("Open Device A Port Error!")
                Return
            End If

            If Not m_UartB.Open(combo_PortB.Text, CInt(combo_UartRate.Text)) Then
                MsgBox("Open Device B Port Error!")
                Return
            End If


            ' The four buffers are shared with the workers and are reallocated only when the
            ' packet length changes. This is safe here because no worker can still be alive at
            ' this point. A length of N gives arrays indexed 0 to N-1.
            If m_BufferLength <> num_PacketLength.Value Then
                m_BufferLength = num_PacketLength.Value
                ReDim m_SendBufferA(m_BufferLength - 1)
                ReDim m_RecvBufferA(m_BufferLength - 1)
                ReDim m_SendBufferB(m_BufferLength - 1)
                ReDim m_RecvBufferB(m_BufferLength - 1)

            End If

            ' The pattern repeats every 256 bytes. For a 300-byte packet the bytes run 0 to 255,
            ' then 0 to 43. Both directions send the same contents.
            For i As Integer = 0 To m_BufferLength - 1
                m_SendBufferA(i) = CByte(i And &HFF)
                m_SendBufferB(i) = CByte(i And &HFF)
            Next


            ClearTestInfo()

            ClearAllLog()

            ' All four events are set so that each worker's WaitOne returns at once and the loop
            ' keeps going until Stop resets them.
            m_TestStartEvent_AtoB.Set()
            m_TestStartEvent_BtoA.Set()
            m_TestStartEvent_LoopbackA.Set()
            m_TestStartEvent_LoopbackB.Set()


            ' Mode 1 runs A-to-B on m_ThreadA, and mode 2 runs B-to-A on the same thread variable.
            ' Only mode 3 uses m_ThreadB as well, so that both directions run at the same time.
            ' Each worker gets the form as its argument.
            If rbMode1.Checked Then
                m_ThreadA = New Thread(AddressOf TestProc_AToB)
                m_ThreadA.Start(Me)
            ElseIf rbMode2.Checked Then
                m_ThreadA = New Thread(AddressOf TestProc_BToA)
                m_ThreadA.Start(Me)
            ElseIf rbMode3.Checked Then
                m_ThreadA = New Thread(AddressOf TestProc_AToB)
                m_ThreadB = New Thread(AddressOf TestProc_BToA)
                m_ThreadA.Start(Me)
                m_ThreadB.Start(Me)
            End If
            m_TestStarted = True
        Else

            ' No thread is joined and no port is closed here. Workers notice the reset within
            ' their next 100 ms wait. The alive checks at the next Start cover a worker that is
            ' still finishing.
            m_TestStartEvent_AtoB.Reset()
            m_TestStartEvent_BtoA.Reset()
            m_TestStartEvent_LoopbackA.Reset()
            m_TestStartEvent_LoopbackB.Reset()
            m_TestStarted = False

        End If

        If m_TestStarted Then
            btStart.Text = "Stop"
        Else
            btStart.Text = "Start"
        End If
    End Sub
    ''' <summary>
    ''' Blanks the counters and the rate labels of both the A and B panels so that a new run starts
    ''' with empty statistics.
    ''' </summary>
    Private Sub ClearTestInfo()
        tb_TotalPkts.Text = ""
        tb_ErrorPkts.Text = ""
        tb_TotalBytes.Text = ""
        tb_ErrorBytes.Text = ""
        lbl_RatePkts.Text = ""
        lbl_RateBytes.Text = ""

        tb_TotalPktsB.Text = ""
        tb_ErrorPktsB.Text = ""
        tb_TotalBytesB.Text = ""
        tb_ErrorBytesB.Text = ""
        lbl_RatePktsB.Text = ""
        lbl_RateBytesB.Text = ""

    End Sub


    ''' <summary>
    ''' When called from a worker, this re-enters itself through Invoke on the UI thread. The worker
    ''' blocks until the controls have been updated. Rates are Double percentages: 3 bad packets out
    ''' of 200 gives 1.50%. The shown callers always pass a tPkts and tBytes of at least one packet.
    ''' </summary>
    Private Sub UpdateTestInfoA(ByVal tPkts As Integer, ByVal ePkts As Integer, ByVal tBytes As Integer, ByVal eBytes As Integer)
        If tb_TotalPkts.InvokeRequired Then
            Dim d As New dlUpdateTestInfo(AddressOf UpdateTestInfoA)
            Me.Invoke(d, New Object() {tPkts, ePkts, tBytes, eBytes})
        Else
            Dim pktRate As Double = ePkts / tPkts * 100
            Dim byteRate As Double = eBytes / tBytes * 100
            tb_TotalPkts.Text = tPkts
            tb_ErrorPkts.Text = ePkts
            tb_TotalBytes.Text = tBytes
            tb_ErrorBytes.Text = eBytes
            lbl_RatePkts.Text = pktRate.ToString("F2") + "%"
            lbl_RateBytes.Text = byteRate.ToString("F2") + "%"
        End If

    End Sub
    Private Sub UpdateTestInfoB(ByVal tPkts As Integer, ByVal ePkts As Integer, ByVal tBytes As Integer, ByVal eBytes As Integer)
        ' The check on tb_TotalPkts also decides the marshalling for the B controls, because both
        ' panels sit on the same form.
        If tb_TotalPkts.InvokeRequired Then
            Dim d As New dlUpdateTestInfo(AddressOf UpdateTestInfoB)
            Me.Invoke(d, New Object() {tPkts, ePkts, tBytes, eBytes})
        Else
            Dim pktRate As Double = ePkts / tPkts * 100
            Dim byteRate As Double = eBytes / tBytes * 100
            tb_TotalPktsB.Text = tPkts
            tb_ErrorPktsB.Text = ePkts
            tb_TotalBytesB.Text = tBytes
            tb_ErrorBytesB.Text = eBytes
            lbl_RatePktsB.Text = pktRate.ToString("F2") + "%"
            lbl_RateBytesB.Text = byteRate.ToString("F2") + "%"
        End If

    End Sub

    ''' <summary>
    ''' Sends one packet from A per pass and compares what B receives against it. The counters are
    ''' local, so each run starts from zero and only reports to the A panel.
    ''' </summary>
    Private Sub TestProc_AToB(ByVal obj As Object)
        Dim frm As Form1 = DirectCast(obj, Form1)
        Dim errPktCount As Integer = 0
        Dim totalPktCount As Integer = 0
        Dim errBytesCount As Integer = 0
        Dim totalBytesCount As Integer = 0
        ' Waits up to 100 milliseconds on the event. While it is set, WaitOne
        ' returns True at once. After Stop resets it, the next wait times out and the loop ends,
        ' so the thread finishes up to 100 ms after its current packet.
        While m_TestStartEvent_AtoB.WaitOne(100)
            ' B's input is cleared before sending, so leftover bytes from an earlier pass cannot
            ' shift the comparison.
            frm.m_UartB.ClearInBuffer()
            frm.m_UartA.WriteDataToDevice(m_SendBufferA, m_SendBufferA.Length)
            ' The wait is the transfer time reported by GetTimeout for this length plus 20 ms.
            ' Only then is B read.
            CRFUartDevice.DelayMillSecond(frm.m_UartA.GetTimeout(m_SendBufferA.Length))
            CRFUartDevice.DelayMillSecond(20)
            ' The receive buffer is zeroed first. A byte that never arrives therefore reads as 0
            ' and shows up as a mismatch only where the pattern is non-zero.
            Array.Clear(m_RecvBufferB, 0, m_RecvBufferB.Length)
            frm.m_UartB.ReceiveDataFromDevice(m_RecvBufferB, m_RecvBufferB.Length)
            totalPktCount += 1
            totalBytesCount += m_SendBufferA.Length
            Dim Result As Boolean = True
            ' Every differing position adds one error byte, and any difference marks the whole
            ' packet bad. For example, a 256-byte packet with 2 wrong bytes adds 256 total bytes,
            ' 2 error bytes and 1 error packet.
            For i As Integer = 0 To m_SendBufferA.Length - 1
                If m_SendBufferA(i) <> m_RecvBufferB(i) Then
                    Result = False
                    errBytesCount += 1
                End If
            Next
            If Result = False Then
                errPktCount += 1
            End If
            UpdateTestInfoA(totalPktCount, errPktCount, totalBytesCount, errBytesCount)
        End While
    End Sub
    ''' <summary>
    ''' This mirrors TestProc_AToB with the roles swapped. B sends m_SendBufferB, A receives into
    ''' m_RecvBufferA, and the results go to the B panel through UpdateTestInfoB.
    ''' </summary>
    Private Sub TestProc_BToA(ByVal obj As Object)
        Dim frm As Form1 = DirectCast(obj, Form1)
        Dim errPktCount As Integer = 0
        Dim totalPktCount As Integer = 0
        Dim errBytesCount As Integer = 0
        Dim totalBytesCount As Integer = 0
        While m_TestStartEvent_BtoA.WaitOne(100)
            ' A's input is cleared before B sends, for the same reason as in the A-to-B direction.
            frm.m_UartA.ClearInBuffer()
            frm.m_UartB.WriteDataToDevice(m_SendBufferB, m_SendBufferB.Length)
            CRFUartDevice.DelayMillSecond(frm.m_UartB.GetTimeout(m_SendBufferB.Length))
            CRFUartDevice.DelayMillSecond(20)
            Array.Clear(m_RecvBufferA, 0, m_RecvBufferA.Length)
            frm.m_UartA.ReceiveDataFromDevice(m_RecvBufferA, m_RecvBufferA.Length)
            totalPktCount += 1
            totalBytesCount += m_SendBufferB.Length
            Dim Result As Boolean = True
            ' The comparison and counting follow the same rules as the A-to-B loop, applied to B's
            ' sent pattern and A's received bytes.
            For i As Integer = 0 To m_SendBufferB.Length - 1
                If m_SendBufferB(i) <> m_RecvBufferA(i) Then
                    Result = False
                    errBytesCount += 1
                End If
            Next
            If Result = False Then
                errPktCount += 1
            End If
            UpdateTestInfoB(totalPktCount, errPktCount, totalBytesCount, errBytesCount)
        End While
    End Sub

End Class
