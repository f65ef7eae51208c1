' The form lists serial-link station entries from the shared DataTable array in a DataGridView,
' lets the user add, edit and remove them, and writes the selected entry's settings into the
' registry through MyDrvCnf. Load builds the timeout list, localises the buttons, reads the
' station file, finds the station named in the registry and fills the grid. Navigation buttons and
' RowEnter move CurrentIndex and set ResetToDo, which makes OK run Apply before it ends the
' process. Apply writes the registry values and shows frmReset unless the program started in
' install mode. It then writes the station file only when DeleteStationCible and ResetNok are both
' zero.
Option Strict Off
Option Explicit On

Friend Class frmMain
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Form_Initialize passes this text to FindWindow, so another instance is detected only if its
	''' window caption is exactly this string.
	''' </summary>
	Const MyAppTitle As String = "UNITELWAY Configuration"
    Const strGridFormatRow As String = "   |^StationID       |^Port            |^Password        |^PhoneNumber     |^Parity          |^DataBits        |^StopBits        |^Hayes           |^Speed           |^Base            |^Number          |^SelfAdapt       |^CtsDelay        |^LinkType        |^LinkTimeout     |^RxTxDelay       |^NumPLC          "
''' <summary>
''' Used for the language query and for registry access. Each block opens the "duntlw" base, reads
''' or writes, then closes it before the next block opens it again.
''' </summary>
Public MyDrvCnf As New DRVCNFRGLib.Drvregparam
''' <summary>
''' Set by any change of grid row or by a removal, and cleared at the end of Load. OK runs Apply
''' only while it is True.
''' </summary>
Public ResetToDo As Boolean
''' <summary>
''' A single frmParam instance shared by Add and Edit, so its controls keep their state between
''' showings. Add resets fields by hand; Edit calls InitializeControls first.
''' </summary>
Dim dlg As New frmParam
''' <summary>
''' 1 when FindWindow found a window with MyAppTitle, otherwise 0; Load ends the process when it is
''' 1.
''' </summary>
Dim Isrunning As Short
''' <summary>
''' True when the command line starts with "1". In that case Apply skips the frmReset dialog.
''' </summary>
Dim InstallMode As Boolean

''' <summary>
''' ANSI FindWindowA from user32. Passing Nothing as the class name matches a window of any class,
''' and a return of 0 means no top-level window has that caption.
''' </summary>
Private Declare Function findWindow Lib "user32" Alias "FindWindowA" (<System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.LPStr)> ByVal lpClassName As String, <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.LPStr)> ByVal lpWindowName As String) As Integer
	
	''' <summary>
	''' Records whether a window titled MyAppTitle already exists and sets the shared DefaultSpeed
	''' to 5.
	''' </summary>
	Private Sub Form_Initialize()
		Dim answer As Integer
		
		' ===================================
		' Verify if the configuration is already running
		' ===================================
		answer = findWindow(Nothing, MyAppTitle)
		' FindWindow returns a window handle, which is nonzero only when a match was found.
		If answer = 0 Then
			Isrunning = 0
		Else
			Isrunning = 1
		End If
		
		DefaultSpeed = 5
	End Sub
	
    ''' <summary>
    ''' The order of steps matters. TimeoutValues must be filled before Edit_Click or Apply call
    ''' IndexOf on it, and ReadConfFile must fill DataTable before the station search.
    ''' txtTargetStation must hold the target name before InitDataGrid runs, because InitDataGrid
    ''' selects the row whose StationID equals that text.
    ''' </summary>
    Private Sub frmMain_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Load
        Dim Index As Integer
        Dim MyIndex As Short
        Dim MyData As MyDataStruct
        Dim CmdLine As Object

        ' TimeOut Data Default init
        ' The list is "-1", then 0 to 99 in steps of 1, 100 to 1990 in steps of 10, and 2000 to
        ' 5000 in steps of 100, which is 322 entries. Edit_Click uses a value's position here as
        ' the ListLink index, so the order must stay as built. For example, "150" is at position 1
        ' + 100 + 5 = 106.
        TimeoutValues.Add("-1")
        For Index = 0 To 99
            TimeoutValues.Add(CStr(Index))
        Next
        For Index = 100 To 1990 Step 10
            TimeoutValues.Add(CStr(Index))
        Next

        For Index = 2000 To 5000 Step 100
            TimeoutValues.Add(CStr(Index))
        Next

        ' ===================================
        ' Verify if the configuration is already running
        ' ===================================
        If Isrunning = 1 Then
            ' End stops the whole process at once, so none of the following Load code runs for a
            ' second instance.
            Close()
            End
        End If

        ' ===================================
        ' Verify if the Langage is FRENCH
        ' ==============================================================================
        Dim UserLangID As Integer
        ' And 255 keeps the low byte of the Windows language identifier, which is the primary
        ' language. &HC is French, so every French sublanguage takes this branch.
        UserLangID = MyDrvCnf.GetUserLangage
        If (UserLangID And 255) = &HC Then
            ' French Language
            LangID = 1
            ' Only the label and the six button captions are translated; the tab text and grid
            ' headers set later stay in English.
            Me.LblTarget.Text = "Station Cible:"
            Me.DataEntry.Text = "Ajouter..."
            Me.Edit.Text = "Modifier"
            Me.Remove.Text = "Supprimer"
            Me.OKCmd.Text = "OK"
            Me.CancelCmd.Text = "Annuler"
            Me.ApplyCmd.Text = "Appliquer"
        Else
            'English Language
            LangID = 0
        End If

        ' ===================================
        ' Verify if the configuration is in INSTALL mode
        '
        '   if YES, reset no to be asked from the user
        '   if NO, get driver in normal operational mode
        ' ===================================
        CmdLine = Command()
        ' Command() returns the argument text without the program name. An empty command line
        ' gives "" from Mid, so InstallMode stays False.
        If Mid(CmdLine, 1, 1) = "1" Then
            InstallMode = True
        Else
            InstallMode = False
        End If

        ' ===================================
        ' Get station data from the configuration file
        ' ===================================
        ReadConfFile()

        ' ===================================
        ' Display Default Configuration
        ' ===================================
        TabStripMain.TabPages.Item("TabPage1").Text = "Station List"

        Dim CurrentStation As String
        CurrentStation = ""

        ' The return value of OpenRegistryBase is not checked here, unlike in ApplyCmd_Click.
        MyDrvCnf.OpenRegistryBase("duntlw", 1)
        MyDrvCnf.ReadStringRegistry("StationID", CurrentStation)
        MyDrvCnf.CloseRegistryBase()

        ' Strips trailing spaces and NUL characters from the registry string, for example "ST1 " &
        ' Chr(0) & Chr(0) becomes "ST1". Right of an empty string is "", so the loop stops once
        ' the string is empty.
        Do While Strings.Right(CurrentStation, 1) = " " Or Strings.Right(CurrentStation, 1) = Chr(0)
            CurrentStation = Strings.Left(CurrentStation, Len(CurrentStation) - 1)
        Loop

        ' MyIndex always points one past the entry just read, so a match leaves the found entry at
        ' MyIndex - 1.
        MyIndex = 0
        Me.txtTargetStation.Text = ""

        ' The loop runs at least once and reads at most indices 0 to UBound(DataTable) - 1; the
        ' slot at UBound itself is never examined. With UBound 3 and a match at index 2, MyIndex
        ' ends at 3 and CurrentIndex becomes 2.
        Do
            MyData = DataTable(MyIndex)
            MyIndex = MyIndex + 1
        Loop While MyData.StationID <> CurrentStation And MyIndex < UBound(DataTable)

        ' This check is repeated after the loop because the loop also stops when it reaches the
        ' last used index without a match.
        If MyData.StationID = CurrentStation Then
            Me.txtTargetStation.Text = MyData.StationID
            CurrentIndex = MyIndex - 1
        Else
            ' With no match, row 0 becomes current. "(Default)" is the same text CheckDefaultEntry
            ' compares against, so a "(Default)" entry in the table is also the row InitDataGrid
            ' selects.
            Me.txtTargetStation.Text = "(Default)"
            CurrentIndex = 0
        End If

        ' Init DataGrid
        InitDataGrid()


        ' Cleared after InitDataGrid because selecting the row there moves the current cell, which
        ' can raise RowEnter and set ResetToDo before the user has changed anything.
        ResetToDo = False
        Me.ApplyCmd.Enabled = False

        ' Disables Remove when the row selected at start is the "(Default)" entry.
        CheckDefaultEntry()
    End Sub
	
    ''' <summary>
    ''' Writes every setting of DataTable(CurrentIndex) under the registry base, then lets frmReset
    ''' decide whether the change takes effect. The station written is the grid's current row, not
    ''' the text in txtTargetStation.
    ''' </summary>
    Private Sub ApplyCmd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ApplyCmd.Click
        Dim ConfMode As Short
        Dim MyData As MyDataStruct

        ' ===================================
        ' Reset required, so close the driver
        ' ===================================
        If MyDrvCnf.OpenRegistryBase("duntlw", 1) = 0 Then
            MyData = DataTable(CurrentIndex)

            ' The driver reset is requested before any value is written, while the base is still
            ' open.
            MyDrvCnf.SetDriverReset()

            ' ==============================================================================
            ' Set the next Station to select
            ' ==============================================================================
            MyDrvCnf.WriteStringRegistryBase("StationID", MyData.StationID)
            ' The previous target is kept so that it can be shown again if frmReset reports
            ' failure.
            CibleStationOld = Me.txtTargetStation.Text
            Me.txtTargetStation.Text = MyData.StationID
            StationSelected = Me.txtTargetStation.Text

            ' ==============================================================================
            ' Set the port number for STI
            ' ==============================================================================
            calculPortNb(MyData.Port)
            ' The registry gets portnb - 1, and Edit_Click uses the same as the ComboPort index. Both
            ' depend on the same calculPortNb result.
            MyDrvCnf.WriteWordRegistryBase("PortName", portnb - 1)

            ' ==============================================================================
            ' Set the speed
            ' ==============================================================================
            calculSpeed(MyData.Speed)
            ' calculSpeed sets both speedval, written here, and speedindex, which Edit_Click uses
            ' as the Speed list index.
            MyDrvCnf.WriteWordRegistryBase("Speed", speedval)

            ' ===================================
            ' Get Base and Number of the device
            ' ===================================
            MyDrvCnf.WriteWordRegistryBase("AdrBase", MyData.Base)
            ' Base and Number are stored 1-based; Edit_Click subtracts 1 to get their list
            ' indices.
            MyDrvCnf.WriteWordRegistryBase("AdrNb", MyData.Number)

            ' ===================================
            ' Get Self Adaptation
            ' ===================================
            MyDrvCnf.WriteWordRegistryBase("AutoSpeed", MyData.SelfAdapt)

            ' ===================================
            ' Get Link Type
            ' ===================================
            MyDrvCnf.WriteWordRegistryBase("LinkType", MyData.LinkType)

            ' ===================================
            ' Get Link TimeOut
            ' ===================================
            MyDrvCnf.WriteWordRegistryBase("LinkTimeOut", TimeoutValues.Item(TimeoutValues.IndexOf(MyData.LinkTimeout)))

            ' ===================================
            ' Get RxTxDelay
            ' ===================================
            MyDrvCnf.WriteWordRegistryBase("RxTxTempo", MyData.RxTxDelay)

            ' ===================================
            ' Get AdaptiveVPC and AdaptiveNumPLC
            ' ===================================

            Select Case MyData.NumPLC

                ' The NumPLC code packs two flags: bit 0 becomes NumPlc and bit 1 becomes Vpc. So
                ' 0 gives 0/0, 1 gives 1/0, 2 gives 0/1 and 3 gives 1/1. Edit_Click maps the same
                ' codes back to CheckNumPlc and CheckVpc. A value outside "0" to "3" writes
                ' neither key.
                Case "0"
                    MyDrvCnf.WriteWordRegistryBase("NumPlc", MyData.NumPLC)
                    MyDrvCnf.WriteWordRegistryBase("Vpc", MyData.NumPLC)
                Case "1"
                    MyDrvCnf.WriteWordRegistryBase("NumPlc", MyData.NumPLC)
                    MyDrvCnf.WriteWordRegistryBase("Vpc", 0)
                Case "2"
                    MyDrvCnf.WriteWordRegistryBase("NumPlc", 0)
                    MyDrvCnf.WriteWordRegistryBase("Vpc", 1)
                Case "3"
                    MyDrvCnf.WriteWordRegistryBase("NumPlc", 1)
                    MyDrvCnf.WriteWordRegistryBase("Vpc", 1)
            End Select

            ' ==============================================================================
            ' Set the communication configuration
            ' ==============================================================================
            ConfMode = 0

            ' ConfMode is built from prefix matches. For example, Even, 8 data bits and 2 stop
            ' bits give 16 Or 3 Or 4 = 23, and Odd, 7 data bits and 1 stop bit give 8 Or 2 = 10.
            ' "None" parity and 1 stop bit add nothing. The 8-bit value 3 also contains the 7-bit
            ' value 2.
            If MyData.Parity Like "Odd*" Then ConfMode = ConfMode Or 8
            If MyData.Parity Like "Even*" Then ConfMode = ConfMode Or 16
            If MyData.DataBits Like "7*" Then ConfMode = ConfMode Or 2
            If MyData.DataBits Like "8*" Then ConfMode = ConfMode Or 3
            If MyData.StopBits Like "2*" Then ConfMode = ConfMode Or 4

            MyDrvCnf.WriteWordRegistryBase("ComConf", ConfMode)

            ' ConnMode is 1 when any of the three modem fields is non-empty. Edit_Click uses the
            ' same test to tick IsModem.
            If MyData.Password = "" And MyData.PhoneNumber = "" And MyData.Hayes = "" Then
                MyDrvCnf.WriteWordRegistryBase("ConnMode", 0)
            Else
                MyDrvCnf.WriteWordRegistryBase("ConnMode", 1)
            End If

            If MyData.Hayes = "" Then
                MyDrvCnf.WriteStringRegistryBase("ModemHayes", "")
            Else
                MyDrvCnf.WriteStringRegistryBase("ModemHayes", MyData.Hayes)
            End If

            If MyData.PhoneNumber = "" Then
                MyDrvCnf.WriteStringRegistryBase("ModemNumber", "")
            Else
                MyDrvCnf.WriteStringRegistryBase("ModemNumber", MyData.PhoneNumber)
            End If

            If MyData.Password = "" Then
                MyDrvCnf.WriteStringRegistryBase("ModemPass", "")
            Else
                MyDrvCnf.WriteStringRegistryBase("ModemPass", MyData.Password)
            End If

            ' A CtsDelay of 0 is what Edit_Click treats as RTS/CTS delay switched off.
            MyDrvCnf.WriteWordRegistryBase("RtsCtsTempo", MyData.CtsDelay)

            ' The base is closed before frmReset is shown, so the dialog runs with no registry
            ' base held open by this form.
            MyDrvCnf.CloseRegistryBase()

            If Not InstallMode Then
                ' frmReset sets the shared ResetNok, and -1 is treated as a refused or failed
                ' reset. In install mode the dialog is skipped, and ResetNok keeps whatever value
                ' it had.
                frmReset.ShowDialog()
                If ResetNok = -1 Then
                    ' ==============================================================================
                    ' Restore the list selection to previous one
                    ' ==============================================================================
                    UpdateGridEntry(CurrentIndex, CurrentIndex)
                    Me.txtTargetStation.Text = CibleStationOld
                    StationSelected = CibleStationOld
                Else
                    Me.txtTargetStation.Text = StationSelected
                End If
            End If

        Else
            ' On failure nothing is written to the registry, but the station file can still be
            ' written below if the two flags allow it.
            MsgBox("Error: Cannot access the system registry", MsgBoxStyle.OkOnly Or MsgBoxStyle.Critical)
        End If

        ' ==============================================================================
        ' Set the cible station list
        ' ==============================================================================
        If DeleteStationCible = 0 And ResetNok = 0 Then
            WriteConfFile()
        End If


    End Sub


    ''' <summary>
    ''' End ends the process, so table changes made since the last Apply are not written to the
    ''' station file.
    ''' </summary>
    Private Sub CancelCmd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CancelCmd.Click
        Close()
        End
    End Sub

    ''' <summary>
    ''' IsEdit False marks the next dialog session as an add. CurrentIndex is -1 while the dialog is
    ''' open.
    ''' </summary>
    Private Sub DataEntry_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles DataEntry.Click
        IsEdit = False

        CurrentIndex = -1

        ' ===================================
        ' Init some value
        ' ===================================
        dlg.txtStation.Text = ""
        dlg.txtStation.ReadOnly = False
        dlg.txt_Password.Text = ""
        dlg.txt_Hayes.Text = ""
        dlg.txt_PhoneNumber.Text = ""
        dlg.ListBase.TopIndex = 1
        dlg.ListNumber.TopIndex = 3

        dlg.ComboPort.SelectedIndex = 0

        dlg.IsModem.CheckState = System.Windows.Forms.CheckState.Unchecked
        dlg.txt_Hayes.Enabled = False
        dlg.txt_Password.Enabled = False
        dlg.txt_PhoneNumber.Enabled = False

        dlg.ListBase.TopIndex = 0
        dlg.ListNumber.TopIndex = 2
        dlg.ListLink.TopIndex = 0
        ' ListLink may be empty at this point, and setting SelectedIndex to 0 on an empty list
        ' raises an exception, hence the item check.
        If dlg.ListLink.Items.Count > 0 Then
            dlg.ListLink.SelectedIndex = dlg.ListLink.TopIndex
        End If

        dlg.ListRxTx.TopIndex = 0
        dlg.ListRxTx.SelectedIndex = dlg.ListRxTx.TopIndex

        ' ===================================
        ' Display the Parameters DialogBox
        ' ===================================
        dlg.TabStripParam.SelectTab(0)

        ' ShowDialog blocks until frmParam closes. Afterwards SelectGridRow makes the row at
        ' UBound(DataTable) - 1 current and stores that index in CurrentIndex.
        dlg.ShowDialog()

        ' Update DataGrid
        SelectGridRow(CurrentIndex - 1, UBound(DataTable) - 1)
        ' ===================================
        ' Display the other PageList
        ' ===================================
        CheckDefaultEntry()


    End Sub

    ''' <summary>
    ''' Fills the shared dialog from DataTable(CurrentIndex) by turning each stored value into a
    ''' list index, then shows it modally. IsEdit True marks the session as an edit.
    ''' </summary>
    Private Sub Edit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Edit.Click
        Dim MyData As MyDataStruct

        IsEdit = True

        MyData = DataTable(CurrentIndex)

        ' ===================================
        ' Init some value
        ' ===================================


        dlg.InitializeControls()
        dlg.txtStation.Text = MyData.StationID
        ' The station ID cannot be changed while editing, because it is the text matched against
        ' the registry's StationID.
        dlg.txtStation.ReadOnly = True

        calculPortNb(MyData.Port)
        ' The same portnb - 1 that Apply writes as PortName is used as the ComboPort index.
        dlg.ComboPort.SelectedIndex = portnb - 1

        ' Stored values are 1-based and list indices are 0-based, so Base 1 selects index 0 and
        ' Number 4 selects index 3.
        dlg.ListBase.TopIndex = MyData.Base - 1
        dlg.ListBase.SelectedIndex = MyData.Base - 1
        dlg.ListNumber.TopIndex = MyData.Number - 1
        dlg.ListNumber.SelectedIndex = MyData.Number - 1

        ' This is the same all-empty test Apply uses for ConnMode, so a station written with
        ' ConnMode 0 opens with the modem box unticked and its fields cleared.
        If (MyData.Password = "" And MyData.PhoneNumber = "" And MyData.Hayes = "") Or ((VarType(MyData.Password) = VariantType.Null) And (VarType(MyData.PhoneNumber) = VariantType.Null) And (VarType(MyData.Hayes) = VariantType.Null)) Then
            dlg.IsModem.CheckState = System.Windows.Forms.CheckState.Unchecked
            dlg.txt_Password.Enabled = False
            dlg.txt_PhoneNumber.Enabled = False
            dlg.txt_Hayes.Enabled = False
            dlg.txt_Password.Text = ""
            dlg.txt_PhoneNumber.Text = ""
            dlg.txt_Hayes.Text = ""
        Else
            dlg.IsModem.CheckState = System.Windows.Forms.CheckState.Checked
            dlg.txt_Password.Enabled = True
            dlg.txt_PhoneNumber.Enabled = True
            dlg.txt_Hayes.Enabled = True
            dlg.txt_Password.Text = MyData.Password
            dlg.txt_PhoneNumber.Text = MyData.PhoneNumber
            dlg.txt_Hayes.Text = MyData.Hayes
        End If


        calculSpeed(MyData.Speed)
        ' speedindex comes from the calculSpeed call just above.
        dlg.Speed.Text = dlg.Speed.Items.Item(speedindex)
        dlg.Speed.SelectedIndex = speedindex

        ' Like with a trailing * matches any value that starts with the prefix. If no prefix
        ' matches, the radio buttons keep the state they were given before this point.
        If MyData.Parity Like "Odd*" Then
            dlg.Impair.Checked = True
            dlg.Pair.Checked = False
            dlg.Sans.Checked = False
        End If
        If MyData.Parity Like "Even*" Then
            dlg.Impair.Checked = False
            dlg.Pair.Checked = True
            dlg.Sans.Checked = False
        End If
        If MyData.Parity Like "None*" Then
            dlg.Impair.Checked = False
            dlg.Pair.Checked = False
            dlg.Sans.Checked = True
        End If

        ' The data-bit and stop-bit tests follow the same prefix rule as parity and the same tests
        ' as Apply's ConfMode.
        If MyData.DataBits Like "7*" Then
            dlg.bits7.Checked = True
            dlg.bits8.Checked = False
        End If
        If MyData.DataBits Like "8*" Then
            dlg.bits7.Checked = False
            dlg.bits8.Checked = True
        End If

        If MyData.StopBits Like "1*" Then
            dlg.stop1b.Checked = True
            dlg.stop2b.Checked = False
        End If

        If MyData.StopBits Like "2*" Then
            dlg.stop1b.Checked = False
            dlg.stop2b.Checked = True
        End If

        ' 0 means automatic adaptation is off. A value n ticks Automode and selects List1 index n
        ' - 1, so 3 selects index 2.
        If MyData.SelfAdapt = 0 Then
            dlg.Automode.CheckState = System.Windows.Forms.CheckState.Unchecked
            dlg.List1.Enabled = False
        Else
            dlg.Automode.CheckState = System.Windows.Forms.CheckState.Checked

            dlg.List1.TopIndex = MyData.SelfAdapt - 1
            dlg.List1.SelectedIndex = MyData.SelfAdapt - 1
        End If

        ' CtsDelay follows the same rule: 0 unticks usertscts, and n selects Rtsctsdelay index n -
        ' 1.
        If MyData.CtsDelay = 0 Then
            dlg.usertscts.CheckState = System.Windows.Forms.CheckState.Unchecked
            dlg.Rtsctsdelay.Enabled = False
        Else
            dlg.usertscts.CheckState = System.Windows.Forms.CheckState.Checked
            dlg.Rtsctsdelay.Enabled = True
            dlg.Rtsctsdelay.TopIndex = MyData.CtsDelay - 1
            dlg.Rtsctsdelay.SelectedIndex = MyData.CtsDelay - 1
        End If

        ' A nonzero LinkType selects the PC option and disables every timing, modem and slave
        ' control below.
        If MyData.LinkType = 0 Then
            ' Standard Unitelway Frames
            dlg.OptPC.Checked = False
            dlg.Optunitelway.Checked = True
        Else
            ' Open Unitelway Frames (RS232)
            dlg.OptPC.Checked = True
            dlg.Optunitelway.Checked = False
            dlg.Frm_Other.Enabled = False
            dlg.CheckNumPlc.Enabled = False
            dlg.LblRxTxDelay.Enabled = False
            dlg.LblLinkTimeOut.Enabled = False
            dlg.ListLink.Enabled = False
            dlg.ListRxTx.Enabled = False
            dlg.Frm_Delay.Enabled = False
            dlg.Automode.Enabled = False
            dlg.List1.Enabled = False
            dlg.LblAdaptSec.Enabled = False
            dlg.RtsDelay.Enabled = False
            dlg.usertscts.Enabled = False
            dlg.Rtsctsdelay.Enabled = False
            dlg.Lbl_TimeRtsctsdelay.Enabled = False
            dlg.Frm_Modem.Enabled = False
            dlg.IsModem.Enabled = False
            dlg.Lbl_Hayes.Enabled = False
            dlg.Lbl_PhoneNumber.Enabled = False
            dlg.Lbl_Password.Enabled = False
            dlg.Frm_Slave.Enabled = False
            dlg.Lbl_NumBase.Enabled = False
            dlg.Lbl_Number.Enabled = False
        End If

        ' ===================================
        ' Get Link TimeOut
        ' ===================================
        dlg.ListLink.TopIndex = TimeoutValues.IndexOf(MyData.LinkTimeout)
        ' The ListLink items must be in the same order as TimeoutValues for the position to pick
        ' the right entry.
        dlg.ListLink.SelectedIndex = TimeoutValues.IndexOf(MyData.LinkTimeout)

        ' ===================================
        ' Get RxTxDelay
        ' ===================================
        dlg.ListRxTx.TopIndex = MyData.RxTxDelay + 1
        ' The list is offset by one, so RxTxDelay 0 selects index 1 and -1 selects index 0.
        dlg.ListRxTx.SelectedIndex = MyData.RxTxDelay + 1

        ' ===================================
        ' Get AdaptiveVPC and AdaptiveNumPLC
        ' ===================================
        Select Case MyData.NumPLC

            ' This is the reverse of Apply's NumPLC mapping: bit 0 sets CheckNumPlc and bit 1 sets
            ' CheckVpc.
            Case "0"
                dlg.CheckNumPlc.CheckState = System.Windows.Forms.CheckState.Unchecked
                dlg.CheckVpc.CheckState = System.Windows.Forms.CheckState.Unchecked
            Case "1"
                dlg.CheckNumPlc.CheckState = System.Windows.Forms.CheckState.Checked
                dlg.CheckVpc.CheckState = System.Windows.Forms.CheckState.Unchecked
            Case "2"
                dlg.CheckNumPlc.CheckState = System.Windows.Forms.CheckState.Unchecked
                dlg.CheckVpc.CheckState = System.Windows.Forms.CheckState.Checked
            Case "3"
                dlg.CheckNumPlc.CheckState = System.Windows.Forms.CheckState.Checked
                dlg.CheckVpc.CheckState = System.Windows.Forms.CheckState.Checked

        End Select

        ' ===================================
        ' Display the Parameters DialogBox
        ' ===================================
        dlg.TabStripParam.SelectTab(0)
        ' Unlike DataEntry_Click, nothing after this dialog reselects a grid row.
        dlg.ShowDialog()

        Exit Sub


    End Sub

    Private Sub First_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles First.Click
        ' Moving the current cell can also raise RowEnter. SelectGridRow sets CurrentIndex to 0 at
        ' the end in any case.
        Call SelectGridRow(CurrentIndex, 0)

        CheckDefaultEntry()
        ' Changing the row means the driver must be reconfigured on Apply or OK.
        ResetToDo = True
        ApplyCmd.Enabled = True
    End Sub

    Private Sub Last_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Last.Click
        ' Grid rows run from 0 to UBound(DataTable) - 1, so this is the last row.
        Call SelectGridRow(CurrentIndex, UBound(DataTable) - 1)

        CheckDefaultEntry()
        ResetToDo = True
        ApplyCmd.Enabled = True
    End Sub

    Private Sub Next_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles [Next].Click
        ' Stops at the last row, so Next never moves past UBound(DataTable) - 1.
        If CurrentIndex <> UBound(DataTable) - 1 Then
            CurrentIndex = CurrentIndex + 1

            Call SelectGridRow(CurrentIndex - 1, CurrentIndex)

            CheckDefaultEntry()
            ResetToDo = True
            ApplyCmd.Enabled = True
        End If
    End Sub

    Private Sub Prev_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Prev.Click
        ' With Option Strict Off, a nonzero CurrentIndex counts as True, so Prev does nothing on
        ' row 0.
        If CurrentIndex Then
            CurrentIndex = CurrentIndex - 1

            Call SelectGridRow(CurrentIndex + 1, CurrentIndex)
            CheckDefaultEntry()
            ResetToDo = True
            ApplyCmd.Enabled = True
        End If
    End Sub

    Private Sub OKCmd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OKCmd.Click
        ' Apply runs only if the row changed or an entry was removed since Load. Otherwise OK just
        ' ends the process.
        If ResetToDo Then
            ApplyCmd_Click(ApplyCmd, New System.EventArgs())
        End If

        Close()
        End
    End Sub

    Private Sub Remove_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Remove.Click
        ' CheckDefaultEntry returns True for the "(Default)" entry, so that entry can never be
        ' removed; the call also refreshes Remove.Enabled.
        If Not CheckDefaultEntry() Then
            Call RemoveCurrentEntry()

            ResetToDo = True
            ApplyCmd.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Sets Remove.Enabled from the current entry and returns its inverse: True when
    ''' DataTable(CurrentIndex) is "(Default)". CurrentIndex must be a valid index when this is
    ''' called.
    ''' </summary>
    Private Function CheckDefaultEntry() As Boolean


        If DataTable(CurrentIndex).StationID = "(Default)" Then
            Remove.Enabled = False
        Else
            Remove.Enabled = True
        End If

        CheckDefaultEntry = Not Remove.Enabled
    End Function


    ''' <summary>
    ''' Creates the 17 columns and fills one row per used DataTable entry. The first column's name
    ''' "Station ID", with a space, is the key every cell lookup uses; its header text differs. This
    ''' method expects an empty grid with no columns.
    ''' </summary>
    Private Sub InitDataGrid()
        Dim I, SelectedRow As Short


        With DataGrid
            ' SelectAll followed by ClearSelection leaves no cell selected before the columns are
            ' added.
            .SelectAll()
            .ClearSelection()

            ' Add Columns
            .Columns.Add("Station ID", "Station Identifier")
            .Columns.Add("Port", "Port")
            .Columns.Add("Password", "Password")
            .Columns.Add("PhoneNumber", "PhoneNumber")
            .Columns.Add("Parity", "Parity")
            .Columns.Add("DataBits", "DataBits")
            .Columns.Add("StopBits", "StopBits")
            .Columns.Add("Hayes", "Hayes")
            .Columns.Add("Speed", "Speed")
            .Columns.Add("Base", "Base")
            .Columns.Add("Number", "Number")
            .Columns.Add("SelfAdapt", "SelfAdapt")
            .Columns.Add("CtsDelay", "CtsDelay")
            .Columns.Add("LinkType", "LinkType")
            .Columns.Add("LinkTimeout", "LinkTimeout")
            .Columns.Add("RxTxDelay", "RxTxDelay")
            .Columns.Add("NumPLC", "NumPLC")
        End With

        ' Rows.Add returns the index of the new row. This equals the loop counter only while the
        ' grid starts empty. SelectedRow stays 0 when nothing matches.
        For I = 0 To UBound(DataTable) - 1

            ' Add the row
            I = DataGrid.Rows.Add()

            ' Select current entry
            If txtTargetStation.Text = DataTable(I).StationID Then SelectedRow = I

            ' Cells are addressed by column name, so these names must match those given to
            ' Columns.Add above and used in UpdateGridEntry.
            DataGrid.Item("Station ID", I).Value = DataTable(I).StationID
            DataGrid.Item("Port", I).Value = DataTable(I).Port
            DataGrid.Item("Password", I).Value = DataTable(I).Password
            DataGrid.Item("PhoneNumber", I).Value = DataTable(I).PhoneNumber
            DataGrid.Item("Parity", I).Value = DataTable(I).Parity
            DataGrid.Item("DataBits", I).Value = DataTable(I).DataBits
            DataGrid.Item("StopBits", I).Value = DataTable(I).StopBits
            DataGrid.Item("Hayes", I).Value = DataTable(I).Hayes
            DataGrid.Item("Speed", I).Value = DataTable(I).Speed
            DataGrid.Item("Base", I).Value = DataTable(I).Base
            DataGrid.Item("Number", I).Value = DataTable(I).Number
            DataGrid.Item("SelfAdapt", I).Value = DataTable(I).SelfAdapt
            DataGrid.Item("CtsDelay", I).Value = DataTable(I).CtsDelay
            DataGrid.Item("LinkType", I).Value = DataTable(I).LinkType
            DataGrid.Item("LinkTimeout", I).Value = DataTable(I).LinkTimeout
            DataGrid.Item("RxTxDelay", I).Value = DataTable(I).RxTxDelay
            DataGrid.Item("NumPLC", I).Value = DataTable(I).NumPLC

        Next

        ' Set focus an selected entry
        Call SelectGridRow(SelectedRow, SelectedRow)

    End Sub

    Private Function BuildGridEntry(ByRef i As Short) As String
        Dim MyData As MyDataStruct
        MyData = DataTable(i)
        Return Chr(9) & MyData.StationID & Chr(9) & MyData.Port & Chr(9) & _
               MyData.Password & Chr(9) & MyData.PhoneNumber & Chr(9) & _
               MyData.Parity & Chr(9) & MyData.DataBits & Chr(9) & _
               MyData.StopBits & Chr(9) & MyData.Hayes & Chr(9) & MyData.Speed & Chr(9) & _
               MyData.Base & Chr(9) & MyData.Number & Chr(9) & MyData.SelfAdapt & Chr(9) & _
               MyData.CtsDelay & Chr(9) & MyData.LinkType & Chr(9) & MyData.LinkTimeout & Chr(9) & _
               MyData.RxTxDelay & Chr(9) & MyData.NumPLC

    End Function

    ''' <summary>
    ''' Marks column 0 and row NewPos as selected and moves the current cell to the first cell of
    ''' NewPos. Moving the cell can raise RowEnter, but the last step sets CurrentIndex to NewPos
    ''' regardless. OldPos is not read here, and NewPos must be an existing row.
    ''' </summary>
    Private Sub SelectGridRow(ByRef OldPos As Short, ByRef NewPos As Short)
        With DataGrid
            ' Select a row
            .Columns(0).Selected = True
            .Rows.Item(NewPos).Selected = True
            ' Set focus an selected entry
            .CurrentCell = DataGrid.Item(0, NewPos)
        End With
        ' Set the Current Row a Selected Row
        CurrentIndex = NewPos
    End Sub

    ''' <summary>
    ''' Removes the current entry from both DataTable and the grid. DeleteCibleStation runs first,
    ''' while the entry still exists, and records whether it is the registry's current target.
    ''' </summary>
    Private Sub RemoveCurrentEntry()
        Dim I As Short

        DataGrid.Rows(CurrentIndex).Selected = True
        With DataTable(CurrentIndex)
            DeleteCibleStation(.StationID)
        End With

        ' Remove Entry in Dataset
        For I = CurrentIndex To UBound(DataTable) - 1
            ' Shifts later entries down one place. With UBound 4 and CurrentIndex 1, it copies 2
            ' to 1, 3 to 2 and 4 to 3. The last copy reads the slot at UBound, which always
            ' exists.
            DataTable(I) = DataTable(I + 1)
        Next
        ' ReDim Preserve drops the now-duplicated last slot and keeps indices 0 to the new UBound.
        ReDim Preserve DataTable(UBound(DataTable) - 1)

        ' Update DataGrid
        DataGrid.Rows.RemoveAt(CurrentIndex)
        ' RowEnter may have stored the index the next row had before the removal: take the row
        ' that is current now.
        CurrentIndex = DataGrid.CurrentRow.Index
        ' Equal positions rewrite every cell from the shifted DataTable without adding a row.
        UpdateGridEntry(CurrentIndex, CurrentIndex)
        CheckDefaultEntry()


    End Sub

    ''' <summary>
    ''' Rewrites every cell of rows 0 to UBound(DataTable) - 1 from DataTable. When OldPos and
    ''' NewPos differ, one blank row is appended first for an entry added at the end. The grid must
    ''' already have that many rows, or the cell lookups fail.
    ''' </summary>
    Public Sub UpdateGridEntry(ByRef OldPos As Short, ByRef NewPos As Short)
        Dim I As Short

        With DataGrid

            ' Select All IOs
            .SelectAll()
            .ClearSelection()

            If OldPos <> NewPos Then
                DataGrid.Rows.Add()
            End If

            ' Add IOs (existing ones) in grid
            For I = 0 To UBound(DataTable) - 1

                .Item("Station ID", I).Value = DataTable(I).StationID
                .Item("Port", I).Value = DataTable(I).Port
                .Item("Password", I).Value = DataTable(I).Password
                .Item("PhoneNumber", I).Value = DataTable(I).PhoneNumber
                .Item("Parity", I).Value = DataTable(I).Parity
                .Item("DataBits", I).Value = DataTable(I).DataBits
                .Item("StopBits", I).Value = DataTable(I).StopBits
                .Item("Hayes", I).Value = DataTable(I).Hayes
                .Item("Speed", I).Value = DataTable(I).Speed
                .Item("Base", I).Value = DataTable(I).Base
                .Item("Number", I).Value = DataTable(I).Number
                .Item("SelfAdapt", I).Value = DataTable(I).SelfAdapt
                .Item("CtsDelay", I).Value = DataTable(I).CtsDelay
                .Item("LinkType", I).Value = DataTable(I).LinkType
                .Item("LinkTimeout", I).Value = DataTable(I).LinkTimeout
                .Item("RxTxDelay", I).Value = DataTable(I).RxTxDelay
                .Item("NumPLC", I).Value = DataTable(I).NumPLC

            Next

        End With
    End Sub

    ''' <summary>
    ''' e.RowIndex is the row being entered. ResetToDo is set only when this index differs from the
    ''' stored one, so re-entering the same row does not enable Apply.
    ''' </summary>
    Private Sub DataGrid_RowEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGrid.RowEnter
        If CurrentIndex <> e.RowIndex Then
            ResetToDo = True
            ApplyCmd.Enabled = True
        End If
        CurrentIndex = e.RowIndex

        CheckDefaultEntry()
    End Sub


    ''' <summary>
    ''' Reads the registry's StationID, trims it as Load does, and sets the shared
    ''' DeleteStationCible to 1 only when it equals the station being removed.
    ''' </summary>
    Sub DeleteCibleStation(ByRef StationDelete As String)
        Dim CurrentStation As String


        CurrentStation = ""

        MyDrvCnf.OpenRegistryBase("duntlw", 1)
        MyDrvCnf.ReadStringRegistry("StationID", CurrentStation)
        MyDrvCnf.CloseRegistryBase()

        Do While Strings.Right(CurrentStation, 1) = " " Or Strings.Right(CurrentStation, 1) = Chr(0)
            CurrentStation = Strings.Left(CurrentStation, Len(CurrentStation) - 1)
        Loop

        If CurrentStation = StationDelete Then
            ' While this is 1, ApplyCmd_Click does not write the station file. In this class only
            ' this method changes the value, so it stays set until a later removal of another
            ' station clears it.
            DeleteStationCible = 1
        Else
            DeleteStationCible = 0
        End If

    End Sub


End Class
