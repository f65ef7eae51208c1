''' <summary>
''' Loads and saves the station table, kept in a file under the system folder as one line per
''' station with 17 fields separated by ";". ReadConfFile clears DataTable, passes each line to
''' BuildDataEntry, fills InitData from the built-in default row, and adds that row as a station
''' when no line was accepted. WriteConfFile rebuilds each line with BuildFileEntry, which quotes
''' every field. DataTable always keeps one empty slot after the last station, which the write loop
''' leaves out. GetCurrentField reads the entry at CurrentIndex, so ReadConfFile must run first.
''' </summary>
Module ConfFile

    ''' <summary>
    ''' Unquoted fallback row in file field order, with 17 values (several empty), so plain
    ''' first-";" splitting parses it.
    ''' </summary>
    Private Const strDefaultRow = "(Default);COM1;;;Odd;8 bits;1 bit;;9600 bps;1;3;1;0;0;-1;-1;0"
    Private Const ConfFileName = "\CnfUTW3.dat"

    Public Sub ReadConfFile()
        Dim strReadedTxt As String
        Dim strTempPath As String
        Dim bolOpened As Boolean
        Dim bolWarning As Boolean

        ' Any error jumps to flag, which clears bolOpened and resumes at the next statement, so a
        ' missing or unreadable file leaves the table empty instead of ending the sub.
        On Error GoTo flag

        strTempPath = System.Environment.GetFolderPath(System.Environment.SpecialFolder.System) & ConfFileName

        ' BuildDataEntry increments CurrentIndex before storing, so starting at -1 puts the first
        ' accepted row at index 0; a value still at -1 after the loop means no row was accepted.
        CurrentIndex = -1
        ResetNok = -1
        ' Starts with one empty slot; each accepted row grows the array by one, so after n rows
        ' UBound is n and the last slot stays empty.
        ReDim CnfUTW3.Declarations.DataTable(0)
        bolOpened = True
        bolWarning = False

        FileOpen(1, strTempPath, OpenMode.Input)
        If bolOpened = True Then

            Do Until EOF(1)
                strReadedTxt = LineInput(1)
                ' A rejected line, including a blank one, adds no entry but turns on the warning
                ' shown at the end.
                If BuildDataEntry(strReadedTxt) = False Then
                    bolWarning = True
                End If
            Loop
            FileClose(1)
        End If

        ' Check that there is at least one station in the file

        strReadedTxt = strDefaultRow
        ' The parsers take the row ByRef and cut each field off it, so strReadedTxt is used up
        ' here and must be reloaded before the next call.
        BuildDataInitEntry(strReadedTxt)

        ' Reached when the file was missing or empty or had no valid line; the default row then
        ' becomes the only station and UBound becomes 1.
        If CurrentIndex = -1 Then
            strReadedTxt = strDefaultRow
            BuildDataEntry(strReadedTxt)
        End If
'
        ' Position index on the first row
'
        CurrentIndex = 0

        ' Display a warning if needed.
        If bolWarning = True Then
            ' LangID 1 selects the French text; any other value shows English.
            If LangID = 1 Then
                MessageBox.Show("Avertissement: Le fichier de données est corrompu." & Chr(13) & Chr(10) & "Vérifiez les données de configuration", _
                                   "Vérifiez les données de configuration", _
                                MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Else
                MessageBox.Show("Warning: Data file is corrupted." & Chr(13) & Chr(10) & "Check configuration data", _
                                   "Check configuration data", _
                                MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        End If
Exit Sub
flag:
        ' If file can not be read, set to false the read ok flag
        bolOpened = False

        ' When FileOpen fails, this resumes at the bolOpened test, which now skips both the read
        ' loop and FileClose.
        Resume Next
    End Sub

    Public Sub WriteConfFile()
        'Write data to "CnfUTW3.dat" file
        Dim strFileEntry As String
        Dim i As Short
        Dim strTempPath As String

        On Error GoTo flag
        strTempPath = System.Environment.GetFolderPath(System.Environment.SpecialFolder.System) & ConfFileName
        ' Output mode truncates the file, so any station that is not in DataTable is gone after
        ' the save.
        FileOpen(1, strTempPath, OpenMode.Output)
        ' Stops one short of UBound to leave out the trailing empty slot; with 3 stations, UBound
        ' is 3 and rows 0 to 2 are written.
        For i = 0 To CnfUTW3.Declarations.DataTable.GetUpperBound(0) - 1
            strFileEntry = BuildFileEntry(i)
            PrintLine(1, strFileEntry)
            strFileEntry = ""
        Next i
        FileClose(1)
        Exit Sub

flag:
        If LangID = 1 Then
            MsgBox("Sauvegarde du fichier de données impossible : Votre disque est peut-être plein." & _
                Chr(13) & Chr(10) & "Vérifiez la place disponible dans " & CurDir(), MsgBoxStyle.Critical)
        Else
            MsgBox("Could not save data file : Your disk may be full." & _
                Chr(13) & Chr(10) & "Verify free spac in " & CurDir(), MsgBoxStyle.Critical)
        End If
        FileClose(1)

    End Sub


    ''' <summary>
    ''' Returns one field of the current station by its 1-based position in the file line (1 is
    ''' StationID, 17 is NumPLC); any other index, such as 0 or 18, falls back to StationID.
    ''' </summary>
    Public Function GetCurrentField(ByRef FieldIdx As Short) As String
        With CnfUTW3.Declarations.DataTable(CurrentIndex)
            Select Case FieldIdx
                Case 1
                    Return .StationID
                Case 2
                    Return .Port
                Case 3
                    Return .Password
                Case 4
                    Return .PhoneNumber
                Case 5
                    Return .Parity
                Case 6
                    Return .DataBits
                Case 7
                    Return .StopBits
                Case 8
                    Return .Hayes
                Case 9
                    Return .Speed
                Case 10
                    Return .Base
                Case 11
                    Return .Number
                Case 12
                    Return .SelfAdapt
                Case 13
                    Return .CtsDelay
                Case 14
                    Return .LinkType
                Case 15
                    Return .LinkTimeout
                Case 16
                    Return .RxTxDelay
                Case 17
                    Return .NumPLC
                Case Else
                    Return .StationID
            End Select
        End With
    End Function

    ''' <summary>
    ''' Joins the 17 fields of one entry as "value";"value";… with every value quoted, so that a ";"
    ''' inside a value survives the trip back through BuildDataEntry.
    ''' </summary>
    Private Function BuildFileEntry(ByRef EntryIdx As Short) As String
        Dim StrOutput As String
        Dim i As Short

        StrOutput = ""
        BuildFileEntry = ""

        For i = 1 To NB_FIELDS
            With CnfUTW3.Declarations.DataTable(EntryIdx)
                Select Case i
                    Case 1
                        StrOutput = .StationID
                    Case 2
                        StrOutput = .Port
                    Case 3
                        StrOutput = .Password
                    Case 4
                        StrOutput = .PhoneNumber
                    Case 5
                        StrOutput = .Parity
                    Case 6
                        StrOutput = .DataBits
                    Case 7
                        StrOutput = .StopBits
                    Case 8
                        StrOutput = .Hayes
                    Case 9
                        StrOutput = .Speed
                    Case 10
                        StrOutput = .Base
                    Case 11
                        StrOutput = .Number
                    Case 12
                        StrOutput = .SelfAdapt
                    Case 13
                        StrOutput = .CtsDelay
                    Case 14
                        StrOutput = .LinkType
                    Case 15
                        StrOutput = .LinkTimeout
                    Case 16
                        StrOutput = .RxTxDelay
                    Case 17
                        StrOutput = .NumPLC
                End Select
            End With
            StrOutput = """" & StrOutput & """"
            BuildFileEntry = BuildFileEntry & StrOutput & ";"
        Next i
        'Strip last ";"
        BuildFileEntry = Left(BuildFileEntry, Len(BuildFileEntry) - 1)
    End Function

    ''' <summary>
    ''' Parses one line into a new table entry in file field order and cuts each field off strRow.
    ''' It returns False and adds nothing when the ";" separators run out before field 17, and it
    ''' drops any fields after the 17th without an error.
    ''' </summary>
    Private Function BuildDataEntry(ByRef strRow As String) As Boolean
        Dim i As Short
        Dim strParamTxt As String
        Dim Occurence As Short
        Dim tmpDataStruct As CnfUTW3.Declarations.MyDataStruct

        BuildDataEntry = False

        For i = 1 To NB_FIELDS
            ' Test if there is or note an element (if the row could be split)
            If InStr(strRow, ";") Then
                ' Split the first element
                Occurence = InStr(strRow, ";")
                ' A quoted element ends at its closing quote, so a ";" inside the quotes stays in
                ' the value.
                If Left(strRow, 1) = """" And InStr(2, strRow, """;") > 0 Then Occurence = InStr(2, strRow, """;") + 1
                ' Example: for "A;B";COM1 the search from position 2 finds the quote-semicolon
                ' pair at 5, so Occurence becomes 6 and this takes "A;B" with both quotes.
                strParamTxt = Left(strRow, Occurence - 1)
            Else
                ' Read last element
                If i = NB_FIELDS Then
                    strParamTxt = strRow
                Else
                    ' File Format Error
                    Exit Function
                End If
            End If
            ' If the value is between " (means that the value may have ";" inside the value, suppress ")
            If (Left(strParamTxt, 1)) = """" Then
                ' Removes the last character and then the first, so "A;B" becomes A;B; it does not
                ' check that the last character is a quote.
                strParamTxt = Left(strParamTxt, Len(strParamTxt) - 1)
                strParamTxt = Right(strParamTxt, Len(strParamTxt) - 1)
            End If

            ' Suppress analysed parameter from string.
            strRow = Right(strRow, Len(strRow) - Occurence)
            ' Reset so the 17th field, when no ";" is left, cuts nothing further from strRow.
            Occurence = 0

            With tmpDataStruct
                Select Case i
                    Case 1
                        .StationID = strParamTxt
                    Case 2
                        .Port = strParamTxt
                    Case 3
                        .Password = strParamTxt
                    Case 4
                        .PhoneNumber = strParamTxt
                    Case 5
                        .Parity = strParamTxt
                    Case 6
                        .DataBits = strParamTxt
                    Case 7
                        .StopBits = strParamTxt
                    Case 8
                        .Hayes = strParamTxt
                    Case 9
                        .Speed = strParamTxt
                    Case 10
                        .Base = strParamTxt
                    Case 11
                        .Number = strParamTxt
                    Case 12
                        .SelfAdapt = strParamTxt
                    Case 13
                        .CtsDelay = strParamTxt
                    Case 14
                        .LinkType = strParamTxt
                    Case 15
                        .LinkTimeout = strParamTxt
                    Case 16
                        .RxTxDelay = strParamTxt
                    Case 17
                        .NumPLC = strParamTxt
                End Select
            End With
        Next i
        ' The new row goes into the old trailing empty slot and a new empty slot is added after
        ' it, which keeps UBound one above CurrentIndex.
        CurrentIndex = CurrentIndex + 1
        ReDim Preserve CnfUTW3.Declarations.DataTable(UBound(CnfUTW3.Declarations.DataTable) + 1)
        CnfUTW3.Declarations.DataTable(CurrentIndex) = tmpDataStruct

        BuildDataEntry = True

    End Function

    ''' <summary>
    ''' Fills InitData by plain first-";" splitting, without BuildDataEntry's handling of a quoted
    ''' ";". A short row exits early and leaves the remaining InitData fields as they were.
    ''' </summary>
    Private Sub BuildDataInitEntry(ByRef strRow As String)
        Dim i As Short
        Dim strParamTxt As String
        Dim Occurence As Short

        For i = 1 To NB_FIELDS
            If InStr(strRow, ";") Then
                Occurence = InStr(strRow, ";")
                strParamTxt = Left(strRow, Occurence - 1)
            Else
                If i = NB_FIELDS Then
                    strParamTxt = strRow
                Else
                    Exit Sub
                End If
            End If
            ' If the value is between " (means that the value may have ";" inside the value, suppress ")
            If (Left(strParamTxt, 1)) = """" Then
                strParamTxt = Left(strParamTxt, Len(strParamTxt) - 1)
                strParamTxt = Right(strParamTxt, Len(strParamTxt) - 1)
            End If
            strRow = Right(strRow, Len(strRow) - Occurence)
            Occurence = 0

            With CnfUTW3.Declarations.InitData
                Select Case i
                    Case 1
                        .StationID = strParamTxt
                    Case 2
                        .Port = strParamTxt
                    Case 3
                        .Password = strParamTxt
                    Case 4
                        .PhoneNumber = strParamTxt
                    Case 5
                        .Parity = strParamTxt
                    Case 6
                        .DataBits = strParamTxt
                    Case 7
                        .StopBits = strParamTxt
                    Case 8
                        .Hayes = strParamTxt
                    Case 9
                        .Speed = strParamTxt
                    Case 10
                        .Base = strParamTxt
                    Case 11
                        .Number = strParamTxt
                    Case 12
                        .SelfAdapt = strParamTxt
                    Case 13
                        .CtsDelay = strParamTxt
                    Case 14
                        .LinkType = strParamTxt
                    Case 15
                        .LinkTimeout = strParamTxt
                    Case 16
                        .RxTxDelay = strParamTxt
                    Case 17
                        .NumPLC = strParamTxt
                End Select
            End With
        Next i

    End Sub


End Module
