Imports System.Text.RegularExpressions
Imports System.IO
Imports CommonStructure
Imports Communication

Partial Public MustInherit Class UnitController

#Region "Properties"
#End Region

#Region "Files transfers"
    ''' <summary>
    ''' Import the file strNumber from the CU
    ''' </summary>
    ''' <param name="strNumber">File number</param>
    ''' <param name="strFilePath">File path in the disk</param>
    ''' <remarks></remarks>
    Public Overridable Sub ImportFileFromCU(ByVal strNumber As String, ByVal strFilePath As String, Optional ByVal dtrFile As DataRow = Nothing)
        Dim reader As StreamWriter
        Dim Line As String

        ' False means an existing file at strFilePath is overwritten, not appended to.
        reader = New StreamWriter(strFilePath, False)

        m_CommunicationPort.WriteWithESCAPE_CR(Me.InstrFileImportation(strNumber), "", False)
        Line = m_CommunicationPort.ThreadReadUntilCR(1000)
        ' Every received line is copied as is, and the first empty read ends the transfer.
        While Line <> ""
            'Ecriture dans le fichier
            reader.WriteLine(Line)
            Line = m_CommunicationPort.ThreadReadUntilCR(1000)
        End While
        reader.Close()
    End Sub
    ''' <summary>
    ''' Import fonts from CU to local folder
    ''' </summary>
    ''' <param name="strNumber"></param>
    ''' <remarks></remarks>

    Public Overridable Sub ImportFontFromCU(ByVal strNumber As String)
        Dim Line As String
        Dim parts() As String
        Dim reader As StreamWriter
        Dim path As String


        Dim CommonFilesDirectoryPath As String
        ' CommonFilesDir is read from HKLM with read-only keys, so no write access to the registry
        ' is needed.
        CommonFilesDirectoryPath = CType(Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE", False).OpenSubKey("Microsoft", False).OpenSubKey("Windows", False).OpenSubKey("CurrentVersion", False).GetValue("CommonFilesDir"), String)
        'si j'ai le répertoire commun alors je le crée dedans et j'insère mes polices
        path = CommonFilesDirectoryPath & "\Qualavik\Common\Fonts\" & m_Machine.Serie

        'Création du répertoire s'il n'existe pas
        If Not System.IO.Directory.Exists(path) Then
            ' CreateDirectory also creates any missing parent folders.
            System.IO.Directory.CreateDirectory(path)
        End If

        ''ici on lance la commande MC001E002 qui est la commande d'importation des polices
        m_CommunicationPort.WriteWithESCAPE_CR(Me.instrFontImportation(strNumber), "", False)
        Line = m_CommunicationPort.ThreadReadUntilCR(1000)
        While Line <> ""
            ' Each answer line is "KEY=VALUE". A line with no "=" yields a single element whose
            ' parts(0) is the whole line, and a value containing "=" is cut at its first "=" in
            ' parts(1).
            parts = Line.Split("="c)
            Select Case parts(0)
                Case "NOM_POLICE"
                    ' Each NOM_POLICE line opens a new ".po2" file in the series folder, and any
                    ' existing file with that name is overwritten.
                    If reader IsNot Nothing Then reader.Close()
                    reader = New StreamWriter(FilePathInFolder(path, parts(1) & ".po2"), False)

                Case "TAILLE"
                    Convert.ToInt64(parts(1))

                Case Else
                    ' For data lines, only the text before the first "=" is written to the
                    ' current font file.
                    reader.Write(parts(0))
            End Select
            Line = m_CommunicationPort.ThreadReadUntilCR(1000)

        End While
        If reader IsNot Nothing Then reader.Close()
    End Sub
    Public Overridable Sub ImportFontFromCU(ByVal strNumber As String, ByVal strFilePath As String)

    End Sub

    ''' <summary>
    ''' Import the logo strNumber from the CU and write it in the specified folder
    ''' </summary>
    ''' <param name="strNumber">logo number</param>
    ''' <remarks></remarks>
    Public Overridable Sub ImportLogoFromCU(ByVal strNumber As String)
        Dim Line As String
        Dim reader As StreamWriter
        Dim parts() As String
        Dim path As String

        Dim CommonFilesDirectoryPath As String
        CommonFilesDirectoryPath = CType(Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE", False).OpenSubKey("Microsoft", False).OpenSubKey("Windows", False).OpenSubKey("CurrentVersion", False).GetValue("CommonFilesDir"), String)
        'si j'ai le répertoire commun alors je le crée dedans et j'insère mes polices
        path = CommonFilesDirectoryPath & "\Qualavik\Common\Logos\" & m_Machine.Serie

        'Création du répertoire s'il n'existe pas
        If Not System.IO.Directory.Exists(path) Then
            System.IO.Directory.CreateDirectory(path)
        End If

        ''ici on lance la commande MC001E002 qui est la commande d'importation des logos
        m_CommunicationPort.WriteWithESCAPE_CR(Me.instrLogoImportation(strNumber), "", False)

        Line = m_CommunicationPort.ThreadReadUntilCR(1000)

        While Line <> ""
            parts = Line.Split("="c)
            Select Case parts(0)
                Case "NOM_LOGO"
                    If reader IsNot Nothing Then reader.Close()
                    reader = New StreamWriter(FilePathInFolder(path, parts(1) & ".plt"), False)

                ' LIBELLE lines are consumed and never written to the logo file.
                Case "LIBELLE"

                Case Else
                    ' WriteLine keeps the logo's line structure, unlike the font import, which
                    ' uses Write.
                    reader.WriteLine(parts(0))
            End Select
            Line = m_CommunicationPort.ThreadReadUntilCR(1000)
            ' One empty read is tolerated by reading again, so a logo transfer ends only after two
            ' consecutive empty reads.
            If Line = "" Then
                Line = m_CommunicationPort.ThreadReadUntilCR(1000)
            End If
        End While
        If reader IsNot Nothing Then reader.Close()
    End Sub

    ''' <summary>
    ''' Import the logo strNumber from the CU and write it in the specified localisation
    ''' </summary>
    ''' <param name="strNumber">logo number</param>
    ''' <remarks></remarks>
    Public Overridable Sub ImportLogoFromCU(ByVal strNumber As String, ByVal strFilePath As String)

    End Sub

    ''' <summary>
    ''' Build the full path of the file strFileName inside the folder strFolder
    ''' </summary>
    ''' <param name="strFolder">Target folder</param>
    ''' <param name="strFileName">File name</param>
    ''' <returns>Full path of the file in the folder</returns>
    ''' <remarks></remarks>
    Private Shared Function FilePathInFolder(ByVal strFolder As String, ByVal strFileName As String) As String
        ' The folder is normalised to end with exactly one separator so that the prefix test below
        ' cannot match a sibling folder sharing a name prefix; for example, a base of
        ' "C:\Fonts\A\" rejects "C:\Fonts\AB\x.po2".
        Dim strBase As String = System.IO.Path.GetFullPath(strFolder).TrimEnd(System.IO.Path.DirectorySeparatorChar) & System.IO.Path.DirectorySeparatorChar
        ' GetFullPath resolves ".." segments in the name received from the controller, so a name
        ' that climbs out of the folder no longer starts with the base.
        Dim strFull As String = System.IO.Path.GetFullPath(strBase & strFileName)
        ' The comparison ignores case because Windows paths are case-insensitive.
        If Not strFull.StartsWith(strBase, StringComparison.OrdinalIgnoreCase) Then
            ' The exception is not caught in the import methods, so the whole import stops at the
            ' first rejected name.
            Throw New IOException("Invalid file name: " & strFileName)
        End If
        Return strFull
    End Function
#End Region

#Region "Counters Values"
    ''' <summary>
    ''' Read the counters values from the current Zensara CU
    ''' </summary>
    ''' <remarks></remarks>
    Public Overridable Sub GetCountersValues(Optional ByRef dtCountersValues As DataTable = Nothing, Optional ByVal iCounters() As Integer = Nothing)
        Dim i As Integer
        Dim iCount As Integer
        Dim CounterArray(7)

        Dim strReponse() As String

        Try

            ' Nothing means all counters, indices 0 to Count-1.
            If iCounters Is Nothing Then
                ReDim iCounters(m_Machine.Counters.Count - 1)
                For iCount = 0 To m_Machine.Counters.Count - 1
                    iCounters(iCount) = iCount
                Next
            End If

            ' Stale input is dropped so that an old answer is not taken as this counter's reply.
            m_CommunicationPort.ClearInputBuffer()
            For Each i In iCounters
                m_CommunicationPort.WriteWithESCAPE_CR(Me.GetCounter(i), "", False)

                strReponse = m_CommunicationPort.ThreadReadUntilCR(5000).Split(" "c)

                Call FormatResetString(strReponse(7))

                ' The answer fields are ordered: 0 number, 1 type, 2 current, 3 start, 4 final, 5
                ' increment, 6 batch, 7 reset.
                m_Machine.Counters.Type(i) = strReponse(1)
                m_Machine.Counters.Current(i) = strReponse(2)
                m_Machine.Counters.Start(i) = strReponse(3)
                m_Machine.Counters.Final(i) = strReponse(4)
                m_Machine.Counters.Increment(i) = strReponse(5)
                m_Machine.Counters.Batch(i) = strReponse(6)
                m_Machine.Counters.Reset(i) = strReponse(7)
                Me.GetRAZType(i, strReponse(7))
                If Not (dtCountersValues Is Nothing) Then
                    ' The table key is "K" followed by the counter number from the answer.
                    CounterArray(0) = "K" + strReponse(0)
                    CounterArray(1) = strReponse(1)
                    For iCount = 2 To 7
                        CounterArray(iCount) = strReponse(iCount)
                    Next
                    ' The increment column is stored as an Integer, not text.
                    CounterArray(5) = CInt(CounterArray(5))
                    dtCountersValues.Rows.Add(CounterArray)
                End If

            Next
        Catch
            MsgBox("Error while getting counters values")
        End Try

    End Sub

    ''' <summary>
    ''' Get the next autoreset datetime if exists from the answer string
    ''' </summary>
    ''' <param name="iCounter">Counter number</param>
    ''' <param name="strRAZString">Answer frame</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overridable Function GetRAZType(ByVal iCounter As Integer, ByVal strRAZString As String) As String
        ' The first matching pattern wins, so this order sets the priority when a string matches
        ' several patterns. With no match, ResetType keeps its previous value.
        If Regex.Match(strRAZString, RazSyntax.Never).Success = True Then
            m_Machine.Counters.ResetType(iCounter) = "Never"
        ElseIf Regex.Match(strRAZString, RazSyntax.EachYear).Success = True Then
            m_Machine.Counters.ResetType(iCounter) = "Year"
        ElseIf Regex.Match(strRAZString, RazSyntax.EachMonth).Success = True Then
            m_Machine.Counters.ResetType(iCounter) = "Month"
        ElseIf Regex.Match(strRAZString, RazSyntax.EachDay).Success = True Then
            m_Machine.Counters.ResetType(iCounter) = "Day"
        ElseIf Regex.Match(strRAZString, RazSyntax.EachShiftChange).Success = True Then
            m_Machine.Counters.ResetType(iCounter) = "Shift"
        ElseIf Regex.Match(strRAZString, RazSyntax.EachHour).Success = True Then
            m_Machine.Counters.ResetType(iCounter) = "Hour"
        ElseIf Regex.Match(strRAZString, RazSyntax.EachTenMinutes).Success = True Then
            m_Machine.Counters.ResetType(iCounter) = "EachTenMinutes"
        End If
    End Function

    ''' <summary>
    ''' This does nothing here; it is a hook for subclasses to rewrite the reset field in place
    ''' before it is stored.
    ''' </summary>
    Public Overridable Sub FormatResetString(ByRef strReset As String)

    End Sub

    ''' <summary>
    ''' Set the counters values in the current Zensara CU following the values in dtCountersValues
    ''' </summary>
    ''' <param name="dtCountersValues">Counters values to set</param>
    ''' <remarks></remarks>
    Public Overridable Sub SetCountersValues(ByVal dtCountersValues As DataTable, ByVal Hexafile As String)
        Dim i As Integer

        ' Row i is sent as counter i by position; the "K" key in column 0 is ignored. Columns 1 to
        ' 7 must follow the layout that GetCountersValues fills.
        For i = 0 To dtCountersValues.Rows.Count - 1
            m_Machine.Counters.Type(i) = CStr(dtCountersValues.Rows(i).Item(1))
            m_Machine.Counters.Current(i) = CStr(dtCountersValues.Rows(i).Item(2))
            m_Machine.Counters.Start(i) = CStr(dtCountersValues.Rows(i).Item(3))
            m_Machine.Counters.Final(i) = CStr(dtCountersValues.Rows(i).Item(4))
            m_Machine.Counters.Increment(i) = CStr(dtCountersValues.Rows(i).Item(5))
            m_Machine.Counters.Batch(i) = CStr(dtCountersValues.Rows(i).Item(6))
            m_Machine.Counters.Reset(i) = CStr(dtCountersValues.Rows(i).Item(7))
            ' CInt throws on a non-numeric increment, and counters before that row have already
            ' been sent. No answer is read.
            m_CommunicationPort.WriteWithESCAPE_CR(Me.SetCounter(i, m_Machine.Counters.Type(i), m_Machine.Counters.Current(i), m_Machine.Counters.Start(i), m_Machine.Counters.Final(i), CInt(m_Machine.Counters.Increment(i)), m_Machine.Counters.Batch(i), m_Machine.Counters.Reset(i)), "", False)
        Next
    End Sub
#End Region

#Region "Homing instructions"
    ''' <summary>
    ''' Get the homing back to the XY origin instruction
    ''' </summary>
    ''' <remarks></remarks>
    Public Overridable Sub GetBackToXYOrigin()
        m_CommunicationPort.WriteWithESCAPE_CR(Me.instrBackToOriginFromX, "", False)
    End Sub

    ''' <summary>
    ''' Get the homing back to the DMC origin instruction
    ''' </summary>
    ''' <remarks></remarks>
    Public Overridable Sub GetBackToDMCOrigin()
        m_CommunicationPort.WriteWithESCAPE_CR(Me.instrBackToDMCOrigin, "", False)
    End Sub

    ''' <summary>
    ''' Get the homing back to the Z origin instruction
    ''' </summary>
    ''' <remarks></remarks>
    Public Overridable Sub GetBackToZAxisOrigin()
        m_CommunicationPort.WriteWithESCAPE_CR(Me.instrBackToZOrigin, "", False)
    End Sub

    ''' <summary>
    ''' Set the relative moving of the XY table
    ''' </summary>
    ''' <param name="iX">X displacement</param>
    ''' <param name="iY">Y displacement</param>
    ''' <remarks></remarks>
    Public Overridable Sub RelativeXYMoving(ByVal iX As Integer, ByVal iY As Integer)
        m_CommunicationPort.WriteWithESCAPE_CR(Me.instrRelativeXYMoving(iX, iY), "", False)

    End Sub

    ''' <summary>
    ''' Set the absolute moving of the XY table
    ''' </summary>
    ''' <param name="iX">X displacement</param>
    ''' <param name="iY">Y displacement</param>
    ''' <remarks></remarks>
    Public Overridable Sub AbsoluteXYMoving(ByVal iX As Integer, ByVal iY As Integer)
        ' Absolute moves always use "mm", while relative moves pass no unit.
        m_CommunicationPort.WriteWithESCAPE_CR(Me.instrAbsoluteXYMoving(iX, iY, "mm"), "", False)
    End Sub
#End Region


#Region "Variables Values"
    ''' <summary>
    ''' Get the values of the variables from the current Zensara CU into dttableau()
    ''' </summary>
    ''' <returns>Boolean True if the operation succeeds, otherwise false</returns>
    ''' <remarks></remarks>
    Public Overridable Function GetVariablesValues(Optional ByRef dtVariablesValues As DataTable = Nothing) As Boolean

        Dim sResult As String
        Dim strAnswer As String
        Dim VariableNumber As Integer

        Dim VariableArray(1)

        ' Both buffers are emptied so that each reply matches the instrGetVar sent just before it.
        m_CommunicationPort.ClearInputBuffer()
        m_CommunicationPort.ClearOutputBuffer()

        For VariableNumber = 0 To m_Machine.Variables.Count - 1

            m_CommunicationPort.WriteWithESCAPE_CR(Me.instrGetVar(VariableNumber), "", False)

            strAnswer = m_CommunicationPort.ThreadReadUntilCR(10000)

            ' An empty answer sets the NoAnswer status, raises the event and returns False; rows
            ' added for earlier variables stay.
            If strAnswer = "" Then
                m_CUStatus.strCodeMessage = "NoAnswer"
                RaiseEvents()
                Return False
            End If
            sResult = InterpretGetVarAnswer(strAnswer)
            If Not dtVariablesValues Is Nothing Then
                ' The table key is "V" followed by the zero-based variable number.
                VariableArray(0) = "V" & CStr(VariableNumber)
                VariableArray(1) = sResult
                dtVariablesValues.Rows.Add(VariableArray)
            End If

        Next
        Return True

    End Function

    ''' <summary>
    ''' Set the variables' values from dtvariable table
    ''' </summary>
    ''' <param name="dtVariablesValues">datatable of the new variables values</param>
    ''' <remarks>By CU</remarks>
    Public Overridable Sub SetVariablesValues(ByVal dtVariablesValues As DataTable)
        For i As Integer = 0 To dtVariablesValues.Rows.Count - 1
            Dim instr As String
            instr = Me.instrSetVar(i, dtVariablesValues.Rows(i).Item(0))
            m_CommunicationPort.WriteWithESCAPE_CR(Me.UnicodeToCCUCode(instr), instr, False)
        Next i
    End Sub

    ''' <summary>
    ''' Set the variable iNumber into the CU
    ''' </summary>
    ''' <param name="iNumber">Variable number</param>
    ''' <param name="strValue">Variable new value</param>
    ''' <remarks></remarks>
    Public Overridable Sub SetVariableValue(ByVal iNumber As Integer, ByVal strValue As String)
        Dim instr As String
        instr = Me.instrSetVar(iNumber, strValue)
        ' The converted text is what is sent; the unconverted instruction is passed alongside it
        ' as the second argument.
        m_CommunicationPort.WriteWithESCAPE_CR(Me.UnicodeToCCUCode(instr), instr, False)
    End Sub
#End Region

#Region "Shifts Codes Values"
    ''' <summary>
    ''' Get the shifts codes values from the current Zensara CU
    ''' </summary>
    ''' <param name="dtShiftsCodesValues">Datatable containing the values of the shifts days and hours</param>
    ''' <remarks></remarks>
    Public Overridable Sub GetShiftsCodesValues(Optional ByRef dtShiftsCodesValues As DataTable = Nothing, Optional ByVal iDayNumber As Integer = -1)
        Dim iCount As Integer
        Dim iDay As Integer
        Dim shiftArray(2)
        'Purge
        m_CommunicationPort.ClearInputBuffer()


        Try
            Dim strAnswer As String
            ' Machines with a negative Id or a version below 5.03 use the single-instruction
            ' format. In this branch dtShiftsCodesValues must be supplied, and m_Machine.Shifts is
            ' not updated.
            If m_Machine.Id < 0 Or (m_Machine.Id >= 0 And m_Machine.iVersion < 5.03) Then

                m_CommunicationPort.WriteWithESCAPE_CR(Me.instrGetShift, "", False)
                strAnswer = m_CommunicationPort.ThreadReadUntilCR(1000)
                While strAnswer <> ""
                    ' Fixed positions drop the separators; "06:00 14:00 A" gives "0600", "1400"
                    ' and "A".
                    shiftArray(0) = strAnswer.Substring(0, 2) + strAnswer.Substring(3, 2)
                    shiftArray(1) = strAnswer.Substring(6, 2) + strAnswer.Substring(9, 2)
                    shiftArray(2) = strAnswer.Substring(12)
                    dtShiftsCodesValues.Rows.Add(shiftArray)
                    strAnswer = m_CommunicationPort.ThreadReadUntilCR(1000)
                End While
            Else


                Dim iMinDay As Integer
                Dim iMaxDay As Integer


                ' -1 reads every day, 0 to NumberOfDays-1; any other value reads only that
                ' zero-based day.
                If iDayNumber = -1 Then
                    iMinDay = 0
                    iMaxDay = m_Machine.Shifts.NumberOfDays - 1
                Else
                    iMinDay = iDayNumber
                    iMaxDay = iDayNumber
                End If

                For iDay = iMinDay To iMaxDay
                    ' The controller numbers days from 1, hence iDay + 1.
                    m_CommunicationPort.WriteWithESCAPE_CR(Me.instrGetShift + " " + CStr(iDay + 1), "", False)

                    ' The first answer line is the number of shifts for that day. A non-numeric
                    ' line makes CInt throw, which the Catch below reports.
                    For iCount = 0 To CInt(m_CommunicationPort.ThreadReadUntilCR(10000)) - 1
                        strAnswer = m_CommunicationPort.ThreadReadUntilCR(10000)
                        ' For example, "1 0600 1400 A" gives "0600" from index 2, "1400" from
                        ' index 7, and "A" from index 12.
                        shiftArray(0) = strAnswer.Substring(2, 4)
                        shiftArray(1) = strAnswer.Substring(7, 4)
                        shiftArray(2) = strAnswer.Substring(12)
                        Me.m_Machine.Shifts.BeginHour(iDay, iCount) = shiftArray(0)
                        Me.m_Machine.Shifts.EndHour(iDay, iCount) = shiftArray(1)
                        Me.m_Machine.Shifts.Code(iDay, iCount) = shiftArray(2)
                        If Not (dtShiftsCodesValues Is Nothing) Then
                            dtShiftsCodesValues.Rows.Add(shiftArray)
                        End If
                    Next
                Next
            End If
        Catch ex As Exception
            MsgBox("Error while getting the shifts codes:" + ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Set the shift values in the current Zensara CU
    ''' </summary>
    ''' <param name="dtShiftCodesValues">Values to set</param>
    ''' <remarks></remarks>
    Public Overridable Sub SetShiftsCodesValues(ByVal dtShiftCodesValues As DataTable)
        Dim i As Integer
        Dim iDayNumber As Integer
        Dim strBeginHour As String
        Dim strEndHour As String
        Dim iOldDayNumber As Integer = -1

        'RAZ
        For i = 1 To 7
            m_CommunicationPort.WriteWithESCAPE_CR(Me.instrSetShift + " " + CStr(i) + " 0000 0000 0", "", False)
        Next
        For i = 0 To dtShiftCodesValues.Rows.Count - 1
            ' Column 0 holds the 1-based day. The slot index restarts at 0 whenever the day
            ' changes, so rows of one day must be adjacent; otherwise a later group overwrites
            ' slots from 0.
            If dtShiftCodesValues.Rows(i).Item(0) <> iOldDayNumber Then
                iDayNumber = 0
                iOldDayNumber = dtShiftCodesValues.Rows(i).Item(0)

            End If
            ' The first two and last two characters are joined, so "06:00" and "0600" both become
            ' "0600".
            strBeginHour = Left(dtShiftCodesValues.Rows(i).Item(1), 2) + Right(dtShiftCodesValues.Rows(i).Item(1), 2)
            strEndHour = Left(dtShiftCodesValues.Rows(i).Item(2), 2) + Right(dtShiftCodesValues.Rows(i).Item(2), 2)

            m_CommunicationPort.WriteWithESCAPE_CR(Me.instrSetShift + " " + CStr(iOldDayNumber) + " " + strBeginHour + " " + strEndHour + " " + Me.UnicodeToCCUCode(dtShiftCodesValues.Rows(i).Item(3)), "", False)

            ' The controller day is 1-based, and the stored arrays are 0-based.
            m_Machine.Shifts.BeginHour(iOldDayNumber - 1, iDayNumber) = strBeginHour
            m_Machine.Shifts.EndHour(iOldDayNumber - 1, iDayNumber) = strEndHour
            m_Machine.Shifts.Code(iOldDayNumber - 1, iDayNumber) = dtShiftCodesValues.Rows(i).Item(3)

            iDayNumber = iDayNumber + 1
        Next
    End Sub


    ''' <summary>
    ''' Get the hour to change the current day number (0 to 2359)
    ''' </summary>
    ''' <returns>Returns a string representing the hour to change the day number</returns>
    ''' <remarks></remarks>
    Public Overridable Function GetUCHourToChangeDayNumber() As String
        Dim answer As String
        m_CommunicationPort.ClearInputBuffer()
        m_CommunicationPort.WriteWithESCAPE_CR(Me.instrGetUCHourToChangeDayNumber, "", False)
        answer = m_CommunicationPort.ThreadReadUntilCR(1000)

        ' At least six characters are expected in hhmmss order; "063000" becomes "06:30:00", and a
        ' shorter answer makes Substring throw.
        Return answer.Substring(0, 2) + ":" + answer.Substring(2, 2) + ":" + answer.Substring(4, 2)

    End Function

    ''' <summary>
    ''' Set the hour to change the current day number.
    ''' </summary>
    ''' <param name="strTime">Time in a format "hhmmss"</param>
    ''' <remarks></remarks>
    Public Overridable Sub SetUCHourToChangeDayNumber(ByVal strTime As String)
        ' strTime is passed unchanged and must already be in "hhmmss" form.
        m_CommunicationPort.WriteWithESCAPE_CR(Me.instrSetUCHourToChangeDayNumber(strTime), "", False)
    End Sub

    Public Overridable Sub GetHoursCodesValues(Optional ByRef dtHoursCodesValues As DataTable = Nothing)

    End Sub
    Public Overridable Sub SetHoursCodesValues(ByVal dtHoursCodesValues As DataTable, ByVal HexaFile As String)

    End Sub
#End Region

#Region "DayInWeekCodesValues"
    ''' <summary>
    ''' Get the codes of the days in each week from the current Zensara CU
    ''' </summary>
    ''' <remarks></remarks>
    Public Overridable Sub GetDaysinWeeksCodesValues(Optional ByRef dtDaysCodesValues As DataTable = Nothing)
        Dim i As Integer
        Dim DayInWeekArray(1)


        'purge
        m_CommunicationPort.ClearInputBuffer()

        ' One instruction returns seven lines, one per weekday, read in order below.
        m_CommunicationPort.WriteWithESCAPE_CR(Me.instrGetDaysCodes, "", False) 'send a Tango instruction


        For i = 0 To 6

            ' Day numbers in the table run from 1 to 7.
            DayInWeekArray(0) = i + 1
            DayInWeekArray(1) = m_CommunicationPort.ThreadReadUntilCR(1000)

            m_Machine.DaysInWeekCodes.Code(i) = DayInWeekArray(1)

            If Not (dtDaysCodesValues Is Nothing) Then
                dtDaysCodesValues.Rows.Add(DayInWeekArray)

            End If
        Next i

    End Sub

    ''' <summary>
    ''' Set the codes of days in week in the current Zensara CU
    ''' </summary>
    ''' <param name="dtDaysCodesValues">Days values to set</param>
    ''' <remarks></remarks>
    Public Overridable Sub SetDaysInWeeksCodesValues(ByVal dtDaysCodesValues As DataTable, ByVal HexaFile As String)
        Dim strParamsList As String
        Dim iDayNumber As Integer

        strParamsList = ""
        ' The first code is added without a separator and the rest follow ChrW(12), giving code1,
        ' ChrW(12), code2 … code7. The table needs at least seven rows.
        strParamsList = dtDaysCodesValues.Rows(0).Item(0)
        m_Machine.DaysInWeekCodes.Code(0) = dtDaysCodesValues.Rows(0).Item(0)

        For iDayNumber = 1 To 6

            strParamsList = strParamsList & ChrW(12) & dtDaysCodesValues.Rows(iDayNumber).Item(0)
            m_Machine.DaysInWeekCodes.Code(iDayNumber) = dtDaysCodesValues.Rows(iDayNumber).Item(0)
        Next


        m_CommunicationPort.WriteWithESCAPE_CR(Me.UnicodeToCCUCode(Me.instrSetDaysCodes(strParamsList)), Me.instrSetDaysCodes(strParamsList), False)

    End Sub
#End Region

#Region "DayInMonthCodesValues"
    ''' <summary>
    ''' Get the codes of days in each month from the current Zensara CU
    ''' </summary>
    ''' <remarks></remarks>
    Public Overridable Sub GetDaysinMonthCodesValues(Optional ByRef dtDaysInMonthCodesValues As DataTable = Nothing)
        Dim i As Integer
        Dim DayArray(1)

        'purge
        m_CommunicationPort.ClearInputBuffer()
        m_CommunicationPort.WriteWithESCAPE_CR(Me.instrGetDaysInMonthCodes, "", False) 'send a Tango instruction

        ' Always 31 entries, whatever the length of the current month.
        For i = 0 To 30

            DayArray(0) = i + 1
            DayArray(1) = m_CommunicationPort.ThreadReadUntilCR(1000)


            m_Machine.DaysInMonthCodes.Code(i) = DayArray(1)
            If Not (dtDaysInMonthCodesValues Is Nothing) Then
                dtDaysInMonthCodesValues.Rows.Add(DayArray)
            End If
        Next i

    End Sub


    ''' <summary>
    ''' Set the codes of days in month in the current Zensara CU
    ''' </summary>
    ''' <param name="dtDaysInMonthCodesValues">Days in month values to set</param>
    ''' <remarks></remarks>
    Public Overridable Sub SetDaysInMonthCodesValues(ByVal dtDaysInMonthCodesValues As DataTable)
        Dim i As Integer
        Dim strParamsList As String

        strParamsList = ""

        For i = 0 To 30

            ' Here ChrW(12) is placed before every code, including the first, so the list starts
            ' with the separator. The table needs at least 31 rows.
            strParamsList = strParamsList & ChrW(12) & dtDaysInMonthCodesValues.Rows(i).Item(0)
            m_Machine.DaysInMonthCodes.Code(i) = dtDaysInMonthCodesValues.Rows(i).Item(0)
        Next

        m_CommunicationPort.WriteWithESCAPE_CR(Me.UnicodeToCCUCode(Me.instrSetDaysInMonthCodes(strParamsList)), Me.instrSetDaysInMonthCodes(strParamsList), False)

        Dim strAnswer As String
        ' The values are already stored in m_Machine before the answer is checked, so an answer
        ' other than "OK" shows a message but does not undo them.
        strAnswer = m_CommunicationPort.ThreadReadUntilCR(10000)
        If strAnswer <> "OK" Then
            MsgBox("Error")
        End If
    End Sub
#End Region

#Region "MonthsCodesValues"
    ''' <summary>
    ''' Get the months codes values from the current Zensara CU
    ''' </summary>
    ''' <remarks></remarks>
    Public Overridable Sub GetMonthsCodesValues(Optional ByRef dtMonthsCodesValues As DataTable = Nothing)

        Dim i As Integer
        Dim MonthCodeArray(1)

        'purge
        m_CommunicationPort.ClearInputBuffer()
        m_CommunicationPort.WriteWithESCAPE_CR(Me.instrGetMonthsCodes, "", False) 'send a Tango instruction

        For i = 0 To 11

            MonthCodeArray(0) = i + 1
            MonthCodeArray(1) = m_CommunicationPort.ThreadReadUntilCR(1000)

            m_Machine.MonthsCodes.Code(i) = MonthCodeArray(1)

            If Not (dtMonthsCodesValues Is Nothing) Then
                dtMonthsCodesValues.Rows.Add(MonthCodeArray)

            End If

        Next i
    End Sub

    ''' <summary>
    ''' Set the months codes values in the current Zensara CU
    ''' </summary>
    ''' <param name="dtMonthsCodesValues">Months codes values to set</param>
    ''' <remarks></remarks>
    Public Overridable Sub SetMonthsCodesValues(ByVal dtMonthsCodesValues As DataTable)
        Dim iMonthAssigned As Integer
        Dim strParamsList As String

        ' The first code has no leading separator; the table needs at least 12 rows.
        strParamsList = CStr(dtMonthsCodesValues.Rows(0).Item(0))
        m_Machine.MonthsCodes.Code(0) = dtMonthsCodesValues.Rows(0).Item(0)

        For iMonthAssigned = 1 To 11

            strParamsList = strParamsList & ChrW(12) & dtMonthsCodesValues.Rows(iMonthAssigned).Item(0)
            m_Machine.MonthsCodes.Code(iMonthAssigned) = dtMonthsCodesValues.Rows(iMonthAssigned).Item(0)
        Next

        m_CommunicationPort.WriteWithESCAPE_CR(Me.UnicodeToCCUCode(Me.instrSetMonthsCodes(strParamsList)), Me.instrSetMonthsCodes(strParamsList), False)

    End Sub
#End Region

#Region "YearsCodesValues"
    ''' <summary>
    ''' Get the years codes values from the current Zensara CU
    ''' </summary>
    ''' <remarks>This function shall be called after SetYearsCodesValues</remarks>
    Public Overridable Sub GetYearsCodesValues(Optional ByRef dtYearsCodesValues As DataTable = Nothing)

        Dim i As Integer
        Dim YearsCodesArray(1)

        'purge
        m_CommunicationPort.ClearInputBuffer()
        m_CommunicationPort.WriteWithESCAPE_CR(Me.instrGetYearsCodes, "", False) 'send a Tango instruction

        ' The first answer line is the base year, and a non-numeric line makes Convert.ToInt32
        ' throw, uncaught here.
        m_Machine.YearsCodes.BaseYear = Convert.ToInt32(m_CommunicationPort.ThreadReadUntilCR(1000))

        Dim iBaseYear As Integer = m_Machine.YearsCodes.BaseYear

        For i = 0 To m_Machine.YearsCodes.Count - 1

            ' Row i is labelled with the base year plus i, so a base of B with five codes gives B
            ' to B+4.
            YearsCodesArray(0) = iBaseYear
            YearsCodesArray(1) = m_CommunicationPort.ThreadReadUntilCR(1000)

            m_Machine.YearsCodes.Code(i) = YearsCodesArray(1)

            If Not (dtYearsCodesValues Is Nothing) Then
                dtYearsCodesValues.Rows.Add(YearsCodesArray)
            End If
            iBaseYear = iBaseYear + 1

        Next i

    End Sub

    ''' <summary>
    ''' Set the new years codes values in the current Zensara CU
    ''' </summary>
    ''' <param name="strBaseYear">Base year, starting year which codes will be modified</param>
    ''' <param name="dtYearsCodesValues">Years values to set</param>
    ''' <remarks></remarks>
    Public Overridable Sub SetYearsCodesValues(ByVal strBaseYear As String, ByVal dtYearsCodesValues As DataTable)

        Dim iYear As Integer
        Dim strParamsList As String

        ' The base year leads the list, and each code follows a ChrW(12).
        strParamsList = strBaseYear
        m_Machine.YearsCodes.BaseYear = Convert.ToInt32(strBaseYear)
        ' Exactly five codes are always sent, while GetYearsCodesValues reads YearsCodes.Count of
        ' them; the table needs at least five rows.
        For iYear = 0 To 4

            strParamsList = strParamsList & ChrW(12) & dtYearsCodesValues.Rows(iYear).Item(0)
            m_Machine.YearsCodes.Code(iYear) = dtYearsCodesValues.Rows(iYear).Item(0)
        Next

        m_CommunicationPort.WriteWithESCAPE_CR(Me.UnicodeToCCUCode(Me.instrSetYearsCodes(strParamsList)), Me.instrSetYearsCodes(strParamsList), False)

    End Sub
#End Region

#Region "DateTime Values"
    ''' <summary>
    ''' Set the new date value in the current Zensara CU
    ''' </summary>
    ''' <param name="iDay">Day value</param>
    ''' <param name="iMonth">Month value</param>
    ''' <param name="iYear">Year value</param>
    ''' <remarks></remarks>
    Public Overridable Sub SetDateValue(ByVal iDay As String, ByVal iMonth As String, ByVal iYear As String)
    End Sub

    ''' <summary>
    ''' Set the new heure value in the current Zensara CU
    ''' </summary>
    ''' <param name="iHours">Hours value</param>
    ''' <param name="iMinutes">Minutes value</param>
    ''' <param name="iSeconds">Seconds value</param>
    ''' <remarks></remarks>
    Public Overridable Sub SetHourValue(ByVal iHours As String, ByVal iMinutes As String, ByVal iSeconds As String)
    End Sub
#End Region

End Class
