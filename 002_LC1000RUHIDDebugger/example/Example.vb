' One short example of the HID part: lists the modules, opens the first, prints its IDN and version,
' sets the sleep time given on the command line and reads it back, writes a few bytes and reads
' them back, and closes, all through mdl_LC1000UDeclare.
Module Example

    Sub Main(ByVal args As String())
        Dim sleepTime As UShort = CUShort(args(0))

        Dim list(255) As Byte
        Dim count As UShort = LC1000U_GetAllDevice(list(0), CUShort(list.Length))
        Dim serial As String = Text.Encoding.ASCII.GetString(list).Split(ChrW(0))(0)
        Console.WriteLine("Devices found: " & count)
        If count = 0 Then Return

        Dim serialBytes As Byte() = Text.Encoding.ASCII.GetBytes(serial & ChrW(0))
        If LC1000U_Open(serialBytes(0)) <> 0 Then
            Console.WriteLine("Open " & serial & ": Fail")
            Return
        End If
        Console.WriteLine("Open " & serial & ": OK")

        Dim idn(6) As Byte
        LC1000U_GetIDN(idn(0))
        Console.WriteLine("IDN: " & Text.Encoding.ASCII.GetString(idn))
        Dim version(1) As Byte
        Console.WriteLine("Version: " & LC1000U_GetVersion(version(0)).ToString("X4"))

        Console.WriteLine("Set Sleep Time " & sleepTime & ": " & If(LC1000U_SetSleepTime(sleepTime, 0) = 0, "OK", "Fail"))
        Dim readBack As UShort
        LC1000U_GetSleepTime(readBack)
        Console.WriteLine("Sleep Time read back: " & readBack)

        Dim data As Byte() = {&H1, &H2, &H3, &HA, &HFF}
        LC1000U_WriteDataToDevice(data(0), 0, CUShort(data.Length))
        Console.WriteLine("Bytes received: " & LC1000U_GetBytesReceived())
        Dim received(data.Length - 1) As Byte
        Dim n As UShort = LC1000U_ReceiveDataFromDevice(received(0), 0, CUShort(received.Length))
        Console.WriteLine("Wrote " & BitConverter.ToString(data) & ", read back " & BitConverter.ToString(received, 0, n))

        LC1000U_Close()
    End Sub

End Module
