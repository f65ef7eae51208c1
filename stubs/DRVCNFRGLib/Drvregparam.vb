' =============================================================================
' Stand-in for the UNITELWAY driver's configuration library (DRVCNFRGLib), a COM
' library that can't be had here. It keeps the driver's parameters under
' HKEY_CURRENT_USER\Software\DRVCNFRG\<name> and plays a driver that a reset stops
' and starts again. Set DRVCNFRG_DRIVER_DOWN to a non-empty value and the driver
' doesn't start again; set DRVCNFRG_DRIVER_STALLS and it takes the reset but never
' comes up.
' =============================================================================
Public Class Drvregparam
    Dim RegKey As Microsoft.Win32.RegistryKey
    Dim Running As Boolean = True

    ' ===================================
    ' Registry base of the driver
    ' ===================================
    Public Function OpenRegistryBase(ByVal name As String, ByVal mode As Integer) As Integer
        Try
            RegKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\DRVCNFRG\" & name)
            Return 0
        Catch ex As Exception
            Return 1
        End Try
    End Function

    Public Sub CloseRegistryBase()
        If RegKey IsNot Nothing Then
            RegKey.Close()
            RegKey = Nothing
        End If
    End Sub

    Public Sub WriteWordRegistryBase(ByVal name As String, ByVal value As Integer)
        RegKey.SetValue(name, value, Microsoft.Win32.RegistryValueKind.DWord)
    End Sub

    Public Sub ReadWordRegistryBase(ByVal name As String, ByRef value As Integer)
        Dim stored As Object = RegKey.GetValue(name)
        If stored IsNot Nothing Then value = CInt(stored)
    End Sub

    Public Sub WriteStringRegistryBase(ByVal name As String, ByVal value As String)
        RegKey.SetValue(name, value, Microsoft.Win32.RegistryValueKind.String)
    End Sub

    Public Sub ReadStringRegistry(ByVal name As String, ByRef value As String)
        Dim stored As Object = RegKey.GetValue(name)
        If stored IsNot Nothing Then value = CStr(stored)
    End Sub

    ' ===================================
    ' Driver reset
    ' ===================================
    Public Sub SetDriverReset()
        Running = False
    End Sub

    Public Function ResetDriver(ByVal driver As String, ByVal service As String) As Integer
        If Environment.GetEnvironmentVariable("DRVCNFRG_DRIVER_DOWN") <> "" Then Return 1
        Running = Environment.GetEnvironmentVariable("DRVCNFRG_DRIVER_STALLS") = ""
        Return 0
    End Function

    Public Function DriverIsRunning(ByVal driver As String, ByVal service As String) As Integer
        If Running Then Return 0
        Return 1
    End Function

    ' ===================================
    ' Language of the user
    ' ===================================
    Public Function GetUserLangage() As Integer
        Return System.Globalization.CultureInfo.CurrentUICulture.LCID
    End Function
End Class
