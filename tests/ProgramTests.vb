''' <summary>
''' Starts the built program as a user does, in a process of its own with its registry under the
''' test's working folder (HOME), and clicks it through xdotool.
''' </summary>
Public Class ProgramTests
    ''' <summary>
    ''' Fields as in MainWindowTests: no modem, no CTS delay, LinkType 0.
    ''' </summary>
    Const Station2 As String = "PLC2;COM3;;;Even;8 bits;1 bit;;19200 bps;5;3;1;0;0;-1;-1;0"

    Function StartProgram(ByVal args As String) As Process
        ' Runs the built assembly under mono as a separate process, with args passed as its
        ' command line.
        Dim info As New ProcessStartInfo("mono", """" & GetType(frmMain).Assembly.Location & """ " & args) With {.UseShellExecute = False}
        ' Mono keeps the child's registry under HOME, so the child writes into this test's folder
        ' and ChildRegistry can read it.
        info.EnvironmentVariables("HOME") = Environment.CurrentDirectory
        Return Process.Start(info)
    End Function

    Function Xdotool(ByVal args As String) As String
        Dim info As New ProcessStartInfo("xdotool", args) With {.UseShellExecute = False, .RedirectStandardOutput = True}
        Using tool As Process = Process.Start(info)
            Dim output As String = tool.StandardOutput.ReadToEnd()
            tool.WaitForExit()
            ' xdotool search prints one window id per line; the first match is the one used.
            Return output.Split(ControlChars.Lf)(0)
        End Using
    End Function

    ''' <summary>Clicks at x, y in the window named name, waiting up to 20 s for it.</summary>
    Sub ClickOn(ByVal name As String, ByVal x As Integer, ByVal y As Integer)
        Dim window As String = ""
        ' 100 tries at 200 ms give the 20 s wait.
        For i As Integer = 1 To 100
            window = Xdotool("search --name ""^" & name & "$""")
            If window <> "" Then Exit For
            Threading.Thread.Sleep(200)
        Next
        ' Gives the window time to paint before the click lands.
        Threading.Thread.Sleep(500)
        Xdotool("mousemove --window " & window & " " & x & " " & y & " click 1")
        Threading.Thread.Sleep(300)
    End Sub

    ''' <summary>Clicks the second station's row, on the "Station List" page.</summary>
    Sub ClickSecondRow()
        ' Coordinates within the Station List page that fall on the second row.
        ClickOn("Station List", 85, 93)
    End Sub

    Function EndsAlone(ByVal program As Process, ByVal seconds As Integer) As Boolean
        If program.WaitForExit(seconds * 1000) Then Return True
        ' A program still running after the wait is killed, so it can't outlive the test.
        program.Kill()
        program.WaitForExit()
        Return False
    End Function

    Function ChildRegistry() As String
        ' Mono's XML file for the child's driver key; an empty string when the key was never
        ' written.
        Dim values As String = Path.Combine(Environment.CurrentDirectory, ".mono/registry/CurrentUser/software/drvcnfrg/duntlw/values.xml")
        Return If(File.Exists(values), File.ReadAllText(values), "")
    End Function

    <Fact>
    Sub SecondStartEndsAtOnce()
        OnUiThread(
            Sub()
                LayStart(Nothing, Nothing)
                ' A window of this process with the program's title is up, so the child started
                ' next sees a running instance and ends.
                StartMain()
                Assert.True(EndsAlone(StartProgram(""), 20))
            End Sub)
    End Sub

    <Fact>
    Sub CancelEndsWithoutApplyingAndOkAppliesFirst()
        LayStart({DefaultStation, Station2}, Nothing)
        Dim program As Process = StartProgram("")
        ClickSecondRow()
        ' Cancel ends the program without sending the selected station or rewriting the file.
        ClickOn("Cancel", 10, 10)
        Assert.True(EndsAlone(program, 20))
        Assert.Equal({DefaultStation, Station2}, File.ReadAllLines(DataFile))
        Assert.DoesNotContain("PLC2", ChildRegistry())

        program = StartProgram("")
        ClickSecondRow()
        ' OK applies first, so the child's registry gets PLC2 and the file is saved quoted.
        ClickOn("OK", 10, 10)
        Assert.True(EndsAlone(program, 30))
        Assert.Contains(">PLC2</value>", ChildRegistry())
        Assert.StartsWith("""PLC2"";""COM3"";", File.ReadAllLines(DataFile)(1))
    End Sub

    <Fact>
    Sub InstallModeAppliesWithoutTheResetDialog()
        LayStart({DefaultStation, Station2}, Nothing)
        ' The argument "1" starts install mode, in which Apply sends the station without showing
        ' the reset dialog.
        Dim program As Process = StartProgram("1")
        ClickSecondRow()
        ClickOn("Apply", 10, 10)
        ' Allows time for a reset dialog to appear if one were going to.
        Threading.Thread.Sleep(1500)
        Dim resetShown As Boolean = Xdotool("search --name ""UNITELWAY Reset""") <> ""
        ClickOn("Cancel", 10, 10)
        Assert.True(EndsAlone(program, 20))
        Assert.False(resetShown)
        Assert.Contains(">PLC2</value>", ChildRegistry())
    End Sub
End Class
