<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs each test as the program runs: on a UI thread of its own, from a working folder of its own
''' with its data file, and with the registry values it lays.
''' </summary>
Module Harness
    Public ReadOnly DataFile As String = "\CnfUTW3.dat"
    Public Const DefaultStation As String = "(Default);COM1;;;Odd;8 bits;1 bit;;9600 bps;1;3;1;0;0;-1;-1;0"

    ''' <summary>
    ''' Runs body on a new STA thread, so the default instances (My.Forms) are new, then disposes
    ''' every form left open: a window still titled "UNITELWAY Configuration" would make the next
    ''' frmMain end the process as a second instance.
    ''' </summary>
    Sub OnUiThread(ByVal body As Action)
        Dim failure As Exception = Nothing
        Dim thread As New Threading.Thread(
            Sub()
                Try
                    body()
                Catch ex As Exception
                    failure = ex
                Finally
                    For Each f As Form In Application.OpenForms.Cast(Of Form)().ToArray()
                        f.Dispose()
                    Next
                    ' Sends the windows' end to the X server before the next test looks for them.
                    Application.DoEvents()
                End Try
            End Sub)
        thread.SetApartmentState(Threading.ApartmentState.STA)
        thread.Start()
        thread.Join()
        If failure IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(failure).Throw()
    End Sub

    ''' <summary>
    ''' A fresh working folder holding the data file rows (none: no file), and the driver's
    ''' registry key naming station (Nothing: no StationID), with the module state of a new process.
    ''' </summary>
    Sub LayStart(ByVal rows As String(), ByVal station As String)
        Dim folder As String = Path.Combine(Path.GetTempPath(), "CnfUTW3-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Environment.CurrentDirectory = folder
        If rows IsNot Nothing Then File.WriteAllLines(DataFile, rows)
        Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree("Software\DRVCNFRG", False)
        If station IsNot Nothing Then
            Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\DRVCNFRG\duntlw").SetValue("StationID", station)
        End If
        TimeoutValues.Clear()
        DeleteStationCible = 0
    End Sub

    Function Driver() As Microsoft.Win32.RegistryKey
        Return Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\DRVCNFRG\duntlw")
    End Function

    ''' <summary>Shows the default frmMain, as the program's start does, and lets it paint.</summary>
    Function StartMain() As frmMain
        Dim main As frmMain = Global.CnfUTW3.My.MyProject.Forms.frmMain
        main.Show()
        ' Sends the window to the X server, where another start looks for it.
        Application.DoEvents()
        Return main
    End Function

    Function Grid(ByVal main As frmMain) As DataGridView
        Return DirectCast(main.Controls.Find("DataGrid", True)(0), DataGridView)
    End Function

    ''' <summary>The grid's rows, each as its cells' texts joined with ";", as in the data file.</summary>
    Function GridRows(ByVal main As frmMain) As String()
        Return Grid(main).Rows.Cast(Of DataGridViewRow)().Select(
            Function(r) String.Join(";", r.Cells.Cast(Of DataGridViewCell)().Select(Function(c) CStr(c.Value)))).ToArray()
    End Function

    ''' <summary>
    ''' Answers, once, the next form of the named type that shows (a modal dialog, or Mono's
    ''' MessageBoxForm), from a timer of this thread that ticks in the dialog's own loop.
    ''' </summary>
    Sub WhenShown(ByVal typeName As String, ByVal answer As Action(Of Form))
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick,
            Sub()
                Dim shown As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.GetType().Name = typeName AndAlso f.Visible)
                If shown Is Nothing Then Exit Sub
                timer.Dispose()
                answer(shown)
            End Sub
        timer.Start()
    End Sub

    ''' <summary>The text of a message box that Mono's MessageBoxForm shows.</summary>
    Function MessageText(ByVal box As Form) As String
        Return CStr(box.GetType().GetField("msgbox_text", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(box))
    End Function

    Function ResetDialog() As frmReset
        Return Global.CnfUTW3.My.MyProject.Forms.frmReset
    End Function
End Module
