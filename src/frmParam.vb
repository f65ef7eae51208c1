Friend Class frmParam
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Runs from the constructor, so frmMain can set the list positions before the first
	''' ShowDialog. Each value is a function of its index: ListRxTx starts at -1, the others at 1,
	''' and ComboPort index 0 is COM1. ListLink is filled from TimeoutValues by InitializeControls.
	''' </summary>
	Private Sub Form_Initialize()
		Dim Index As Integer

		For Index = 1 To 256
			ComboPort.Items.Add("COM" & Index)
		Next
		For Index = 1 To 98
			ListBase.Items.Add(CStr(Index))
		Next
		For Index = 1 To 8
			ListNumber.Items.Add(CStr(Index))
		Next
		For Index = 1 To 60
			List1.Items.Add(CStr(Index))
		Next
		For Index = 1 To 100
			Rtsctsdelay.Items.Add(CStr(Index))
		Next
		For Index = -1 To 100
			ListRxTx.Items.Add(CStr(Index))
		Next
	End Sub

	''' <summary>
	''' An Add starts from InitData, whatever an earlier Edit left in the controls. An Edit has set
	''' them from the station before ShowDialog.
	''' </summary>
	Private Sub frmParam_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		If Not IsEdit Then InitializeControls()
	End Sub

	''' <summary>
	''' Sets every control but the station name to InitData, with Speed at DefaultSpeed. Checking
	''' Optunitelway enables again what Edit_Click disables for an Open Unitelway link.
	''' </summary>
	Public Sub InitializeControls()
		Dim var As String

		If ListLink.Items.Count = 0 Then
			For Each var In TimeoutValues
				ListLink.Items.Add(var)
			Next
		End If

		calculPortNb(InitData.Port)
		ComboPort.SelectedIndex = portnb - 1
		Speed.SelectedIndex = DefaultSpeed

		IsModem.Checked = InitData.Password <> "" Or InitData.PhoneNumber <> "" Or InitData.Hayes <> ""
		txt_Password.Text = InitData.Password
		txt_PhoneNumber.Text = InitData.PhoneNumber
		txt_Hayes.Text = InitData.Hayes

		Impair.Checked = InitData.Parity Like "Odd*"
		Pair.Checked = InitData.Parity Like "Even*"
		Sans.Checked = InitData.Parity Like "None*"
		bits7.Checked = InitData.DataBits Like "7*"
		bits8.Checked = InitData.DataBits Like "8*"
		stop1b.Checked = InitData.StopBits Like "1*"
		stop2b.Checked = InitData.StopBits Like "2*"

		ListBase.SelectedIndex = InitData.Base - 1
		ListNumber.SelectedIndex = InitData.Number - 1
		Automode.Checked = InitData.SelfAdapt <> 0
		List1.SelectedIndex = 0
		If Automode.Checked Then List1.SelectedIndex = InitData.SelfAdapt - 1
		usertscts.Checked = InitData.CtsDelay <> 0
		Rtsctsdelay.SelectedIndex = 0
		If usertscts.Checked Then Rtsctsdelay.SelectedIndex = InitData.CtsDelay - 1
		ListLink.SelectedIndex = TimeoutValues.IndexOf(InitData.LinkTimeout)
		ListRxTx.SelectedIndex = InitData.RxTxDelay + 1
		CheckNumPlc.Checked = InitData.NumPLC And 1
		CheckVpc.Checked = InitData.NumPLC And 2

		Optunitelway.Checked = InitData.LinkType = 0
		OptPC.Checked = InitData.LinkType <> 0
	End Sub

	''' <summary>
	''' The controls that Edit_Click disables for an Open Unitelway link (LinkType 1). List1 and
	''' Rtsctsdelay come back only with their check boxes.
	''' </summary>
	Private Sub EnableUnitelway(ByVal State As Boolean)
		Dim Ctl As System.Windows.Forms.Control

		For Each Ctl In New System.Windows.Forms.Control() {Frm_Other, CheckNumPlc, LblRxTxDelay, LblLinkTimeOut, ListLink, ListRxTx, Frm_Delay, Automode, LblAdaptSec, RtsDelay, usertscts, Lbl_TimeRtsctsdelay, Frm_Modem, IsModem, Lbl_Hayes, Lbl_PhoneNumber, Lbl_Password, Frm_Slave, Lbl_NumBase, Lbl_Number}
			Ctl.Enabled = State
		Next
		List1.Enabled = State And Automode.Checked
		Rtsctsdelay.Enabled = State And usertscts.Checked
	End Sub

	Private Sub OptPC_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OptPC.CheckedChanged
		EnableUnitelway(Not OptPC.Checked)
	End Sub

	Private Sub IsModem_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles IsModem.CheckStateChanged
		txt_Password.Enabled = IsModem.Checked
		txt_PhoneNumber.Enabled = IsModem.Checked
		txt_Hayes.Enabled = IsModem.Checked
	End Sub

	Private Sub Automode_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Automode.CheckStateChanged
		List1.Enabled = Automode.Checked
	End Sub

	Private Sub usertscts_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles usertscts.CheckStateChanged
		Rtsctsdelay.Enabled = usertscts.Checked
	End Sub

	Private Sub OKCmd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OKCmd.Click
		Dim MyData As MyDataStruct

		' ===================================
		' A new station needs a name
		' ===================================
		If Not IsEdit And txtStation.Text = "" Then
			If LangID = 1 Then
				MsgBox("Erreur: Entrez le nom de la station", MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation)
			Else
				MsgBox("Error: Enter the station name", MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation)
			End If
			Exit Sub
		End If

		' ===================================
		' Get the station from the controls
		' ===================================
		MyData.StationID = txtStation.Text
		MyData.Port = ComboPort.Text
		MyData.Speed = Speed.Text
		If IsModem.Checked Then
			MyData.Password = txt_Password.Text
			MyData.PhoneNumber = txt_PhoneNumber.Text
			MyData.Hayes = txt_Hayes.Text
		Else
			MyData.Password = ""
			MyData.PhoneNumber = ""
			MyData.Hayes = ""
		End If
		If Impair.Checked Then
			MyData.Parity = "Odd"
		ElseIf Pair.Checked Then
			MyData.Parity = "Even"
		Else
			MyData.Parity = "None"
		End If
		MyData.DataBits = IIf(bits7.Checked, "7 bits", "8 bits")
		MyData.StopBits = IIf(stop2b.Checked, "2 bits", "1 bit")
		MyData.Base = ListBase.SelectedIndex + 1
		MyData.Number = ListNumber.SelectedIndex + 1
		MyData.SelfAdapt = IIf(Automode.Checked, List1.SelectedIndex + 1, 0)
		MyData.CtsDelay = IIf(usertscts.Checked, Rtsctsdelay.SelectedIndex + 1, 0)
		MyData.LinkType = IIf(OptPC.Checked, 1, 0)
		MyData.LinkTimeout = TimeoutValues.Item(ListLink.SelectedIndex)
		MyData.RxTxDelay = ListRxTx.SelectedIndex - 1
		' Bit 0 is NumPlc and bit 1 is Vpc, as ApplyCmd_Click reads them.
		MyData.NumPLC = CheckNumPlc.CheckState + 2 * CheckVpc.CheckState

		' ===================================
		' Store the station and update the grid
		' ===================================
		If IsEdit Then
			DataTable(CurrentIndex) = MyData
			frmMain.UpdateGridEntry(CurrentIndex, CurrentIndex)
		Else
			' The station takes the spare last slot and a new spare is added, as BuildDataEntry
			' does. Different positions make UpdateGridEntry add the grid row.
			DataTable(UBound(DataTable)) = MyData
			ReDim Preserve DataTable(UBound(DataTable) + 1)
			frmMain.UpdateGridEntry(CurrentIndex, UBound(DataTable) - 1)
		End If

		' The station is sent to the driver, and the data file saved, by Apply or OK.
		frmMain.ResetToDo = True
		frmMain.ApplyCmd.Enabled = True
		Close()
	End Sub
End Class
