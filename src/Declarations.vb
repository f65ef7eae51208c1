''' <summary>
''' Holds the state shared with the configuration code: the station table, its current index, the
''' default entry and the language choice. Its two helpers turn a speed label or a port label into
''' numbers and store them in public fields that callers read afterwards.
''' </summary>
Module Declarations
    Public portnb As Integer, speedindex As Integer, speedval As Integer
    Public TimeoutValues As New System.Collections.ObjectModel.Collection(Of String)
    Public IsEdit As Boolean
    ''' <summary>
    ''' Must equal the member count of MyDataStruct and the 17 cases in ConfFile, which spell out
    ''' the field order by hand.
    ''' </summary>
    Public Const NB_FIELDS As Short = 17
    Structure MyDataStruct
        Dim StationID As String
        Dim Port As String
        Dim Password As String
        Dim PhoneNumber As String
        Dim Parity As String
        Dim DataBits As String
        Dim StopBits As String
        Dim Hayes As String
        Dim Speed As String
        Dim Base As String
        Dim Number As String
        Dim SelfAdapt As String
        Dim CtsDelay As String
        Dim LinkType As String
        Dim LinkTimeout As String
        Dim RxTxDelay As String
        Dim NumPLC As String
    End Structure
    ''' <summary>
    ''' Has one empty slot past the last station, so the station count is UBound, not UBound + 1.
    ''' </summary>
    Public DataTable() As MyDataStruct
    Public InitData As MyDataStruct
    ''' <summary>
    ''' Stays at -1 during ReadConfFile until a row is accepted.
    ''' </summary>
    Public CurrentIndex As Short
    Public ResetNok As Short
    Public StationSelected As String
    Public CibleStationOld As String
    Public DeleteStationCible As Integer
    Public DefaultSpeed As Integer
    Public LangID As Short

    ''' <summary>
    ''' Each pattern matches a prefix, so "9600 bps" gives index 5 and 9600. No pattern is the start
    ''' of another, so at most one branch applies, and a label that matches none leaves both fields
    ''' unchanged.
    ''' </summary>
    Public Sub calculSpeed(ByRef speedname As String)
        If speedname Like "300*" Then
            speedindex = 0
            speedval = 300
        End If
        If speedname Like "600*" Then
            speedindex = 1
            speedval = 600
        End If
        If speedname Like "1200*" Then
            speedindex = 2
            speedval = 1200
        End If
        If speedname Like "2400*" Then
            speedindex = 3
            speedval = 2400
        End If
        If speedname Like "4800*" Then
            speedindex = 4
            speedval = 4800
        End If
        If speedname Like "9600*" Then
            speedindex = 5
            speedval = 9600
        End If
        If speedname Like "19200*" Then
            speedindex = 6
            speedval = 19200
        End If
        If speedname Like "38400*" Then
            speedindex = 7
            speedval = 38400
        End If
        If speedname Like "57600*" Then
            speedindex = 8
            speedval = 57600
        End If
        If speedname Like "115200*" Then
            speedindex = 9
            speedval = 115200
        End If
    End Sub

    ''' <summary>
    ''' Like with no wildcard requires the whole label to equal COMn, so "COM10" gives 10 and
    ''' "COM1x" matches nothing; a label outside COM1 to COM256 leaves portnb unchanged.
    ''' </summary>
    Public Sub calculPortNb(ByRef portname As String)
        Dim strcom As String
        Dim index As Short
        index = 1
        While index <= 256
            strcom = "COM" & index
            If portname Like strcom Then
                portnb = index
                Exit While
            End If
            index = index + 1
        End While
    End Sub

End Module
