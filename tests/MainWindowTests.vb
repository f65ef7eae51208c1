''' <summary>
''' Each test runs on its own UI thread through OnUiThread, lays a data file and a driver key with
''' LayStart, then shows the default frmMain and clicks its buttons with PerformClick. The results
''' are checked in CurrentIndex, DataTable, the grid rows, the values under the driver's registry
''' key and the data file. A failing Apply is brought about through the driver library's environment
''' variables, and each test clears them again in a Finally so later tests still find the driver
''' coming up.
''' </summary>
Public Class MainWindowTests
    ''' <summary>
    ''' The fields are StationID, Port, Password, PhoneNumber, Parity, DataBits, StopBits, Hayes,
    ''' Speed, Base, Number, SelfAdapt, CtsDelay, LinkType, LinkTimeout, RxTxDelay and NumPLC, as
    ''' the Apply test pairs them with driver values. NumPLC 3 sets both bits, so NumPlc=1 and
    ''' Vpc=1.
    ''' </summary>
    Const Station2 As String = "PLC2;COM3;pw;0123;Even;8 bits;1 bit;ATZ;19200 bps;5;4;2;7;1;150;10;3"
    ''' <summary>
    ''' NumPLC 0 and empty modem fields, so its Apply is expected to give NumPlc=0, Vpc=0 and
    ''' ConnMode=0.
    ''' </summary>
    Const Station3 As String = "PLC3;COM1;;;Odd;7 bits;2 bits;;9600 bps;1;3;0;0;0;-1;-1;0"

    ''' <summary>The named driver values, as "name=value" joined with ";".</summary>
    Function DriverValues(ByVal ParamArray names As String()) As String
        ' Concatenating a value the key lacks adds nothing, so a missing name shows as "name=".
        Return String.Join(";", names.Select(Function(n) n & "=" & CStr(Driver().GetValue(n))))
    End Function

    ''' <summary>
    ''' Wraps each field in double quotes, the form Apply writes to the data file; for example A;B
    ''' gives "A";"B". This only works for rows with no quote in them.
    ''' </summary>
    Function Quoted(ByVal row As String) As String
        Return """" & row.Replace(";", """;""") & """"
    End Function

    <Fact>
    Sub SelectMovesBetweenTheRows()
        OnUiThread(
            Sub()
                LayStart({DefaultStation, Station2, Station3}, Nothing)
                Dim main As frmMain = StartMain()
                ' The result reads CurrentIndex, then the grid's current row, then whether Apply
                ' and Remove are enabled.
                Dim position As Func(Of String) = Function() CurrentIndex & "," & Grid(main).CurrentRow.Index & "," & main.ApplyCmd.Enabled & "," & main.Remove.Enabled
                ' With no target station in the registry, start is on row 0. Prev there stays put,
                ' and the default row can't be removed.
                main.Prev.PerformClick()
                Assert.Equal("0,0,False,False", position())
                main.Next.PerformClick()
                Assert.Equal("1,1,True,True", position())
                main.Last.PerformClick()
                ' Next on the last row stays on it: 2, not 3.
                main.Next.PerformClick()
                Assert.Equal("2,2,True,True", position())
                main.Prev.PerformClick()
                Assert.Equal("1,1,True,True", position())
                ' Apply stays enabled once a move has enabled it, but Remove goes off again on the
                ' default row.
                main.First.PerformClick()
                Assert.Equal("0,0,True,False", position())
                ' Selecting a cell in the grid moves CurrentIndex as the buttons do.
                Grid(main).CurrentCell = Grid(main).Rows(2).Cells(0)
                Assert.Equal("2,2,True,True", position())
            End Sub)
    End Sub

    <Fact>
    Sub RemoveDeletesTheSelectedStation()
        OnUiThread(
            Sub()
                LayStart({DefaultStation, Station2, Station3}, "PLC2")
                Dim main As frmMain = StartMain()
                main.Last.PerformClick()
                ' Removing the last row makes the row before it current, and CurrentIndex follows
                ' the grid.
                main.Remove.PerformClick()
                Assert.Equal({DefaultStation, Station2}, GridRows(main))
                Assert.Equal("PLC2", DataTable(CurrentIndex).StationID)
                Assert.Equal(Grid(main).CurrentRow.Index, CurrentIndex)

                ' PLC2 is the target station: the next Apply doesn't save the data file.
                main.Remove.PerformClick()
                Assert.Equal({DefaultStation}, GridRows(main))
                Assert.Equal(0, CurrentIndex)
                ' Only the default row is left, so Remove is disabled and Apply sends that row.
                Assert.False(main.Remove.Enabled)
                main.ApplyCmd.PerformClick()
                Assert.Equal("StationID=(Default)", DriverValues("StationID"))
                ' The file still holds the unquoted rows as laid, which shows no save took place.
                Assert.Equal({DefaultStation, Station2, Station3}, File.ReadAllLines(DataFile))
            End Sub)

        ' A middle row: the next station's row becomes current, and Apply sends and saves it.
        OnUiThread(
            Sub()
                LayStart({DefaultStation, Station2, Station3}, "PLC3")
                Dim main As frmMain = StartMain()
                main.First.PerformClick()
                main.Next.PerformClick()
                main.Remove.PerformClick()
                ' Removing row 1 of 3 keeps the current position at 1, which is now PLC3.
                Assert.Equal(1, Grid(main).CurrentRow.Index)
                Assert.Equal("PLC3", DataTable(CurrentIndex).StationID)
                main.ApplyCmd.PerformClick()
                Assert.Equal("StationID=PLC3", DriverValues("StationID"))
                Assert.Equal({DefaultStation, Station3}.Select(AddressOf Quoted), File.ReadAllLines(DataFile))
            End Sub)
    End Sub

    <Fact>
    Sub ApplySendsTheStationToTheDriverAndSavesTheStations()
        OnUiThread(
            Sub()
                LayStart({DefaultStation, Station2, Station3}, Nothing)
                Dim main As frmMain = StartMain()
                main.Next.PerformClick()
                ' A successful Apply writes every driver value, runs the reset dialog, makes the
                ' station the target, disables Apply and saves the file in quoted form.
                main.ApplyCmd.PerformClick()
                Assert.Equal("StationID=PLC2;PortName=2;Speed=19200;AdrBase=5;AdrNb=4;AutoSpeed=2;LinkType=1;LinkTimeOut=150;RxTxTempo=10;NumPlc=1;Vpc=1;ComConf=19;ConnMode=1;ModemHayes=ATZ;ModemNumber=0123;ModemPass=pw;RtsCtsTempo=7",
                             DriverValues("StationID", "PortName", "Speed", "AdrBase", "AdrNb", "AutoSpeed", "LinkType", "LinkTimeOut", "RxTxTempo", "NumPlc", "Vpc", "ComConf", "ConnMode", "ModemHayes", "ModemNumber", "ModemPass", "RtsCtsTempo"))
                Assert.Equal("Driver's Reset is OK", ResetDialog().Lbl_Warning.Text)
                Assert.Equal("PLC2", main.txtTargetStation.Text)
                Assert.False(main.ApplyCmd.Enabled)
                Assert.Equal({DefaultStation, Station2, Station3}.Select(AddressOf Quoted), File.ReadAllLines(DataFile))

                ' A second Apply, on another station.
                main.Next.PerformClick()
                main.ApplyCmd.PerformClick()
                ' ComConf and ConnMode change with the station's settings; PLC3 has no modem
                ' fields and NumPLC 0.
                Assert.Equal("StationID=PLC3;ComConf=14;ConnMode=0;NumPlc=0;Vpc=0", DriverValues("StationID", "ComConf", "ConnMode", "NumPlc", "Vpc"))
                Assert.Equal("PLC3", main.txtTargetStation.Text)

                ' Started again, the program reads back the stations and the target station.
                main.Dispose()
                ' Resetting the module list as LayStart does, so the new frmMain starts with the
                ' state of a new process.
                TimeoutValues.Clear()
                main = StartMain()
                Assert.Equal({DefaultStation, Station2, Station3}, GridRows(main))
                Assert.Equal("PLC3", main.txtTargetStation.Text)
            End Sub)
    End Sub

    <Fact>
    Sub FailedResetRestoresTheRowFromTheDriverAndTheTargetStation()
        OnUiThread(
            Sub()
                LayStart({DefaultStation, Station2, Station3}, "PLC2")
                Dim main As frmMain = StartMain()
                main.Next.PerformClick()
                ' This makes ResetDriver return 1, so the reset fails at once.
                Environment.SetEnvironmentVariable("DRVCNFRG_DRIVER_DOWN", "1")
                Try
                    main.ApplyCmd.PerformClick()
                Finally
                    Environment.SetEnvironmentVariable("DRVCNFRG_DRIVER_DOWN", Nothing)
                End Try
                Assert.Equal("Error: Can't reset driver", ResetDialog().Lbl_Warning.Text)
                ' Row 2 is rebuilt from the values just written to the driver, which give the
                ' speed with no space.
                Assert.Equal(Station3.Replace("9600 bps", "9600bps"), GridRows(main)(2))
                Assert.Equal("PLC2", main.txtTargetStation.Text)
                Assert.Equal({DefaultStation, Station2, Station3}, File.ReadAllLines(DataFile))
            End Sub)

        ' The driver takes the reset but doesn't come up before the bar is full.
        OnUiThread(
            Sub()
                LayStart({DefaultStation, Station2, Station3}, "PLC2")
                Dim main As frmMain = StartMain()
                main.Next.PerformClick()
                ' A short tick lets the progress bar fill quickly while the driver never reports
                ' running.
                ResetDialog().Timer1.Interval = 10
                ' ResetDriver returns 0 but leaves the driver not running, so DriverIsRunning
                ' keeps returning 1.
                Environment.SetEnvironmentVariable("DRVCNFRG_DRIVER_STALLS", "1")
                Try
                    main.ApplyCmd.PerformClick()
                Finally
                    Environment.SetEnvironmentVariable("DRVCNFRG_DRIVER_STALLS", Nothing)
                End Try
                Assert.Equal("Error: Reset driver failed", ResetDialog().Lbl_Warning.Text)
                Assert.False(ResetDialog().Timer1.Enabled)
                Assert.Equal("PLC2", main.txtTargetStation.Text)
                Assert.Equal({DefaultStation, Station2, Station3}, File.ReadAllLines(DataFile))
            End Sub)
    End Sub

    <Fact>
    Sub FrenchTexts()
        OnUiThread(
            Sub()
                Dim warning As String = Nothing
                ' GetUserLangage reads this thread's UI culture, so the French texts follow.
                Threading.Thread.CurrentThread.CurrentUICulture = New Globalization.CultureInfo("fr-FR")
                ' The short second row makes start warn, which is why WhenShown is set before
                ' StartMain.
                LayStart({DefaultStation, "PLC2;COM3"}, Nothing)
                WhenShown("MessageBoxForm", Sub(box)
                                                warning = box.Text
                                                box.Close()
                                            End Sub)
                Dim main As frmMain = StartMain()
                Assert.Equal("Vérifiez les données de configuration", warning)
                Assert.Equal({"Ajouter...", "Modifier", "Supprimer", "Annuler", "Appliquer"},
                             {main.DataEntry.Text, main.Edit.Text, main.Remove.Text, main.CancelCmd.Text, main.ApplyCmd.Text})
                main.First.PerformClick()
                main.ApplyCmd.PerformClick()
                Assert.Equal("Redémarrage du driver UNITELWAY...", ResetDialog().Lbl_Info.Text)
                Assert.Equal("Redémarrage du driver effectué", ResetDialog().Lbl_Warning.Text)
            End Sub)
    End Sub

    <Fact>
    Sub ApplyTellsWhenTheDataFileCantBeSaved()
        OnUiThread(
            Sub()
                Dim message As String = Nothing
                ' With no data file start doesn't warn, so WhenShown can wait until after
                ' StartMain.
                LayStart(Nothing, Nothing)
                ' A folder at the data file's path makes the save fail.
                Directory.CreateDirectory(DataFile)
                Dim main As frmMain = StartMain()
                WhenShown("MessageBoxForm", Sub(box)
                                                message = MessageText(box)
                                                box.Close()
                                            End Sub)
                main.First.PerformClick()
                main.ApplyCmd.PerformClick()
                Assert.StartsWith("Could not save data file", message)
            End Sub)
    End Sub
End Class
