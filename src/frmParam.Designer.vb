<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmParam
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
		'Add any initialization after the InitializeComponent() call
		Form_Initialize()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public WithEvents TabStripParam As System.Windows.Forms.TabControl
	Public WithEvents TabPage1 As System.Windows.Forms.TabPage
	Public WithEvents TabPage2 As System.Windows.Forms.TabPage
	Public WithEvents Lbl_Station As System.Windows.Forms.Label
	Public WithEvents txtStation As System.Windows.Forms.TextBox
	Public WithEvents Lbl_Port As System.Windows.Forms.Label
	Public WithEvents ComboPort As System.Windows.Forms.ComboBox
	Public WithEvents Lbl_Speed As System.Windows.Forms.Label
	Public WithEvents Speed As System.Windows.Forms.ComboBox
	Public WithEvents Frm_Parity As System.Windows.Forms.GroupBox
	Public WithEvents Impair As System.Windows.Forms.RadioButton
	Public WithEvents Pair As System.Windows.Forms.RadioButton
	Public WithEvents Sans As System.Windows.Forms.RadioButton
	Public WithEvents Frm_DataBits As System.Windows.Forms.GroupBox
	Public WithEvents bits7 As System.Windows.Forms.RadioButton
	Public WithEvents bits8 As System.Windows.Forms.RadioButton
	Public WithEvents Frm_StopBits As System.Windows.Forms.GroupBox
	Public WithEvents stop1b As System.Windows.Forms.RadioButton
	Public WithEvents stop2b As System.Windows.Forms.RadioButton
	Public WithEvents Frm_LinkType As System.Windows.Forms.GroupBox
	Public WithEvents Optunitelway As System.Windows.Forms.RadioButton
	Public WithEvents OptPC As System.Windows.Forms.RadioButton
	Public WithEvents Frm_Modem As System.Windows.Forms.GroupBox
	Public WithEvents IsModem As System.Windows.Forms.CheckBox
	Public WithEvents Lbl_PhoneNumber As System.Windows.Forms.Label
	Public WithEvents txt_PhoneNumber As System.Windows.Forms.TextBox
	Public WithEvents Lbl_Password As System.Windows.Forms.Label
	Public WithEvents txt_Password As System.Windows.Forms.TextBox
	Public WithEvents Lbl_Hayes As System.Windows.Forms.Label
	Public WithEvents txt_Hayes As System.Windows.Forms.TextBox
	Public WithEvents Frm_Slave As System.Windows.Forms.GroupBox
	Public WithEvents Lbl_NumBase As System.Windows.Forms.Label
	Public WithEvents ListBase As System.Windows.Forms.ListBox
	Public WithEvents Lbl_Number As System.Windows.Forms.Label
	Public WithEvents ListNumber As System.Windows.Forms.ListBox
	Public WithEvents Frm_Delay As System.Windows.Forms.GroupBox
	Public WithEvents LblLinkTimeOut As System.Windows.Forms.Label
	Public WithEvents ListLink As System.Windows.Forms.ListBox
	Public WithEvents LblRxTxDelay As System.Windows.Forms.Label
	Public WithEvents ListRxTx As System.Windows.Forms.ListBox
	Public WithEvents Frm_Other As System.Windows.Forms.GroupBox
	Public WithEvents Automode As System.Windows.Forms.CheckBox
	Public WithEvents List1 As System.Windows.Forms.ListBox
	Public WithEvents LblAdaptSec As System.Windows.Forms.Label
	Public WithEvents usertscts As System.Windows.Forms.CheckBox
	Public WithEvents RtsDelay As System.Windows.Forms.Label
	Public WithEvents Rtsctsdelay As System.Windows.Forms.ListBox
	Public WithEvents Lbl_TimeRtsctsdelay As System.Windows.Forms.Label
	Public WithEvents CheckNumPlc As System.Windows.Forms.CheckBox
	Public WithEvents CheckVpc As System.Windows.Forms.CheckBox
	Public WithEvents OKCmd As System.Windows.Forms.Button
	Public WithEvents CancelCmd As System.Windows.Forms.Button
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.TabStripParam = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.Lbl_Station = New System.Windows.Forms.Label()
        Me.txtStation = New System.Windows.Forms.TextBox()
        Me.Lbl_Port = New System.Windows.Forms.Label()
        Me.ComboPort = New System.Windows.Forms.ComboBox()
        Me.Lbl_Speed = New System.Windows.Forms.Label()
        Me.Speed = New System.Windows.Forms.ComboBox()
        Me.Frm_Parity = New System.Windows.Forms.GroupBox()
        Me.Impair = New System.Windows.Forms.RadioButton()
        Me.Pair = New System.Windows.Forms.RadioButton()
        Me.Sans = New System.Windows.Forms.RadioButton()
        Me.Frm_DataBits = New System.Windows.Forms.GroupBox()
        Me.bits7 = New System.Windows.Forms.RadioButton()
        Me.bits8 = New System.Windows.Forms.RadioButton()
        Me.Frm_StopBits = New System.Windows.Forms.GroupBox()
        Me.stop1b = New System.Windows.Forms.RadioButton()
        Me.stop2b = New System.Windows.Forms.RadioButton()
        Me.Frm_LinkType = New System.Windows.Forms.GroupBox()
        Me.Optunitelway = New System.Windows.Forms.RadioButton()
        Me.OptPC = New System.Windows.Forms.RadioButton()
        Me.Frm_Modem = New System.Windows.Forms.GroupBox()
        Me.IsModem = New System.Windows.Forms.CheckBox()
        Me.Lbl_PhoneNumber = New System.Windows.Forms.Label()
        Me.txt_PhoneNumber = New System.Windows.Forms.TextBox()
        Me.Lbl_Password = New System.Windows.Forms.Label()
        Me.txt_Password = New System.Windows.Forms.TextBox()
        Me.Lbl_Hayes = New System.Windows.Forms.Label()
        Me.txt_Hayes = New System.Windows.Forms.TextBox()
        Me.Frm_Slave = New System.Windows.Forms.GroupBox()
        Me.Lbl_NumBase = New System.Windows.Forms.Label()
        Me.ListBase = New System.Windows.Forms.ListBox()
        Me.Lbl_Number = New System.Windows.Forms.Label()
        Me.ListNumber = New System.Windows.Forms.ListBox()
        Me.Frm_Delay = New System.Windows.Forms.GroupBox()
        Me.LblLinkTimeOut = New System.Windows.Forms.Label()
        Me.ListLink = New System.Windows.Forms.ListBox()
        Me.LblRxTxDelay = New System.Windows.Forms.Label()
        Me.ListRxTx = New System.Windows.Forms.ListBox()
        Me.Frm_Other = New System.Windows.Forms.GroupBox()
        Me.Automode = New System.Windows.Forms.CheckBox()
        Me.List1 = New System.Windows.Forms.ListBox()
        Me.LblAdaptSec = New System.Windows.Forms.Label()
        Me.usertscts = New System.Windows.Forms.CheckBox()
        Me.RtsDelay = New System.Windows.Forms.Label()
        Me.Rtsctsdelay = New System.Windows.Forms.ListBox()
        Me.Lbl_TimeRtsctsdelay = New System.Windows.Forms.Label()
        Me.CheckNumPlc = New System.Windows.Forms.CheckBox()
        Me.CheckVpc = New System.Windows.Forms.CheckBox()
        Me.OKCmd = New System.Windows.Forms.Button()
        Me.CancelCmd = New System.Windows.Forms.Button()
        Me.TabStripParam.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.Frm_Parity.SuspendLayout()
        Me.Frm_DataBits.SuspendLayout()
        Me.Frm_StopBits.SuspendLayout()
        Me.Frm_LinkType.SuspendLayout()
        Me.Frm_Modem.SuspendLayout()
        Me.Frm_Slave.SuspendLayout()
        Me.Frm_Delay.SuspendLayout()
        Me.Frm_Other.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabStripParam
        '
        Me.TabStripParam.Controls.Add(Me.TabPage1)
        Me.TabStripParam.Controls.Add(Me.TabPage2)
        Me.TabStripParam.Location = New System.Drawing.Point(8, 8)
        Me.TabStripParam.Name = "TabStripParam"
        Me.TabStripParam.Size = New System.Drawing.Size(457, 353)
        Me.TabStripParam.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Lbl_Station)
        Me.TabPage1.Controls.Add(Me.txtStation)
        Me.TabPage1.Controls.Add(Me.Lbl_Port)
        Me.TabPage1.Controls.Add(Me.ComboPort)
        Me.TabPage1.Controls.Add(Me.Lbl_Speed)
        Me.TabPage1.Controls.Add(Me.Speed)
        Me.TabPage1.Controls.Add(Me.Frm_Parity)
        Me.TabPage1.Controls.Add(Me.Frm_DataBits)
        Me.TabPage1.Controls.Add(Me.Frm_StopBits)
        Me.TabPage1.Controls.Add(Me.Frm_LinkType)
        Me.TabPage1.Controls.Add(Me.Frm_Modem)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(449, 327)
        Me.TabPage1.Text = "Communication"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.Frm_Slave)
        Me.TabPage2.Controls.Add(Me.Frm_Delay)
        Me.TabPage2.Controls.Add(Me.Frm_Other)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(449, 327)
        Me.TabPage2.Text = "Unitelway"
        '
        'Lbl_Station
        '
        Me.Lbl_Station.Location = New System.Drawing.Point(12, 15)
        Me.Lbl_Station.Name = "Lbl_Station"
        Me.Lbl_Station.Size = New System.Drawing.Size(85, 17)
        Me.Lbl_Station.TabIndex = 0
        Me.Lbl_Station.Text = "Station ID :"
        '
        'txtStation
        '
        Me.txtStation.Location = New System.Drawing.Point(100, 12)
        Me.txtStation.Name = "txtStation"
        Me.txtStation.Size = New System.Drawing.Size(150, 20)
        Me.txtStation.TabIndex = 1
        '
        'Lbl_Port
        '
        Me.Lbl_Port.Location = New System.Drawing.Point(12, 43)
        Me.Lbl_Port.Name = "Lbl_Port"
        Me.Lbl_Port.Size = New System.Drawing.Size(85, 17)
        Me.Lbl_Port.TabIndex = 2
        Me.Lbl_Port.Text = "Port :"
        '
        'ComboPort
        '
        Me.ComboPort.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboPort.Location = New System.Drawing.Point(100, 40)
        Me.ComboPort.Name = "ComboPort"
        Me.ComboPort.Size = New System.Drawing.Size(90, 21)
        Me.ComboPort.TabIndex = 3
        '
        'Lbl_Speed
        '
        Me.Lbl_Speed.Location = New System.Drawing.Point(210, 43)
        Me.Lbl_Speed.Name = "Lbl_Speed"
        Me.Lbl_Speed.Size = New System.Drawing.Size(55, 17)
        Me.Lbl_Speed.TabIndex = 4
        Me.Lbl_Speed.Text = "Speed :"
        '
        'Speed
        '
        Me.Speed.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Speed.Items.AddRange(New Object() {"300 bps", "600 bps", "1200 bps", "2400 bps", "4800 bps", "9600 bps", "19200 bps", "38400 bps", "57600 bps", "115200 bps"})
        Me.Speed.Location = New System.Drawing.Point(270, 40)
        Me.Speed.Name = "Speed"
        Me.Speed.Size = New System.Drawing.Size(100, 21)
        Me.Speed.TabIndex = 5
        '
        'Frm_Parity
        '
        Me.Frm_Parity.Controls.Add(Me.Impair)
        Me.Frm_Parity.Controls.Add(Me.Pair)
        Me.Frm_Parity.Controls.Add(Me.Sans)
        Me.Frm_Parity.Location = New System.Drawing.Point(12, 72)
        Me.Frm_Parity.Name = "Frm_Parity"
        Me.Frm_Parity.Size = New System.Drawing.Size(130, 92)
        Me.Frm_Parity.TabIndex = 6
        Me.Frm_Parity.Text = "Parity"
        '
        'Impair
        '
        Me.Impair.Location = New System.Drawing.Point(12, 18)
        Me.Impair.Name = "Impair"
        Me.Impair.Size = New System.Drawing.Size(100, 20)
        Me.Impair.TabIndex = 0
        Me.Impair.Text = "Odd"
        '
        'Pair
        '
        Me.Pair.Location = New System.Drawing.Point(12, 40)
        Me.Pair.Name = "Pair"
        Me.Pair.Size = New System.Drawing.Size(100, 20)
        Me.Pair.TabIndex = 1
        Me.Pair.Text = "Even"
        '
        'Sans
        '
        Me.Sans.Location = New System.Drawing.Point(12, 62)
        Me.Sans.Name = "Sans"
        Me.Sans.Size = New System.Drawing.Size(100, 20)
        Me.Sans.TabIndex = 2
        Me.Sans.Text = "None"
        '
        'Frm_DataBits
        '
        Me.Frm_DataBits.Controls.Add(Me.bits7)
        Me.Frm_DataBits.Controls.Add(Me.bits8)
        Me.Frm_DataBits.Location = New System.Drawing.Point(150, 72)
        Me.Frm_DataBits.Name = "Frm_DataBits"
        Me.Frm_DataBits.Size = New System.Drawing.Size(130, 92)
        Me.Frm_DataBits.TabIndex = 7
        Me.Frm_DataBits.Text = "Data Bits"
        '
        'bits7
        '
        Me.bits7.Location = New System.Drawing.Point(12, 18)
        Me.bits7.Name = "bits7"
        Me.bits7.Size = New System.Drawing.Size(100, 20)
        Me.bits7.TabIndex = 0
        Me.bits7.Text = "7 bits"
        '
        'bits8
        '
        Me.bits8.Location = New System.Drawing.Point(12, 40)
        Me.bits8.Name = "bits8"
        Me.bits8.Size = New System.Drawing.Size(100, 20)
        Me.bits8.TabIndex = 1
        Me.bits8.Text = "8 bits"
        '
        'Frm_StopBits
        '
        Me.Frm_StopBits.Controls.Add(Me.stop1b)
        Me.Frm_StopBits.Controls.Add(Me.stop2b)
        Me.Frm_StopBits.Location = New System.Drawing.Point(288, 72)
        Me.Frm_StopBits.Name = "Frm_StopBits"
        Me.Frm_StopBits.Size = New System.Drawing.Size(130, 92)
        Me.Frm_StopBits.TabIndex = 8
        Me.Frm_StopBits.Text = "Stop Bits"
        '
        'stop1b
        '
        Me.stop1b.Location = New System.Drawing.Point(12, 18)
        Me.stop1b.Name = "stop1b"
        Me.stop1b.Size = New System.Drawing.Size(100, 20)
        Me.stop1b.TabIndex = 0
        Me.stop1b.Text = "1 bit"
        '
        'stop2b
        '
        Me.stop2b.Location = New System.Drawing.Point(12, 40)
        Me.stop2b.Name = "stop2b"
        Me.stop2b.Size = New System.Drawing.Size(100, 20)
        Me.stop2b.TabIndex = 1
        Me.stop2b.Text = "2 bits"
        '
        'Frm_LinkType
        '
        Me.Frm_LinkType.Controls.Add(Me.Optunitelway)
        Me.Frm_LinkType.Controls.Add(Me.OptPC)
        Me.Frm_LinkType.Location = New System.Drawing.Point(12, 170)
        Me.Frm_LinkType.Name = "Frm_LinkType"
        Me.Frm_LinkType.Size = New System.Drawing.Size(406, 48)
        Me.Frm_LinkType.TabIndex = 9
        Me.Frm_LinkType.Text = "Link Type"
        '
        'Optunitelway
        '
        Me.Optunitelway.Location = New System.Drawing.Point(12, 18)
        Me.Optunitelway.Name = "Optunitelway"
        Me.Optunitelway.Size = New System.Drawing.Size(180, 20)
        Me.Optunitelway.TabIndex = 0
        Me.Optunitelway.Text = "Standard Unitelway"
        '
        'OptPC
        '
        Me.OptPC.Location = New System.Drawing.Point(200, 18)
        Me.OptPC.Name = "OptPC"
        Me.OptPC.Size = New System.Drawing.Size(190, 20)
        Me.OptPC.TabIndex = 1
        Me.OptPC.Text = "Open Unitelway (RS232)"
        '
        'Frm_Modem
        '
        Me.Frm_Modem.Controls.Add(Me.IsModem)
        Me.Frm_Modem.Controls.Add(Me.Lbl_PhoneNumber)
        Me.Frm_Modem.Controls.Add(Me.txt_PhoneNumber)
        Me.Frm_Modem.Controls.Add(Me.Lbl_Password)
        Me.Frm_Modem.Controls.Add(Me.txt_Password)
        Me.Frm_Modem.Controls.Add(Me.Lbl_Hayes)
        Me.Frm_Modem.Controls.Add(Me.txt_Hayes)
        Me.Frm_Modem.Location = New System.Drawing.Point(12, 224)
        Me.Frm_Modem.Name = "Frm_Modem"
        Me.Frm_Modem.Size = New System.Drawing.Size(406, 96)
        Me.Frm_Modem.TabIndex = 10
        Me.Frm_Modem.Text = "Modem"
        '
        'IsModem
        '
        Me.IsModem.Location = New System.Drawing.Point(12, 18)
        Me.IsModem.Name = "IsModem"
        Me.IsModem.Size = New System.Drawing.Size(150, 20)
        Me.IsModem.TabIndex = 0
        Me.IsModem.Text = "Use a modem"
        '
        'Lbl_PhoneNumber
        '
        Me.Lbl_PhoneNumber.Location = New System.Drawing.Point(12, 45)
        Me.Lbl_PhoneNumber.Name = "Lbl_PhoneNumber"
        Me.Lbl_PhoneNumber.Size = New System.Drawing.Size(95, 17)
        Me.Lbl_PhoneNumber.TabIndex = 1
        Me.Lbl_PhoneNumber.Text = "Phone number :"
        '
        'txt_PhoneNumber
        '
        Me.txt_PhoneNumber.Location = New System.Drawing.Point(110, 42)
        Me.txt_PhoneNumber.Name = "txt_PhoneNumber"
        Me.txt_PhoneNumber.Size = New System.Drawing.Size(120, 20)
        Me.txt_PhoneNumber.TabIndex = 2
        '
        'Lbl_Password
        '
        Me.Lbl_Password.Location = New System.Drawing.Point(240, 45)
        Me.Lbl_Password.Name = "Lbl_Password"
        Me.Lbl_Password.Size = New System.Drawing.Size(70, 17)
        Me.Lbl_Password.TabIndex = 3
        Me.Lbl_Password.Text = "Password :"
        '
        'txt_Password
        '
        Me.txt_Password.Location = New System.Drawing.Point(310, 42)
        Me.txt_Password.Name = "txt_Password"
        Me.txt_Password.Size = New System.Drawing.Size(85, 20)
        Me.txt_Password.TabIndex = 4
        '
        'Lbl_Hayes
        '
        Me.Lbl_Hayes.Location = New System.Drawing.Point(12, 71)
        Me.Lbl_Hayes.Name = "Lbl_Hayes"
        Me.Lbl_Hayes.Size = New System.Drawing.Size(95, 17)
        Me.Lbl_Hayes.TabIndex = 5
        Me.Lbl_Hayes.Text = "Hayes :"
        '
        'txt_Hayes
        '
        Me.txt_Hayes.Location = New System.Drawing.Point(110, 68)
        Me.txt_Hayes.Name = "txt_Hayes"
        Me.txt_Hayes.Size = New System.Drawing.Size(285, 20)
        Me.txt_Hayes.TabIndex = 6
        '
        'Frm_Slave
        '
        Me.Frm_Slave.Controls.Add(Me.Lbl_NumBase)
        Me.Frm_Slave.Controls.Add(Me.ListBase)
        Me.Frm_Slave.Controls.Add(Me.Lbl_Number)
        Me.Frm_Slave.Controls.Add(Me.ListNumber)
        Me.Frm_Slave.Location = New System.Drawing.Point(12, 12)
        Me.Frm_Slave.Name = "Frm_Slave"
        Me.Frm_Slave.Size = New System.Drawing.Size(200, 104)
        Me.Frm_Slave.TabIndex = 0
        Me.Frm_Slave.Text = "Slave"
        '
        'Lbl_NumBase
        '
        Me.Lbl_NumBase.Location = New System.Drawing.Point(12, 20)
        Me.Lbl_NumBase.Name = "Lbl_NumBase"
        Me.Lbl_NumBase.Size = New System.Drawing.Size(80, 17)
        Me.Lbl_NumBase.TabIndex = 0
        Me.Lbl_NumBase.Text = "Base :"
        '
        'ListBase
        '
        Me.ListBase.Location = New System.Drawing.Point(12, 38)
        Me.ListBase.Name = "ListBase"
        Me.ListBase.Size = New System.Drawing.Size(80, 56)
        Me.ListBase.TabIndex = 1
        '
        'Lbl_Number
        '
        Me.Lbl_Number.Location = New System.Drawing.Point(104, 20)
        Me.Lbl_Number.Name = "Lbl_Number"
        Me.Lbl_Number.Size = New System.Drawing.Size(80, 17)
        Me.Lbl_Number.TabIndex = 2
        Me.Lbl_Number.Text = "Number :"
        '
        'ListNumber
        '
        Me.ListNumber.Location = New System.Drawing.Point(104, 38)
        Me.ListNumber.Name = "ListNumber"
        Me.ListNumber.Size = New System.Drawing.Size(80, 56)
        Me.ListNumber.TabIndex = 3
        '
        'Frm_Delay
        '
        Me.Frm_Delay.Controls.Add(Me.LblLinkTimeOut)
        Me.Frm_Delay.Controls.Add(Me.ListLink)
        Me.Frm_Delay.Controls.Add(Me.LblRxTxDelay)
        Me.Frm_Delay.Controls.Add(Me.ListRxTx)
        Me.Frm_Delay.Location = New System.Drawing.Point(220, 12)
        Me.Frm_Delay.Name = "Frm_Delay"
        Me.Frm_Delay.Size = New System.Drawing.Size(214, 104)
        Me.Frm_Delay.TabIndex = 1
        Me.Frm_Delay.Text = "Delay"
        '
        'LblLinkTimeOut
        '
        Me.LblLinkTimeOut.Location = New System.Drawing.Point(12, 20)
        Me.LblLinkTimeOut.Name = "LblLinkTimeOut"
        Me.LblLinkTimeOut.Size = New System.Drawing.Size(95, 17)
        Me.LblLinkTimeOut.TabIndex = 0
        Me.LblLinkTimeOut.Text = "Link TimeOut (ms)"
        '
        'ListLink
        '
        Me.ListLink.Location = New System.Drawing.Point(12, 38)
        Me.ListLink.Name = "ListLink"
        Me.ListLink.Size = New System.Drawing.Size(85, 56)
        Me.ListLink.TabIndex = 1
        '
        'LblRxTxDelay
        '
        Me.LblRxTxDelay.Location = New System.Drawing.Point(110, 20)
        Me.LblRxTxDelay.Name = "LblRxTxDelay"
        Me.LblRxTxDelay.Size = New System.Drawing.Size(95, 17)
        Me.LblRxTxDelay.TabIndex = 2
        Me.LblRxTxDelay.Text = "RxTx Delay (ms)"
        '
        'ListRxTx
        '
        Me.ListRxTx.Location = New System.Drawing.Point(110, 38)
        Me.ListRxTx.Name = "ListRxTx"
        Me.ListRxTx.Size = New System.Drawing.Size(85, 56)
        Me.ListRxTx.TabIndex = 3
        '
        'Frm_Other
        '
        Me.Frm_Other.Controls.Add(Me.Automode)
        Me.Frm_Other.Controls.Add(Me.List1)
        Me.Frm_Other.Controls.Add(Me.LblAdaptSec)
        Me.Frm_Other.Controls.Add(Me.usertscts)
        Me.Frm_Other.Controls.Add(Me.RtsDelay)
        Me.Frm_Other.Controls.Add(Me.Rtsctsdelay)
        Me.Frm_Other.Controls.Add(Me.Lbl_TimeRtsctsdelay)
        Me.Frm_Other.Controls.Add(Me.CheckNumPlc)
        Me.Frm_Other.Controls.Add(Me.CheckVpc)
        Me.Frm_Other.Location = New System.Drawing.Point(12, 124)
        Me.Frm_Other.Name = "Frm_Other"
        Me.Frm_Other.Size = New System.Drawing.Size(422, 150)
        Me.Frm_Other.TabIndex = 2
        Me.Frm_Other.Text = "Other"
        '
        'Automode
        '
        Me.Automode.Location = New System.Drawing.Point(12, 20)
        Me.Automode.Name = "Automode"
        Me.Automode.Size = New System.Drawing.Size(130, 20)
        Me.Automode.TabIndex = 0
        Me.Automode.Text = "Self adaptation"
        '
        'List1
        '
        Me.List1.Location = New System.Drawing.Point(150, 20)
        Me.List1.Name = "List1"
        Me.List1.Size = New System.Drawing.Size(60, 56)
        Me.List1.TabIndex = 1
        '
        'LblAdaptSec
        '
        Me.LblAdaptSec.Location = New System.Drawing.Point(216, 22)
        Me.LblAdaptSec.Name = "LblAdaptSec"
        Me.LblAdaptSec.Size = New System.Drawing.Size(40, 17)
        Me.LblAdaptSec.TabIndex = 2
        Me.LblAdaptSec.Text = "sec"
        '
        'usertscts
        '
        Me.usertscts.Location = New System.Drawing.Point(12, 84)
        Me.usertscts.Name = "usertscts"
        Me.usertscts.Size = New System.Drawing.Size(130, 20)
        Me.usertscts.TabIndex = 3
        Me.usertscts.Text = "Use RTS/CTS"
        '
        'RtsDelay
        '
        Me.RtsDelay.Location = New System.Drawing.Point(28, 106)
        Me.RtsDelay.Name = "RtsDelay"
        Me.RtsDelay.Size = New System.Drawing.Size(110, 17)
        Me.RtsDelay.TabIndex = 4
        Me.RtsDelay.Text = "RTS/CTS delay :"
        '
        'Rtsctsdelay
        '
        Me.Rtsctsdelay.Location = New System.Drawing.Point(150, 84)
        Me.Rtsctsdelay.Name = "Rtsctsdelay"
        Me.Rtsctsdelay.Size = New System.Drawing.Size(60, 56)
        Me.Rtsctsdelay.TabIndex = 5
        '
        'Lbl_TimeRtsctsdelay
        '
        Me.Lbl_TimeRtsctsdelay.Location = New System.Drawing.Point(216, 86)
        Me.Lbl_TimeRtsctsdelay.Name = "Lbl_TimeRtsctsdelay"
        Me.Lbl_TimeRtsctsdelay.Size = New System.Drawing.Size(40, 17)
        Me.Lbl_TimeRtsctsdelay.TabIndex = 6
        Me.Lbl_TimeRtsctsdelay.Text = "ms"
        '
        'CheckNumPlc
        '
        Me.CheckNumPlc.Location = New System.Drawing.Point(270, 20)
        Me.CheckNumPlc.Name = "CheckNumPlc"
        Me.CheckNumPlc.Size = New System.Drawing.Size(140, 20)
        Me.CheckNumPlc.TabIndex = 7
        Me.CheckNumPlc.Text = "Adaptive NumPLC"
        '
        'CheckVpc
        '
        Me.CheckVpc.Location = New System.Drawing.Point(270, 44)
        Me.CheckVpc.Name = "CheckVpc"
        Me.CheckVpc.Size = New System.Drawing.Size(140, 20)
        Me.CheckVpc.TabIndex = 8
        Me.CheckVpc.Text = "Adaptive VPC"
        '
        'OKCmd
        '
        Me.OKCmd.Location = New System.Drawing.Point(296, 368)
        Me.OKCmd.Name = "OKCmd"
        Me.OKCmd.Size = New System.Drawing.Size(81, 25)
        Me.OKCmd.TabIndex = 1
        Me.OKCmd.Text = "OK"
        '
        'CancelCmd
        '
        Me.CancelCmd.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelCmd.Location = New System.Drawing.Point(384, 368)
        Me.CancelCmd.Name = "CancelCmd"
        Me.CancelCmd.Size = New System.Drawing.Size(81, 25)
        Me.CancelCmd.TabIndex = 2
        Me.CancelCmd.Text = "Cancel"
        '
        'frmParam
        '
        Me.AcceptButton = Me.OKCmd
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.CancelCmd
        Me.ClientSize = New System.Drawing.Size(473, 402)
        Me.Controls.Add(Me.TabStripParam)
        Me.Controls.Add(Me.OKCmd)
        Me.Controls.Add(Me.CancelCmd)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmParam"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Station Parameters"
        Me.TabStripParam.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.Frm_Parity.ResumeLayout(False)
        Me.Frm_DataBits.ResumeLayout(False)
        Me.Frm_StopBits.ResumeLayout(False)
        Me.Frm_LinkType.ResumeLayout(False)
        Me.Frm_Modem.ResumeLayout(False)
        Me.Frm_Slave.ResumeLayout(False)
        Me.Frm_Delay.ResumeLayout(False)
        Me.Frm_Other.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
#End Region
End Class
