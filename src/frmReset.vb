''' <summary>
''' Dialog that restarts the UNITELWAY driver and watches until it runs again, driven entirely by
''' Timer1 ticks. Load resets the state fields and starts the timer. Each tick then either sends the
''' reset (while Statusdriver is 0) or polls whether the driver runs, and the progress bar grows by
''' 5 per tick. A failed reset calls RestoreValue, which reloads the selected station's settings
''' from the registry into DataTable(CurrentIndex). The outcome is left in the shared ResetNok flag
''' and in frmMain.ResetToDo.
''' </summary>
Friend Class frmReset
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' Phase flag: 0 while the reset is being sent, 1 once ResetDriver has returned 0 and ticks
	''' only poll.
	''' </summary>
	Dim Statusdriver As Short
    ''' <summary>
    ''' Set to 1 after the first failed ResetDriver call, so later ticks count as failures without
    ''' calling it again.
    ''' </summary>
    Dim SendResetDriver As Short
	Dim NbFailures As Integer
	
	Private Sub frmReset_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		If LangID = 1 Then Lbl_Info.Text = "Redémarrage du driver UNITELWAY..."
		Lbl_Warning.Visible = False
		Timer1.Enabled = True
		Statusdriver = 0
		SendResetDriver = 0
        ' Starts at 0 so a successful run leaves it 0; every failure path below sets it to -1.
        ResetNok = 0
		NbFailures = 0
		ProgressBar1.Value = 0
	End Sub
	
	Private Sub Timer1_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Timer1.Tick
		
		Dim Drv_Status As Integer
        
		If Statusdriver = 0 Then
			
			If SendResetDriver = 0 Then
                ' Any nonzero return is treated as a failed reset.
                Drv_Status = frmMain.MyDrvCnf.ResetDriver("UNTLW01", "Duntlw")
			Else
                Drv_Status = 1
			End If
			
			If Drv_Status <> 0 Then
				SendResetDriver = 1
				NbFailures = NbFailures + 1
				' Runs on every failing tick, up to five times, resyncing the table entry from the
				' registry each time.
				RestoreValue()
                ResetNok = -1
				frmMain.ResetToDo = False
                If LangID = 1 Then
                    Lbl_Warning.Text = "Erreur: Impossible de redémarrer le driver"
                    ' Toggling makes the warning blink, one state change per tick.
                    Lbl_Warning.Visible = Not Lbl_Warning.Visible
                    ' NbFailures counts failing ticks, so the dialog closes on the fifth, about five
                    ' seconds after the first failure. The bar then reaches at most 25.
                    If NbFailures > 4 Then
                        Timer1.Enabled = False
                        Close()
                    End If
                Else
                    Lbl_Warning.Text = "Error: Can't reset driver"
                    Lbl_Warning.Visible = Not Lbl_Warning.Visible
                    If NbFailures > 4 Then
                        Timer1.Enabled = False
                        Close()
                    End If
                End If
                ProgressBar1.Value = ProgressBar1.Value + 5
			Else
				' The bar does not advance on this tick; polling starts on the next one.
				Statusdriver = 1
			End If
		Else
			' Only a successful poll sets the bar to 100 here, because the failing poll path
			' closes the dialog as soon as it reaches 100.
			If ProgressBar1.Value = 100 Then
				
                Lbl_Warning.ForeColor = Color.LimeGreen
                If LangID = 1 Then
                    Lbl_Warning.Text = "Redémarrage du driver effectué"
                    Lbl_Warning.Visible = Not Lbl_Warning.Visible
                    ' The green message appears on the first tick at 100, and the dialog closes on
                    ' the next tick, when the toggle hides it.
                    If Lbl_Warning.Visible = False Then Close()
                Else
                    Lbl_Warning.Text = "Driver's Reset is OK"
                    Lbl_Warning.Visible = Not Lbl_Warning.Visible
                    If Lbl_Warning.Visible = False Then Close()
                End If

				frmMain.ResetToDo = False
				frmMain.ApplyCmd.Enabled = False
			Else
				ProgressBar1.Value = ProgressBar1.Value + 5
                ' A return of 0 means the driver is running.
                Drv_Status = frmMain.MyDrvCnf.DriverIsRunning("UNTLW01", "Duntlw")
				
				If Drv_Status = 0 Then
					' Example: the reset succeeds on tick 1. On tick 2 the bar goes to 5, then to
					' 100 once the poll reports the driver running. The message shows on tick 3
					' and the dialog closes on tick 4.
					ProgressBar1.Value = 100
				Else
					' When the driver never runs, each poll adds 5, so the twentieth poll reaches
					' 100 and the reset is reported as failed.
					If ProgressBar1.Value = 100 Then
                        If LangID = 1 Then
                            Lbl_Warning.Text = "Erreur: Impossible de redémarrer le driver"
                            Lbl_Warning.Visible = True
                        Else
                            Lbl_Warning.Text = "Error: Reset driver failed"
                            Lbl_Warning.Visible = True
                        End If
                        ResetNok = -1
                        Timer1.Enabled = False
                        Close()
					End If
				End If
			End If
		End If
	End Sub
	
	''' <summary>
	''' Rebuilds DataTable(CurrentIndex) from the driver's registry keys, but only when the registry
	''' StationID equals StationSelected. Otherwise it just stores that name in CibleStationOld.
	''' Fields that no key sets keep their table values.
	''' </summary>
	Public Sub RestoreValue()
		Dim TempoData As MyDataStruct
		
        Dim TempoValue As String
		
        Dim result, result1 As Integer

        Dim temp As Short

		'if errors after an apply, we try to restore the old value
		TempoData = DataTable(CurrentIndex)
        ' The registry base stays open for all reads and is closed in both branches.
        frmMain.MyDrvCnf.OpenRegistryBase("duntlw", 1)
        Dim resultStation As String = ""
        frmMain.MyDrvCnf.ReadStringRegistry("StationID", resultStation)
        ' Strips the trailing spaces and null characters that pad the value read back.
        Do While (Strings.Right(resultStation, 1) = " " Or Strings.Right(resultStation, 1) = vbNullChar)
            resultStation = Strings.Left(resultStation, Len(resultStation) - 1)
        Loop
        ' An unnamed station becomes "(Default)".
        If resultStation = "" Then
            resultStation = "(Default)"
        End If
        If StationSelected = resultStation Then ' Station name identical
            TempoData.StationID = resultStation
            'it's a good station let's restore old values
            'read new port
            frmMain.MyDrvCnf.ReadWordRegistryBase("PortName", portnb)
            ' Registry port numbers count from 0, so a stored 0 becomes COM1.
            resultStation = "COM" & (portnb + 1) 'conversion BB to windows number
            TempoData.Port = resultStation
            frmMain.MyDrvCnf.ReadWordRegistryBase("Speed", speedval)
            ' For example, a stored 9600 gives "9600bps".
            TempoData.Speed = speedval & "bps"
            frmMain.MyDrvCnf.ReadWordRegistryBase("AdrBase", portnb)
            TempoData.Base = portnb
            frmMain.MyDrvCnf.ReadWordRegistryBase("AdrNb", portnb)
            TempoData.Number = portnb
            frmMain.MyDrvCnf.ReadWordRegistryBase("AutoSpeed", portnb)
            TempoData.SelfAdapt = portnb
            frmMain.MyDrvCnf.ReadWordRegistryBase("LinkType", portnb)
            TempoData.LinkType = portnb
            frmMain.MyDrvCnf.ReadWordRegistryBase("LinkTimeOut", portnb)
            TempoData.LinkTimeout = portnb
            frmMain.MyDrvCnf.ReadWordRegistryBase("RxTxTempo", portnb)
            TempoData.RxTxDelay = portnb
            frmMain.MyDrvCnf.ReadWordRegistryBase("NumPlc", result)
            frmMain.MyDrvCnf.ReadWordRegistryBase("Vpc", result1)
            ' The two flags combine as NumPlc + 2 × Vpc, so NumPlc=1 and Vpc=1 give 3. Values
            ' other than 0 or 1 leave NumPLC unchanged.
            If result = 0 And result1 = 0 Then
                TempoData.NumPLC = 0
            ElseIf result = 1 And result1 = 0 Then
                TempoData.NumPLC = 1
            ElseIf result = 0 And result1 = 1 Then
                TempoData.NumPLC = 2
            ElseIf result = 1 And result1 = 1 Then
                TempoData.NumPLC = 3
            End If
            temp = 0
            frmMain.MyDrvCnf.ReadWordRegistryBase("ComConf", temp)
            ' Each test holds when those bits are set in temp, and later tests overwrite earlier
            ' ones. 24 gives Even, 3 gives 8 bits and 2 gives 7 bits. When no tested bit is set,
            ' Parity, DataBits or StopBits keep their table values.
            If temp = (temp Or 8) Then TempoData.Parity = "Odd"
            If temp = (temp Or 16) Then TempoData.Parity = "Even"
            If temp = (temp Or 2) Then TempoData.DataBits = "7 bits"
            If temp = (temp Or 3) Then TempoData.DataBits = "8 bits"
            If temp = (temp Or 4) Then TempoData.StopBits = "2 bits"
            ' The modem fields are blanked first, so they stay empty unless ConnMode is nonzero.
            TempoData.Password = ""
            TempoData.PhoneNumber = ""
            TempoData.Hayes = ""
            frmMain.MyDrvCnf.ReadWordRegistryBase("ConnMode", temp)
            If temp = 0 Then
                TempoData.Password = ""
                TempoData.PhoneNumber = ""
                TempoData.Hayes = ""
            Else

                TempoValue = ""
                frmMain.MyDrvCnf.ReadStringRegistry("ModemHayes", TempoValue)

                ' Same trailing trim as for StationID.
                Do While (Strings.Right(TempoValue, 1) = " " Or Strings.Right(TempoValue, 1) = vbNullChar)
                    TempoValue = Strings.Left(TempoValue, Len(TempoValue) - 1)
                Loop
                TempoData.Hayes = TempoValue
                TempoValue = ""
                frmMain.MyDrvCnf.ReadStringRegistry("ModemNumber", TempoValue)
                Do While (Strings.Right(TempoValue, 1) = " " Or Strings.Right(TempoValue, 1) = vbNullChar)
                    TempoValue = Strings.Left(TempoValue, Len(TempoValue) - 1)
                Loop
                TempoData.PhoneNumber = TempoValue
                TempoValue = ""
                frmMain.MyDrvCnf.ReadStringRegistry("ModemPass", TempoValue)
                Do While (Strings.Right(TempoValue, 1) = " " Or Strings.Right(TempoValue, 1) = vbNullChar)
                    TempoValue = Strings.Left(TempoValue, Len(TempoValue) - 1)
                Loop
                TempoData.Password = TempoValue
            End If

            frmMain.MyDrvCnf.ReadWordRegistryBase("RtsCtsTempo", result)
            TempoData.CtsDelay = result
            frmMain.MyDrvCnf.CloseRegistryBase()
            ' Writes the rebuilt record back over the table entry.
            DataTable(CurrentIndex) = TempoData
        Else
            ' The station differs, so the table entry is left untouched.
            CibleStationOld = resultStation
            frmMain.MyDrvCnf.CloseRegistryBase()
        End If

	End Sub
End Class
