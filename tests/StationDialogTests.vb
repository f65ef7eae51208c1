''' <summary>
''' Drives frmParam through frmMain's DataEntry and Edit buttons. Because ShowDialog blocks,
''' WhenShown is set before the click; its timer ticks inside the dialog's loop, sets the controls
''' and presses OK or Cancel there. After the dialog closes, the test checks the grid row, the
''' current row and Apply. An Add starts from InitData; an Edit shows the station, and for LinkType
''' 1 disables the Unitelway controls.
''' </summary>
Public Class StationDialogTests
    ''' <summary>
    ''' LinkType 1 with NumPLC 2, which sets only the Vpc bit.
    ''' </summary>
    Const OpenLink As String = "PLC2;COM3;;;Even;8 bits;1 bit;;19200 bps;5;8;1;0;1;150;-1;2"
    ''' <summary>
    ''' LinkType 0 with NumPLC 1, which sets only the NumPlc bit.
    ''' </summary>
    Const StandardLink As String = "PLC3;COM1;;;Odd;7 bits;2 bits;;9600 bps;1;3;0;0;0;-1;-1;1"

    <Fact>
    Sub AddStationAddsTheLastRowAndSelectsIt()
        OnUiThread(
            Sub()
                LayStart({DefaultStation}, Nothing)
                Dim main As frmMain = StartMain()
                WhenShown("frmParam", Sub(f)
                                          Dim dlg As frmParam = DirectCast(f, frmParam)
                                          dlg.txtStation.Text = "PLC2"
                                          ' ComboPort index 0 is COM1, so 2 gives COM3; ListBase 4
                                          ' below gives Base 5.
                                          dlg.ComboPort.SelectedIndex = 2
                                          dlg.Speed.SelectedIndex = 6
                                          dlg.Pair.Checked = True
                                          dlg.bits7.Checked = True
                                          dlg.stop2b.Checked = True
                                          dlg.ListBase.SelectedIndex = 4
                                          ' Only the phone number is typed, so Password and Hayes
                                          ' stay empty in the row.
                                          dlg.IsModem.Checked = True
                                          dlg.txt_PhoneNumber.Text = "0123"
                                          dlg.OKCmd.PerformClick()
                                      End Sub)
                main.DataEntry.PerformClick()
                ' The fields left untouched keep InitData's values: Number 3, SelfAdapt 1, no CTS
                ' delay, LinkTimeout -1, RxTxDelay -1, NumPLC 0.
                Assert.Equal("PLC2;COM3;;0123;Even;7 bits;2 bits;;19200 bps;5;3;1;0;0;-1;-1;0", GridRows(main)(1))
                Assert.Equal(1, Grid(main).CurrentRow.Index)
                ' OK sets ResetToDo and enables Apply, and the new last row becomes current.
                Assert.True(main.ApplyCmd.Enabled)

                ' A second Add starts again from the default row.
                WhenShown("frmParam", Sub(f)
                                          DirectCast(f, frmParam).txtStation.Text = "PLC3"
                                          DirectCast(f, frmParam).OKCmd.PerformClick()
                                      End Sub)
                ' The load is not an Edit, so InitializeControls resets everything, and only the
                ' name differs from the default row.
                main.DataEntry.PerformClick()
                Assert.Equal("PLC3;COM1;;;Odd;8 bits;1 bit;;9600 bps;1;3;1;0;0;-1;-1;0", GridRows(main)(2))
                Assert.Equal(2, Grid(main).CurrentRow.Index)
            End Sub)
    End Sub

    <Fact>
    Sub AddWithoutAStationNameIsRefused()
        OnUiThread(
            Sub()
                Dim message As String = Nothing
                Dim stillOpen As Boolean
                LayStart({DefaultStation}, Nothing)
                Dim main As frmMain = StartMain()
                WhenShown("frmParam", Sub(f)
                                          ' Set from inside the dialog's loop, so this timer runs
                                          ' while the modal message box is up, and OKCmd's click
                                          ' returns once the box is closed.
                                          WhenShown("MessageBoxForm", Sub(box)
                                                                          message = MessageText(box)
                                                                          box.Close()
                                                                      End Sub)
                                          DirectCast(f, frmParam).OKCmd.PerformClick()
                                          ' OKCmd exits before Close when the name is empty, so
                                          ' the dialog stays open.
                                          stillOpen = f.Visible
                                          ' Cancel ends the ShowDialog, which lets
                                          ' main.DataEntry's click return.
                                          DirectCast(f, frmParam).CancelCmd.PerformClick()
                                      End Sub)
                main.DataEntry.PerformClick()
                Assert.Equal("Error: Enter the station name", message)
                Assert.True(stillOpen)
                Assert.Equal({DefaultStation}, GridRows(main))
            End Sub)
    End Sub

    <Fact>
    Sub EditStationShowsItAndKeepsOrChangesIt()
        OnUiThread(
            Sub()
                Dim seen As String = Nothing
                LayStart({DefaultStation, OpenLink, StandardLink}, "PLC2")
                Dim main As frmMain = StartMain()
                WhenShown("frmParam", Sub(f)
                                          Dim dlg As frmParam = DirectCast(f, frmParam)
                                          seen = String.Join(",", dlg.txtStation.Text, dlg.ComboPort.Text, dlg.ListBase.SelectedIndex + 1, dlg.OptPC.Checked,
                                                             dlg.CheckNumPlc.Checked, dlg.CheckVpc.Checked, dlg.Frm_Other.Enabled, dlg.ListLink.Enabled)
                                          dlg.OKCmd.PerformClick()
                                      End Sub)
                main.Edit.PerformClick()
                ' LinkType 1 checks OptPC and disables Frm_Other and ListLink; NumPLC 2 checks
                ' only CheckVpc.
                Assert.Equal("PLC2,COM3,5,True,False,True,False,False", seen)
                ' OK with nothing changed writes back the same row.
                Assert.Equal({DefaultStation, OpenLink, StandardLink}, GridRows(main))

                WhenShown("frmParam", Sub(f)
                                          ' Speed index 8 gives "57600 bps", which replaces "19200
                                          ' bps" in the row.
                                          DirectCast(f, frmParam).Speed.SelectedIndex = 8
                                          DirectCast(f, frmParam).OKCmd.PerformClick()
                                      End Sub)
                main.Edit.PerformClick()
                Assert.Equal(OpenLink.Replace("19200 bps", "57600 bps"), GridRows(main)(1))
                Assert.True(main.ApplyCmd.Enabled)

                ' A Standard Unitelway station finds the controls enabled again; Cancel keeps it.
                main.Next.PerformClick()
                WhenShown("frmParam", Sub(f)
                                          Dim dlg As frmParam = DirectCast(f, frmParam)
                                          seen = String.Join(",", dlg.CheckNumPlc.Checked, dlg.CheckVpc.Checked, dlg.Optunitelway.Checked, dlg.Frm_Other.Enabled, dlg.Frm_Delay.Enabled, dlg.Frm_Slave.Enabled,
                                                             dlg.Frm_Modem.Enabled, dlg.IsModem.Enabled, dlg.Automode.Enabled, dlg.ListLink.Enabled, dlg.ListRxTx.Enabled)
                                          dlg.ListBase.SelectedIndex = 7
                                          dlg.CancelCmd.PerformClick()
                                      End Sub)
                main.Edit.PerformClick()
                ' Loading LinkType 0 unchecks OptPC, whose handler re-enables the controls the
                ' previous Edit had disabled.
                Assert.Equal("True,False,True,True,True,True,True,True,True,True,True", seen)
                ' Cancel leaves the row as it was, even though ListBase was changed in the dialog.
                Assert.Equal(StandardLink, GridRows(main)(2))
            End Sub)
    End Sub
End Class
