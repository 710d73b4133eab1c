' Builds the text of a marking layout by turning each field descriptor in a collection into one
' string. Each descriptor is a line-feed separated string: the first part names the field kind and
' the second holds its parameter, such as a width, a variable number or a column number. Values
' come from several places. Machine variables and counters are read over the communication port,
' file variables and file counters come from tables passed by reference, and shift, year, month,
' day and hour codes come from tables filled by helper methods. Others come from the current date
' and time, an external database table, or the production-mode data in the application parameters.
' While the machine is disconnected, most machine-dependent fields yield a short placeholder code
' instead of a value. The pieces are returned in collection order and also appended to strText.
Imports System.Globalization
Imports System.IO
Imports CommonStructure
Imports Customization.Globalizer
Imports Database
Imports TorroZa

Partial Public Class ControlUnitConfigurator
    Inherits Uc

    ''' <summary>
    ''' The collection is 1-based and the result array is 0-based, so item idx+1 fills slot idx.
    ''' strText is appended to, not replaced, so a caller wanting only this layout's text must pass
    ''' it empty. Any field kind not handled below leaves its slot as an empty string.
    ''' </summary>
    Public Overrides Function TextEvaluation(ByVal DataCollection As Microsoft.VisualBasic.Collection, Optional ByVal bTranslate As Boolean = True, Optional ByRef strText As String = "", Optional ByRef dtFileVariables As DataTable = Nothing, Optional ByRef dtFileCounters As DataTable = Nothing) As String()

        Dim strData() As String
        ' An empty collection gives an upper bound of -1, which yields a zero-length array; the
        ' loop then does nothing and strText is left unchanged.
        Dim aResult(DataCollection.Count - 1) As String

        ' The instant is captured once, so Space, DD, MM, YYYY, hh, mm, ss, WW, CCC and the Q
        ' shift lookup all agree with each other within one call. The YS, MS, DS, JS and HS cases
        ' read Now again.
        Dim gc As Calendar = New GregorianCalendar()
        Dim d As Date = Now
        Dim dayvalue As DayOfWeek = gc.GetDayOfWeek(d)
        Dim h As Integer = d.Hour
        Dim min As Integer = d.Minute

        For idx As Integer = 0 To DataCollection.Count - 1
            aResult(idx) = ""

            ' For example "Space" & vbLf & "5" splits into {"Space", "5"}. Every case that reads
            ' strData(1) needs the second part to be present, or the index is out of range.
            strData = CStr(DataCollection(idx + 1)).Split(vbLf)

            Select Case strData(0)

                Case "Space"

                    ' The parameter becomes the width of a composite format item. For example "5"
                    ' gives "{0,5}", which pads the empty string to five spaces. A non-numeric
                    ' width makes String.Format throw.
                    aResult(idx) = String.Format("{0," & strData(1) & "}", "")

                Case "FreeText"

                    ' Without translation the raw text is returned unchanged. With translation it
                    ' is first converted by UnicodeToCCUCode, and for two particular spec names it
                    ' may then be overridden by a record value.
                    If bTranslate Then

                        'Macro Variable Evaluation
                        aResult(idx) = UnicodeToCCUCode(strData(1))

                        If (m_ApplicationParameters.SpecName = "ZODIAC" OrElse m_ApplicationParameters.SpecName = "ZODIAC ESPAGNE YT479710") AndAlso (Not m_ZodiacConf Is Nothing) AndAlso strData(1).StartsWith("@DB") Then

                            ' The digits after the "@DB" prefix select a record column. For
                            ' example "@DB3" gives i = 3 and reads RecordInformations(0, 2). An
                            ' out-of-range number keeps the converted text, and a non-numeric
                            ' suffix makes CInt throw.
                            Dim i As Integer = CInt(strData(1).Substring(3))

                            If i >= 1 AndAlso i <= m_ZodiacConf.RecordInformations.GetLength(1) Then
                                aResult(idx) = m_ZodiacConf.RecordInformations(0, i - 1)
                            End If
                        End If

                    Else
                        aResult(idx) = strData(1)
                    End If

                Case "UCVariable"

                    ' Disconnected, the field shows its variable number with a V prefix, for
                    ' example "V4".
                    If Not m_Machine.Connected Then
                        aResult(idx) = "V" & strData(1)

                    Else
                        Dim aRange(1) As String

                        If strData(1) <> "" Then

                            'Macro variable evaluation
                            If strData(1).IndexOf("{") = -1 Then
                                ' The variable is requested with the instrGetVar command, and the
                                ' reply is read up to the carriage return with a 10000 timeout
                                ' value.
                                m_CommunicationPort.WriteWithESCAPE_CR(instrGetVar(CInt(strData(1))), "", False)

                                aResult(idx) = m_CommunicationPort.ThreadReadUntilCR(10000)

                                'Old firmware => No sensor answer string but only <ESC> + V + <CR>
                                If m_Machine.Connected AndAlso m_Machine.iVersion >= 2.4F Then
                                    ' For version 2.4 and later, only the text after the first "="
                                    ' is kept; for example a reply "X=ABC" becomes "ABC". Older
                                    ' firmware replies are kept whole.
                                    If aResult(idx).IndexOf("=") > -1 Then aResult(idx) = aResult(idx).Substring(aResult(idx).IndexOf("=") + 1)
                                End If
                            Else
                                ' The parameter has the form number{start;end}. For example
                                ' "3{0;3}" gives strVar2 "0;3}", aRange {"0", "3"}, and variable
                                ' number "3".
                                Dim strVar2 As String = strData(1).Substring(strData(1).IndexOf("{") + 1)  '{0;3}

                                aRange(0) = strVar2.Substring(0, strVar2.IndexOf(";"))            'Debut
                                strVar2 = strVar2.Substring(strVar2.IndexOf(";") + 1)
                                aRange(1) = strVar2.Substring(0, strVar2.IndexOf("}"))            'Fin

                                ' Only the first character is kept as the variable number, so a
                                ' ranged reference such as "12{0;3}" is treated as variable 1.
                                strData(1) = strData(1).Substring(0, 1)

                                ' No preloaded value is passed, which leaves GetVariableSubstring
                                ' to obtain the value from the variable number in strData.
                                aResult(idx) = GetVariableSubstring(aRange, strData, Nothing)
                            End If
                        Else
                            aResult(idx) = ""
                        End If
                    End If

                Case "FileVariable"

                    Dim aRange(1) As String

                    ' A missing or empty file-variable table yields an empty string for both the
                    ' plain and the ranged form.
                    If (Not dtFileVariables Is Nothing) AndAlso dtFileVariables.Rows.Count > 0 Then

                        'Macro variable evaluation
                        If strData(1).IndexOf("{") = -1 Then
                            ' The parameter is used directly as the row index, and the value is
                            ' taken from column 1. A number beyond the last row throws.
                            aResult(idx) = dtFileVariables.Rows(CInt(strData(1)))(1)  'index position + 1
                        Else
                            Dim strVar2 As String = strData(1).Substring(strData(1).IndexOf("{") + 1)  '{0;3}

                            aRange(0) = strVar2.Substring(0, strVar2.IndexOf(";"))            'Debut
                            strVar2 = strVar2.Substring(strVar2.IndexOf(";") + 1)
                            aRange(1) = strVar2.Substring(0, strVar2.IndexOf("}"))            'Fin

                            ' As with machine variables, only the first character of a ranged
                            ' reference is kept as the row number. The value from column 1 of that
                            ' row is then passed along with the range.
                            strData(1) = strData(1).Substring(0, 1)

                            aResult(idx) = GetVariableSubstring(aRange, strData, dtFileVariables.Rows(CInt(strData(1))).Item(1))
                        End If
                    Else
                        aResult(idx) = ""
                    End If

                Case "Counter"

                    ' Disconnected, the field shows its counter number with a K prefix, for
                    ' example "K2".
                    If Not m_Machine.Connected Then
                        aResult(idx) = "K" & strData(1)
                    Else
                        ' Sixteen unnamed columns are created for GetCountersValues to fill. The
                        ' code below reads columns 1, 3, 5, 6 and COUNTER_MAXDIGITS_COLUMN of the
                        ' counter's row.
                        Dim dtCounter As New DataTable
                        For i As Integer = 0 To 15
                            dtCounter.Columns.Add()
                        Next

                        InitTabCarac()
                        GetCountersValues(dtCounter, Nothing)
                        Dim counterValue As Integer
                        ' The parameter string is used directly as the row index and as the index
                        ' into iCountersEOBIncrement. Each evaluation where column 6 is "0" bumps
                        ' that counter's tally. Because the tally lives outside this method, it
                        ' carries over between calls.
                        If dtCounter.Rows(strData(1)).Item(6) = "0" Then iCountersEOBIncrement(strData(1)) += 1
                        ' Once the tally passes 1, the step in column 5 is added to the base in
                        ' column 3. For example, with base 100 and step 1, the first evaluation
                        ' gives 100 and later ones give 101. The step is added once, not once per
                        ' evaluation.
                        If iCountersEOBIncrement(strData(1)) > 1 Then
                            counterValue = CInt(dtCounter.Rows(strData(1)).Item(3)) + CInt(dtCounter.Rows(strData(1)).Item(5))
                        Else
                            counterValue = CInt(dtCounter.Rows(strData(1)).Item(3))
                        End If

                        'Test for hexadecimal, numeric or alphabetic or alphanumeric
                        Dim counterMaxDigits As Integer = CInt(dtCounter.Rows(strData(1)).Item(COUNTER_MAXDIGITS_COLUMN))
                        ' Column 1 selects the representation: 0 numeric, 1 alphabetic, 2
                        ' alphanumeric, 3 hexadecimal. Any other value leaves the slot empty. The
                        ' maximum digit count is passed to each converter.
                        Select Case dtCounter.Rows(strData(1)).Item(1)
                            Case 0
                                aResult(idx) = ConvertFromIntegerToNumeric(counterValue, counterMaxDigits)

                            Case 1
                                aResult(idx) = ConvertFromIntegerToAlphabetic(counterValue, counterMaxDigits, False)

                            Case 2
                                aResult(idx) = ConvertFromIntegerToAlphanumeric(counterValue, counterMaxDigits, False)

                            Case 3
                                aResult(idx) = ConvertFromIntegerToHexadecimal(counterValue, counterMaxDigits, False)
                        End Select
                        'End hexadecimal, numeric or alphabetic or alphanumeric
                    End If

                Case "FileCounter"
                    ' The counter number must be a valid row index of the table; for example,
                    ' three rows accept 0 to 2. Otherwise the slot stays empty. The tally array is
                    ' indexed by the same number as machine counters, so counter n and file
                    ' counter n share one tally.
                    If (Not dtFileCounters Is Nothing) AndAlso CDbl(strData(1)) <= dtFileCounters.Rows.Count - 1 Then
                        Dim fileCounterValue As Integer

                        InitTabCarac()
                        ' The rule is the same as for machine counters: a "0" in column 6 bumps
                        ' the tally, and a tally above 1 adds column 5 to column 3.
                        If dtFileCounters.Rows(strData(1)).Item(6) = "0" Then iCountersEOBIncrement(strData(1)) += 1
                        If iCountersEOBIncrement(strData(1)) > 1 Then
                            fileCounterValue = CInt(dtFileCounters.Rows(strData(1)).Item(3)) + CInt(dtFileCounters.Rows(strData(1)).Item(5))
                        Else
                            fileCounterValue = CInt(dtFileCounters.Rows(strData(1)).Item(3))
                        End If

                        'Test for hexadecimal, numeric or alphabetic or alphanumeric
                        Dim fileCounterMaxDigits = CInt(dtFileCounters.Rows(strData(1)).Item(15))
                        ' The maximum digit count comes from column 15 here. Column 1 chooses the
                        ' same four representations as for machine counters.
                        Select Case dtFileCounters.Rows(strData(1)).Item(1)
                            Case 0
                                aResult(idx) = ConvertFromIntegerToNumeric(fileCounterValue, fileCounterMaxDigits)

                            Case 1
                                aResult(idx) = ConvertFromIntegerToAlphabetic(fileCounterValue, fileCounterMaxDigits, False)

                            Case 2
                                aResult(idx) = ConvertFromIntegerToAlphanumeric(fileCounterValue, fileCounterMaxDigits, False)

                            Case 3
                                aResult(idx) = ConvertFromIntegerToHexadecimal(fileCounterValue, fileCounterMaxDigits, False)
                        End Select
                        'End hexadecimal, numeric or alphabetic or alphanumeric

                    End If

                Case "Q"
                    ' Disconnected, the shift-code field shows "Q".
                    If Not m_Machine.Connected Then
                        aResult(idx) = "Q"
                    Else

                        Dim bShiftcodeIsFound As Boolean = False
                        Dim index As Integer
                        ' The day maps to 0 for Sunday through 6 for Saturday, which matches
                        ' DayOfWeek's own numbering. This index is given to GetShiftsCodesValues
                        ' and also picks the block of rows scanned below.
                        Select Case dayvalue

                            Case DayOfWeek.Monday
                                index = 1
                            Case DayOfWeek.Tuesday
                                index = 2
                            Case DayOfWeek.Wednesday
                                index = 3
                            Case DayOfWeek.Thursday
                                index = 4
                            Case DayOfWeek.Friday
                                index = 5
                            Case DayOfWeek.Saturday
                                index = 6
                            Case DayOfWeek.Sunday
                                index = 0

                        End Select

                        'Fill shift codes datatable
                        Dim dtShiftCodes As New DataTable
                        ' Six columns are needed. Columns 1 and 2 give the start hour and minute,
                        ' 3 and 4 give the end hour and minute, and 5 holds the shift code.
                        dtShiftCodes.Columns.Add()
                        dtShiftCodes.Columns.Add()
                        dtShiftCodes.Columns.Add()
                        dtShiftCodes.Columns.Add()
                        dtShiftCodes.Columns.Add()
                        dtShiftCodes.Columns.Add()

                        GetShiftsCodesValues(dtShiftCodes, index)

                        ' Each day owns a block of 5 rows. The loop bound is inclusive, so Tuesday
                        ' (index 2) scans rows 10 through 14.
                        Dim startShift As Integer = index * 5 ''5 lines for each days
                        Dim endShift As Integer = index * 5 + 4

                        Dim n As Integer
                        For n = startShift To endShift
                            ' Start and end are built on today's date from columns 1-2 and 3-4. A
                            ' shift matches when start <= now < end. A shift whose end is earlier
                            ' in the day than its start never matches.
                            Dim dShiftStart As Date = d.Date.Add(TimeSpan.Parse(dtShiftCodes.Rows(n).Item(1) & ":" & dtShiftCodes.Rows(n).Item(2)))
                            Dim dShiftEnd As Date = d.Date.Add(TimeSpan.Parse(dtShiftCodes.Rows(n).Item(3) & ":" & dtShiftCodes.Rows(n).Item(4)))

                            If Date.Compare(dShiftStart, d) <= 0 AndAlso Date.Compare(dShiftEnd, d) > 0 Then
                                bShiftcodeIsFound = True
                                Exit For
                            End If
                        Next

                        If bShiftcodeIsFound Then
                            ' After Exit For, n still points at the matching row. If the loop
                            ' finishes without a match, the slot stays empty.
                            aResult(idx) = dtShiftCodes.Rows(n).Item(5)
                        Else
                            aResult(idx) = ""
                        End If

                    End If

                Case "YS"
                    ' Disconnected, the year-code field shows "YS".
                    If Not m_Machine.Connected Then
                        aResult(idx) = "YS"
                    Else
                        ' The empty Catch means any failure, such as a missing column or row,
                        ' leaves the slot empty without interrupting the other fields.
                        Try
                            'Fill years codes datatable
                            Dim dtYearsCodes As New DataTable
                            dtYearsCodes.Columns.Add()
                            dtYearsCodes.Columns.Add()

                            GetYearsCodesValues(dtYearsCodes)

                            Dim bValueIsFound As Boolean = False
                            Dim index As Integer

                            For index = 0 To dtYearsCodes.Rows.Count - 1
                                ' The first row whose column 0 equals the current four-digit year
                                ' supplies the code in column 1. If no row matches, the slot is
                                ' empty.
                                If dtYearsCodes.Rows(index).Item(0) = Now.Year.ToString Then
                                    bValueIsFound = True
                                    Exit For
                                End If
                            Next

                            If bValueIsFound Then
                                aResult(idx) = dtYearsCodes.Rows(index).Item(1)
                            Else
                                aResult(idx) = ""
                            End If
                        Catch

                        End Try

                    End If

                Case "MS"
                    ' Disconnected, the month-code field shows "MS".
                    If Not m_Machine.Connected Then
                        aResult(idx) = "MS"
                    Else
                        Try
                            'Fill months codes datatable
                            Dim dtMonthsCodes As New DataTable
                            dtMonthsCodes.Columns.Add()
                            dtMonthsCodes.Columns.Add()

                            GetMonthsCodesValues(dtMonthsCodes)

                            ' Rows are in month order starting at January, so the table must hold
                            ' a row for the current month. If it does not, the exception is
                            ' swallowed and the slot stays empty.
                            aResult(idx) = dtMonthsCodes.Rows(Now.Month - 1).Item(1)
                        Catch

                        End Try
                    End If

                Case "DS"
                    ' Disconnected, the weekday-code field shows "DS".
                    If Not m_Machine.Connected Then
                        aResult(idx) = "DS"
                    Else
                        Try
                            'Fill Day in week codes datatable
                            Dim dtDaysinWeeksCodes As New DataTable
                            dtDaysinWeeksCodes.Columns.Add()
                            dtDaysinWeeksCodes.Columns.Add()

                            'get the current index
                            Dim index As Integer
                            ' This reads Now again rather than the instant captured at the start.
                            ' Row 0 is Sunday, as in the shift lookup.
                            Select Case Now.DayOfWeek
                                Case DayOfWeek.Monday
                                    index = 1
                                Case DayOfWeek.Tuesday
                                    index = 2
                                Case DayOfWeek.Wednesday
                                    index = 3
                                Case DayOfWeek.Thursday
                                    index = 4
                                Case DayOfWeek.Friday
                                    index = 5
                                Case DayOfWeek.Saturday
                                    index = 6
                                Case DayOfWeek.Sunday
                                    index = 0
                            End Select

                            GetDaysinWeeksCodesValues(dtDaysinWeeksCodes)

                            ' If the table has fewer than seven rows, a missing row throws, the
                            ' empty Catch swallows it, and the slot stays empty.
                            aResult(idx) = dtDaysinWeeksCodes.Rows(index).Item(1)
                        Catch

                        End Try
                    End If

                Case "JS"
                    ' Disconnected, the day-of-month code field shows "JS". Once connected, the
                    ' code is read from row Now.Day - 1, so row 0 is the 1st.
                    If Not m_Machine.Connected Then
                        aResult(idx) = "JS"
                    Else
                        Try
                            'Fill Day in month codes datatable
                            Dim dtDaysinMonthCodes As New DataTable
                            dtDaysinMonthCodes.Columns.Add()
                            dtDaysinMonthCodes.Columns.Add()

                            GetDaysinMonthCodesValues(dtDaysinMonthCodes)

                            aResult(idx) = dtDaysinMonthCodes.Rows(Now.Day - 1).Item(1)
                        Catch

                        End Try
                    End If

                Case "HS"
                    ' Disconnected, the hour-code field shows "HS". Once connected, the code comes
                    ' from the row whose index equals the current hour, 0 to 23.
                    If Not m_Machine.Connected Then
                        aResult(idx) = "HS"
                    Else
                        Try
                            'Fill hours codes datatable
                            Dim dtHoursCodes As New DataTable
                            dtHoursCodes.Columns.Add()
                            dtHoursCodes.Columns.Add()

                            GetHoursCodesValues(dtHoursCodes)

                            aResult(idx) = dtHoursCodes.Rows(Now.Hour).Item(1)
                        Catch

                        End Try
                    End If

                Case "DD"
                    ' The value is right-aligned in two characters and then the space is replaced,
                    ' so 7 gives " 7" and then "07". The same padding is used for month, hour,
                    ' minutes and seconds.
                    aResult(idx) = String.Format("{0,2}", gc.GetDayOfMonth(d)).Replace(" ", "0")

                Case "MM"
                    aResult(idx) = String.Format("{0,2}", gc.GetMonth(d)).Replace(" ", "0")

                Case "YYYY"
                    Dim tmpYear As String = gc.GetYear(d).ToString
                    ' For a four-digit year, "Y" keeps the last digit and "YY" the last two. Any
                    ' other parameter leaves the slot empty.
                    Select Case strData(1)
                        Case "Y"
                            aResult(idx) = tmpYear.Substring(3)
                        Case "YY"
                            aResult(idx) = tmpYear.Substring(2)
                        Case "YYYY"
                            aResult(idx) = tmpYear
                    End Select

                Case "hh"
                    aResult(idx) = String.Format("{0,2}", gc.GetHour(d)).Replace(" ", "0")

                Case "mm"
                    Dim tmpMin As String = gc.GetMinute(d).ToString
                    Select Case strData(1)
                        ' For a two-digit minute, only its last digit is kept, so 45 gives "5" and
                        ' 7 gives "7".
                        Case "m"        'minute without zero
                            If tmpMin.Length = 1 Then
                                aResult(idx) = tmpMin
                            Else
                                aResult(idx) = tmpMin.Substring(1)
                            End If
                        Case "mm"       'minute with zero
                            aResult(idx) = String.Format("{0,2}", tmpMin).Replace(" ", "0")
                    End Select

                Case "ss"
                    aResult(idx) = String.Format("{0,2}", gc.GetSecond(d)).Replace(" ", "0")

                Case "WW"
                    ' Weeks start on Monday, and week 1 is the first week with at least four days
                    ' in the new year. The integer is converted to text without padding.
                    aResult(idx) = gc.GetWeekOfYear(d, CalendarWeekRule.FirstFourDayWeek, DayOfWeek.Monday)

                Case "CCC"
                    ' The day of the year, 1 to 366, is converted without padding.
                    aResult(idx) = gc.GetDayOfYear(d)
                ' This kind has no branch of its own, so it leaves an empty string.
                Case "AsciiCode"
                Case "Database"

                    Dim pos As Integer
                    Try
                        Dim iProfileIndex As Integer

                        ' The current profile is found by name. If none matches, iProfileIndex
                        ' stays 0 and the first profile is used.
                        For pos = 0 To m_ApplicationParameters.DatabaseProfiles.GetUpperBound(0)
                            If m_ApplicationParameters.DatabaseProfiles(pos).Name = m_ApplicationParameters.DatabaseCurrentProfile Then
                                iProfileIndex = pos
                                Exit For
                            End If
                        Next

                        'SAP Marking data table absence correction 
                        If m_ApplicationParameters.SpecName = "SYMERIO Caminhões Brasil" AndAlso m_dtExternalDatabase.TableName = "" Then
                            If Directory.GetFiles(m_ApplicationParameters.RalnoTiaBrazil.DataFilePath, "*.txt").Length > 0 Then
                                m_ApplicationParameters.DatabaseProfiles(iProfileIndex).Table = Path.GetFileName(Directory.GetFiles(m_ApplicationParameters.RalnoTiaBrazil.DataFilePath, "*.txt")(0))

                                Dim swSchIniTableEntry As StreamWriter
                                swSchIniTableEntry = New StreamWriter(m_ApplicationParameters.RalnoTiaBrazil.DataFilePath & "\schema.ini", False)
                                swSchIniTableEntry.WriteLine("[" & m_ApplicationParameters.DatabaseProfiles(iProfileIndex).Table & "]")
                                swSchIniTableEntry.WriteLine("Format=Delimited(;)")
                                swSchIniTableEntry.WriteLine("ColNameHeader=True")
                                swSchIniTableEntry.WriteLine("MaxScanRows=0")
                                swSchIniTableEntry.WriteLine("CharacterSet=")
                                swSchIniTableEntry.Close()

                                LoadDatabaseInformations(m_ApplicationParameters.DatabaseProfiles(iProfileIndex).Name)
                            End If
                        End If
                        'End of SAP Marking data table absence correction

                        If m_ApplicationParameters.DatabaseProfiles(iProfileIndex).SequentialMode Then

                            'Automatic incrementation
                            If m_dtExternalDatabase.Rows.Count > 0 AndAlso m_dtExternalDatabase.Rows.Count > m_ApplicationParameters.DatabaseProfiles(iProfileIndex).CurrentRow Then
                                ' In sequential mode the value comes from the profile's current
                                ' row. The parameter is a 1-based column number, so "1" reads item
                                ' 0. A current row past the end gives an empty string.
                                aResult(idx) = m_dtExternalDatabase.Rows(m_ApplicationParameters.DatabaseProfiles(iProfileIndex).CurrentRow).Item(Convert.ToInt32(strData(1)) - 1).ToString
                            Else
                                aResult(idx) = String.Empty
                            End If
                            'End sequential mode
                        Else
                            ' In key mode the loop asks for a key value, looks up the matching row
                            ' and reads the requested column. It repeats until a value is found or
                            ' the key is left empty.
                            Dim keyValueForm As frmKeyValue

                            Dim bEndOfLoop As Boolean = False
                            Dim dtrFilter() As DataRow

                            Do
                                'We look fot the requiered field
                                If strCurrentDatabaseKeyValue = "" Then

                                    'La boite de dialogue qui saisit la clé est ouverte
                                    keyValueForm = New frmKeyValue(m_ApplicationParameters.DatabaseProfiles(iProfileIndex).ConditionnalFieldName, m_ApplicationParameters.DatabaseProfiles(iProfileIndex).KeysUsed)

                                    ' A key already listed in KeysUsed is flagged as a duplicate.
                                    ' The entered key is kept in strCurrentDatabaseKeyValue, which
                                    ' lives outside this method, so later Database fields reuse it
                                    ' without asking again until it is cleared.
                                    If keyValueForm.ShowDialog = Windows.Forms.DialogResult.OK Then
                                        strCurrentDatabaseKeyValue = keyValueForm.Value
                                        If Not m_ApplicationParameters.DatabaseProfiles(iProfileIndex).KeysUsed Is Nothing Then
                                            bDoubleKey = Not (Array.IndexOf(m_ApplicationParameters.DatabaseProfiles(iProfileIndex).KeysUsed, strCurrentDatabaseKeyValue) = -1)
                                        Else
                                            bDoubleKey = False
                                        End If

                                        ' When duplicate keys are forbidden, the key is cleared
                                        ' after the warning. The next pass then shows the dialog
                                        ' again.
                                        If m_ApplicationParameters.DatabaseProfiles(iProfileIndex).DoubleKeyForbidden AndAlso bDoubleKey Then
                                            MsgBox(Globalizer.GetString("KeyValueAlreadyUsed"), MsgBoxStyle.Exclamation, strCurrentDatabaseKeyValue)
                                            strCurrentDatabaseKeyValue = ""
                                        End If
                                    Else
                                        ' On cancel, the slot shows "###". The key stays empty and
                                        ' bDoubleKey is false, so the block below takes its
                                        ' empty-key branch and ends the loop.
                                        aResult(idx) = "###"
                                        bDoubleKey = False
                                    End If

                                End If

                                'We get the valuerequiered information and incrementation
                                If bDoubleKey = False Or m_ApplicationParameters.DatabaseProfiles(iProfileIndex).DoubleKeyForbidden = False Then
                                    If strCurrentDatabaseKeyValue <> "" Then
                                        ' Single quotes are doubled so the filter expression stays
                                        ' valid. For example, a key O'Neil becomes 'O''Neil'.
                                        dtrFilter = m_dtExternalDatabase.Select(m_ApplicationParameters.DatabaseProfiles(iProfileIndex).ConditionnalFieldName & "='" & strCurrentDatabaseKeyValue.Replace("'", "''") & "'")

                                        ' An unknown key clears the value after the warning, so
                                        ' the loop prompts again.
                                        If dtrFilter.Length = 0 Then
                                            MsgBox(Globalizer.GetString("KeyValueMissing"), MsgBoxStyle.Exclamation, strCurrentDatabaseKeyValue)
                                            strCurrentDatabaseKeyValue = ""
                                        Else
                                            'Marking value
                                            If dtrFilter(0).Item(Convert.ToInt32(strData(1)) - 1) IsNot DBNull.Value Then
                                                aResult(idx) = dtrFilter(0).Item(Convert.ToInt32(strData(1)) - 1).ToString
                                            Else
                                                aResult(idx) = ""
                                            End If
                                            bEndOfLoop = True

                                        End If
                                    Else
                                        bEndOfLoop = True
                                    End If
                                End If

                            Loop Until bEndOfLoop

                        End If

                    Catch ex As Exception
                        ' Any failure in the database lookup shows the exception message. The slot
                        ' keeps whatever value was already set, which is an empty string unless
                        ' "###" or a value was assigned before the failure.
                        MsgBox(ex.Message)
                    End Try
                Case "MAC"
                    ' Like IP, SN, UN and HN below, a disconnected machine yields the field's own
                    ' code; otherwise the matching m_Machine property supplies the value.
                    If Not m_Machine.Connected Then
                        aResult(idx) = "MAC"
                    Else
                        aResult(idx) = m_Machine.MacAddress
                    End If
                Case "IP"
                    If Not m_Machine.Connected Then
                        aResult(idx) = "IP"
                    Else
                        aResult(idx) = m_Machine.IP
                    End If

                Case "SN"
                    If Not m_Machine.Connected Then
                        aResult(idx) = "SN"
                    Else
                        aResult(idx) = m_Machine.Serie
                    End If

                Case "UN"
                    If Not m_Machine.Connected Then
                        aResult(idx) = "UN"
                    Else
                        aResult(idx) = m_Machine.Name
                    End If

                Case "HN"
                    If Not m_Machine.Connected Then
                        aResult(idx) = "HN"
                    Else
                        aResult(idx) = m_Machine.Tete
                    End If

                Case "OperatorName"
                    ' This value does not depend on the machine connection.
                    aResult(idx) = m_ApplicationParameters.ConnectedUserName

                Case "CM"
                    ' Like NM, this field always yields its own code as the text.
                    aResult(idx) = "CM"

                Case "NM"
                    aResult(idx) = "NM"

                Case "Vm"

                    ' The parameter itself is the text.
                    aResult(idx) = strData(1)

                Case "Production"

                    With m_ApplicationParameters.ProductionMode
                        ' Selection modes 0 and 1 follow the same rules, differing only in which
                        ' current row they read. Mode 2 reads the ASCII data, mode 6 the
                        ' folder-scanning data, and any other mode gives the placeholder. The
                        ' placeholder is the column number in brackets, for example "[P4]".
                        Select Case .iSelectionMode

                            Case 0

                                If Not .bSemiAutoProduction Then

                                    If Not .dtMarkingDataTable Is Nothing Then
                                        ' The column number is 1-based, so a table with 5 columns
                                        ' accepts 1 to 5. iAccessCurrentRow is also 1-based, so
                                        ' row 1 is item 0.
                                        If .dtMarkingDataTable.Columns.Count >= CDbl(strData(1)) AndAlso .dtMarkingDataTable.Rows(.iAccessCurrentRow - 1).ItemArray(CDbl(strData(1)) - 1) IsNot DBNull.Value Then
                                            aResult(idx) = .dtMarkingDataTable.Rows(.iAccessCurrentRow - 1).ItemArray(CDbl(strData(1)) - 1)
                                        Else
                                            aResult(idx) = "[P" & strData(1) & "]"
                                        End If
                                    Else
                                        aResult(idx) = "[P" & strData(1) & "]"
                                    End If
                                Else
                                    ' In semi-automatic production without free selection, the
                                    ' value always comes from row 0. With free selection, it comes
                                    ' from strFreeSelectionData by 1-based position.
                                    If Not .bFreeSelection Then

                                        If Not .dtMarkingDataTable Is Nothing Then
                                            If .dtMarkingDataTable.Columns.Count >= CDbl(strData(1)) AndAlso .dtMarkingDataTable.Rows(0).ItemArray(CDbl(strData(1)) - 1) IsNot DBNull.Value Then
                                                aResult(idx) = .dtMarkingDataTable.Rows(0).ItemArray(CDbl(strData(1)) - 1)
                                            Else
                                                aResult(idx) = "[P" & strData(1) & "]"
                                            End If
                                        Else
                                            aResult(idx) = "[P" & strData(1) & "]"
                                        End If
                                    Else
                                        ' The 1-based position is converted to an index and
                                        ' checked against the array's upper bound. For example,
                                        ' three entries accept positions 1 to 3, and position 4
                                        ' gives "[P4]".
                                        If CInt(CDbl(strData(1)) - 1) <= CType(.strFreeSelectionData, Object()).GetUpperBound(0) Then
                                            aResult(idx) = CType(.strFreeSelectionData, Object())(CDbl(strData(1)) - 1)
                                        Else
                                            aResult(idx) = "[P" & strData(1) & "]"
                                        End If
                                    End If
                                End If

                            Case 1

                                If Not .bSemiAutoProduction Then

                                    If Not .dtMarkingDataTable Is Nothing Then
                                        ' This is the same check as mode 0, but the row comes from
                                        ' the 1-based iExcelCurrentRow.
                                        If .dtMarkingDataTable.Columns.Count >= CDbl(strData(1)) AndAlso .dtMarkingDataTable.Rows(.iExcelCurrentRow - 1).ItemArray(CDbl(strData(1)) - 1) IsNot DBNull.Value Then
                                            aResult(idx) = .dtMarkingDataTable.Rows(.iExcelCurrentRow - 1).ItemArray(CDbl(strData(1)) - 1)
                                        Else
                                            aResult(idx) = "[P" & strData(1) & "]"
                                        End If
                                    Else
                                        aResult(idx) = "[P" & strData(1) & "]"
                                    End If
                                Else
                                    If Not .bFreeSelection Then

                                        If Not .dtMarkingDataTable Is Nothing Then
                                            ' This is the semi-automatic branch for mode 1, which
                                            ' also reads row 0 without free selection.
                                            If .dtMarkingDataTable.Columns.Count >= CDbl(strData(1)) AndAlso .dtMarkingDataTable.Rows(0).ItemArray(CDbl(strData(1)) - 1) IsNot DBNull.Value Then
                                                aResult(idx) = .dtMarkingDataTable.Rows(0).ItemArray(CDbl(strData(1)) - 1)
                                            Else
                                                aResult(idx) = "[P" & strData(1) & "]"
                                            End If
                                        Else
                                            aResult(idx) = "[P" & strData(1) & "]"
                                        End If
                                    Else
                                        ' The free-selection lookup works the same as in mode 0.
                                        If CInt(CDbl(strData(1)) - 1) <= CType(.strFreeSelectionData, Object()).GetUpperBound(0) Then
                                            aResult(idx) = CType(.strFreeSelectionData, Object())(CDbl(strData(1)) - 1)
                                        Else
                                            aResult(idx) = "[P" & strData(1) & "]"
                                        End If
                                    End If
                                End If

                            Case 2

                                If Not .bFreeSelection Then
                                    ' Without free selection, the ASCII data must hold at least as
                                    ' many entries as the 1-based position asks for; otherwise the
                                    ' placeholder is used.
                                    If Not .strASCIIData Is Nothing AndAlso .strASCIIData.Length >= CDbl(strData(1)) Then
                                        aResult(idx) = .strASCIIData(CDbl(strData(1)) - 1)
                                    Else
                                        aResult(idx) = "[P" & strData(1) & "]"
                                    End If
                                Else
                                    ' With free selection, this mode also uses the 1-based
                                    ' position into strFreeSelectionData.
                                    If CInt(CDbl(strData(1)) - 1) <= CType(.strFreeSelectionData, Object()).GetUpperBound(0) Then
                                        aResult(idx) = CType(.strFreeSelectionData, Object())(CDbl(strData(1)) - 1)
                                    Else
                                        aResult(idx) = "[P" & strData(1) & "]"
                                    End If
                                End If


                            Case 6

                                ' The folder-scanning data follows the same rule: position n needs
                                ' at least n entries, or the placeholder is used.
                                If Not .strFolderScanningASCIIData Is Nothing AndAlso .strFolderScanningASCIIData.Length >= CDbl(strData(1)) Then
                                    aResult(idx) = .strFolderScanningASCIIData(CDbl(strData(1)) - 1)
                                Else
                                    aResult(idx) = "[P" & strData(1) & "]"
                                End If

                            Case Else

                                aResult(idx) = "[P" & strData(1) & "]"

                        End Select
                    End With


                Case "MD"
                    ' A missing marking string yields an empty piece instead of Nothing.
                    aResult(idx) = IIf(strMarkingData Is Nothing, "", strMarkingData)

            End Select
        Next

        ' Every piece, including empty ones, is appended in order to whatever strText already held
        ' when the method was called.
        For i As Integer = 0 To aResult.GetUpperBound(0)
            strText &= aResult(i)
        Next

        ' The array keeps each field's text separate, so callers can use the individual pieces as
        ' well as the joined text in strText.
        Return aResult

    End Function

End Class
