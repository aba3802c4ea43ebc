' Configures two serial radio devices, A and B, from this form: it fills the two port lists,
' writes the checked settings to a device, reads them back into tb_Info, and attaches and detaches
' the m_UartA/m_UartB notification handlers over the form's life. Each write or read handler runs
' the same sequence: close sp_A or sp_B, check that a port and a config rate are chosen, open that
' port through m_UartA or m_UartB at that rate, enter config mode with argument 1000, run the
' checked operations, then ask the device to leave config mode. Both devices share one set of
' checkboxes and value controls, so the same choices drive A and B. tb_Info's colour marks the
' outcome: black while running, green on success and red after a failure.
Imports System.Threading
Imports System.IO.Ports

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

	''' <summary>
	''' Rebuilds the list from the ports present each time it opens, so ports plugged in after
	''' start-up appear. Clearing first keeps names from being listed twice. Form1_Load also calls
	''' it with Nothing arguments, which works because neither argument is used.
	''' </summary>
	Private Sub combo_PortA_DropDown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles combo_PortA.DropDown
		combo_PortA.Items.Clear()
		Dim s As String
		For Each s In My.Computer.Ports.SerialPortNames
			combo_PortA.Items.Add(s)
		Next
	End Sub

	''' <summary>
	''' Same as the port A list, for device B.
	''' </summary>
	Private Sub combo_PortB_DropDown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles combo_PortB.DropDown
		combo_PortB.Items.Clear()
		Dim s As String
		For Each s In My.Computer.Ports.SerialPortNames
			combo_PortB.Items.Add(s)
		Next
	End Sub

	''' <summary>
	''' Turns a work-mode index into its display label: 0 gives NML, 1 PSM and 2 Direct. Any other
	''' value gives an empty string, such as -1 when combo_WorkMode has no selection. The label is
	''' only used for text; the number is what gets sent.
	''' </summary>
	Private Function GetWorkModeName(ByVal mode As Integer) As String
		Select Case mode
			Case 0
				Return "NML"
			Case 1
				Return "PSM"
			Case 2
				Return "Direct"
			Case Else
				Return ""
		End Select
	End Function

	''' <summary>
	''' Writes each checked setting to device A in a fixed order and logs one line per setting. The
	''' first failure stops the sequence, so settings already written stay on the device and later
	''' ones are not attempted.
	''' </summary>
	Private Sub bt_WriteA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_WriteA.Click
		' sp_A is closed first so it is not left open while m_UartA opens the port chosen for
		' device A.
		If sp_A.IsOpen Then
			sp_A.Close()
		End If
		' A missing port or rate ends here with only a message box. Nothing is open yet, so there
		' is no config mode to leave.
		If combo_PortA.Text.Length = 0 Then
			MsgBox("Please Select Device A Port!")
			Return
		End If
		If combo_UartRate.Text.Length = 0 Then
			MsgBox("Please Select Config Uart Rate!")
			Return
		End If
		' The rate text goes through CInt, so text that is not a number throws an
		' InvalidCastException rather than returning False. A failed open also returns directly
		' and skips ErrorHandle.
		If Not m_UartA.Open(combo_PortA.Text, CInt(combo_UartRate.Text)) Then
			MsgBox("Open Device A Port Error!")
			Return
		End If
		' From here on, each failing call jumps to ErrorHandle, which asks the device to leave
		' config mode before the text turns red.
		If Not m_UartA.SetDeviceIntoConfigMode(1000) Then
			MsgBox("Set Device A Into Config Mode Error!")
			GoTo ErrorHandle
		End If

		tb_Info.Text = "Write Configuration To Device A:" + ControlChars.CrLf
		tb_Info.ForeColor = Color.Black
		' This is read once, so every setter in this pass gets the same EEPROM choice.
		Dim bSaveToEEPROM As Boolean = chk_SaveToEEPROM.Checked
		If chk_UartRate.Checked Then
			' This is the same combo_UartRate text used to open the port, so the device is given
			' the rate the port is already running at.
			Dim uartRate As UInteger = CUInt(combo_UartRate.Text)
			If Not m_UartA.SetUartRate(uartRate, bSaveToEEPROM) Then
				tb_Info.Text &= "Uart Rate:  " + uartRate.ToString + ", Fail" + ControlChars.CrLf
				GoTo ErrorHandle
			End If
			tb_Info.Text &= "Uart Rate:  " + uartRate.ToString + ", OK" + ControlChars.CrLf
		End If
		If chk_SleepTime.Checked Then
			' The text is converted to UInteger, then narrowed to UShort for the call. For
			' example, 600 passes both steps, while 70000 passes CUInt but throws an
			' OverflowException at CType. The logged value is the UInteger.
			Dim sleepTime As UInteger = CUInt(combo_SleepTime.Text)
			If Not m_UartA.SetSleepTime(CType(sleepTime, UShort), bSaveToEEPROM) Then
				tb_Info.Text &= "Sleep Time: " + sleepTime.ToString + ", Fail" + ControlChars.CrLf
				GoTo ErrorHandle
			End If
			tb_Info.Text &= "Sleep Time: " + sleepTime.ToString + ", OK" + ControlChars.CrLf
		End If
		If chk_WorkMode.Checked Then
			' The combo's item position is what gets sent, so its items must stay in the 0, 1, 2
			' order that GetWorkModeName labels. With nothing selected, -1 is sent and the log
			' shows an empty name.
			Dim workMode As Integer = combo_WorkMode.SelectedIndex
			If Not m_UartA.SetWorkMode(workMode, bSaveToEEPROM) Then
				tb_Info.Text &= "Work Mode:  " + GetWorkModeName(workMode) + ", Fail" + ControlChars.CrLf
				GoTo ErrorHandle
			End If
			tb_Info.Text &= "Work Mode:  " + GetWorkModeName(workMode) + ", OK" + ControlChars.CrLf
		End If
		If chk_RFLevel.Checked Then
			' CInt on the combo text means non-numeric text throws instead of logging Fail.
			Dim rfLevel As Integer = CInt(combo_RFLevel.Text)
			If Not m_UartA.SetRFPower(rfLevel, bSaveToEEPROM) Then
				tb_Info.Text &= "RF Level:   " + rfLevel.ToString + ", Fail" + ControlChars.CrLf
				GoTo ErrorHandle
			End If
			tb_Info.Text &= "RF Level:   " + rfLevel.ToString + ", OK" + ControlChars.CrLf
		End If
        If chk_WakeupTime.Checked Then
            ' CByte limits the value to 0–255: 200 is accepted, while 300 throws an
            ' OverflowException before anything is written.
            Dim wakeupTime As Byte = CByte(combo_WakeupTime.Text)
            If Not m_UartA.SetWakeupTime(wakeupTime, bSaveToEEPROM) Then
                tb_Info.Text &= "Wakeup Time: " + wakeupTime.ToString + ", Fail" + ControlChars.CrLf
                GoTo ErrorHandle
            End If
            tb_Info.Text &= "Wakeup Time: " + wakeupTime.ToString + ", OK" + ControlChars.CrLf
        End If
		If chk_LocalAddr.Checked Then
			' The address text is passed through unparsed, so only the setter's result decides OK
			' or Fail.
			Dim addr As String = tb_LocalAddr.Text
			If Not m_UartA.SetLocalAddr(addr, bSaveToEEPROM) Then
				tb_Info.Text &= "Local Addr: " + addr + ", Fail" + ControlChars.CrLf
				GoTo ErrorHandle
			End If
			tb_Info.Text &= "Local Addr: " + addr + ", OK" + ControlChars.CrLf
		End If
		If chk_TXAddr.Checked Then
			Dim addr As String = combo_TXAddr.Text
			If Not m_UartA.SetTXAddr(addr, bSaveToEEPROM) Then
				tb_Info.Text &= "TX Addr:    " + addr + ", Fail" + ControlChars.CrLf
				GoTo ErrorHandle
			End If
			tb_Info.Text &= "TX Addr:    " + addr + ", OK" + ControlChars.CrLf
		End If
        ' Config mode is entered again after the writes. If that fails, the run still ends on the
        ' error path and shows red even though every write was logged OK.
        If Not m_UartA.SetDeviceIntoConfigMode(1000) Then
            MsgBox("Set Device A Into Config Mode Error!")
            GoTo ErrorHandle
        End If
		m_UartA.SetDeviceExitFromConfigMode()
		tb_Info.ForeColor = Color.Green
		Return

' This is reached from any failed step after the port opened. The exit is requested whatever state
' the device is in. The lines already in tb_Info stay, so the Fail line shows where the run
' stopped.
ErrorHandle:
		Call m_UartA.SetDeviceExitFromConfigMode()
		tb_Info.ForeColor = Color.Red
	End Sub

	''' <summary>
	''' Reads device A's identity and the checked settings, then prints them all at once. errDesc is
	''' updated before each step so that ErrorHandle can replace tb_Info with the name of the step
	''' that failed.
	''' </summary>
	Private Sub bt_ReadA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_ReadA.Click
		' The initial text covers a failed entry into config mode, which reaches ErrorHandle
		' before any read.
		Dim errDesc As String = "Set Device A Into Config Mode Error!"
		If sp_A.IsOpen Then
			sp_A.Close()
		End If
		If combo_PortA.Text.Length = 0 Then
			MsgBox("Please Select Device A Port!")
			Return
		End If
		If combo_UartRate.Text.Length = 0 Then
			MsgBox("Please Select Config Uart Rate!")
			Return
		End If
		If Not m_UartA.Open(combo_PortA.Text, CInt(combo_UartRate.Text)) Then
			MsgBox("Open Device A Port Error!")
			Return
		End If
		If Not m_UartA.SetDeviceIntoConfigMode(1000) Then
			MsgBox("Set Device A Into Config Mode Error!")
			GoTo ErrorHandle
		End If

		tb_Info.Text = ""
		tb_Info.ForeColor = Color.Black
		Dim idn As String
		Dim version As String = ""
		Dim localAddr As String = ""
		Dim uartRate As UInteger = 0
		Dim sleepTime As UInteger = 0
		Dim txAddr As String = ""
		Dim workMode As Integer = 0
		Dim rfLevel As Integer = 0
        Dim wakeupTime As Byte = 0

		' IDN, version and local address are read whatever is checked, and an empty string counts
		' as a failure.
		errDesc = "Get IDN Error!"
		idn = m_UartA.GetIDN()
		If idn.Length = 0 Then
			GoTo ErrorHandle
		End If
		errDesc = "Get Version Error!"
		version = m_UartA.GetVersion()
		If version.Length = 0 Then
			GoTo ErrorHandle
		End If
		errDesc = "Get Local Address Error!"
		localAddr = m_UartA.GetLocalAddress()
		If localAddr.Length = 0 Then
			GoTo ErrorHandle
		End If
		' Optional reads run only when their box is checked. The Boolean result decides failure,
		' and the value printed later is whatever the call leaves in the local variable.
		If chk_UartRate.Checked Then
			errDesc = "Get UART Rate Error!"
			If Not m_UartA.GetUartRate(uartRate) Then
				GoTo ErrorHandle
			End If
		End If
		If chk_SleepTime.Checked Then
			errDesc = "Get Sleep Time Error!"
			If Not m_UartA.GetSleepTime(sleepTime) Then
				GoTo ErrorHandle
			End If
		End If
		If chk_TXAddr.Checked Then
			errDesc = "Get Tx Address Error!"
			txAddr = m_UartA.GetTXAddr()
			If txAddr.Length = 0 Then
				GoTo ErrorHandle
			End If
		End If
		If chk_WorkMode.Checked Then
			errDesc = "Get Work Mode Error!"
			If Not m_UartA.GetWorkMode(workMode) Then
				GoTo ErrorHandle
			End If
		End If
		If chk_RFLevel.Checked Then
			errDesc = "Get RF Level Error!"
			If Not m_UartA.GetRFPower(rfLevel) Then
				GoTo ErrorHandle
			End If
		End If
        If chk_WakeupTime.Checked Then
            errDesc = "Get Wakeup Time Error!"
            If Not m_UartA.GetWakeupTime(wakeupTime) Then
                GoTo ErrorHandle
            End If
        End If
		' Output is built only after every read has succeeded. Unchecked settings print their
		' starting values: 0 for numbers and a blank TX address. Work mode prints NML, because its
		' starting value 0 maps to that label.
		tb_Info.Text = "Device A Info:" + ControlChars.CrLf
		tb_Info.Text &= "IDN:        " + idn + ControlChars.CrLf
		tb_Info.Text &= "Version:    " + version + ControlChars.CrLf
		tb_Info.Text &= "Local Addr: " + localAddr + ControlChars.CrLf
		tb_Info.Text &= "Uart Rate:  " + uartRate.ToString + ControlChars.CrLf
		tb_Info.Text &= "Sleep Time: " + sleepTime.ToString + ControlChars.CrLf
		tb_Info.Text &= "TX Addr:    " + txAddr + ControlChars.CrLf
		tb_Info.Text &= "Work Mode:  " + GetWorkModeName(workMode) + ControlChars.CrLf
		tb_Info.Text &= "RF Level:   " + rfLevel.ToString + ControlChars.CrLf
        tb_Info.Text &= "Wakeup Time: " + wakeupTime.ToString + ControlChars.CrLf
		Call m_UartA.SetDeviceExitFromConfigMode()
		tb_Info.ForeColor = Color.Green
		Return

' Replaces the whole text with errDesc, so no partial results are shown.
ErrorHandle:
		Call m_UartA.SetDeviceExitFromConfigMode()
		tb_Info.Text = errDesc
		tb_Info.ForeColor = Color.Red
	End Sub

	''' <summary>
	''' Handlers are detached before the links are closed, so no notification from m_UartA or
	''' m_UartB reaches the form while it closes. Each RemoveHandler pairs with an AddHandler in
	''' Form1_Load.
	''' </summary>
	Private Sub Form1_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		RemoveHandler m_UartA.DataWroteToDeviceNotify, AddressOf DataWroteToDeviceNotifyA
		RemoveHandler m_UartA.DataReadFromDeviceNotify, AddressOf DataReadFromDeviceNotifyA
		RemoveHandler m_UartA.ConfigWroteToDeviceNotify, AddressOf ConfigWroteToDeviceNotifyA
		RemoveHandler m_UartA.ConfigReadFromDeviceNotify, AddressOf ConfigReadFromDeviceNotifyA
		RemoveHandler m_UartB.DataWroteToDeviceNotify, AddressOf DataWroteToDeviceNotifyB
		RemoveHandler m_UartB.DataReadFromDeviceNotify, AddressOf DataReadFromDeviceNotifyB
		RemoveHandler m_UartB.ConfigWroteToDeviceNotify, AddressOf ConfigWroteToDeviceNotifyB
		RemoveHandler m_UartB.ConfigReadFromDeviceNotify, AddressOf ConfigReadFromDeviceNotifyB
		m_UartA.Close()
		m_UartB.Close()
		' The IsOpen checks mean a serial port that was never opened is not closed.
		If sp_A.IsOpen Then
			sp_A.Close()
		End If
		If sp_B.IsOpen Then
			sp_B.Close()
		End If
	End Sub

	''' <summary>
	''' Shows the application version in the title, fills both port lists before the user opens
	''' them, restores the saved mode choices, and subscribes to both links' notifications.
	''' </summary>
	Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		Me.Text = Me.Text + " (Build:" + My.Application.Info.Version.ToString + ")"
		combo_PortA_DropDown(Nothing, Nothing)
		combo_PortB_DropDown(Nothing, Nothing)
		' Reload re-reads the stored settings and discards unsaved changes, so the two Select Case
		' blocks below see the saved values.
		My.Settings.Reload()


		' A stored value outside 0–2 matches no case and leaves the radio buttons unchanged.
		' FLOW_TEST_MODE below follows the same rule.
		Select Case My.Settings.CHK_MODE
			Case 0
				rbMode1.Checked = True
			Case 1
				rbMode2.Checked = True
			Case 2
				rbMode3.Checked = True
		End Select

		Select Case My.Settings.FLOW_TEST_MODE
			Case 0
				rbFlowAtoB.Checked = True
			Case 1
				rbFlowBtoA.Checked = True
			Case 2
				rbFlowAandB.Checked = True
		End Select

		'RFDevice
		AddHandler m_UartA.DataWroteToDeviceNotify, AddressOf DataWroteToDeviceNotifyA
		' Each subscription here is undone in Form1_FormClosed. A and B each get their own set of
		' four handlers.
		AddHandler m_UartA.DataReadFromDeviceNotify, AddressOf DataReadFromDeviceNotifyA
		AddHandler m_UartA.ConfigWroteToDeviceNotify, AddressOf ConfigWroteToDeviceNotifyA
		AddHandler m_UartA.ConfigReadFromDeviceNotify, AddressOf ConfigReadFromDeviceNotifyA
		AddHandler m_UartB.DataWroteToDeviceNotify, AddressOf DataWroteToDeviceNotifyB
		AddHandler m_UartB.DataReadFromDeviceNotify, AddressOf DataReadFromDeviceNotifyB
		AddHandler m_UartB.ConfigWroteToDeviceNotify, AddressOf ConfigWroteToDeviceNotifyB
		AddHandler m_UartB.ConfigReadFromDeviceNotify, AddressOf ConfigReadFromDeviceNotifyB
	End Sub

	''' <summary>
	''' Runs the same sequence as bt_WriteA_Click for device B, with the same checkboxes and values.
	''' Unlike the A path, config mode is not re-entered after the writes before exiting.
	''' </summary>
	Private Sub bt_WriteB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_WriteB.Click
		If sp_B.IsOpen Then
			sp_B.Close()
		End If
		If combo_PortB.Text.Length = 0 Then
			MsgBox("Please Select Device B Port!")
			Return
		End If
		If combo_UartRate.Text.Length = 0 Then
			MsgBox("Please Select Config Uart Rate!")
			Return
		End If
		' As for device A, a failed open returns without going through ErrorHandle, because config
		' mode was never entered.
		If Not m_UartB.Open(combo_PortB.Text, CInt(combo_UartRate.Text)) Then
			MsgBox("Open Device B Port Error!")
			Return
		End If
		If Not m_UartB.SetDeviceIntoConfigMode(1000) Then
			MsgBox("Set Device B Into Config Mode Error!")
			GoTo ErrorHandle
		End If

		tb_Info.Text = "Write Configuration To Device B:" + ControlChars.CrLf
		tb_Info.ForeColor = Color.Black
		Dim bSaveToEEPROM As Boolean = chk_SaveToEEPROM.Checked
		If chk_UartRate.Checked Then
			Dim uartRate As UInteger = CUInt(combo_UartRate.Text)
			If Not m_UartB.SetUartRate(uartRate, bSaveToEEPROM) Then
				tb_Info.Text &= "Uart Rate:  " + uartRate.ToString + ", Fail" + ControlChars.CrLf
				GoTo ErrorHandle
			End If
			tb_Info.Text &= "Uart Rate:  " + uartRate.ToString + ", OK" + ControlChars.CrLf
		End If
		If chk_SleepTime.Checked Then
			Dim sleepTime As UInteger = CUInt(combo_SleepTime.Text)
			If Not m_UartB.SetSleepTime(CType(sleepTime, UShort), bSaveToEEPROM) Then
				tb_Info.Text &= "Sleep Time: " + sleepTime.ToString + ", Fail" + ControlChars.CrLf
				GoTo ErrorHandle
			End If
			tb_Info.Text &= "Sleep Time: " + sleepTime.ToString + ", OK" + ControlChars.CrLf
		End If
		If chk_WorkMode.Checked Then
			Dim workMode As Integer = combo_WorkMode.SelectedIndex
			If Not m_UartB.SetWorkMode(workMode, bSaveToEEPROM) Then
				tb_Info.Text &= "Work Mode:  " + GetWorkModeName(workMode) + ", Fail" + ControlChars.CrLf
				GoTo ErrorHandle
			End If
			tb_Info.Text &= "Work Mode:  " + GetWorkModeName(workMode) + ", OK" + ControlChars.CrLf
		End If
		If chk_RFLevel.Checked Then
			Dim rfLevel As Integer = CInt(combo_RFLevel.Text)
			If Not m_UartB.SetRFPower(rfLevel, bSaveToEEPROM) Then
				tb_Info.Text &= "RF Level:   " + rfLevel.ToString + ", Fail" + ControlChars.CrLf
				GoTo ErrorHandle
			End If
			tb_Info.Text &= "RF Level:   " + rfLevel.ToString + ", OK" + ControlChars.CrLf
		End If
        If chk_WakeupTime.Checked Then
            Dim wakeupTime As Byte = CByte(combo_WakeupTime.Text)
            If Not m_UartB.SetWakeupTime(wakeupTime, bSaveToEEPROM) Then
                tb_Info.Text &= "Wakeup Time: " + wakeupTime.ToString + ", Fail" + ControlChars.CrLf
                GoTo ErrorHandle
            End If
            tb_Info.Text &= "Wakeup Time: " + wakeupTime.ToString + ", OK" + ControlChars.CrLf
        End If
		If chk_LocalAddr.Checked Then
			Dim addr As String = tb_LocalAddr.Text
			If Not m_UartB.SetLocalAddr(addr, bSaveToEEPROM) Then
				tb_Info.Text &= "Local Addr: " + addr + ", Fail" + ControlChars.CrLf
				GoTo ErrorHandle
			End If
			tb_Info.Text &= "Local Addr: " + addr + ", OK" + ControlChars.CrLf
		End If
		If chk_TXAddr.Checked Then
			Dim addr As String = combo_TXAddr.Text
			If Not m_UartB.SetTXAddr(addr, bSaveToEEPROM) Then
				tb_Info.Text &= "TX Addr:    " + addr + ", Fail" + ControlChars.CrLf
				GoTo ErrorHandle
			End If
			tb_Info.Text &= "TX Addr:    " + addr + ", OK" + ControlChars.CrLf
		End If

		' Success path: leave config mode, then mark the log green. The exit call's result is not
		' checked.
		m_UartB.SetDeviceExitFromConfigMode()
		tb_Info.ForeColor = Color.Green
		Return

' Lines logged before the failure stay in tb_Info; only the colour changes.
ErrorHandle:
		Call m_UartB.SetDeviceExitFromConfigMode()
		tb_Info.ForeColor = Color.Red
	End Sub

	''' <summary>
	''' Reads device B the same way bt_ReadA_Click reads device A. On success here, the text turns
	''' green before the exit request rather than after it.
	''' </summary>
	Private Sub bt_ReadB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_ReadB.Click
		Dim errDesc As String = "Set Device B Into Config Mode Error!"
		If sp_B.IsOpen Then
			sp_B.Close()
		End If
		If combo_PortB.Text.Length = 0 Then
			MsgBox("Please Select Device B Port!")
			Return
		End If
		If combo_UartRate.Text.Length = 0 Then
			MsgBox("Please Select Config Uart Rate!")
			Return
		End If
		If Not m_UartB.Open(combo_PortB.Text, CInt(combo_UartRate.Text)) Then
			MsgBox("Open Device B Port Error!")
			Return
		End If
		If Not m_UartB.SetDeviceIntoConfigMode(1000) Then
			MsgBox("Set Device B Into Config Mode Error!")
			GoTo ErrorHandle
		End If

		tb_Info.Text = ""
		tb_Info.ForeColor = Color.Black
		Dim idn As String
		Dim version As String = ""
		Dim localAddr As String = ""
		Dim uartRate As UInteger = 0
		Dim sleepTime As UInteger = 0
		Dim txAddr As String = ""
		Dim workMode As Integer = 0
		Dim rfLevel As Integer = 0
        Dim wakeupTime As Byte = 0

		errDesc = "Get IDN Error!"
		idn = m_UartB.GetIDN()
		If idn.Length = 0 Then
			GoTo ErrorHandle
		End If
		errDesc = "Get Version Error!"
		version = m_UartB.GetVersion()
		If version.Length = 0 Then
			GoTo ErrorHandle
		End If
		errDesc = "Get Local Address Error!"
		localAddr = m_UartB.GetLocalAddress()
		If localAddr.Length = 0 Then
			GoTo ErrorHandle
		End If
		If chk_UartRate.Checked Then
			' As for device A, each optional read sets errDesc first, so the error text names the
			' step that failed.
			errDesc = "Get UART Rate Error!"
			If Not m_UartB.GetUartRate(uartRate) Then
				GoTo ErrorHandle
			End If
		End If
		If chk_SleepTime.Checked Then
			errDesc = "Get Sleep Time Error!"
			If Not m_UartB.GetSleepTime(sleepTime) Then
				GoTo ErrorHandle
			End If
		End If
		If chk_TXAddr.Checked Then
			errDesc = "Get Tx Address Error!"
			txAddr = m_UartB.GetTXAddr()
			If txAddr.Length = 0 Then
				GoTo ErrorHandle
			End If
		End If
		If chk_WorkMode.Checked Then
			errDesc = "Get Work Mode Error!"
			If Not m_UartB.GetWorkMode(workMode) Then
				GoTo ErrorHandle
			End If
		End If
		If chk_RFLevel.Checked Then
			errDesc = "Get RF Level Error!"
			If Not m_UartB.GetRFPower(rfLevel) Then
				GoTo ErrorHandle
			End If
		End If
        If chk_WakeupTime.Checked Then
            errDesc = "Get Wakeup Time Error!"
            If Not m_UartB.GetWakeupTime(wakeupTime) Then
                GoTo ErrorHandle
            End If
        End If
		' Device B's results are printed only once every read has succeeded; unchecked fields show
		' their starting values.
		tb_Info.Text = "Device B Info:" + ControlChars.CrLf
		tb_Info.Text &= "IDN:        " + idn + ControlChars.CrLf
		tb_Info.Text &= "Version:    " + version + ControlChars.CrLf
		tb_Info.Text &= "Local Addr: " + localAddr + ControlChars.CrLf
		tb_Info.Text &= "Uart Rate:  " + uartRate.ToString + ControlChars.CrLf
		tb_Info.Text &= "Sleep Time: " + sleepTime.ToString + ControlChars.CrLf
		tb_Info.Text &= "TX Addr:    " + txAddr + ControlChars.CrLf
		tb_Info.Text &= "Work Mode:  " + GetWorkModeName(workMode) + ControlChars.CrLf
		tb_Info.Text &= "RF Level:   " + rfLevel.ToString + ControlChars.CrLf
        tb_Info.Text &= "Wakeup Time: " + wakeupTime.ToString + ControlChars.CrLf
		tb_Info.ForeColor = Color.Green
		Call m_UartB.SetDeviceExitFromConfigMode()
		Return

' Shows only the failing step's description, replacing anything written earlier.
ErrorHandle:
		Call m_UartB.SetDeviceExitFromConfigMode()
		tb_Info.Text = errDesc
		tb_Info.ForeColor = Color.Red
	End Sub

	''' <summary>
	''' Empties rtb_Log by resetting its Text to the default.
	''' </summary>
	Private Sub ClearAllLog()
		rtb_Log.ResetText()
	End Sub

End Class
