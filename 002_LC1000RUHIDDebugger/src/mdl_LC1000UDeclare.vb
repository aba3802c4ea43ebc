Imports System.Runtime.InteropServices

''' <summary>
''' These entry points are bound by name to LC1000RU_HID.dll. The DLL is loaded on the first call,
''' not at startup, so a missing DLL raises DllNotFoundException at that call. Each ByRef Byte
''' parameter hands the DLL a reference to one byte, usually the first element of an array. The
''' declaration carries no buffer size, so the length arguments alone tell the DLL how far it may
''' read or write.
''' </summary>
Module mdl_LC1000UDeclare

    ''' <summary>
    ''' Open device.
    ''' </summary>
    ''' <param name="Serial">Device serial number.</param>
    ''' <returns>Result of function error condition</returns>
    ''' <remarks>Success: Result equal 0</remarks>
    Public Declare Function LC1000U_Open Lib "LC1000RU_HID.dll" (ByRef Serial As Byte) As UShort

    ''' <summary>
    ''' No handle is passed, so this acts on whatever device the DLL holds open from LC1000U_Open.
    ''' Nothing is returned, so a failed close cannot be detected here.
    ''' </summary>
    Public Declare Sub LC1000U_Close Lib "LC1000RU_HID.dll" ()

    ''' <summary>
    ''' Get the signal that the class Initializing is success or error.
    ''' </summary>
    Public Declare Sub LC1000U_IsOpen Lib "LC1000RU_HID.dll" ()

    ''' <summary>
    ''' The device list is written from rDeviceList onward, so the caller's array must hold at least
    ''' MaxLen bytes. MaxLen is a UInt16, so no call can request more than 65535 bytes.
    ''' </summary>
    Public Declare Function LC1000U_GetAllDevice Lib "LC1000RU_HID.dll" (ByRef rDeviceList As Byte, ByVal MaxLen As UInt16) As UInt16

    ''' <summary>
    ''' Write datas into device.
    ''' </summary>
    ''' <param name="wData">Source data point.</param>
    ''' <param name="Offset">Offset of source data point. It locate from zero.</param>
    ''' <param name="Length">Length of to write.</param>
    ''' <returns>Return equal 0:success. Successful return doesn't mean write data success but prepare success.</returns>
    ''' <remarks>LC1000U_Initial() , LC1000U_Open() should be called first.
    ''' </remarks>
    Public Declare Function LC1000U_WriteDataToDevice Lib "LC1000RU_HID.dll" (ByRef wData As Byte, ByVal Offset As UInt16, ByVal Length As UInt16) As UInt16

    ''' <summary>
    ''' Receive datas from device.
    ''' </summary>
    ''' <param name="rData">Buffer to save receive data.</param>
    ''' <param name="Offset">Offset of source data point. It locate from zero.</param>
    ''' <param name="MaxLength">Maximum length that want to receive.</param>
    ''' <returns>Actual returned byte length.</returns>
    ''' <remarks>LC1000U_Initial() , LC1000U_Open() should be called first.
    ''' </remarks>
    Public Declare Function LC1000U_ReceiveDataFromDevice Lib "LC1000RU_HID.dll" (ByRef rData As Byte, ByVal Offset As UInt16, ByVal MaxLength As UInt16) As UInt16

    ''' <summary>
    ''' Return bytes return from device in buffer.
    ''' </summary>
    ''' <returns>Returned length.</returns>
    Public Declare Function LC1000U_GetBytesReceived Lib "LC1000RU_HID.dll" () As UInt16

    ''' <summary>
    ''' Get the device work at configuration mode(1) or not ordinary mode(0).
    ''' </summary>
    ''' <returns>Result = 1:configuration mode; Result = 0 ordinary mode</returns>
    ''' <remarks>UART config mode is as follows: first send "+++" and then wait the response mode "READY!"</remarks>
    Public Declare Function CLC1000U_GetDeviceConfigMode Lib "LC1000RU_HID.dll" () As Short

    ''' <summary>
    ''' Set the device into UART configuration mode
    ''' </summary>
    ''' <returns>If the Result = 0 then device is already in configuration mode</returns>
    Public Declare Function LC1000U_SetDeviceIntoConfigMode Lib "LC1000RU_HID.dll" () As UInt16

    ''' <summary>
    ''' Exit from UART configuration mode and restart the device
    ''' </summary>
    ''' <returns>When the Result = 0 exit from configuration mode performed</returns>
    Public Declare Function LC1000U_SetDeviceExitFromConfigMode Lib "LC1000RU_HID.dll" () As UInt16

    ''' <summary>
    ''' Abort all write.
    ''' </summary>
    ''' <returns>Result = 0:success; else error.</returns>
    Public Declare Function LC1000U_DiscardOutBuffer Lib "LC1000RU_HID.dll" () As UInt16

    ''' <summary>
    ''' Discard all in Buffers.
    ''' </summary>
    ''' <returns> Result = 0 success; else error </returns>
    Public Declare Function LC1000U_DiscardInBuffer Lib "LC1000RU_HID.dll" () As UInt16

    ''' <summary>
    ''' Set the standby of the device
    ''' </summary>
    ''' <param name="time">sleep time</param>
    ''' <returns>Result = 0 success; else error </returns>
    Public Declare Function LC1000U_SetSleepTime Lib "LC1000RU_HID.dll" (ByVal time As UInt16, ByVal issave As UInt16) As UInt16

    ''' <summary>
    ''' Unlike LC1000U_SetSleepTime, the time here is a Byte, so only 0 to 255 can be sent. A text
    ''' box value such as 300 must be checked before conversion, or the conversion to Byte throws.
    ''' </summary>
    Public Declare Function LC1000U_SetWakeupTime Lib "LC1000RU_HID.dll" (ByVal time As Byte, ByVal issave As UInt16) As UInt16

    ''' <summary>
    ''' Set the sink address
    ''' </summary>
    ''' <returns>Result = 0 success; else error </returns>
    Public Declare Function LC1000U_SetTXAddr Lib "LC1000RU_HID.dll" (ByRef addr As Byte, ByVal issave As UInt16) As UInt16

    ''' <summary>
    ''' Set the local address
    ''' </summary>
    ''' <returns>Result = 0 success; else error </returns>
    Public Declare Function LC1000U_SetLocalAddr Lib "LC1000RU_HID.dll" (ByRef addr As Byte, ByVal issave As UInt16) As UInt16

    ''' <summary>
    ''' Set the working mode of the device
    ''' </summary>
    ''' <param name="mode">1= TX mode, 2 = RX Mode</param>
    ''' <returns>Result = 0 success; else error </returns>
    Public Declare Function LC1000U_SetWorkMode Lib "LC1000RU_HID.dll" (ByVal mode As UInt16, ByVal issave As UInt16) As UInt16

    ''' <summary>
    ''' Set the RF Power
    ''' </summary>
    ''' <param name="power">RF power</param>
    ''' <returns>Result = 0 success; else error </returns>
    Public Declare Function LC1000U_SetRFPower Lib "LC1000RU_HID.dll" (ByVal power As UInt16, ByVal issave As UInt16) As UInt16

    ''' <summary>
    ''' Set the channel and if the carrier is out
    ''' </summary>
    ''' <param name="chn">channel</param>
    ''' <returns>Result = 0 success; else error </returns>
    Public Declare Function LC1000U_SetCarrierOut Lib "LC1000RU_HID.dll" (ByVal chn As UInt16, ByVal issave As UInt16) As UInt16

    ''' <summary>
    ''' Get the Device Standby time
    ''' </summary>
    ''' <returns>Result = 0 success; else error </returns>
    Public Declare Function LC1000U_GetSleepTime Lib "LC1000RU_HID.dll" (ByRef time As UInt16) As UInt16
    ''' <summary>
    ''' The wakeup time is read as a 16-bit value, but LC1000U_SetWakeupTime accepts only one byte.
    ''' A value above 255 read here cannot be written back as it is, and CByte throws
    ''' OverflowException on it.
    ''' </summary>
    Public Declare Function LC1000U_GetWakeupTime Lib "LC1000RU_HID.dll" (ByRef time As UInt16) As UInt16

    ''' <summary>
    ''' Get the Device Sink address
    ''' </summary>
    ''' <returns>Result = 0 success; else error </returns>
    Public Declare Function LC1000U_GetTXAddr Lib "LC1000RU_HID.dll" (ByRef addr As Byte) As UInt16

    ''' <summary>
    ''' Get the Device local address
    ''' </summary>
    ''' <returns>Result = 0 success; else error </returns>
    Public Declare Function LC1000U_GetLocalAddress Lib "LC1000RU_HID.dll" (ByRef addr As Byte) As UInt16

    ''' <summary>
    ''' Get the Device work mode
    ''' </summary>
    ''' <returns>PowerOn = 0, Active = 1, LP_Standby = 2</returns>
    Public Declare Function LC1000U_GetWorkMode Lib "LC1000RU_HID.dll" (ByRef mode As Byte) As UInt16

    ''' <summary>
    ''' Get the Device RF Power
    ''' </summary>
    ''' <param name="power">0= 10mW, 1 = 1mW</param>
    ''' <returns>Result = 0 success; else error </returns>
    Public Declare Function LC1000U_GetRFPower Lib "LC1000RU_HID.dll" (ByRef power As Byte) As UInt16

    ''' <summary>
    ''' Get the IDN of the device
    ''' </summary>
    ''' <returns>Returns a 2 for LC1000WU, 1 for LC1000SU, 0 for unknown device</returns>
    Public Declare Function LC1000U_GetIDN Lib "LC1000RU_HID.dll" (ByRef idn As Byte) As UInt16

    ''' <summary>
    ''' Get the firmware version of device
    ''' </summary>
    ''' <returns>16bits HEX number</returns>
    Public Declare Function LC1000U_GetVersion Lib "LC1000RU_HID.dll" (ByRef version As Byte) As UInt16

    ''' <summary>
    ''' Reset Device
    ''' </summary>
    ''' <returns>Result = 0 success; else error </returns>
    Public Declare Function LC1000U_Reset Lib "LC1000RU_HID.dll" () As UInt16

    ''' <summary>
    ''' Get Pin State
    ''' </summary>
    ''' <param name="PinState">Output of PinState. bit1 = bat, bit2 = power, bit3 = key, bit6=N_PAIR, bit7 = N_S/C</param>
    ''' <returns>Result = 0 success; else error </returns>
    Public Declare Function LC1000U_GetPinState Lib "LC1000RU_HID.dll" (ByRef PinState As Byte) As UInt16

End Module
