<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' One test a job of the CDC Debugger, through Form1 as the program joins it, against the stand-in
' devices that the README's test command starts.
Public Class FormTests

    <Fact>
    Public Sub StartShowsTheTabsThePortsAndTheBuild()
        Dim frm As Form1 = OpenForm()
        Try
            ' Tab titles in their order on the control.
            Assert.Equal({"Setting", "Packet Mode Test", "Flow Control Mode Test", "Data Log"},
                         frm.TabControl1.TabPages.Cast(Of TabPage)().Select(Function(p) p.Text).ToArray())
            Assert.Contains(PortA, frm.combo_PortA.Items.Cast(Of String)())
            Assert.Contains(PortB, frm.combo_PortB.Items.Cast(Of String)())
            ' The window title ends with the assembly version in "(Build:...)".
            Assert.EndsWith("(Build:" & GetType(Form1).Assembly.GetName().Version.ToString() & ")", frm.Text)
        Finally
            frm.Close()
        End Try
    End Sub

    <Fact>
    Public Sub ReadDeviceAShowsIdnVersionAndAddress()
        Dim frm As Form1 = OpenForm()
        Try
            Click(frm.bt_ReadA)
            Assert.Contains("IDN:        STANDIN", frm.tb_Info.Text)
            Assert.Contains("Version:    V1.0", frm.tb_Info.Text)
            ' The address bytes kept by module A are shown last-first, as in
            ' AddressesNeedFourTokensAndAreSentReversed.
            Assert.Contains("Local Addr: 00 01 6E FC", frm.tb_Info.Text)
            Assert.Equal(Color.Green, frm.tb_Info.ForeColor)
        Finally
            frm.Close()
        End Try
    End Sub

    <Fact>
    Public Sub WrittenSleepTimeReadsBackFromDeviceB()
        Dim frm As Form1 = OpenForm()
        Try
            frm.chk_SleepTime.Checked = True
            ' The field is cleared before the new value is typed.
            frm.combo_SleepTime.Text = "5"
            frm.combo_SleepTime.Text = ""
            frm.combo_SleepTime.Text = "512"
            Click(frm.bt_WriteB)
            Assert.Contains("Sleep Time: 512, OK", frm.tb_Info.Text)
            ' The field is changed before reading, so "512" below can only come from device B's
            ' answer.
            frm.combo_SleepTime.Text = "2"
            Click(frm.bt_ReadB)
            ' B's own local address shows the read went to device B and not A.
            Assert.Contains("Local Addr: 00 01 C4 FE", frm.tb_Info.Text)
            Assert.Contains("Sleep Time: 512", frm.tb_Info.Text)
            Assert.Equal(Color.Green, frm.tb_Info.ForeColor)
        Finally
            frm.Close()
        End Try
    End Sub

    <Fact>
    Public Sub CarrierOutputSendsTheCarrierCommandToDeviceA()
        Dim frm As Form1 = OpenForm()
        Try
            Click(frm.bt_ReadA)
            frm.comboChn.Text = "40"
            frm.comboPower.Text = "5"
            Click(frm.btFCC)
            Dim lastLine As String = frm.rtb_Log.Lines.Last(Function(l) l.Length > 0)
            ' 0x28 is channel 40 and 05 is power 5, after CMD 0xEF and LEN 2. ".." matches the
            ' checksum byte, and the save byte is 00.
            Assert.Matches("A - CFG - WT: .. 00 EF 02 28 05 00 00 00 00 00 0D 0A $", lastLine)
        Finally
            frm.Close()
        End Try
    End Sub

    <Fact>
    Public Sub BindingSetsEachTxAddressToTheOthersLocalAddress()
        Dim frm As Form1 = OpenForm()
        Try
            Click(frm.bt_Binding)
            Assert.EndsWith("Binding Success." & vbCrLf, frm.tb_Info.Text)
            ' Binding writes each module's local address as the other's TX address, checked here
            ' by reading both back.
            Assert.Equal(frm.m_UartB.GetLocalAddress(), frm.m_UartA.GetTXAddr())
            Assert.Equal(frm.m_UartA.GetLocalAddress(), frm.m_UartB.GetTXAddr())
        Finally
            frm.Close()
        End Try
    End Sub

    <Fact>
    Public Sub PacketModeTestCountsPacketsBothWaysWithoutErrors()
        Dim frm As Form1 = OpenForm()
        Try
            ShowPage(frm.TabPage2)
            frm.rbMode3.Checked = True
            frm.num_PacketLength.Value = 50
            Click(frm.btStart)
            ' Waits up to 10 s until each direction has counted at least five packets.
            Assert.True(Pump(Function() Val(frm.tb_TotalPkts.Text) >= 5 AndAlso Val(frm.tb_TotalPktsB.Text) >= 5, 10000))
            ' The second click stops the test.
            Click(frm.btStart)
            Assert.Equal("Start", frm.btStart.Text)
            ' A restart with another length while the workers still wind down is refused, and their
            ' buffers stay as they are.
            frm.num_PacketLength.Value = 60
            ' Clicked again at once, while the worker threads still finish. The start is refused,
            ' and the send buffer keeps the old length of 50, not 60.
            Assert.Equal({"Thread A is running, please wait a moment!"}, ClickAnswering(frm.btStart))
            Assert.Equal(50, frm.m_SendBufferA.Length)
            ' A condition that never holds makes this a 500 ms wait that keeps the message loop
            ' running while the counters settle.
            Pump(Function() False, 500)
            Assert.Equal("0", frm.tb_ErrorPkts.Text)
            Assert.Equal("0", frm.tb_ErrorPktsB.Text)
            ' Total bytes equal packets times the packet length of 50.
            Assert.Equal((Val(frm.tb_TotalPkts.Text) * 50).ToString(), frm.tb_TotalBytes.Text)
            Assert.Equal("0.00%", frm.lbl_RatePkts.Text)
        Finally
            frm.Close()
        End Try
    End Sub

    Private Sub RunFlowTest(ByVal frm As Form1, ByVal mode As RadioButton, ByVal total As Integer)
        ShowPage(frm.TabPage4)
        mode.Checked = True
        frm.num_TotalDataLength.Value = total
        Click(frm.btFlowStart)
        ' The button reads "Stop" during a run. Its return to "Start" within 30 s marks the end of
        ' the run.
        Assert.Equal("Stop", frm.btFlowStart.Text)
        Assert.True(Pump(Function() frm.btFlowStart.Text = "Start", 30000))
    End Sub

    <Fact>
    Public Sub FlowControlTestVerifiesBothDirections()
        Dim frm As Form1 = OpenForm()
        Try
            RunFlowTest(frm, frm.rbFlowAandB, 3000)
            ' Bytes sent to B, received from A, sent to A and received from B each equal the
            ' total, since both directions run.
            Assert.Equal({"3000", "3000", "3000", "3000"}, {frm.tbBytesToB.Text, frm.tbBytesFromA.Text, frm.tbBytesToA.Text, frm.tbBytesFromB.Text})
            Assert.Equal("OK", frm.lblVerifyA.Text)
            Assert.Equal("OK", frm.lblVerifyB.Text)
            Assert.Equal(Color.Green, frm.lblVerifyA.BackColor)
        Finally
            frm.Close()
        End Try
    End Sub

    <Fact>
    Public Sub ExportWritesTheFourFilesWithTheCountedBytes()
        Dim frm As Form1 = OpenForm()
        Try
            RunFlowTest(frm, frm.rbFlowAtoB, 250)
            Assert.Equal({"Export OK!"}, ClickAnswering(frm.btExport))
            Dim dir As String = Application.StartupPath
            ' In A-to-B mode, A sends bytes 0 to 249 in order (i And 0xFF) and B receives the same
            ' bytes. The B_send and A_recv files exist but stay empty.
            Assert.Equal(Enumerable.Range(0, 250).Select(Function(i) CByte(i And &HFF)), File.ReadAllBytes(Path.Combine(dir, "A_send.dat")))
            Assert.Equal(File.ReadAllBytes(Path.Combine(dir, "A_send.dat")), File.ReadAllBytes(Path.Combine(dir, "B_recv.dat")))
            Assert.Empty(File.ReadAllBytes(Path.Combine(dir, "B_send.dat")))
            Assert.Empty(File.ReadAllBytes(Path.Combine(dir, "A_recv.dat")))
        Finally
            frm.Close()
        End Try
    End Sub

    <Fact>
    Public Sub DataLogShowsConfigTrafficAndIsCleared()
        Dim frm As Form1 = OpenForm()
        Try
            Click(frm.bt_ReadA)
            ' Each log line starts with a time stamp. The WT line is the read request with seven
            ' zero parameter bytes, and ".." stands for the checksum.
            Assert.Matches("^\d+:\d\d:\d\d:\d{3}, A - CFG - WT: .. 00 CE 07 (00 ){7}0D 0A $", frm.rtb_Log.Lines(0))
            ' The RD line carries the module's reply, with the same command and length and the
            ' reply's seven parameter bytes.
            Assert.Matches("^\d+:\d\d:\d\d:\d{3}, A - CFG - RD: .. 00 CE 07 53 54 41 4E 44 49 4E 0D 0A $", frm.rtb_Log.Lines(1))
            Click(frm.bt_Clear)
            Assert.Equal("", frm.rtb_Log.Text)
        Finally
            frm.Close()
        End Try
    End Sub

    <Fact>
    Public Sub CloseAllPortsClosesEveryPort()
        Dim frm As Form1 = OpenForm()
        Try
            Click(frm.bt_Binding)
            ' Binding leaves both configuration ports open, so close-all has ports to close.
            Assert.True(frm.m_UartA.m_DevicePort.IsOpen AndAlso frm.m_UartB.m_DevicePort.IsOpen)
            Click(frm.btCloseAll)
            Assert.False(frm.m_UartA.m_DevicePort.IsOpen OrElse frm.m_UartB.m_DevicePort.IsOpen OrElse frm.sp_A.IsOpen OrElse frm.sp_B.IsOpen)
        Finally
            frm.Close()
        End Try
    End Sub

    <Fact>
    Public Sub SettingsAreKeptAcrossRuns()
        Dim frm As Form1 = OpenForm()
        Try
            ' Settings are saved on exit, but the test does not exit the program, so it saves them
            ' itself.
            Assert.True(Global.LC_1000RU_CDC_Debugger.My.MyProject.Application.SaveMySettingsOnExit)
            frm.rbFlowBtoA.Checked = True
            frm.tb_LocalAddr.Text = "00 01 02 03"
            Global.LC_1000RU_CDC_Debugger.My.MySettings.Default.Save()
        Finally
            frm.Close()
        End Try
        ' A new MySettings loads what was stored, so this checks the saved values, not the live
        ' instance.
        Dim stored As New Global.LC_1000RU_CDC_Debugger.My.MySettings()
        Assert.Equal(1, stored.FLOW_TEST_MODE)
        Assert.Equal("00 01 02 03", stored.TXT_LOCALADDR)
        Assert.Equal(PortA, stored.PORTNAME_A)
        ' Shown without OpenForm, so the port picked in combo_PortA can only come from the saved
        ' settings.
        frm = New Form1()
        Try
            frm.Show()
            Application.DoEvents()
            Assert.True(frm.rbFlowBtoA.Checked)
            Assert.Equal(PortA, frm.combo_PortA.Text)
            Assert.Equal("00 01 02 03", frm.tb_LocalAddr.Text)
        Finally
            frm.Close()
        End Try
    End Sub

    <Fact>
    Public Sub CheckConvertsHexTextToBinary()
        Dim source As String = Path.GetTempFileName()
        ' "zz" is not hex. On the second line, only the data after the log prefix gives a byte, so
        ' the expected result is five bytes.
        File.WriteAllText(source, "0A FF 10 zz 4F " & vbCrLf & "9:15:02:017, B - DAT - RD: 4F " & vbCrLf)
        Dim frm As Form1 = OpenForm()
        Try
            ' The open-file dialog is answered with source, and the binary is written next to it
            ' as source & "_bin".
            Assert.Equal({"Complete!"}, ClickAnswering(frm.btCheck, source))
            Assert.Equal(New Byte() {&HA, &HFF, &H10, &H4F, &H4F}, File.ReadAllBytes(source & "_bin"))
        Finally
            frm.Close()
            ' Runs even when an assert fails, so no temp files are left behind.
            File.Delete(source)
            File.Delete(source & "_bin")
        End Try
    End Sub

End Class
