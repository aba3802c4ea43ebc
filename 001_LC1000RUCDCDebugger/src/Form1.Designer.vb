Partial Class Form1
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.bt_Binding = New System.Windows.Forms.Button()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.btFCC = New System.Windows.Forms.Button()
        Me.comboChn = New System.Windows.Forms.ComboBox()
        Me.comboPower = New System.Windows.Forms.ComboBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.combo_WakeupTime = New System.Windows.Forms.ComboBox()
        Me.chk_WakeupTime = New System.Windows.Forms.CheckBox()
        Me.tb_LocalAddr = New System.Windows.Forms.TextBox()
        Me.chk_LocalAddr = New System.Windows.Forms.CheckBox()
        Me.combo_WorkMode = New System.Windows.Forms.ComboBox()
        Me.chk_UartRate = New System.Windows.Forms.CheckBox()
        Me.combo_TXAddr = New System.Windows.Forms.ComboBox()
        Me.chk_TXAddr = New System.Windows.Forms.CheckBox()
        Me.chk_SaveToEEPROM = New System.Windows.Forms.CheckBox()
        Me.combo_UartRate = New System.Windows.Forms.ComboBox()
        Me.chk_RFLevel = New System.Windows.Forms.CheckBox()
        Me.combo_RFLevel = New System.Windows.Forms.ComboBox()
        Me.combo_SleepTime = New System.Windows.Forms.ComboBox()
        Me.chk_SleepTime = New System.Windows.Forms.CheckBox()
        Me.chk_WorkMode = New System.Windows.Forms.CheckBox()
        Me.tb_Info = New System.Windows.Forms.TextBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.bt_ReadB = New System.Windows.Forms.Button()
        Me.bt_WriteB = New System.Windows.Forms.Button()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.combo_PortB = New System.Windows.Forms.ComboBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.bt_ReadA = New System.Windows.Forms.Button()
        Me.bt_WriteA = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.combo_PortA = New System.Windows.Forms.ComboBox()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.lbl_RatePktsB = New System.Windows.Forms.Label()
        Me.lbl_RateBytesB = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.tb_TotalPktsB = New System.Windows.Forms.TextBox()
        Me.tb_ErrorBytesB = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.tb_ErrorPktsB = New System.Windows.Forms.TextBox()
        Me.tb_TotalBytesB = New System.Windows.Forms.TextBox()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.lbl_RatePkts = New System.Windows.Forms.Label()
        Me.lbl_RateBytes = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.tb_TotalPkts = New System.Windows.Forms.TextBox()
        Me.tb_ErrorBytes = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.tb_ErrorPkts = New System.Windows.Forms.TextBox()
        Me.tb_TotalBytes = New System.Windows.Forms.TextBox()
        Me.btStart = New System.Windows.Forms.Button()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.num_PacketLength = New System.Windows.Forms.NumericUpDown()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.rbMode2 = New System.Windows.Forms.RadioButton()
        Me.rbMode3 = New System.Windows.Forms.RadioButton()
        Me.rbMode1 = New System.Windows.Forms.RadioButton()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.num_TotalDataLength = New System.Windows.Forms.NumericUpDown()
        Me.btExport = New System.Windows.Forms.Button()
        Me.GroupBox11 = New System.Windows.Forms.GroupBox()
        Me.lblVerifyB = New System.Windows.Forms.Label()
        Me.tbBytesFromA = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.tbBytesToA = New System.Windows.Forms.TextBox()
        Me.GroupBox12 = New System.Windows.Forms.GroupBox()
        Me.lblVerifyA = New System.Windows.Forms.Label()
        Me.tbBytesFromB = New System.Windows.Forms.TextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.tbBytesToB = New System.Windows.Forms.TextBox()
        Me.lblTotalDataLength = New System.Windows.Forms.Label()
        Me.btFlowStart = New System.Windows.Forms.Button()
        Me.GroupBox10 = New System.Windows.Forms.GroupBox()
        Me.rbFlowBtoA = New System.Windows.Forms.RadioButton()
        Me.rbFlowAandB = New System.Windows.Forms.RadioButton()
        Me.rbFlowAtoB = New System.Windows.Forms.RadioButton()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.bt_Clear = New System.Windows.Forms.Button()
        Me.rtb_Log = New System.Windows.Forms.RichTextBox()
        Me.btCheck = New System.Windows.Forms.Button()
        Me.sp_A = New System.IO.Ports.SerialPort(Me.components)
        Me.sp_B = New System.IO.Ports.SerialPort(Me.components)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.btCloseAll = New System.Windows.Forms.Button()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        CType(Me.num_PacketLength, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        CType(Me.num_TotalDataLength, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox11.SuspendLayout()
        Me.GroupBox12.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Location = New System.Drawing.Point(12, 12)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(666, 402)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.GroupBox9)
        Me.TabPage1.Controls.Add(Me.GroupBox8)
        Me.TabPage1.Controls.Add(Me.GroupBox3)
        Me.TabPage1.Controls.Add(Me.tb_Info)
        Me.TabPage1.Controls.Add(Me.GroupBox2)
        Me.TabPage1.Controls.Add(Me.GroupBox1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 21)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(658, 377)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Setting"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.bt_Binding)
        Me.GroupBox9.Location = New System.Drawing.Point(487, 113)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(157, 86)
        Me.GroupBox9.TabIndex = 10
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "Binding"
        '
        'bt_Binding
        '
        Me.bt_Binding.Location = New System.Drawing.Point(15, 25)
        Me.bt_Binding.Name = "bt_Binding"
        Me.bt_Binding.Size = New System.Drawing.Size(131, 42)
        Me.bt_Binding.TabIndex = 8
        Me.bt_Binding.Text = "Binding A && B"
        Me.bt_Binding.UseVisualStyleBackColor = True
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.Label16)
        Me.GroupBox8.Controls.Add(Me.Label10)
        Me.GroupBox8.Controls.Add(Me.btFCC)
        Me.GroupBox8.Controls.Add(Me.comboChn)
        Me.GroupBox8.Controls.Add(Me.comboPower)
        Me.GroupBox8.Location = New System.Drawing.Point(487, 6)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(157, 100)
        Me.GroupBox8.TabIndex = 9
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "RF Carrier"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(7, 45)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(35, 12)
        Me.Label16.TabIndex = 8
        Me.Label16.Text = "Power"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(7, 21)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(47, 12)
        Me.Label10.TabIndex = 8
        Me.Label10.Text = "Channel"
        '
        'btFCC
        '
        Me.btFCC.Location = New System.Drawing.Point(15, 68)
        Me.btFCC.Name = "btFCC"
        Me.btFCC.Size = New System.Drawing.Size(131, 23)
        Me.btFCC.TabIndex = 6
        Me.btFCC.Text = "Carrier Output"
        Me.btFCC.UseVisualStyleBackColor = True
        '
        'comboChn
        '
        Me.comboChn.FormattingEnabled = True
        Me.comboChn.Items.AddRange(New Object() {"5", "40", "80"})
        Me.comboChn.Location = New System.Drawing.Point(65, 17)
        Me.comboChn.Name = "comboChn"
        Me.comboChn.Size = New System.Drawing.Size(81, 20)
        Me.comboChn.TabIndex = 7
        '
        'comboPower
        '
        Me.comboPower.FormattingEnabled = True
        Me.comboPower.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9", "10"})
        Me.comboPower.Location = New System.Drawing.Point(65, 42)
        Me.comboPower.Name = "comboPower"
        Me.comboPower.Size = New System.Drawing.Size(81, 20)
        Me.comboPower.TabIndex = 7
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.combo_WakeupTime)
        Me.GroupBox3.Controls.Add(Me.chk_WakeupTime)
        Me.GroupBox3.Controls.Add(Me.tb_LocalAddr)
        Me.GroupBox3.Controls.Add(Me.chk_LocalAddr)
        Me.GroupBox3.Controls.Add(Me.combo_WorkMode)
        Me.GroupBox3.Controls.Add(Me.chk_UartRate)
        Me.GroupBox3.Controls.Add(Me.combo_TXAddr)
        Me.GroupBox3.Controls.Add(Me.chk_TXAddr)
        Me.GroupBox3.Controls.Add(Me.chk_SaveToEEPROM)
        Me.GroupBox3.Controls.Add(Me.combo_UartRate)
        Me.GroupBox3.Controls.Add(Me.chk_RFLevel)
        Me.GroupBox3.Controls.Add(Me.combo_RFLevel)
        Me.GroupBox3.Controls.Add(Me.combo_SleepTime)
        Me.GroupBox3.Controls.Add(Me.chk_SleepTime)
        Me.GroupBox3.Controls.Add(Me.chk_WorkMode)
        Me.GroupBox3.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(254, 219)
        Me.GroupBox3.TabIndex = 5
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Common Settings"
        '
        'combo_WakeupTime
        '
        Me.combo_WakeupTime.DataBindings.Add(New System.Windows.Forms.Binding("Text", My.MySettings.Default, "TXT_WAKEUPTIME", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.combo_WakeupTime.FormattingEnabled = True
        Me.combo_WakeupTime.Items.AddRange(New Object() {"3", "4", "5", "8", "16", "32", "64", "128", "255"})
        Me.combo_WakeupTime.Location = New System.Drawing.Point(121, 114)
        Me.combo_WakeupTime.Name = "combo_WakeupTime"
        Me.combo_WakeupTime.Size = New System.Drawing.Size(114, 20)
        Me.combo_WakeupTime.TabIndex = 6
        Me.combo_WakeupTime.Text = My.MySettings.Default.TXT_WAKEUPTIME
        '
        'chk_WakeupTime
        '
        Me.chk_WakeupTime.AutoSize = True
        Me.chk_WakeupTime.Checked = My.MySettings.Default.CHK_WAKEUPTIME
        Me.chk_WakeupTime.DataBindings.Add(New System.Windows.Forms.Binding("Checked", My.MySettings.Default, "CHK_WAKEUPTIME", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.chk_WakeupTime.Location = New System.Drawing.Point(13, 117)
        Me.chk_WakeupTime.Name = "chk_WakeupTime"
        Me.chk_WakeupTime.Size = New System.Drawing.Size(90, 16)
        Me.chk_WakeupTime.TabIndex = 5
        Me.chk_WakeupTime.Text = "Wakeup Time"
        Me.chk_WakeupTime.UseVisualStyleBackColor = True
        '
        'tb_LocalAddr
        '
        Me.tb_LocalAddr.DataBindings.Add(New System.Windows.Forms.Binding("Text", My.MySettings.Default, "TXT_LOCALADDR", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.tb_LocalAddr.Location = New System.Drawing.Point(121, 159)
        Me.tb_LocalAddr.Name = "tb_LocalAddr"
        Me.tb_LocalAddr.Size = New System.Drawing.Size(114, 21)
        Me.tb_LocalAddr.TabIndex = 4
        Me.tb_LocalAddr.Text = My.MySettings.Default.TXT_LOCALADDR
        '
        'chk_LocalAddr
        '
        Me.chk_LocalAddr.AutoSize = True
        Me.chk_LocalAddr.Checked = My.MySettings.Default.CHK_LOCALADDR
        Me.chk_LocalAddr.DataBindings.Add(New System.Windows.Forms.Binding("Checked", My.MySettings.Default, "CHK_LOCALADDR", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.chk_LocalAddr.Location = New System.Drawing.Point(13, 163)
        Me.chk_LocalAddr.Name = "chk_LocalAddr"
        Me.chk_LocalAddr.Size = New System.Drawing.Size(102, 16)
        Me.chk_LocalAddr.TabIndex = 3
        Me.chk_LocalAddr.Text = "Local Address"
        Me.chk_LocalAddr.UseVisualStyleBackColor = True
        '
        'combo_WorkMode
        '
        Me.combo_WorkMode.DataBindings.Add(New System.Windows.Forms.Binding("Text", My.MySettings.Default, "TXT_WORKMODE", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.combo_WorkMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combo_WorkMode.FormattingEnabled = True
        Me.combo_WorkMode.Items.AddRange(New Object() {"Normal", "PSM", "Direct"})
        Me.combo_WorkMode.Location = New System.Drawing.Point(121, 70)
        Me.combo_WorkMode.Name = "combo_WorkMode"
        Me.combo_WorkMode.Size = New System.Drawing.Size(114, 20)
        Me.combo_WorkMode.TabIndex = 0
        Me.combo_WorkMode.Text = My.MySettings.Default.TXT_WORKMODE
        '
        'chk_UartRate
        '
        Me.chk_UartRate.AutoSize = True
        Me.chk_UartRate.Checked = My.MySettings.Default.CHK_UARTRATE
        Me.chk_UartRate.DataBindings.Add(New System.Windows.Forms.Binding("Checked", My.MySettings.Default, "CHK_UARTRATE", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.chk_UartRate.Enabled = False
        Me.chk_UartRate.Location = New System.Drawing.Point(13, 28)
        Me.chk_UartRate.Name = "chk_UartRate"
        Me.chk_UartRate.Size = New System.Drawing.Size(78, 16)
        Me.chk_UartRate.TabIndex = 2
        Me.chk_UartRate.Text = "Uart Rate"
        Me.chk_UartRate.UseVisualStyleBackColor = True
        '
        'combo_TXAddr
        '
        Me.combo_TXAddr.DataBindings.Add(New System.Windows.Forms.Binding("Text", My.MySettings.Default, "TXT_TXADDR", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.combo_TXAddr.FormattingEnabled = True
        Me.combo_TXAddr.Items.AddRange(New Object() {"00 01 6E FC", "00 01 C4 FE"})
        Me.combo_TXAddr.Location = New System.Drawing.Point(121, 136)
        Me.combo_TXAddr.Name = "combo_TXAddr"
        Me.combo_TXAddr.Size = New System.Drawing.Size(114, 20)
        Me.combo_TXAddr.TabIndex = 0
        Me.combo_TXAddr.Text = My.MySettings.Default.TXT_TXADDR
        '
        'chk_TXAddr
        '
        Me.chk_TXAddr.AutoSize = True
        Me.chk_TXAddr.Checked = My.MySettings.Default.CHK_TXADDR
        Me.chk_TXAddr.DataBindings.Add(New System.Windows.Forms.Binding("Checked", My.MySettings.Default, "CHK_TXADDR", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.chk_TXAddr.Location = New System.Drawing.Point(13, 138)
        Me.chk_TXAddr.Name = "chk_TXAddr"
        Me.chk_TXAddr.Size = New System.Drawing.Size(84, 16)
        Me.chk_TXAddr.TabIndex = 2
        Me.chk_TXAddr.Text = "TX Address"
        Me.chk_TXAddr.UseVisualStyleBackColor = True
        '
        'chk_SaveToEEPROM
        '
        Me.chk_SaveToEEPROM.AutoSize = True
        Me.chk_SaveToEEPROM.Checked = My.MySettings.Default.CHK_SAVECFG
        Me.chk_SaveToEEPROM.DataBindings.Add(New System.Windows.Forms.Binding("Checked", My.MySettings.Default, "CHK_SAVECFG", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.chk_SaveToEEPROM.Location = New System.Drawing.Point(13, 186)
        Me.chk_SaveToEEPROM.Name = "chk_SaveToEEPROM"
        Me.chk_SaveToEEPROM.Size = New System.Drawing.Size(162, 16)
        Me.chk_SaveToEEPROM.TabIndex = 2
        Me.chk_SaveToEEPROM.Text = "Save Selected to Device"
        Me.chk_SaveToEEPROM.UseVisualStyleBackColor = True
        '
        'combo_UartRate
        '
        Me.combo_UartRate.Enabled = False
        Me.combo_UartRate.FormattingEnabled = True
        Me.combo_UartRate.Items.AddRange(New Object() {"2400", "4800", "9600", "14400", "19200", "38400", "56000", "57600"})
        Me.combo_UartRate.Location = New System.Drawing.Point(121, 25)
        Me.combo_UartRate.Name = "combo_UartRate"
        Me.combo_UartRate.Size = New System.Drawing.Size(114, 20)
        Me.combo_UartRate.TabIndex = 0
        Me.combo_UartRate.Text = "57600"
        '
        'chk_RFLevel
        '
        Me.chk_RFLevel.AutoSize = True
        Me.chk_RFLevel.Checked = My.MySettings.Default.CHK_RFPOWER
        Me.chk_RFLevel.DataBindings.Add(New System.Windows.Forms.Binding("Checked", My.MySettings.Default, "CHK_RFPOWER", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.chk_RFLevel.Location = New System.Drawing.Point(13, 95)
        Me.chk_RFLevel.Name = "chk_RFLevel"
        Me.chk_RFLevel.Size = New System.Drawing.Size(72, 16)
        Me.chk_RFLevel.TabIndex = 2
        Me.chk_RFLevel.Text = "RF Power"
        Me.chk_RFLevel.UseVisualStyleBackColor = True
        '
        'combo_RFLevel
        '
        Me.combo_RFLevel.DataBindings.Add(New System.Windows.Forms.Binding("Text", My.MySettings.Default, "TXT_RFPOWER", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.combo_RFLevel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combo_RFLevel.FormattingEnabled = True
        Me.combo_RFLevel.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15"})
        Me.combo_RFLevel.Location = New System.Drawing.Point(121, 92)
        Me.combo_RFLevel.Name = "combo_RFLevel"
        Me.combo_RFLevel.Size = New System.Drawing.Size(114, 20)
        Me.combo_RFLevel.TabIndex = 0
        Me.combo_RFLevel.Text = My.MySettings.Default.TXT_RFPOWER
        '
        'combo_SleepTime
        '
        Me.combo_SleepTime.DataBindings.Add(New System.Windows.Forms.Binding("Text", My.MySettings.Default, "TXT_SLEEPTIME", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.combo_SleepTime.FormattingEnabled = True
        Me.combo_SleepTime.Items.AddRange(New Object() {"2", "4", "8", "16", "32", "64", "128", "256", "512", "1024", "4096", "8191"})
        Me.combo_SleepTime.Location = New System.Drawing.Point(121, 48)
        Me.combo_SleepTime.Name = "combo_SleepTime"
        Me.combo_SleepTime.Size = New System.Drawing.Size(114, 20)
        Me.combo_SleepTime.TabIndex = 0
        Me.combo_SleepTime.Text = My.MySettings.Default.TXT_SLEEPTIME
        '
        'chk_SleepTime
        '
        Me.chk_SleepTime.AutoSize = True
        Me.chk_SleepTime.Checked = My.MySettings.Default.CHK_SLEEPTIME
        Me.chk_SleepTime.DataBindings.Add(New System.Windows.Forms.Binding("Checked", My.MySettings.Default, "CHK_SLEEPTIME", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.chk_SleepTime.Location = New System.Drawing.Point(13, 51)
        Me.chk_SleepTime.Name = "chk_SleepTime"
        Me.chk_SleepTime.Size = New System.Drawing.Size(84, 16)
        Me.chk_SleepTime.TabIndex = 2
        Me.chk_SleepTime.Text = "Sleep Time"
        Me.chk_SleepTime.UseVisualStyleBackColor = True
        '
        'chk_WorkMode
        '
        Me.chk_WorkMode.AutoSize = True
        Me.chk_WorkMode.Checked = My.MySettings.Default.CHK_WORKMODE
        Me.chk_WorkMode.DataBindings.Add(New System.Windows.Forms.Binding("Checked", My.MySettings.Default, "CHK_WORKMODE", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.chk_WorkMode.Location = New System.Drawing.Point(13, 73)
        Me.chk_WorkMode.Name = "chk_WorkMode"
        Me.chk_WorkMode.Size = New System.Drawing.Size(78, 16)
        Me.chk_WorkMode.TabIndex = 2
        Me.chk_WorkMode.Text = "Work Mode"
        Me.chk_WorkMode.UseVisualStyleBackColor = True
        '
        'tb_Info
        '
        Me.tb_Info.Location = New System.Drawing.Point(6, 231)
        Me.tb_Info.Multiline = True
        Me.tb_Info.Name = "tb_Info"
        Me.tb_Info.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.tb_Info.Size = New System.Drawing.Size(639, 140)
        Me.tb_Info.TabIndex = 4
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.bt_ReadB)
        Me.GroupBox2.Controls.Add(Me.bt_WriteB)
        Me.GroupBox2.Controls.Add(Me.Label14)
        Me.GroupBox2.Controls.Add(Me.combo_PortB)
        Me.GroupBox2.Location = New System.Drawing.Point(266, 104)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(215, 95)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Device B"
        '
        'bt_ReadB
        '
        Me.bt_ReadB.Location = New System.Drawing.Point(124, 57)
        Me.bt_ReadB.Name = "bt_ReadB"
        Me.bt_ReadB.Size = New System.Drawing.Size(75, 31)
        Me.bt_ReadB.TabIndex = 3
        Me.bt_ReadB.Text = "Read"
        Me.bt_ReadB.UseVisualStyleBackColor = True
        '
        'bt_WriteB
        '
        Me.bt_WriteB.Location = New System.Drawing.Point(124, 20)
        Me.bt_WriteB.Name = "bt_WriteB"
        Me.bt_WriteB.Size = New System.Drawing.Size(75, 31)
        Me.bt_WriteB.TabIndex = 3
        Me.bt_WriteB.Text = "Write"
        Me.bt_WriteB.UseVisualStyleBackColor = True
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(10, 23)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(59, 12)
        Me.Label14.TabIndex = 1
        Me.Label14.Text = "Port Name"
        '
        'combo_PortB
        '
        Me.combo_PortB.DataBindings.Add(New System.Windows.Forms.Binding("Text", My.MySettings.Default, "PORTNAME_B", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.combo_PortB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combo_PortB.FormattingEnabled = True
        Me.combo_PortB.Location = New System.Drawing.Point(12, 46)
        Me.combo_PortB.Name = "combo_PortB"
        Me.combo_PortB.Size = New System.Drawing.Size(97, 20)
        Me.combo_PortB.TabIndex = 0
        Me.combo_PortB.Text = My.MySettings.Default.PORTNAME_B
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.bt_ReadA)
        Me.GroupBox1.Controls.Add(Me.bt_WriteA)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.combo_PortA)
        Me.GroupBox1.Location = New System.Drawing.Point(266, 6)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(215, 95)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Device A"
        '
        'bt_ReadA
        '
        Me.bt_ReadA.Location = New System.Drawing.Point(124, 57)
        Me.bt_ReadA.Name = "bt_ReadA"
        Me.bt_ReadA.Size = New System.Drawing.Size(75, 31)
        Me.bt_ReadA.TabIndex = 3
        Me.bt_ReadA.Text = "Read"
        Me.bt_ReadA.UseVisualStyleBackColor = True
        '
        'bt_WriteA
        '
        Me.bt_WriteA.Location = New System.Drawing.Point(124, 18)
        Me.bt_WriteA.Name = "bt_WriteA"
        Me.bt_WriteA.Size = New System.Drawing.Size(75, 31)
        Me.bt_WriteA.TabIndex = 3
        Me.bt_WriteA.Text = "Write"
        Me.bt_WriteA.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(10, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(59, 12)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Port Name"
        '
        'combo_PortA
        '
        Me.combo_PortA.DataBindings.Add(New System.Windows.Forms.Binding("Text", My.MySettings.Default, "PORTNAME_A", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.combo_PortA.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combo_PortA.FormattingEnabled = True
        Me.combo_PortA.Location = New System.Drawing.Point(12, 37)
        Me.combo_PortA.Name = "combo_PortA"
        Me.combo_PortA.Size = New System.Drawing.Size(97, 20)
        Me.combo_PortA.TabIndex = 0
        Me.combo_PortA.Text = My.MySettings.Default.PORTNAME_A
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.Label18)
        Me.TabPage2.Controls.Add(Me.Label2)
        Me.TabPage2.Controls.Add(Me.GroupBox7)
        Me.TabPage2.Controls.Add(Me.GroupBox6)
        Me.TabPage2.Controls.Add(Me.btStart)
        Me.TabPage2.Controls.Add(Me.GroupBox5)
        Me.TabPage2.Controls.Add(Me.GroupBox4)
        Me.TabPage2.Location = New System.Drawing.Point(4, 21)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(658, 377)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Packet Mode Test"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'Label18
        '
        Me.Label18.ForeColor = System.Drawing.Color.Red
        Me.Label18.Location = New System.Drawing.Point(455, 180)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(50, 21)
        Me.Label18.TabIndex = 4
        Me.Label18.Text = "Note:"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(457, 201)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(180, 83)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "   Transmission is not reliable in the Packet Mode." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "   For a more reliable " & _
    "performance,please using Flow Control Mode."
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.lbl_RatePktsB)
        Me.GroupBox7.Controls.Add(Me.lbl_RateBytesB)
        Me.GroupBox7.Controls.Add(Me.Label11)
        Me.GroupBox7.Controls.Add(Me.tb_TotalPktsB)
        Me.GroupBox7.Controls.Add(Me.tb_ErrorBytesB)
        Me.GroupBox7.Controls.Add(Me.Label12)
        Me.GroupBox7.Controls.Add(Me.Label13)
        Me.GroupBox7.Controls.Add(Me.Label15)
        Me.GroupBox7.Controls.Add(Me.tb_ErrorPktsB)
        Me.GroupBox7.Controls.Add(Me.tb_TotalBytesB)
        Me.GroupBox7.Location = New System.Drawing.Point(225, 100)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(213, 224)
        Me.GroupBox7.TabIndex = 3
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Device B"
        '
        'lbl_RatePktsB
        '
        Me.lbl_RatePktsB.BackColor = System.Drawing.Color.White
        Me.lbl_RatePktsB.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl_RatePktsB.Font = New System.Drawing.Font("宋体", 12.0!)
        Me.lbl_RatePktsB.ForeColor = System.Drawing.Color.Red
        Me.lbl_RatePktsB.Location = New System.Drawing.Point(118, 38)
        Me.lbl_RatePktsB.Name = "lbl_RatePktsB"
        Me.lbl_RatePktsB.Size = New System.Drawing.Size(79, 63)
        Me.lbl_RatePktsB.TabIndex = 2
        Me.lbl_RatePktsB.Text = "0.00%"
        Me.lbl_RatePktsB.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl_RateBytesB
        '
        Me.lbl_RateBytesB.BackColor = System.Drawing.Color.White
        Me.lbl_RateBytesB.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl_RateBytesB.Font = New System.Drawing.Font("宋体", 12.0!)
        Me.lbl_RateBytesB.ForeColor = System.Drawing.Color.Red
        Me.lbl_RateBytesB.Location = New System.Drawing.Point(118, 143)
        Me.lbl_RateBytesB.Name = "lbl_RateBytesB"
        Me.lbl_RateBytesB.Size = New System.Drawing.Size(79, 63)
        Me.lbl_RateBytesB.TabIndex = 5
        Me.lbl_RateBytesB.Text = "0.00%"
        Me.lbl_RateBytesB.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(12, 22)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(89, 12)
        Me.Label11.TabIndex = 7
        Me.Label11.Text = "Total Packets:"
        '
        'tb_TotalPktsB
        '
        Me.tb_TotalPktsB.BackColor = System.Drawing.Color.White
        Me.tb_TotalPktsB.ForeColor = System.Drawing.Color.Green
        Me.tb_TotalPktsB.Location = New System.Drawing.Point(12, 38)
        Me.tb_TotalPktsB.Name = "tb_TotalPktsB"
        Me.tb_TotalPktsB.Size = New System.Drawing.Size(100, 21)
        Me.tb_TotalPktsB.TabIndex = 0
        '
        'tb_ErrorBytesB
        '
        Me.tb_ErrorBytesB.BackColor = System.Drawing.Color.White
        Me.tb_ErrorBytesB.ForeColor = System.Drawing.Color.Red
        Me.tb_ErrorBytesB.Location = New System.Drawing.Point(12, 185)
        Me.tb_ErrorBytesB.Name = "tb_ErrorBytesB"
        Me.tb_ErrorBytesB.Size = New System.Drawing.Size(100, 21)
        Me.tb_ErrorBytesB.TabIndex = 4
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(14, 127)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(77, 12)
        Me.Label12.TabIndex = 7
        Me.Label12.Text = "Total Bytes:"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(16, 169)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(77, 12)
        Me.Label13.TabIndex = 7
        Me.Label13.Text = "Error Bytes:"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(14, 64)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(89, 12)
        Me.Label15.TabIndex = 7
        Me.Label15.Text = "Error Packets:"
        '
        'tb_ErrorPktsB
        '
        Me.tb_ErrorPktsB.BackColor = System.Drawing.Color.White
        Me.tb_ErrorPktsB.ForeColor = System.Drawing.Color.Red
        Me.tb_ErrorPktsB.Location = New System.Drawing.Point(12, 80)
        Me.tb_ErrorPktsB.Name = "tb_ErrorPktsB"
        Me.tb_ErrorPktsB.Size = New System.Drawing.Size(100, 21)
        Me.tb_ErrorPktsB.TabIndex = 1
        '
        'tb_TotalBytesB
        '
        Me.tb_TotalBytesB.BackColor = System.Drawing.Color.White
        Me.tb_TotalBytesB.ForeColor = System.Drawing.Color.Green
        Me.tb_TotalBytesB.Location = New System.Drawing.Point(12, 142)
        Me.tb_TotalBytesB.Name = "tb_TotalBytesB"
        Me.tb_TotalBytesB.Size = New System.Drawing.Size(100, 21)
        Me.tb_TotalBytesB.TabIndex = 3
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.lbl_RatePkts)
        Me.GroupBox6.Controls.Add(Me.lbl_RateBytes)
        Me.GroupBox6.Controls.Add(Me.Label5)
        Me.GroupBox6.Controls.Add(Me.tb_TotalPkts)
        Me.GroupBox6.Controls.Add(Me.tb_ErrorBytes)
        Me.GroupBox6.Controls.Add(Me.Label7)
        Me.GroupBox6.Controls.Add(Me.Label8)
        Me.GroupBox6.Controls.Add(Me.Label6)
        Me.GroupBox6.Controls.Add(Me.tb_ErrorPkts)
        Me.GroupBox6.Controls.Add(Me.tb_TotalBytes)
        Me.GroupBox6.Location = New System.Drawing.Point(6, 100)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(213, 224)
        Me.GroupBox6.TabIndex = 2
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Device A"
        '
        'lbl_RatePkts
        '
        Me.lbl_RatePkts.BackColor = System.Drawing.Color.White
        Me.lbl_RatePkts.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl_RatePkts.Font = New System.Drawing.Font("宋体", 12.0!)
        Me.lbl_RatePkts.ForeColor = System.Drawing.Color.Red
        Me.lbl_RatePkts.Location = New System.Drawing.Point(118, 38)
        Me.lbl_RatePkts.Name = "lbl_RatePkts"
        Me.lbl_RatePkts.Size = New System.Drawing.Size(79, 63)
        Me.lbl_RatePkts.TabIndex = 2
        Me.lbl_RatePkts.Text = "0.00%"
        Me.lbl_RatePkts.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl_RateBytes
        '
        Me.lbl_RateBytes.BackColor = System.Drawing.Color.White
        Me.lbl_RateBytes.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl_RateBytes.Font = New System.Drawing.Font("宋体", 12.0!)
        Me.lbl_RateBytes.ForeColor = System.Drawing.Color.Red
        Me.lbl_RateBytes.Location = New System.Drawing.Point(118, 143)
        Me.lbl_RateBytes.Name = "lbl_RateBytes"
        Me.lbl_RateBytes.Size = New System.Drawing.Size(79, 63)
        Me.lbl_RateBytes.TabIndex = 5
        Me.lbl_RateBytes.Text = "0.00%"
        Me.lbl_RateBytes.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(12, 22)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(89, 12)
        Me.Label5.TabIndex = 7
        Me.Label5.Text = "Total Packets:"
        '
        'tb_TotalPkts
        '
        Me.tb_TotalPkts.BackColor = System.Drawing.Color.White
        Me.tb_TotalPkts.ForeColor = System.Drawing.Color.Green
        Me.tb_TotalPkts.Location = New System.Drawing.Point(12, 38)
        Me.tb_TotalPkts.Name = "tb_TotalPkts"
        Me.tb_TotalPkts.Size = New System.Drawing.Size(100, 21)
        Me.tb_TotalPkts.TabIndex = 0
        '
        'tb_ErrorBytes
        '
        Me.tb_ErrorBytes.BackColor = System.Drawing.Color.White
        Me.tb_ErrorBytes.ForeColor = System.Drawing.Color.Red
        Me.tb_ErrorBytes.Location = New System.Drawing.Point(12, 185)
        Me.tb_ErrorBytes.Name = "tb_ErrorBytes"
        Me.tb_ErrorBytes.Size = New System.Drawing.Size(100, 21)
        Me.tb_ErrorBytes.TabIndex = 4
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(14, 127)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(77, 12)
        Me.Label7.TabIndex = 7
        Me.Label7.Text = "Total Bytes:"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(16, 169)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(77, 12)
        Me.Label8.TabIndex = 7
        Me.Label8.Text = "Error Bytes:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(14, 64)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(89, 12)
        Me.Label6.TabIndex = 7
        Me.Label6.Text = "Error Packets:"
        '
        'tb_ErrorPkts
        '
        Me.tb_ErrorPkts.BackColor = System.Drawing.Color.White
        Me.tb_ErrorPkts.ForeColor = System.Drawing.Color.Red
        Me.tb_ErrorPkts.Location = New System.Drawing.Point(12, 80)
        Me.tb_ErrorPkts.Name = "tb_ErrorPkts"
        Me.tb_ErrorPkts.Size = New System.Drawing.Size(100, 21)
        Me.tb_ErrorPkts.TabIndex = 1
        '
        'tb_TotalBytes
        '
        Me.tb_TotalBytes.BackColor = System.Drawing.Color.White
        Me.tb_TotalBytes.ForeColor = System.Drawing.Color.Green
        Me.tb_TotalBytes.Location = New System.Drawing.Point(12, 142)
        Me.tb_TotalBytes.Name = "tb_TotalBytes"
        Me.tb_TotalBytes.Size = New System.Drawing.Size(100, 21)
        Me.tb_TotalBytes.TabIndex = 3
        '
        'btStart
        '
        Me.btStart.Location = New System.Drawing.Point(457, 109)
        Me.btStart.Name = "btStart"
        Me.btStart.Size = New System.Drawing.Size(180, 38)
        Me.btStart.TabIndex = 2
        Me.btStart.Text = "Start"
        Me.btStart.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.num_PacketLength)
        Me.GroupBox5.Controls.Add(Me.Label3)
        Me.GroupBox5.Location = New System.Drawing.Point(393, 6)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(244, 79)
        Me.GroupBox5.TabIndex = 1
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Option"
        '
        'num_PacketLength
        '
        Me.num_PacketLength.DataBindings.Add(New System.Windows.Forms.Binding("Value", My.MySettings.Default, "VAL_PACKET_LEN", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.num_PacketLength.Location = New System.Drawing.Point(112, 47)
        Me.num_PacketLength.Maximum = New Decimal(New Integer() {500, 0, 0, 0})
        Me.num_PacketLength.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.num_PacketLength.Name = "num_PacketLength"
        Me.num_PacketLength.Size = New System.Drawing.Size(99, 21)
        Me.num_PacketLength.TabIndex = 3
        Me.num_PacketLength.Value = My.MySettings.Default.VAL_PACKET_LEN
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(26, 25)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(131, 12)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Packet Length (bytes)"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.rbMode2)
        Me.GroupBox4.Controls.Add(Me.rbMode3)
        Me.GroupBox4.Controls.Add(Me.rbMode1)
        Me.GroupBox4.Location = New System.Drawing.Point(5, 6)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(382, 79)
        Me.GroupBox4.TabIndex = 0
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Test Mode"
        '
        'rbMode2
        '
        Me.rbMode2.AutoSize = True
        Me.rbMode2.Location = New System.Drawing.Point(143, 35)
        Me.rbMode2.Name = "rbMode2"
        Me.rbMode2.Size = New System.Drawing.Size(59, 16)
        Me.rbMode2.TabIndex = 1
        Me.rbMode2.TabStop = True
        Me.rbMode2.Tag = "1"
        Me.rbMode2.Text = "B -> A"
        Me.rbMode2.UseVisualStyleBackColor = True
        '
        'rbMode3
        '
        Me.rbMode3.AutoSize = True
        Me.rbMode3.Location = New System.Drawing.Point(279, 35)
        Me.rbMode3.Name = "rbMode3"
        Me.rbMode3.Size = New System.Drawing.Size(65, 16)
        Me.rbMode3.TabIndex = 2
        Me.rbMode3.TabStop = True
        Me.rbMode3.Tag = "2"
        Me.rbMode3.Text = "A <-> B"
        Me.rbMode3.UseVisualStyleBackColor = True
        '
        'rbMode1
        '
        Me.rbMode1.AutoSize = True
        Me.rbMode1.Location = New System.Drawing.Point(17, 35)
        Me.rbMode1.Name = "rbMode1"
        Me.rbMode1.Size = New System.Drawing.Size(59, 16)
        Me.rbMode1.TabIndex = 0
        Me.rbMode1.TabStop = True
        Me.rbMode1.Tag = "0"
        Me.rbMode1.Text = "A -> B"
        Me.rbMode1.UseVisualStyleBackColor = True
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.num_TotalDataLength)
        Me.TabPage4.Controls.Add(Me.btExport)
        Me.TabPage4.Controls.Add(Me.GroupBox11)
        Me.TabPage4.Controls.Add(Me.GroupBox12)
        Me.TabPage4.Controls.Add(Me.lblTotalDataLength)
        Me.TabPage4.Controls.Add(Me.btFlowStart)
        Me.TabPage4.Controls.Add(Me.GroupBox10)
        Me.TabPage4.Location = New System.Drawing.Point(4, 21)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(658, 377)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Flow Control Mode Test"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'num_TotalDataLength
        '
        Me.num_TotalDataLength.DataBindings.Add(New System.Windows.Forms.Binding("Value", My.MySettings.Default, "VAL_TOTAL_LEN", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.num_TotalDataLength.Location = New System.Drawing.Point(486, 55)
        Me.num_TotalDataLength.Maximum = New Decimal(New Integer() {FLOW_MAX_BUFFER_LEN, 0, 0, 0})
        Me.num_TotalDataLength.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.num_TotalDataLength.Name = "num_TotalDataLength"
        Me.num_TotalDataLength.Size = New System.Drawing.Size(120, 21)
        Me.num_TotalDataLength.TabIndex = 9
        Me.num_TotalDataLength.Value = My.MySettings.Default.VAL_TOTAL_LEN
        '
        'btExport
        '
        Me.btExport.Location = New System.Drawing.Point(251, 278)
        Me.btExport.Name = "btExport"
        Me.btExport.Size = New System.Drawing.Size(122, 25)
        Me.btExport.TabIndex = 8
        Me.btExport.Text = "Export to File"
        Me.btExport.UseVisualStyleBackColor = True
        '
        'GroupBox11
        '
        Me.GroupBox11.Controls.Add(Me.lblVerifyB)
        Me.GroupBox11.Controls.Add(Me.tbBytesFromA)
        Me.GroupBox11.Controls.Add(Me.Label19)
        Me.GroupBox11.Controls.Add(Me.Label20)
        Me.GroupBox11.Controls.Add(Me.Label21)
        Me.GroupBox11.Controls.Add(Me.tbBytesToA)
        Me.GroupBox11.Location = New System.Drawing.Point(393, 110)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(213, 224)
        Me.GroupBox11.TabIndex = 3
        Me.GroupBox11.TabStop = False
        Me.GroupBox11.Text = "Device B"
        '
        'lblVerifyB
        '
        Me.lblVerifyB.BackColor = System.Drawing.Color.White
        Me.lblVerifyB.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblVerifyB.Font = New System.Drawing.Font("宋体", 20.0!)
        Me.lblVerifyB.ForeColor = System.Drawing.Color.Black
        Me.lblVerifyB.Location = New System.Drawing.Point(65, 143)
        Me.lblVerifyB.Name = "lblVerifyB"
        Me.lblVerifyB.Size = New System.Drawing.Size(100, 63)
        Me.lblVerifyB.TabIndex = 5
        Me.lblVerifyB.Text = "OK"
        Me.lblVerifyB.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tbBytesFromA
        '
        Me.tbBytesFromA.BackColor = System.Drawing.Color.White
        Me.tbBytesFromA.ForeColor = System.Drawing.Color.Red
        Me.tbBytesFromA.Location = New System.Drawing.Point(65, 86)
        Me.tbBytesFromA.Name = "tbBytesFromA"
        Me.tbBytesFromA.ReadOnly = True
        Me.tbBytesFromA.Size = New System.Drawing.Size(100, 21)
        Me.tbBytesFromA.TabIndex = 1
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(43, 26)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(71, 12)
        Me.Label19.TabIndex = 7
        Me.Label19.Text = "Bytes to A:"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(43, 131)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(47, 12)
        Me.Label20.TabIndex = 7
        Me.Label20.Text = "Verify:"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(43, 71)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(83, 12)
        Me.Label21.TabIndex = 7
        Me.Label21.Text = "Bytes From A:"
        '
        'tbBytesToA
        '
        Me.tbBytesToA.BackColor = System.Drawing.Color.White
        Me.tbBytesToA.ForeColor = System.Drawing.Color.Green
        Me.tbBytesToA.Location = New System.Drawing.Point(65, 41)
        Me.tbBytesToA.Name = "tbBytesToA"
        Me.tbBytesToA.Size = New System.Drawing.Size(100, 21)
        Me.tbBytesToA.TabIndex = 0
        '
        'GroupBox12
        '
        Me.GroupBox12.Controls.Add(Me.lblVerifyA)
        Me.GroupBox12.Controls.Add(Me.tbBytesFromB)
        Me.GroupBox12.Controls.Add(Me.Label26)
        Me.GroupBox12.Controls.Add(Me.Label17)
        Me.GroupBox12.Controls.Add(Me.Label27)
        Me.GroupBox12.Controls.Add(Me.tbBytesToB)
        Me.GroupBox12.Location = New System.Drawing.Point(17, 110)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Size = New System.Drawing.Size(213, 224)
        Me.GroupBox12.TabIndex = 2
        Me.GroupBox12.TabStop = False
        Me.GroupBox12.Text = "Device A"
        '
        'lblVerifyA
        '
        Me.lblVerifyA.BackColor = System.Drawing.Color.White
        Me.lblVerifyA.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblVerifyA.Font = New System.Drawing.Font("宋体", 20.0!)
        Me.lblVerifyA.ForeColor = System.Drawing.Color.Black
        Me.lblVerifyA.Location = New System.Drawing.Point(56, 143)
        Me.lblVerifyA.Name = "lblVerifyA"
        Me.lblVerifyA.Size = New System.Drawing.Size(100, 63)
        Me.lblVerifyA.TabIndex = 5
        Me.lblVerifyA.Text = "OK"
        Me.lblVerifyA.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tbBytesFromB
        '
        Me.tbBytesFromB.BackColor = System.Drawing.Color.White
        Me.tbBytesFromB.ForeColor = System.Drawing.Color.Red
        Me.tbBytesFromB.Location = New System.Drawing.Point(56, 86)
        Me.tbBytesFromB.Name = "tbBytesFromB"
        Me.tbBytesFromB.ReadOnly = True
        Me.tbBytesFromB.Size = New System.Drawing.Size(100, 21)
        Me.tbBytesFromB.TabIndex = 1
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(34, 26)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(71, 12)
        Me.Label26.TabIndex = 7
        Me.Label26.Text = "Bytes to B:"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(34, 131)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(47, 12)
        Me.Label17.TabIndex = 7
        Me.Label17.Text = "Verify:"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(34, 71)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(83, 12)
        Me.Label27.TabIndex = 7
        Me.Label27.Text = "Bytes From B:"
        '
        'tbBytesToB
        '
        Me.tbBytesToB.BackColor = System.Drawing.Color.White
        Me.tbBytesToB.ForeColor = System.Drawing.Color.Green
        Me.tbBytesToB.Location = New System.Drawing.Point(56, 41)
        Me.tbBytesToB.Name = "tbBytesToB"
        Me.tbBytesToB.Size = New System.Drawing.Size(100, 21)
        Me.tbBytesToB.TabIndex = 0
        '
        'lblTotalDataLength
        '
        Me.lblTotalDataLength.AutoSize = True
        Me.lblTotalDataLength.Location = New System.Drawing.Point(472, 38)
        Me.lblTotalDataLength.Name = "lblTotalDataLength"
        Me.lblTotalDataLength.Size = New System.Drawing.Size(113, 12)
        Me.lblTotalDataLength.TabIndex = 7
        Me.lblTotalDataLength.Text = "Total Data Length:"
        '
        'btFlowStart
        '
        Me.btFlowStart.Location = New System.Drawing.Point(251, 125)
        Me.btFlowStart.Name = "btFlowStart"
        Me.btFlowStart.Size = New System.Drawing.Size(122, 68)
        Me.btFlowStart.TabIndex = 4
        Me.btFlowStart.Text = "Start"
        Me.btFlowStart.UseVisualStyleBackColor = True
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.rbFlowBtoA)
        Me.GroupBox10.Controls.Add(Me.rbFlowAandB)
        Me.GroupBox10.Controls.Add(Me.rbFlowAtoB)
        Me.GroupBox10.Location = New System.Drawing.Point(17, 23)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(424, 68)
        Me.GroupBox10.TabIndex = 0
        Me.GroupBox10.TabStop = False
        Me.GroupBox10.Text = "Flow Test Mode"
        '
        'rbFlowBtoA
        '
        Me.rbFlowBtoA.AutoSize = True
        Me.rbFlowBtoA.Location = New System.Drawing.Point(168, 32)
        Me.rbFlowBtoA.Name = "rbFlowBtoA"
        Me.rbFlowBtoA.Size = New System.Drawing.Size(59, 16)
        Me.rbFlowBtoA.TabIndex = 1
        Me.rbFlowBtoA.TabStop = True
        Me.rbFlowBtoA.Tag = "1"
        Me.rbFlowBtoA.Text = "B -> A"
        Me.rbFlowBtoA.UseVisualStyleBackColor = True
        '
        'rbFlowAandB
        '
        Me.rbFlowAandB.AutoSize = True
        Me.rbFlowAandB.Checked = True
        Me.rbFlowAandB.Location = New System.Drawing.Point(310, 32)
        Me.rbFlowAandB.Name = "rbFlowAandB"
        Me.rbFlowAandB.Size = New System.Drawing.Size(65, 16)
        Me.rbFlowAandB.TabIndex = 2
        Me.rbFlowAandB.TabStop = True
        Me.rbFlowAandB.Tag = "2"
        Me.rbFlowAandB.Text = "A <-> B"
        Me.rbFlowAandB.UseVisualStyleBackColor = True
        '
        'rbFlowAtoB
        '
        Me.rbFlowAtoB.AutoSize = True
        Me.rbFlowAtoB.Location = New System.Drawing.Point(26, 32)
        Me.rbFlowAtoB.Name = "rbFlowAtoB"
        Me.rbFlowAtoB.Size = New System.Drawing.Size(59, 16)
        Me.rbFlowAtoB.TabIndex = 0
        Me.rbFlowAtoB.TabStop = True
        Me.rbFlowAtoB.Tag = "0"
        Me.rbFlowAtoB.Text = "A -> B"
        Me.rbFlowAtoB.UseVisualStyleBackColor = True
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.bt_Clear)
        Me.TabPage3.Controls.Add(Me.rtb_Log)
        Me.TabPage3.Controls.Add(Me.btCheck)
        Me.TabPage3.Location = New System.Drawing.Point(4, 21)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(658, 377)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Data Log"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'bt_Clear
        '
        Me.bt_Clear.BackColor = System.Drawing.Color.Red
        Me.bt_Clear.Location = New System.Drawing.Point(526, 0)
        Me.bt_Clear.Name = "bt_Clear"
        Me.bt_Clear.Size = New System.Drawing.Size(111, 15)
        Me.bt_Clear.TabIndex = 1
        Me.bt_Clear.UseVisualStyleBackColor = False
        '
        'rtb_Log
        '
        Me.rtb_Log.Location = New System.Drawing.Point(14, 14)
        Me.rtb_Log.Name = "rtb_Log"
        Me.rtb_Log.Size = New System.Drawing.Size(623, 331)
        Me.rtb_Log.TabIndex = 0
        Me.rtb_Log.Text = ""
        '
        'btCheck
        '
        Me.btCheck.Location = New System.Drawing.Point(14, 349)
        Me.btCheck.Name = "btCheck"
        Me.btCheck.Size = New System.Drawing.Size(75, 23)
        Me.btCheck.TabIndex = 2
        Me.btCheck.Text = "Check"
        Me.btCheck.UseVisualStyleBackColor = True
        '
        'btCloseAll
        '
        Me.btCloseAll.Location = New System.Drawing.Point(478, 9)
        Me.btCloseAll.Name = "btCloseAll"
        Me.btCloseAll.Size = New System.Drawing.Size(193, 23)
        Me.btCloseAll.TabIndex = 1
        Me.btCloseAll.Text = "Close All Ports"
        Me.btCloseAll.UseVisualStyleBackColor = True
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(686, 426)
        Me.Controls.Add(Me.btCloseAll)
        Me.Controls.Add(Me.TabControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "Form1"
        Me.Text = "WELROFEN-1000RU Debugger(CDC)"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        CType(Me.num_PacketLength, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        CType(Me.num_TotalDataLength, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox11.PerformLayout()
        Me.GroupBox12.ResumeLayout(False)
        Me.GroupBox12.PerformLayout()
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox10.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
