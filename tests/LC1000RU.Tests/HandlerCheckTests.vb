' The checks that the handlers of Form1 make before they touch a port.
Public Class HandlerCheckTests

    <Fact>
    Public Sub EmptyPortIsRefusedWithAMessage()
        Dim frm As Form1 = OpenForm()
        Try
            ' Index -1 leaves both port boxes empty.
            frm.combo_PortA.SelectedIndex = -1
            frm.combo_PortB.SelectedIndex = -1
            Assert.Equal({"Please Select Device A Port!"}, ClickAnswering(frm.bt_ReadA))
            Assert.Equal({"Please Select Device A Port!"}, ClickAnswering(frm.bt_WriteA))
            Assert.Equal({"Please Select Device B Port!"}, ClickAnswering(frm.bt_ReadB))
            Assert.Equal({"Please Select Device B Port!"}, ClickAnswering(frm.bt_WriteB))
            ' The start buttons on the test pages give their own message, with "port" in lower
            ' case.
            Assert.Equal({"Please Select Device A port!"}, ClickAnswering(frm.btStart))
            ' With A picked, Binding and flow start now refuse only because B is empty.
            frm.combo_PortA.SelectedItem = PortA
            Assert.Equal({"Please Select Device B Port!"}, ClickAnswering(frm.bt_Binding))
            Assert.Equal({"Please Select Device B port!"}, ClickAnswering(frm.btFlowStart))
            ' The refused clicks opened neither B's configuration port nor data port A.
            Assert.False(frm.m_UartB.m_DevicePort.IsOpen OrElse frm.sp_A.IsOpen)
            Assert.Equal("Start", frm.btFlowStart.Text)
        Finally
            frm.Close()
        End Try
    End Sub

    <Fact>
    Public Sub EmptyRateIsRefusedWithAMessage()
        Dim frm As Form1 = OpenForm()
        Try
            ' An empty rate box is checked by both the configuration buttons and the test-page
            ' start buttons, each with its own message.
            frm.combo_UartRate.Text = ""
            Assert.Equal({"Please Select Config Uart Rate!"}, ClickAnswering(frm.bt_ReadA))
            Assert.Equal({"Please Select Config Uart Rate!"}, ClickAnswering(frm.bt_WriteB))
            Assert.Equal({"Please Select Config Uart Rate!"}, ClickAnswering(frm.bt_Binding))
            Assert.Equal({"Please Select Uart Rate!"}, ClickAnswering(frm.btStart))
            Assert.Equal({"Please Select Uart Rate!"}, ClickAnswering(frm.btFlowStart))
            ' No configuration port was opened by any refused click.
            Assert.False(frm.m_UartA.m_DevicePort.IsOpen OrElse frm.m_UartB.m_DevicePort.IsOpen)
        Finally
            frm.Close()
        End Try
    End Sub

    <Fact>
    Public Sub FlowTestRefusesATotalOfZero()
        Dim frm As Form1 = OpenForm()
        Try
            ShowPage(frm.TabPage4)
            ' The minimum is lowered so the control accepts 0, and the click reaches the handler's
            ' own check for zero.
            frm.num_TotalDataLength.Minimum = 0
            frm.num_TotalDataLength.Value = 0
            Assert.Equal({"Total Data Length cannot be 0"}, ClickAnswering(frm.btFlowStart))
            Assert.Equal("Start", frm.btFlowStart.Text)
            ' The refused start leaves the data port closed and the button still reading "Start".
            Assert.False(frm.sp_A.IsOpen)
        Finally
            frm.Close()
        End Try
    End Sub

End Class
