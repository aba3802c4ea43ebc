' A pseudo-terminal pair made with socat: CRFUartDevice opens one end, the test answers on the other.
Public Class PtyPair
    Implements IDisposable

    ''' <summary>
    ''' Fixed path in the temp folder where socat puts the device end's link. Because of
    ''' IClassFixture, one pair serves every test in DeviceRuleTests.
    ''' </summary>
    Public ReadOnly DevicePath As String = IO.Path.Combine(IO.Path.GetTempPath(), "lc1000-test-device")
    Public ReadOnly Peer As SerialPort
    Private ReadOnly m_Socat As Process

    Public Sub New()
        Dim peerPath As String = DevicePath & "-peer"
        ' Old links are deleted first so that the wait below only succeeds once this socat has
        ' made its own links. A leftover link from an earlier run would otherwise pass the check
        ' at once.
        IO.File.Delete(DevicePath)
        IO.File.Delete(peerPath)
        m_Socat = Process.Start("socat", "pty,raw,echo=0,link=" & DevicePath & " pty,raw,echo=0,link=" & peerPath)
        ' The Boolean result is ignored. If the links never appear within 5000 ms, the Open on the
        ' next lines fails instead.
        Pump(Function() IO.File.Exists(DevicePath) AndAlso IO.File.Exists(peerPath), 5000)
        Peer = New SerialPort(peerPath, 57600)
        Peer.Open()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Peer.Close()
        ' Killing socat removes both pseudo-terminals. Peer is closed first so it is not left on a
        ' vanished end.
        m_Socat.Kill()
    End Sub
End Class

' The rules of CRFUartDevice that the jobs rest on.
Public Class DeviceRuleTests
    Implements IClassFixture(Of PtyPair)

    Private ReadOnly m_Pty As PtyPair
    ''' <summary>
    ''' Copies of every packet the device wrote, in send order; tests index it as 0, 1, ... xUnit
    ''' builds a new DeviceRuleTests for each test, so this list and m_Reply start fresh every time.
    ''' </summary>
    Private ReadOnly m_Sent As New List(Of Byte())
    ''' <summary>
    ''' The default answer echoes the command with no parameters and a valid checksum, which the
    ''' device takes as success.
    ''' </summary>
    Private m_Reply As Func(Of Byte(), Byte()) = Function(request) Reply(request, request(2), {})

    Public Sub New(ByVal pty As PtyPair)
        m_Pty = pty
    End Sub

    ' A reply to request as a module gives it: CMD and parameters set, checksum over all 13 bytes.
    Private Shared Function Reply(ByVal request As Byte(), ByVal cmd As Byte, ByVal params As Byte()) As Byte()
        ' Cloned so the request kept in m_Sent stays as sent.
        Dim r As Byte() = CType(request.Clone(), Byte())
        r(2) = cmd
        params.CopyTo(r, 4)
        ' Byte 0 is zeroed so the old checksum is not counted in the sum. Example: if the other 12
        ' bytes sum to 0x1F0, r(0) = (0xFF - 0x1F0) And 0xFF = 0x0F, and the total 0x1FF has low
        ' byte 0xFF.
        r(0) = 0
        r(0) = CByte((&HFF - r.Sum(Function(b) CInt(b))) And &HFF)
        Return r
    End Function

    ' A device on the test's end of the pair; each packet it writes is kept and answered by m_Reply.
    Private Function OpenDevice() As CRFUartDevice
        Dim dev As New CRFUartDevice()
        Assert.True(dev.Open(m_Pty.DevicePath, 57600))
        AddHandler dev.ConfigWroteToDeviceNotify,
            Sub(ByRef data As Byte(), length As Integer)
                ' Copied so later changes to the device's buffer cannot alter what the test
                ' checks.
                m_Sent.Add(CType(data.Clone(), Byte()))
                Dim answer As Byte() = m_Reply(data)
                ' A Nothing from m_Reply writes no answer, so the device is left waiting for a
                ' reply that never comes.
                If answer IsNot Nothing Then m_Pty.Peer.Write(answer, 0, answer.Length)
            End Sub
        Return dev
    End Function

    <Fact>
    Public Sub ConfigPacketCarriesChecksumSaveFlagCommandLengthAndEnd()
        Dim dev As CRFUartDevice = OpenDevice()
        Try
            Assert.True(dev.SetSleepTime(&H123, True))
            Assert.True(dev.SetWorkMode(2, False))
            Dim saved As Byte() = m_Sent(0)
            Assert.Equal(13, saved.Length)
            Assert.Equal(&HFF, saved.Sum(Function(b) CInt(b)) And &HFF)
            ' Byte 1 is 0xFF when saving and 0 otherwise. Then come CMD 0xF3 and LEN 2, with 0x123
            ' as 23 01 (low byte first). Unused parameter bytes are 0, and bytes 11 and 12 are 13
            ' and 10.
            Assert.Equal(New Byte() {&HFF, &HF3, 2, &H23, &H1, 0, 0, 0, 0, 0, 13, 10}, saved.Skip(1))
            Assert.Equal(New Byte() {0, &HF4, 1, 2, 0, 0, 0, 0, 0, 0, 13, 10}, m_Sent(1).Skip(1))
        Finally
            dev.Close()
        End Try
    End Sub

    <Fact>
    Public Sub ReplyWithBadChecksumOtherCommandOrNoneIsAFailure()
        Dim dev As CRFUartDevice = OpenDevice()
        Try
            m_Reply = Function(request)
                          Dim r As Byte() = Reply(request, request(2), {})
                          ' Flipping the checksum's low bit makes the packet sum 0xFE instead of
                          ' 0xFF.
                          r(0) = CByte(r(0) Xor 1)
                          Return r
                      End Function
            Assert.False(dev.SetRFPower(3, False))
            ' A well-formed reply, but for command 0xD5 rather than the one sent.
            m_Reply = Function(request) Reply(request, &HD5, {})
            Assert.False(dev.SetRFPower(3, False))
            m_Reply = Function(request) Nothing
            Assert.False(dev.SetRFPower(3, False))
            ' The carrier command succeeds with no reply at all, so SetFccMode does not wait for
            ' an answer.
            Assert.True(dev.SetFccMode(40, 5))
            m_Reply = Function(request) Reply(request, request(2), {})
            ' A correct answer succeeds again, so the earlier failures leave the device usable.
            Assert.True(dev.SetRFPower(3, False))
        Finally
            dev.Close()
        End Try
    End Sub

    <Fact>
    Public Sub TimeoutIsTenBitsPerByteInMilliseconds()
        ' The values match rounding to the nearest millisecond. 130 bits at 9600 is 13.5 ms,
        ' giving 14. 1000 bits at 57600 is 17.4 ms, giving 17. 20 bits is 0.35 ms, giving 0.
        Assert.Equal(14, CRFUartDevice.GetTimeout(9600, 13))
        Assert.Equal(17, CRFUartDevice.GetTimeout(57600, 100))
        Assert.Equal(0, CRFUartDevice.GetTimeout(57600, 2))
    End Sub

    <Fact>
    Public Sub SleepTimeAboveTheBoundIsRefusedWithoutSending()
        Dim dev As CRFUartDevice = OpenDevice()
        Try
            ' 0x2000 is refused before any packet is built. 0x1FFF, the top accepted value, goes
            ' out low byte first as FF 1F.
            Assert.False(dev.SetSleepTime(&H2000, False))
            Assert.Empty(m_Sent)
            Assert.True(dev.SetSleepTime(&H1FFF, False))
            Assert.Equal(New Byte() {&HFF, &H1F}, m_Sent.Single().Skip(4).Take(2))
        Finally
            dev.Close()
        End Try
    End Sub

    <Fact>
    Public Sub AddressesNeedFourTokensAndAreSentReversed()
        Dim dev As CRFUartDevice = OpenDevice()
        Try
            ' Three tokens are refused by both setters, and nothing is sent.
            Assert.False(dev.SetTXAddr("01 02 03", False))
            Assert.False(dev.SetLocalAddr("01 02 03", False))
            Assert.Empty(m_Sent)
            Assert.True(dev.SetTXAddr("01 02 03 FC", False))
            Assert.True(dev.SetLocalAddr("0A 0B 0C 0D", False))
            ' The TX address uses 0xF1 and the local address 0xF0. The four tokens go out
            ' last-first.
            Assert.Equal(New Byte() {&HF1, 4, &HFC, 3, 2, 1}, m_Sent(0).Skip(2).Take(6))
            Assert.Equal(New Byte() {&HF0, 4, &HD, &HC, &HB, &HA}, m_Sent(1).Skip(2).Take(6))
            ' The reply holds the bytes in sent order, and GetTXAddr reverses them back into the
            ' original text.
            m_Reply = Function(request) Reply(request, request(2), {&HFC, 3, 2, 1})
            Assert.Equal("01 02 03 FC", dev.GetTXAddr())
        Finally
            dev.Close()
        End Try
    End Sub

    <Fact>
    Public Sub UartRateIsSentAndReadAsADivisorOf1500000()
        Dim dev As CRFUartDevice = OpenDevice()
        Try
            ' 1500000 / 9600 = 156.25; minus 1 and truncated, that gives 155. Read back, 1500000 /
            ' (155 + 1) = 9615.4, reported as 9615.
            Assert.True(dev.SetUartRate(9600, False))
            Assert.Equal(New Byte() {&HF2, 2, 155, 0}, m_Sent(0).Skip(2).Take(4))
            m_Reply = Function(request) Reply(request, request(2), {155, 0})
            Dim rate As UInteger
            Assert.True(dev.GetUartRate(rate))
            Assert.Equal(9615UI, rate)
        Finally
            dev.Close()
        End Try
    End Sub

End Class
