' Drives an RF UART module over a serial port, with raw data passed straight through
' WriteDataToDevice and ReceiveDataFromDevice and settings sent as fixed 13-byte command packets
' built and checked by WriteConfigToDevice. Each Set and Get helper fills or reads the shared
' m_ParamBuffer around one WriteConfigToDevice call. That call pulses DTR high then low, sends the
' packet, waits for a 13-byte reply and leaves DTR high afterwards. Open must succeed first,
' because the packet and data paths use m_DevicePort without opening it. The four events hand
' listeners the buffers just written or read.
Imports System.IO.Ports

Public Class CRFUartDevice

    ''' <summary>
    ''' For the same item, setting and getting commands differ by 0x20, as with CMD_SET_DEV_ADDR
    ''' 0xF0 and CMD_GET_DEV_ADDR 0xD0; CMD_SET_CARRIER_MODE has no getter.
    ''' </summary>
    Public Enum CMD As Integer
        ' SETTING COMMAND
        CMD_SET_CARRIER_MODE = &HEF

        CMD_SET_DEV_ADDR = &HF0
        CMD_SET_TX_ADDR = &HF1
        CMD_SET_UART_RATE = &HF2
        CMD_SET_SLEEP_TIME = &HF3
        CMD_SET_WORK_MODE = &HF4
        CMD_SET_RF_POWER = &HF5
        CMD_SET_WAKEUP_TIME = &HF6

        ' GETING COMMAND
        CMD_GET_IDN = &HCE
        CMD_GET_VER = &HCF
        CMD_GET_DEV_ADDR = &HD0
        CMD_GET_TX_ADDR = &HD1
        CMD_GET_UART_RATE = &HD2
        CMD_GET_SLEEP_TIME = &HD3
        CMD_GET_WORK_MODE = &HD4
        CMD_GET_RF_POWER = &HD5
        CMD_GET_WAKEUP_TIME = &HD6


    End Enum

    ''' <summary>
    ''' Byte offsets inside a 13-byte config packet, used for both requests and replies: checksum,
    ''' save flag, command, parameter count, seven parameter bytes P0 to P6, then the CR LF
    ''' terminator.
    ''' </summary>
    Public Enum FMT
        CHKSUM = 0
        SAVEFLAG = 1
        CMD = 2
        LEN = 3
        P0 = 4
        P1 = 5
        P2 = 6
        P3 = 7
        P4 = 8
        P5 = 9
        P6 = 10
        END0 = 11
        END1 = 12
    End Enum

    Private Const cstPKT_LEN As Integer = 13

    Private Const cstPARAM_MAX_LEN As Integer = 7

    Public m_DevicePort As New SerialPort()
    Public m_RecvBuffer As Byte() = New Byte(cstPKT_LEN - 1) {}
    Public m_SendBuffer As Byte() = New Byte(cstPKT_LEN - 1) {}
    ''' <summary>
    ''' Setters fill these seven bytes before WriteConfigToDevice sends them, and a valid reply
    ''' overwrites all seven with the device's parameters, which the getters then read.
    ''' </summary>
    Public m_ParamBuffer As Byte() = New Byte(cstPARAM_MAX_LEN - 1) {}
    Public m_PortName As String


    Public m_BaudRate As Integer
    ''' <summary>
    ''' Only stores the values; ClearInBuffer later uses them to reopen the port.
    ''' </summary>
    Public Sub SetPortInfo(ByVal portName As String, ByVal baudrate As Integer)
        m_PortName = portName
        m_BaudRate = baudrate
    End Sub

    ''' <summary>
    ''' Config events pass m_SendBuffer or m_RecvBuffer themselves, so handlers see the class's live
    ''' buffers rather than copies.
    ''' </summary>
    Public Event DataWroteToDeviceNotify(ByRef data As Byte(), ByVal length As Integer)
    Public Event DataReadFromDeviceNotify(ByRef data As Byte(), ByVal length As Integer)

    Public Event ConfigWroteToDeviceNotify(ByRef data As Byte(), ByVal length As Integer)
    Public Event ConfigReadFromDeviceNotify(ByRef data As Byte(), ByVal length As Integer)

    Public Function Open(ByVal strPort As String, ByVal baudrate As Integer) As Boolean
        Dim i As Integer = 0
        Do
            Try
                ' SerialPort refuses a PortName change while open, so the port is closed before
                ' either setting is changed.
                If (m_DevicePort.PortName <> strPort) OrElse (m_DevicePort.BaudRate <> baudrate) Then
                    If m_DevicePort.IsOpen Then m_DevicePort.Close()

                    m_DevicePort.PortName = strPort
                    m_DevicePort.BaudRate = baudrate
                End If


                If Not m_DevicePort.IsOpen Then
                    m_DevicePort.WriteTimeout = 2000
                    m_DevicePort.ReadTimeout = 2000
                    m_DevicePort.Open()

                    ' DTR high is the same level WriteConfigToDevice and
                    ' SetDeviceExitFromConfigMode leave the line at.
                    m_DevicePort.DtrEnable = True

                    DelayMillSecond(300)
                End If

                If m_DevicePort.IsOpen Then
                    Exit Do
                End If

            Catch ex As Exception
            End Try

            i = i + 1
        Loop While i <= 5
        Return m_DevicePort.IsOpen
    End Function

    Public Sub Close()
        If m_DevicePort.IsOpen Then
            m_DevicePort.Close()
        End If
    End Sub

    ''' <summary>
    ''' Treats each byte as 10 bits on the wire and converts the result to milliseconds; for
    ''' example, 13 bytes at 9600 baud gives 130000 / 9600 = 13.54, which CInt rounds to 14.
    ''' </summary>
    Public Shared Function GetTimeout(ByVal Baudrate As Integer, ByVal BytesCnt As Integer) As Integer
        Dim n As Double
        n = BytesCnt * 10000 / Baudrate
        Return CInt(n)
    End Function

    Public Function GetTimeout(ByVal BytesCnt As Integer) As Integer
        Return GetTimeout(m_DevicePort.BaudRate, BytesCnt)
    End Function

    Public Shared Sub DelayMillSecond(ByVal DelayTime As Integer)
        Dim TargetTicket As Integer = My.Computer.Clock.TickCount + DelayTime
        ' Pumps the message loop so the form stays responsive during the wait. Event handlers may
        ' run inside this call. On Mono only a thread that runs a message loop pumps: a worker
        ' thread's DoEvents there races the form's thread for the X server and can hang both.
        Do
            Threading.Thread.Sleep(1)
            If Application.MessageLoop OrElse Type.GetType("Mono.Runtime") Is Nothing Then Application.DoEvents()
        Loop While My.Computer.Clock.TickCount <= TargetTicket
    End Sub

    ''' <summary>
    ''' Makes up to 11 attempts to set DTR and returns True after the first one that does not throw,
    ''' or False if all 11 throw.
    ''' </summary>
    Public Shared Function SetPortDtr(ByRef port As SerialPort, ByVal isEnable As Boolean) As Boolean
        Dim Retval As Boolean = False
        For i As Integer = 0 To 10
            Try
                port.DtrEnable = isEnable
                Retval = True
            Catch ex As Exception
                Continue For
            End Try

            Exit For
        Next
        Return Retval
    End Function

    ''' <summary>
    ''' Enters configuration by driving DTR high then low, and returns True only if both changes
    ''' succeed.
    ''' </summary>
    Public Function SetDeviceIntoConfigMode(Optional ByVal timeout As Integer = 1000) As Boolean
        Dim bre As Boolean = False
        If SetPortDtr(m_DevicePort, True) Then
            bre = SetPortDtr(m_DevicePort, False)
        End If
        Return bre
    End Function

    Public Sub SetDeviceExitFromConfigMode()
        SetPortDtr(m_DevicePort, True)
    End Sub

    ''' <summary>
    ''' After writing, it blocks for the estimated transmit time of length bytes, so the event fires
    ''' once the bytes should be on the wire.
    ''' </summary>
    Public Function WriteDataToDevice(ByRef wData As Byte(), ByVal length As Integer) As Boolean
        m_DevicePort.DiscardOutBuffer()
        m_DevicePort.Write(wData, 0, length)
        DelayMillSecond(GetTimeout(length))

        RaiseEvent DataWroteToDeviceNotify(wData, length)

        Return True
    End Function

    ''' <summary>
    ''' Does not wait for data: it reads only what is already buffered, capped at length, and
    ''' returns 0 when nothing has arrived.
    ''' </summary>
    Public Function ReceiveDataFromDevice(ByRef rData As Byte(), ByVal length As Integer) As Integer

        Dim readedBytes As Integer = 0

        readedBytes = m_DevicePort.BytesToRead

        If readedBytes > length Then
            readedBytes = length
        End If
        readedBytes = m_DevicePort.Read(rData, 0, readedBytes)

        RaiseEvent DataReadFromDeviceNotify(rData, readedBytes)

        Return readedBytes
    End Function

    ''' <summary>
    ''' Reopens the port with the values from SetPortInfo if needed, and does nothing if that fails.
    ''' </summary>
    Public Sub ClearInBuffer()
        If Not Open(m_PortName, m_BaudRate) Then
            Return
        End If
        m_DevicePort.DiscardInBuffer()
    End Sub

    ''' <summary>
    ''' Sums length bytes from startpos and returns the inverted low byte. If the other bytes sum to
    ''' 0x1F3, the checksum is 0x0C. Summing a whole packet that includes that checksum gives 0x1FF,
    ''' which returns 0.
    ''' </summary>
    Private Function CalculateChecksum(ByRef buff As Byte(), ByVal startpos As Byte, ByVal length As Byte) As Byte
        Dim sum As Integer = 0

        For i As Integer = 0 To length - 1
            sum = sum + buff(startpos)
            startpos = CByte(startpos + 1)
        Next

        Return CByte(&HFF And (Not sum))
    End Function

    ''' <summary>
    ''' Busy-waits while pumping messages and, unlike DelayMillSecond, never sleeps between pumps.
    ''' </summary>
    Private Sub Sleep(ByVal time As Integer)
        Dim endtime As Integer = My.Computer.Clock.TickCount + time
        Do
            Application.DoEvents()
        Loop While My.Computer.Clock.TickCount < endtime
    End Sub

    ''' <summary>
    ''' Performs one request and reply exchange. It builds the packet from m_ParamBuffer, pulses DTR
    ''' into config mode, sends, and polls for a 13-byte reply. The reply must have a zero checksum
    ''' and echo the sent command. On success it copies P0 to P6 back into m_ParamBuffer, and DTR is
    ''' raised again on every path.
    ''' </summary>
    Public Function WriteConfigToDevice(ByVal cmd As CRFUartDevice.CMD, ByVal paramlen As Integer, ByVal issave As Boolean, Optional ByVal needACK As Boolean = True) As Boolean

        Dim result As Boolean = False

        Array.Clear(m_SendBuffer, 0, m_SendBuffer.Length)
        ' CByte(True) is 255, so the save flag byte is 0xFF or 0.
        m_SendBuffer(FMT.SAVEFLAG) = CByte(issave)
        m_SendBuffer(FMT.CMD) = CByte(cmd)
        ' The packet ends with CR LF.
        m_SendBuffer(FMT.END0) = 13
        m_SendBuffer(FMT.END1) = 10

        m_SendBuffer(FMT.LEN) = CByte(paramlen)

        If paramlen > 0 Then
            ' paramlen must stay within 0 to 7, because m_ParamBuffer holds only seven bytes.
            Array.Copy(m_ParamBuffer, 0, m_SendBuffer, FMT.P0, paramlen)
        End If

        ' The checksum slot is zeroed first so it adds nothing to the sum it is about to hold.
        m_SendBuffer(FMT.CHKSUM) = 0
        m_SendBuffer(FMT.CHKSUM) = CalculateChecksum(m_SendBuffer, FMT.CHKSUM, CByte(m_SendBuffer.Length))

        SetPortDtr(m_DevicePort, True)
        SetPortDtr(m_DevicePort, False)

        ' Stale bytes are dropped so that the reply read below belongs to this request.
        m_DevicePort.DiscardInBuffer()
        m_DevicePort.DiscardOutBuffer()

        m_DevicePort.Write(m_SendBuffer, 0, m_SendBuffer.Length)

        RaiseEvent ConfigWroteToDeviceNotify(m_SendBuffer, m_SendBuffer.Length)


        If needACK Then
            Dim totalTime As Integer = 0
            Dim readedBytes As Integer = 0
            ' Polls once per millisecond sleep for up to 1001 iterations. Because each sleep can
            ' last longer than 1 ms, the real wait may exceed one second.
            Do

                readedBytes = m_DevicePort.BytesToRead

                If readedBytes >= cstPKT_LEN Then
                    Exit Do
                End If

                Threading.Thread.Sleep(1)

                totalTime = totalTime + 1
            Loop While totalTime <= 1000


            readedBytes = m_DevicePort.BytesToRead
            If readedBytes >= cstPKT_LEN Then

                ' Reads exactly one packet; any extra bytes stay in the driver buffer until the
                ' next DiscardInBuffer.
                readedBytes = m_DevicePort.Read(m_RecvBuffer, 0, cstPKT_LEN)


                RaiseEvent ConfigReadFromDeviceNotify(m_RecvBuffer, readedBytes)

                If CalculateChecksum(m_RecvBuffer, 0, CByte(readedBytes)) = 0 Then
                    If m_RecvBuffer(FMT.CMD) = m_SendBuffer(FMT.CMD) Then
                        ' All seven parameter bytes are copied whatever the reply's LEN field
                        ' says.
                        Array.Copy(m_RecvBuffer, FMT.P0, m_ParamBuffer, 0, cstPARAM_MAX_LEN)
                        result = True
                    End If
                End If
            End If
        Else
            ' Without an ACK, success only means the packet was written.
            result = True
        End If


        ' DTR goes high again whether or not the reply was valid.
        SetPortDtr(m_DevicePort, True)

        Return result
    End Function

    Public Function SetUartRate(ByVal uartrate As UInt32, ByVal issave As Boolean) As Boolean
        ' The module takes a divisor from a 1.5 MHz base. For 9600 baud, 1500000 \ 9600 - 1 = 155,
        ' sent little-endian as 0x9B 0x00. Rates above 1500000 make the value negative, and the
        ' UInt16 conversion throws OverflowException.
        Dim num As UInt16 = CType(1500000L \ uartrate - 1, UInt16)
        Array.Clear(m_ParamBuffer, 0, m_ParamBuffer.Length)
        Dim data As Byte() = BitConverter.GetBytes(num)
        Array.Copy(data, m_ParamBuffer, data.Length)
        Return WriteConfigToDevice(CRFUartDevice.CMD.CMD_SET_UART_RATE, data.Length, issave, True)
    End Function

    Public Function SetSleepTime(ByVal time As UInt16, ByVal issave As Boolean) As Boolean
        ' Rejects anything above 0x1FFF (8191) before building the two little-endian bytes.
        If time > &H1FFF Then Return False
        Array.Clear(m_ParamBuffer, 0, m_ParamBuffer.Length)
        Dim data As Byte() = BitConverter.GetBytes(time)
        Array.Copy(data, m_ParamBuffer, 2)
        Return WriteConfigToDevice(CRFUartDevice.CMD.CMD_SET_SLEEP_TIME, 2, issave, True)
    End Function

    Public Function SetWakeupTime(ByVal time As Byte, ByVal issave As Boolean) As Boolean
        If time > &HFF Then Return False
        Array.Clear(m_ParamBuffer, 0, m_ParamBuffer.Length)
        ' Only the low byte of the Short is sent.
        Dim data As Byte() = BitConverter.GetBytes(CShort(time))
        Array.Copy(data, m_ParamBuffer, 1)
        Return WriteConfigToDevice(CRFUartDevice.CMD.CMD_SET_WAKEUP_TIME, 1, issave, True)
    End Function

    Public Function SetTXAddr(ByVal addr As String, ByVal issave As Boolean) As Boolean
        ' Expects space-separated hex bytes and ignores any parts after the fourth. They are
        ' stored in reverse order, so "01 02 03 04" becomes P0..P3 = 04 03 02 01. A part that is
        ' not hex, or exceeds FF, makes the conversion throw.
        Dim saddr As String() = Split(addr, " ")
        If saddr.Length < 4 Then
            Return False
        End If

        Array.Clear(m_ParamBuffer, 0, m_ParamBuffer.Length)
        m_ParamBuffer(0) = CType("&H" & saddr(3), Byte)
        m_ParamBuffer(1) = CType("&H" & saddr(2), Byte)
        m_ParamBuffer(2) = CType("&H" & saddr(1), Byte)
        m_ParamBuffer(3) = CType("&H" & saddr(0), Byte)
        Return WriteConfigToDevice(CRFUartDevice.CMD.CMD_SET_TX_ADDR, 4, issave, True)
    End Function

    Public Function SetLocalAddr(ByVal addr As String, ByVal issave As Boolean) As Boolean
        Dim saddr As String() = Split(addr, " ")
        If saddr.Length < 4 Then
            Return False
        End If

        Array.Clear(m_ParamBuffer, 0, m_ParamBuffer.Length)
        m_ParamBuffer(0) = CType("&H" & saddr(3), Byte)
        m_ParamBuffer(1) = CType("&H" & saddr(2), Byte)
        m_ParamBuffer(2) = CType("&H" & saddr(1), Byte)
        m_ParamBuffer(3) = CType("&H" & saddr(0), Byte)
        Return WriteConfigToDevice(CRFUartDevice.CMD.CMD_SET_DEV_ADDR, 4, issave, True)
    End Function

    Public Function SetWorkMode(ByVal mode As Integer, ByVal issave As Boolean) As Boolean
        Array.Clear(m_ParamBuffer, 0, m_ParamBuffer.Length)
        m_ParamBuffer(0) = CType(mode, Byte)
        Return WriteConfigToDevice(CRFUartDevice.CMD.CMD_SET_WORK_MODE, 1, issave, True)
    End Function

    Public Function SetRFPower(ByVal power As Integer, ByVal issave As Boolean) As Boolean
        Array.Clear(m_ParamBuffer, 0, m_ParamBuffer.Length)
        ' Only the low four bits are kept, so 0x13 is sent as 3.
        m_ParamBuffer(0) = CType(power And &HF, Byte)
        Return WriteConfigToDevice(CRFUartDevice.CMD.CMD_SET_RF_POWER, 1, issave, True)
    End Function
    Public Function SetFccMode(ByVal chn As Integer, ByVal power As Integer) As Boolean
        Array.Clear(m_ParamBuffer, 0, m_ParamBuffer.Length)
        m_ParamBuffer(0) = CType(chn, Byte)
        m_ParamBuffer(1) = CType(power, Byte)
        ' Carrier mode is never saved and expects no reply, so this returns True once the packet
        ' is written.
        Return WriteConfigToDevice(CRFUartDevice.CMD.CMD_SET_CARRIER_MODE, 2, False, False)
    End Function

    Public Function GetUartRate(ByRef uartrate As UInt32) As Boolean
        Array.Clear(m_ParamBuffer, 0, m_ParamBuffer.Length)
        If WriteConfigToDevice(CRFUartDevice.CMD.CMD_GET_UART_RATE, 2, False, True) Then
            Dim num As UInt16 = BitConverter.ToUInt16(m_ParamBuffer, 0)
            ' Inverse of SetUartRate with integer division, so it returns the nearest rate the
            ' divisor can produce rather than the one requested. Divisor 155 reads back as 1500000
            ' \ 156 = 9615.
            uartrate = CType(1500000 \ (num + 1), UInt32)
            Return True
        End If

        Return False
    End Function

    Public Function GetSleepTime(ByRef time As UInt16) As Boolean
        Array.Clear(m_ParamBuffer, 0, m_ParamBuffer.Length)
        If WriteConfigToDevice(CRFUartDevice.CMD.CMD_GET_SLEEP_TIME, 2, False, True) Then
            ' The first four parameter bytes are read as a little-endian UInt32 and narrowed to
            ' UInt16.
            time = CType(BitConverter.ToUInt32(m_ParamBuffer, 0), UInt16)
            Return True
        End If

        Return False
    End Function

    Public Function GetWakeupTime(ByRef time As Byte) As Boolean
        Array.Clear(m_ParamBuffer, 0, m_ParamBuffer.Length)
        If WriteConfigToDevice(CRFUartDevice.CMD.CMD_GET_WAKEUP_TIME, 1, False, True) Then
            time = m_ParamBuffer(0)
            Return True
        End If

        Return False
    End Function

    Public Function GetTXAddr() As String
        Array.Clear(m_ParamBuffer, 0, m_ParamBuffer.Length)
        If WriteConfigToDevice(CRFUartDevice.CMD.CMD_GET_TX_ADDR, 4, False, True) Then
            ' Prints P3 first, reversing the storage order so the string matches the format
            ' SetTXAddr accepts.
            Return m_ParamBuffer(3).ToString("X2") & " " & m_ParamBuffer(2).ToString("X2") & " " & m_ParamBuffer(1).ToString("X2") & " " & m_ParamBuffer(0).ToString("X2")
        End If

        Return ""
    End Function

    Public Function GetWorkMode(ByRef mode As Integer) As Boolean
        Array.Clear(m_ParamBuffer, 0, m_ParamBuffer.Length)
        If WriteConfigToDevice(CRFUartDevice.CMD.CMD_GET_WORK_MODE, 1, False, True) Then
            mode = m_ParamBuffer(0)
            Return True
        End If

        Return False
    End Function

    Public Function GetRFPower(ByRef power As Integer) As Boolean
        Array.Clear(m_ParamBuffer, 0, m_ParamBuffer.Length)
        If WriteConfigToDevice(CRFUartDevice.CMD.CMD_GET_RF_POWER, 1, False, True) Then
            power = m_ParamBuffer(0)
            Return True
        End If

        Return False
    End Function

    Public Function GetLocalAddress() As String
        Array.Clear(m_ParamBuffer, 0, m_ParamBuffer.Length)
        If WriteConfigToDevice(CRFUartDevice.CMD.CMD_GET_DEV_ADDR, 4, False, True) Then
            Return m_ParamBuffer(3).ToString("X2") & " " & m_ParamBuffer(2).ToString("X2") & " " & m_ParamBuffer(1).ToString("X2") & " " & m_ParamBuffer(0).ToString("X2")
        End If

        Return ""
    End Function

    Public Function GetIDN() As String
        Array.Clear(m_ParamBuffer, 0, m_ParamBuffer.Length)
        If WriteConfigToDevice(CRFUartDevice.CMD.CMD_GET_IDN, cstPARAM_MAX_LEN, False, True) Then
            ' Always returns seven characters; any zero bytes in the reply stay in the string as
            ' NUL characters.
            Return New String(System.Text.Encoding.ASCII.GetChars(m_ParamBuffer, 0, cstPARAM_MAX_LEN))
        End If

        Return ""
    End Function

    Public Function GetVersion() As String
        Array.Clear(m_ParamBuffer, 0, m_ParamBuffer.Length)
        If WriteConfigToDevice(CRFUartDevice.CMD.CMD_GET_VER, 2, False, True) Then
            ' Formats P0 and P1 as decimal major and minor numbers, so bytes 1 and 2 give "V1.2".
            Return "V" + m_ParamBuffer(0).ToString("D") + "." + m_ParamBuffer(1).ToString("D")
        End If

        Return ""
    End Function


End Class
