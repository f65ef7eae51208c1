''' <summary>
''' Lays a data file and a target station in the driver's key, starts frmMain, and checks the grid,
''' DataTable and the target-station label. Rows may be quoted or unquoted. A row with a field
''' missing is dropped after a warning.
''' </summary>
Public Class StartTests
    Const Station2 As String = "PLC2;COM3;;;Even;8 bits;1 bit;;19200 bps;5;3;1;0;0;-1;-1;0"

    <Fact>
    Sub StartShowsTheStationsAndTheTargetStation()
        OnUiThread(
            Sub()
                ' Quoted fields, two of which hold a ";" inside the quotes.
                LayStart({DefaultStation, """PLC2"";""COM3"";"""";"""";""Even"";""8 bits"";""1 bit"";"""";""19200 bps"";""5"";""3"";""1"";""0"";""0"";""-1"";""-1"";""0""",
                           """PLC;3"";""COM1"";""p;w"";"""";""Odd"";""8 bits"";""1 bit"";"""";""9600 bps"";""1"";""3"";""1"";""0"";""0"";""-1"";""-1"";""0"""}, "PLC2")
                Dim main As frmMain = StartMain()
                ' The grid shows the values with the quotes removed, joined again with ";".
                Assert.Equal({DefaultStation, Station2, "PLC;3;COM1;p;w;;Odd;8 bits;1 bit;;9600 bps;1;3;1;0;0;-1;-1;0"}, GridRows(main))
                ' A ";" inside a quoted field stays in the value.
                Assert.Equal({"PLC;3", "p;w"}, {DataTable(2).StationID, DataTable(2).Password})
                ' Start selects the target station's row, PLC2 at index 1.
                Assert.Equal(1, Grid(main).CurrentRow.Index)
                Assert.Equal("PLC2", main.txtTargetStation.Text)
                ' Nothing has changed yet, so Apply is off; Remove is on because row 1 isn't the
                ' default row.
                Assert.False(main.ApplyCmd.Enabled)
                Assert.True(main.Remove.Enabled)
            End Sub)
    End Sub

    <Fact>
    Sub StartWithoutDataFileHasTheDefaultStationOnly()
        OnUiThread(
            Sub()
                ' PLC2 is the target in the registry, but with no data file no row holds it, and
                ' the label shows (Default).
                LayStart(Nothing, "PLC2")
                Dim main As frmMain = StartMain()
                Assert.Equal({DefaultStation}, GridRows(main))
                Assert.Equal("(Default)", main.txtTargetStation.Text)
                Assert.False(main.Remove.Enabled)
            End Sub)
    End Sub

    <Fact>
    Sub StartWarnsOfAndDropsARowWithAFieldMissing()
        OnUiThread(
            Sub()
                Dim warning As String = Nothing
                ' The middle row has 16 fields where the others have 17.
                LayStart({DefaultStation, "PLC3;COM2;;;Odd;8 bits;1 bit;;9600 bps;1;3;1;0;0;-1;-1", Station2}, Nothing)
                WhenShown("MessageBoxForm", Sub(box)
                                                warning = box.Text & "|" & MessageText(box)
                                                box.Close()
                                            End Sub)
                Dim main As frmMain = StartMain()
                ' The message box title, then its text, whose two lines are joined with CR LF.
                Assert.Equal("Check configuration data|Warning: Data file is corrupted." & Chr(13) & Chr(10) & "Check configuration data", warning)
                Assert.Equal({DefaultStation, Station2}, GridRows(main))
            End Sub)
    End Sub
End Class
