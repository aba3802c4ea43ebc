' Stand-in for the two radio modules (device A and device B) that the CDC Debugger drives; it
' is not the modules' firmware. Written from CRFUartDevice alone: each module answers the 13-byte
' configuration packets, keeps the values of each GET/SET pair and passes every other byte over
' the "radio" to the other module's port. Run by stubs/start-devices with libmodemlines.so.
' Arguments: the stand-in's ends of the two pseudo-terminal pairs, device A first.

Module Devices

    Private Const PKT_LEN As Integer = 13
    Private Const IDN As String = "STANDIN"

    Class RadioModule
        Public Name As String
        Public Port As SerialPort
        Public Pending As New List(Of Byte)
        Public PendingSince As Integer
        ' Parameter bytes kept per GET code, in the layout the matching Get... of CRFUartDevice reads.
        Public Values As New Dictionary(Of Integer, Byte())
        Public Other As RadioModule
    End Class

    Sub Main(ByVal args As String())
        Dim a As RadioModule = Create("A", args(0), New Byte() {&HFC, &H6E, &H1, &H0})
        Dim b As RadioModule = Create("B", args(1), New Byte() {&HFE, &HC4, &H1, &H0})
        a.Other = b
        b.Other = a
        Console.WriteLine("Stand-in devices ready: A on " & args(0) & ", B on " & args(1))
        Do
            Poll(a)
            Poll(b)
            Threading.Thread.Sleep(1)
        Loop
    End Sub

    Private Function Create(ByVal name As String, ByVal portName As String, ByVal localAddr As Byte()) As RadioModule
        Dim m As New RadioModule
        m.Name = name
        m.Port = New SerialPort(portName, 57600)
        m.Port.Open()
        m.Values(&HCE) = Text.Encoding.ASCII.GetBytes(IDN)
        m.Values(&HCF) = New Byte() {1, 0}
        m.Values(&HD0) = localAddr
        m.Values(&HD1) = New Byte() {0, 0, 0, 0}
        m.Values(&HD2) = BitConverter.GetBytes(CUShort(1500000 \ 57600 - 1))
        m.Values(&HD3) = New Byte() {0, 0}
        m.Values(&HD4) = New Byte() {0}
        m.Values(&HD5) = New Byte() {0}
        m.Values(&HD6) = New Byte() {0}
        Return m
    End Function

    Private Function Sum(ByVal data As IList(Of Byte), ByVal count As Integer) As Integer
        Dim s As Integer = 0
        For i As Integer = 0 To count - 1
            s += data(i)
        Next
        Return s And &HFF
    End Function

    Private Function IsCommand(ByVal code As Byte) As Boolean
        Return code = &HEF OrElse code = &HCE OrElse code = &HCF OrElse (code >= &HD0 AndAlso code <= &HD6) OrElse (code >= &HF0 AndAlso code <= &HF6)
    End Function

    ' True while the pending bytes can still grow into a configuration packet.
    Private Function CouldBePacket(ByVal p As List(Of Byte)) As Boolean
        If p.Count > 1 AndAlso p(1) <> 0 AndAlso p(1) <> &HFF Then Return False
        If p.Count > 2 AndAlso Not IsCommand(p(2)) Then Return False
        If p.Count > 3 AndAlso p(3) > 7 Then Return False
        If p.Count > 11 AndAlso p(11) <> 13 Then Return False
        If p.Count >= PKT_LEN Then Return p(12) = 10 AndAlso Sum(p, PKT_LEN) = &HFF
        Return True
    End Function

    Private Sub Poll(ByVal m As RadioModule)
        Dim n As Integer = m.Port.BytesToRead
        If n > 0 Then
            Dim buf(n - 1) As Byte
            n = m.Port.Read(buf, 0, n)
            If m.Pending.Count = 0 Then m.PendingSince = Environment.TickCount
            m.Pending.AddRange(buf.Take(n))
        End If
        If m.Pending.Count = 0 Then Return
        If CouldBePacket(m.Pending) Then
            If m.Pending.Count >= PKT_LEN Then
                Answer(m, m.Pending.GetRange(0, PKT_LEN).ToArray())
                m.Pending.RemoveRange(0, PKT_LEN)
                m.PendingSince = Environment.TickCount
                Return
            End If
            ' A packet's first bytes wait a moment for the rest.
            If Environment.TickCount - m.PendingSince < 10 Then Return
        End If
        ' Not a configuration packet: sent over the radio to the other module.
        m.Other.Port.Write(m.Pending.ToArray(), 0, m.Pending.Count)
        m.Pending.Clear()
    End Sub

    Private Sub Answer(ByVal m As RadioModule, ByVal pkt As Byte())
        Dim cmd As Integer = pkt(2)
        Dim len As Integer = pkt(3)
        If cmd = &HEF Then
            Console.WriteLine(m.Name & ": carrier output, channel " & pkt(4) & ", power " & pkt(5))
            Return
        End If
        Dim reply As Byte() = CType(pkt.Clone(), Byte())
        If cmd >= &HF0 Then
            m.Values(cmd - &H20) = pkt.Skip(4).Take(len).ToArray()
        Else
            Array.Clear(reply, 4, 7)
            Array.Copy(m.Values(cmd), 0, reply, 4, m.Values(cmd).Length)
        End If
        reply(0) = 0
        reply(0) = CByte(&HFF - Sum(reply, PKT_LEN))
        m.Port.Write(reply, 0, PKT_LEN)
        Console.WriteLine(m.Name & ": " & BitConverter.ToString(pkt) & " -> " & BitConverter.ToString(reply))
    End Sub

End Module
