' Builds the text of controller commands, turns Unicode text into the controller's character
' codes, evaluates text objects into output strings, and adapts machine limits to the unit and
' software version. GetCUGeneration asks the controller which generation it is over the
' communication port. SetUnit and SetBoundsAccordingToVersion then fill fields of m_Machine, with
' GetVersionBase reading the matching row from the machines database. The instr methods only
' return command text and send nothing. Those that take lengths multiply by
' m_Machine.CurrentUnitFactor, so SetUnit has to run before coordinates are encoded. Several of
' them also record their raw argument in LastValues.
Imports System.Math
Imports CommonStructure
Imports TorroZa
Imports System.Globalization
Imports Database

Partial Public MustInherit Class UnitController

    'Ajour pour faire une lecture prioritaire de la version avant de charger toute la table de translation
    '--------------------------------------------------------------------------

    '-----------------------------------------------------------------------------------

    'Strings objects corresponding to each Id in ID@Lang.txt file

    Public Shared Function GetCUGeneration(ByVal CommunicationPort As Communication.GenericCommunication) As Integer
        ' Holds a CUGeneration value, which is stored as an Integer and returned unchanged when
        ' the answer is usable.
        Dim sngCUVersion As Integer
        Dim strAnswer, strAnswerExtract As String

        ' Empties the input buffer before each query so the next read returns the answer to this
        ' command and not bytes left from earlier traffic.
        CommunicationPort.ClearInputBuffer()
        'On RECUPERE LA VERSION (GENERATION) DU MACHINE
        CommunicationPort.WriteWithESCAPE_CR("LE REV", "", False)

        ' Reads one CR-terminated answer, with 1000 passed to the reader as its limit.
        strAnswer = CommunicationPort.ThreadReadUntilCR(1000)
        ' Keeps only the text after the first "=": an answer "REV=FF" gives "FF". When there is no
        ' "=", IndexOf returns -1, so Remove(0, 0) keeps the whole answer.
        strAnswerExtract = strAnswer.Remove(0, strAnswer.IndexOf("=") + 1)

        ' An answer of "FF" selects UC4G and "0" selects UC201. Any other answer selects UC200 and
        ' triggers a second query.
        If (strAnswerExtract = "FF") Then
            sngCUVersion = CUGeneration.UC4G
        ElseIf (strAnswerExtract = "0") Then '("SE RETROUVE AVEC UN CU35 ou CU40 soit CUGeneration.CU35")
            sngCUVersion = CUGeneration.UC201
        Else '("SE RETROUVE AVEC UN CU2001, CU2002, CU3001 ou CU3002 soit CUGeneration.UC200")
            sngCUVersion = CUGeneration.UC200

            'On RECUPERE LE TYPE DE LA MACHINE
            CommunicationPort.ClearInputBuffer()
            ' The LE TYPE answer overwrites strAnswerExtract, so for UC200 the generation is fixed
            ' and this answer only decides whether the result is -9999.
            CommunicationPort.WriteWithESCAPE_CR("LE TYPE", "", False)

            strAnswer = CommunicationPort.ThreadReadUntilCR(1000)
            strAnswerExtract = strAnswer.Remove(0, strAnswer.IndexOf("=") + 1)
        End If

        ' "FF" and "0" are never empty, so this test can only catch the UC200 branch, where it
        ' checks the LE TYPE answer. -9999 tells the caller that no usable answer came back.
        If (strAnswerExtract = "") Then
            'Reponse impossible... Probablement à cause d'un passage en LC ??..
            GetCUGeneration = -9999
        Else
            GetCUGeneration = sngCUVersion
        End If
    End Function

    ''' <summary>
    ''' Only names m_tbTranslation after m_TableName. No rows are read here, so UnicodeToCCUCode
    ''' relies on the table already holding its rows.
    ''' </summary>
    Public Overridable Sub LoadTranslationTable()
        m_tbTranslation.TableName = m_TableName

    End Sub

    ''' <summary>
    ''' Translates character by character. Codes 0 to 127 are copied as they are, and codes 128 to
    ''' 255 are looked up in the Latin1 table. Any code above 255 matches no Case, so it keeps the
    ''' array's default 0 and comes out as ChrW(0). An empty Buffer gives a zero-length array and
    ''' returns "". When m_TableName is empty, the text is returned untranslated.
    ''' </summary>
    Public Overridable Function UnicodeToCCUCode(ByVal Buffer As String) As String
        Dim j As Integer
        Dim strTranslatedBuffer As String
        Dim Pk(1) As DataColumn

        Dim byTable() As Byte, theChar As Integer
        Dim SelectedRow As DataRow

        'On interprete un caractere a la fois...
        Dim N As Integer


        If m_Machine.CUGeneration = CUGeneration.UC5G Then
            ' RENRENIA text is sent as Unicode without translation.
            Return Buffer
        End If


        strTranslatedBuffer = ""
        If (m_TableName = "") = False Then

            ' N is the last index. For "Aé", N = 1 and byTable gets two slots.
            N = Buffer.Length - 1

            ReDim byTable(N)
            'On ne passe pas par chr car ne fonctionne pas pour les codes interieurs a 32

            'on met le buffer dans byTable()
            For j = 0 To N

                theChar = AscW(Buffer.Chars(j))

                Select Case theChar
                    'Cas des lettres normales
                    'Cas des lettres speciales 
                    Case 0 To 127
                        byTable(j) = theChar

                    Case 128 To 255
                        ' Switching to Latin1 changes the m_TableName field itself, so later calls
                        ' also see "Latin1".
                        If m_TableName <> "Latin1" Then

                            m_TableName = "Latin1"
                            m_tbTranslation.TableName = m_TableName
                        End If
                        ' Rows.Find only works on a table with a primary key, so the Unicode
                        ' column is made the key before the search. If no row matches, Find
                        ' returns Nothing and reading Item raises an exception. The table must
                        ' therefore hold every code from 128 to 255 that appears in the text.
                        Pk(0) = m_tbTranslation.Columns("Unicode")
                        m_tbTranslation.PrimaryKey = Pk

                        'On Cherche le code CC dans la table correspondant au caractere unicode
                        SelectedRow = m_tbTranslation.Rows.Find(theChar)
                        ' The CUcode value is stored into a Byte, so it must lie between 0 and
                        ' 255. For "é" (233), the row keyed 233 supplies the byte.
                        byTable(j) = CType(SelectedRow.Item("CUcode"), Integer)

                End Select
            Next

            ' Rebuilds the string one byte at a time, so every output character has a code from 0
            ' to 255.
            For j = 0 To byTable.GetUpperBound(0)
                strTranslatedBuffer &= ChrW(byTable(j))
            Next
        Else
            strTranslatedBuffer = Buffer
        End If
        Return strTranslatedBuffer
    End Function

    ''' <summary>
    ''' Values are always derived from the mm fields, so repeated switches do not accumulate
    ''' rounding errors. With "mm" the factor is 10, so 12.5 is sent as 125. With "inch" the factor
    ''' is 1000: CourseXmm 100 becomes Round(100 / 25.4, 3) = 3.937, and 1.25 inch is sent as 1250.
    ''' Any other unit string changes only m_Machine.Units.
    ''' </summary>
    Public Overridable Sub SetUnit(ByVal Unit As String)

        Select Case Unit
            Case "mm" 'UnitFactor 10 en mm

                m_Machine.NumberOfDecimalPlaces = 2
                m_Machine.CurrentUnitFactor = 10
                m_Machine.CourseX = m_Machine.CourseXmm
                m_Machine.CourseY = m_Machine.CourseYmm
                m_Machine.CourseZ = m_Machine.CourseZmm
                m_Machine.VmMax = m_Machine.VmMaxmm
                m_Machine.VdMax = m_Machine.VdMaxmm
                m_Machine.sngMaxHeight = m_Machine.sngMaxHeightmm

            Case "inch" '0.001 inch

                m_Machine.NumberOfDecimalPlaces = 3
                m_Machine.CurrentUnitFactor = 1000
                m_Machine.CourseX = Round(m_Machine.CourseXmm / 25.4, 3)
                m_Machine.CourseY = Round(m_Machine.CourseYmm / 25.4, 3)
                m_Machine.CourseZ = Round(m_Machine.CourseZmm / 25.4, 3)
                m_Machine.VmMax = Round(m_Machine.VmMaxmm / 25.4, 3)
                m_Machine.VdMax = Round(m_Machine.VdMaxmm / 25.4, 3)
                m_Machine.sngMaxHeight = Round(m_Machine.sngMaxHeightmm / 25.4, 3)

        End Select

        ' Units is stored before both refresh calls, so they run with the new unit already
        ' recorded.
        m_Machine.Units = Unit

        'Mise a jours de la tbBlocksDefault Values en function de l'unité
        tbBlocksDefaultValues(tbBlocks)

        'Mise a jour des blocks en fonction de l'unite 
        SetBoundsAccordingToUnits()
    End Sub

    ''' <summary>
    ''' A negative iVersion means no version was read. The method then shows a message and changes
    ''' nothing.
    ''' </summary>
    Public Sub SetBoundsAccordingToVersion()
        Dim drVersionBase As DataRow
        Dim i As Integer
        'On verifie que l'on a bien lu la version du  .
        If (m_Machine.iVersion < 0) Then
            MsgBox("Machine Internal Software Version Number Error!!!")
            Exit Sub
        End If

        Select Case m_Machine.CUGeneration
            Case CUGeneration.UC200
                ' Only UC200 reads a language list from the database.
                drVersionBase = GetVersionBase("TLanguages")

                If drVersionBase IsNot Nothing Then
                    'COmpte tenu de ce qui est déclare dans table (machine connectées) 
                    'LanguagesnbParams=3
                    'LanguagesParam0=NomMachine
                    'LnaguagesParam1=Code de la machine
                    'LanguagesParam2=MachineZone

                    'Voc pour la constitution de la requete
                    ReDim m_Machine.Languages(drVersionBase.ItemArray.GetUpperBound(0) - 3)
                    ' The upper bound is the column count minus 4, which leaves three non-language
                    ' columns. A row with 7 columns (upper bound 6) gives Languages(0 To 3), read
                    ' from columns Language0 to Language3. Those columns must exist under exactly
                    ' these names.
                    For i = 0 To drVersionBase.ItemArray.GetUpperBound(0) - 3
                        m_Machine.Languages(i) = drVersionBase.Item("Language" & i)
                    Next
                End If

            Case CUGeneration.UC5G
            Case Else
                'Rien
        End Select

        ' RENRENIA limits are applied after the Select, whatever the version row held.
        If m_Machine.CUGeneration = CUGeneration.UC5G Then
            m_Machine.Block.MaxNumberOfBlocks = 100
            m_Machine.Block.MaxTextLength = 256

        End If


    End Sub


    ''' <summary>
    ''' Picks the closest version at or below the machine's. If a table holds versions 10, 20 and 30
    ''' and iVersion is 25, MAX returns 20 and the second query reads the row at version 20.
    ''' TLanguages rows are also filtered on the machine zone. The caller checks the returned row
    ''' against Nothing before using it.
    ''' </summary>
    Private Function GetVersionBase(ByVal strTableName As String) As DataRow

        Dim Row As DataRow
        Dim Database As CDatabase
        Dim strQuery As String
        Dim strVersion As String

        ' The connection string is chosen from the application's software name.
        Database = New CDatabase(CDatabase.DatabaseMachines(m_ApplicationParameters.SoftwareName))

        'On recupere la version superieure la plus proche avec une requete generale
        Database.ExecuteQueryToString("SELECT MAX(" & strTableName & ".Version) FROM " & strTableName & " WHERE " & strTableName & ".CUGeneration = " & m_Machine.CUGeneration & " AND " & strTableName & ".Version <= " & m_Machine.iVersion.ToString, strVersion)

        'On effectue la requete a partir de la version retournee
        If strTableName = "TLanguages" Then
            strQuery = "SELECT * FROM " & strTableName & " WHERE " & strTableName & ".CUGeneration = " & m_Machine.CUGeneration & " AND " & strTableName & ".Version = " & strVersion & " AND " & strTableName & ".MachineZone = " & m_Machine.Zone.ToString
        Else
            strQuery = "SELECT * FROM " & strTableName & " WHERE " & strTableName & ".CUGeneration = " & m_Machine.CUGeneration & " AND " & strTableName & ".Version = " & strVersion
        End If

        Database.ExecuteQuery2DataRow(strQuery, Row)

        Return Row
    End Function

    ''' <summary>
    ''' Each item in DataCollection is a string whose fields are separated by vbLf: field 0 names
    ''' the object type and field 1 carries its parameter. The result holds one string per item, in
    ''' the same order. Types that are not matched, or have an empty Case, give "". The current time
    ''' is read once, so every date and time piece in one call refers to the same instant.
    ''' </summary>
    Public Overridable Function TextEvaluation(ByVal DataCollection As Collection, Optional ByVal bTranslate As Boolean = True, Optional ByRef strText As String = "", Optional ByRef dtFileVariables As DataTable = Nothing, Optional ByRef dtFileCounters As DataTable = Nothing) As String()


        Dim i As Integer
        Dim iShift As Integer
        Dim strRes() As String
        Dim strTest() As String
        Dim cal As Calendar
        Dim dtDate As Date
        Dim dowDayofWeek As DayOfWeek
        Dim hourInDay As Integer
        Dim minuteInHour As Integer
        Dim bShiftFounded As Boolean
        Dim iHourMinutes As Integer
        Dim index As Integer
        cal = New GregorianCalendar()

        ' The Collection is 1-based while strRes is 0-based, hence the -1 here and the i + 1
        ' below.
        ReDim strRes(DataCollection.Count - 1)
        dtDate = Now
        dowDayofWeek = cal.GetDayOfWeek(dtDate)
        hourInDay = dtDate.Hour
        minuteInHour = dtDate.Minute

        For i = 0 To DataCollection.Count - 1
            strRes(i) = ""

            'i + 1 pas de i car collection est indé à 1 
            strTest = CType(DataCollection(i + 1), String).Split(vbLf)
            Select Case strTest(0)
                'Text Objects
                Case "Space"
                    ' A composite format width pads the empty string. "Space" with 5 gives five
                    ' spaces.
                    strRes(i) = String.Format("{0," & strTest(1) & "}", "")

                Case "FreeText"
                    If bTranslate Then
                        strRes(i) = UnicodeToCCUCode(strTest(1))
                    Else
                        strRes(i) = strTest(1)
                    End If

                'Text Variables
                Case "UCVariable"
                    ' The index is checked against the cache bound before reading. An empty value
                    ' falls back to a placeholder: item 3 with no value gives "V3".
                    If Convert.ToInt32(strTest(1)) <= m_Machine.Variables.Value.GetUpperBound(0) Then
                        strRes(i) = m_Machine.Variables.Value(strTest(1))
                    End If

                    If strRes(i) = "" Then
                        strRes(i) = "V" & strTest(1)
                    End If

                    'ICSVARIABLES Variables de fichiers
                    '----------------------------------------------------------
                Case "FileVariable"
                    ' File variables are written as lowercase placeholders, for example "v2". File
                    ' counters below use "k" in the same way.
                    strRes(i) = "v" & strTest(1)
                    '-------------------------------------------------------------------------

                Case "PCVariable"

                    'Counters
                Case "Counter"
                    ' Counters use the same bound check and fallback, so an unknown counter 4
                    ' gives "K4".
                    If Convert.ToInt32(strTest(1)) <= m_Machine.Counters.Count - 1 Then
                        strRes(i) = m_Machine.Counters.Current(strTest(1))
                    End If

                    If strRes(i) = "" Then
                        strRes(i) = "K" & strTest(1)
                    End If

                Case "FileCounter"
                    strRes(i) = "k" & strTest(1)

                    'Query system date/time components
                Case "Q"
                    bShiftFounded = False
                    ' Builds an HHMM integer by joining the hour with the zero-padded minute: 9:05
                    ' gives "9" & "05" = 905, and 14:30 gives 1430. The shift bounds are compared
                    ' as integers in the same form.
                    iHourMinutes = Convert.ToInt32(Convert.ToString(hourInDay) & minuteInHour.ToString("00"))
                    ' Numbers the days with Monday = 1 through Sunday = 7. Row index - 1 of the
                    ' shift tables is then used, so Monday is row 0.
                    Select Case dowDayofWeek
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
                            index = 7
                    End Select

                    ' Takes the first shift on that day for which Begin <= time < End, and skips
                    ' empty slots. A range only matches when its Begin is below its End.
                    For iShift = 0 To m_Machine.Shifts.BeginHour.GetUpperBound(1)
                        If m_Machine.Shifts.BeginHour(index - 1, iShift) IsNot Nothing Then
                            If Convert.ToInt32(m_Machine.Shifts.BeginHour(index - 1, iShift)) <= iHourMinutes And Convert.ToInt32(m_Machine.Shifts.EndHour(index - 1, iShift)) > iHourMinutes Then
                                bShiftFounded = True
                                Exit For
                            End If
                        End If
                    Next

                    If bShiftFounded Then
                        ' After Exit For, iShift still points at the matching shift, which lets it
                        ' index Code directly.
                        strRes(i) = m_Machine.Shifts.Code(index - 1, iShift)
                    Else
                        strRes(i) = ""
                    End If

                Case "YS"
                    Try
                        ' Indexes the year codes by offset from BaseYear: a UCDate three years
                        ' after BaseYear uses Code(3). Any failure, such as an index out of range,
                        ' is swallowed and leaves "".
                        strRes(i) = m_Machine.YearsCodes.Code(m_Machine.UCDate.Year - m_Machine.YearsCodes.BaseYear)
                    Catch
                    End Try
                Case "MS"
                    Try
                        strRes(i) = m_Machine.MonthsCodes.Code(m_Machine.UCDate.Month - 1)
                    Catch
                    End Try
                Case "DS"
                    Try
                        ' Here the day is indexed by the DayOfWeek value (Sunday = 0 through
                        ' Saturday = 6). This differs from the Monday = 1 numbering used for
                        ' shifts.
                        strRes(i) = m_Machine.DaysInWeekCodes.Code(dowDayofWeek)

                    Catch
                    End Try

                Case "JS"
                    Try
                        ' Day 1 of the month uses Code(0).
                        strRes(i) = m_Machine.DaysInMonthCodes.Code(m_Machine.UCDate.Day - 1)

                    Catch
                    End Try

                Case "DD"
                    ' Pads to width 2 and then turns spaces into zeros, so day 7 gives " 7" and
                    ' then "07". MM, hh and ss use the same method.
                    strRes(i) = String.Format("{0,2}", cal.GetDayOfMonth(dtDate)).Replace(" ", "0")
                Case "MM"
                    strRes(i) = String.Format("{0,2}", cal.GetMonth(dtDate)).Replace(" ", "0")
                Case "YYYY"
                    Dim YR As String
                    Dim iYear As Integer
                    iYear = cal.GetYear(dtDate)
                    YR = iYear.ToString()
                    ' "Y" keeps the last digit of a four-digit year and "YY" keeps the last two.
                    ' Any other parameter leaves "".
                    Select Case strTest(1)
                        Case "Y"
                            strRes(i) = YR.Substring(3)
                        Case "YY"
                            strRes(i) = YR.Substring(2)
                        Case "YYYY"
                            strRes(i) = YR
                    End Select

                Case "hh"
                    strRes(i) = String.Format("{0,2}", cal.GetHour(dtDate)).Replace(" ", "0")
                Case "mm"
                    Dim iMinute As Integer
                    iMinute = cal.GetMinute(dtDate)
                    Dim MN As String = iMinute.ToString()
                    Select Case strTest(1)
                        Case "m"
                            ' "m" gives a single digit: minute 7 gives "7" and minute 42 gives
                            ' "2". "mm" pads, so 5 gives "05".
                            If MN.Length = 1 Then 'Cas des minutes avec chiffres ie (0-9)...
                                strRes(i) = MN
                            Else 'minutes >= 10 on affiche le dernier chiffre
                                strRes(i) = MN.Substring(1)

                            End If
                        Case "mm"
                            strRes(i) = String.Format("{0,2}", MN).Replace(" ", "0")
                    End Select

                Case "ss"
                    strRes(i) = String.Format("{0,2}", cal.GetSecond(dtDate)).Replace(" ", "0")
                Case "WW"
                    ' Uses the FirstFullWeek rule with weeks starting on Monday. Days before the
                    ' first full week count as the last week of the previous year.
                    strRes(i) = cal.GetWeekOfYear(dtDate, CalendarWeekRule.FirstFullWeek, DayOfWeek.Monday)
                Case "CCC"
                    ' The day of the year, from 1 to 366, converted to text.
                    strRes(i) = cal.GetDayOfYear(dtDate)


                Case "MD"
                    ' MD is left as the literal marker "[MD]" in the output.
                    strRes(i) = "[MD]"

                    'Ascii code part
                Case "AsciiCode"

                Case "Database"

            End Select

        Next

        ' strText is ByRef and gets appended to, not replaced. A caller that wants only this text
        ' must pass an empty string.
        For i = 0 To strRes.GetUpperBound(0)
            strText &= strRes(i)
        Next
        Return strRes

    End Function

    Public Overridable Function instrConfigCUHiddenMenu(ByVal strCode As String) As String
        Return "CF " & strCode
    End Function

#Region "DEFINITION COMMANDES CONNECTION"

    ''' <summary>
    ''' Sends the numeric value of the enum, so mode 2 gives "MO2".
    ''' </summary>
    Public Overridable Function instrSetCUMode(ByVal CUMode As CommonStructure.CUMode) As String
        Return "MO" & CStr(CUMode)
    End Function

    Public Overridable Function instrInit() As String
        Return "*"
    End Function

    Public Overridable Function instrCaracteristics() As String
        Return "PA"
    End Function

    Public Overridable Function instrAbout(Optional ByVal strParam As String = "") As String
        ' Trim drops the trailing space when no parameter is given: "LE " becomes "LE", and "REV"
        ' gives "LE REV".
        Return Trim("LE " & strParam)
    End Function

    Public Overridable Function instrBreakSignal(ByVal bBreakSignal As Boolean) As String
        If bBreakSignal Then
            Return "AK"
        Else
            Return "DK"
        End If
    End Function

    Public Overridable Function instrOffLimitsControl(ByVal bOffLimits As Boolean) As String
        If bOffLimits Then
            Return "AC"
        Else
            Return "DC"
        End If
    End Function

    Public Overridable Function instrStatus() As String
        Return "ST"
    End Function

    Public Overridable Function instrSetDate(ByVal iYear As Integer, ByVal byteMonth As Byte, ByVal byteDay As Byte) As String
        ' Zero-pads each field, so the year takes four digits and the month and day take two.
        Return "DD " & iYear.ToString("0000") & " " & byteMonth.ToString("00") & " " & byteDay.ToString("00")
    End Function

    Public Overridable Function instrSetHour(ByVal byteHours As Byte, ByVal byteMinutes As Byte, ByVal byteSeconds As Byte) As String
        ' instrSetHour(7, 5, 0) gives "IH 07 05 00".
        Return "IH " & byteHours.ToString("00") & " " & byteMinutes.ToString("00") & " " & byteSeconds.ToString("00")
    End Function

#End Region

#Region "INSTRUCTION LANGAGE"

    Public Overridable Function instrDir() As String
        Return "DIR"
    End Function

#Region "RSX232 Instruction Language"
    'ICSRS232
    Public Overridable Function instrDel(ByVal strNumber As String, ByRef byteType As Byte) As String
        ' byteType is only read. It is appended as a number after the program number.
        Return "SP " & strNumber & " " & byteType
    End Function

    Public Overridable Function instrDelProgram(ByVal strNumber As String) As String
        Return "PS " & strNumber
    End Function

    Public Overridable Function instrGetLanguage() As String
        Dim strCommand As String

        Return strCommand
    End Function

    Public Overridable Function instrSetLanguage(ByVal byteNumber As Byte) As String
        Dim strCommand As String

        Return strCommand
    End Function

#End Region

    Public Overridable Function instrSetRS232(ByVal strParams As String) As String
        ' The parameters are appended with no space after "SV".
        Return "SV" & strParams
    End Function

    Public Overridable Function InstrAvailableMemory() As String
        Return "DM"
    End Function

    Public Overridable Function InstrFileImportation(ByVal strNumber As String) As String
        Return "IM " & strNumber
    End Function

    Public Overridable Function instrFontImportation(ByVal strNumber As String) As String
        Return "IP " & strNumber
    End Function

    Public Overridable Function instrLogoImportation(ByVal strNumber As String) As String
        Return "IL " & strNumber
    End Function

#Region "POINTS OF CONTROL"

    ''' <summary>
    ''' Stores the raw values in LastValues before scaling. With CurrentUnitFactor 10, X = 12.5 and
    ''' Y = 3 give "M125 30". Fractional products keep their decimals in the text.
    ''' </summary>
    Public Overridable Function instrAbsoluteXYMoving(ByVal sngX As Single, ByVal sngY As Single, Optional ByVal FileUnits As String = "mm") As String
        LastValues.X = Convert.ToString(sngX)
        'Hypothèse de la conversion de fichier dans les unites courante
        '-----------------------------------
        LastValues.Y = Convert.ToString(sngY)
        '-------------------------------------------------------------------------------
        Return "M" & CStr(sngX * m_Machine.CurrentUnitFactor) & " " & CStr(sngY * m_Machine.CurrentUnitFactor)
    End Function

    Public Overridable Function instrRelativeXYMoving(ByVal iX As Integer, ByVal iY As Integer) As String
        ' Relative moves are not scaled, so iX and iY are taken as already being in machine units.
        Return "N" & iX & " " & iY
    End Function

    Public Overridable Function instrBackToOriginFromX() As String
        Return "OX"
    End Function

    Public Overridable Function instrBackToOriginFromY() As String
        Return "OY"
    End Function

    Public Overridable Function instrBackToDMCOrigin() As String
        Return "OG D"
    End Function

    Public Overridable Function instrBackToZOrigin() As String
        Return "OG Z"
    End Function

#End Region

    Public Overridable Function instrSize(ByVal sngSize As Single) As String
        'TA en mm. en 1/100 de mm
        LastValues.Height = Convert.ToString(sngSize)

        ' Scaled like the coordinates: a size of 2.5 in mm mode gives "TA25".
        Return "TA" & CStr(sngSize * m_Machine.CurrentUnitFactor)
    End Function

    Public Overridable Function instrMarkingAngle(ByVal iAngle As Integer) As String
        LastValues.Angle = Convert.ToString(iAngle)
        ' Sent in tenths of a degree, so an angle of 45 gives "MA450".
        Return "MA" & CStr(iAngle * 10)
    End Function

    Public Overridable Function instrForce(ByVal iForce As Integer) As String
        LastValues.Stroke = Convert.ToString(iForce)
        Return "J" & CStr(iForce) 'pas de remise a 0 ni de *10
    End Function

    Public Overridable Function instrFont(ByVal iFont As Integer) As String
        LastValues.Font = Convert.ToString(iFont)
        Return "PO" & CStr(iFont)
    End Function

    Public Overridable Function instrLogo(ByVal byteLogoDirection As Byte, ByVal iLogo As Integer) As String
        Dim strChar As String = ""
        ' Maps directions 0 to 3 to "5" to "8", with 3 going to "7" and 2 to "8". Any other value
        ' leaves strChar empty and gives "LO  n".
        Select Case byteLogoDirection
            Case 0 'Normal
                strChar = "5"
            Case 1 'Inverted
                strChar = "6"
            Case 3 'Reflected
                strChar = "7"
            Case 2 'Mirrored
                strChar = "8"
        End Select
        Return "LO " & strChar & " " & iLogo
    End Function

    Public Overridable Function instrDirection(ByVal strEffect As String) As String
        ' Compares against the human-readable effect names. A string that matches none of them
        ' leaves the result Nothing.
        Select Case strEffect
            Case CommonStructure.Effect.NORMAL(CommonStructure.RENRENIAWritingMode.HumanReadable)
                instrDirection = "E"
            Case CommonStructure.Effect.MIRRORED(CommonStructure.RENRENIAWritingMode.HumanReadable)
                instrDirection = "F"
            Case CommonStructure.Effect.INVERTED(CommonStructure.RENRENIAWritingMode.HumanReadable)
                instrDirection = "H"
            Case CommonStructure.Effect.REFLECTED(CommonStructure.RENRENIAWritingMode.HumanReadable)
                instrDirection = "G"
        End Select

        '        0  Normal         0 degree rotation                  NORMAL(0), NORMAL
        '        1  Mirrored       Horizontal mirror (360 degree rotation)   MIRRORED(0), MIRRORED
        '        2  Inverted       180 degree rotation   INVERTED (0), INVERTED
        '        3  Reflected      Vertical mirror      REFLECTED (0), REFLECTED
    End Function

    Public Overridable Function instrCentering() As String
        Return "CA"
    End Function

    Public Overridable Function instrPause() As String
        Return "SB"
    End Function

#Region "Slant"

    Public Overridable Function instrCompression(ByVal sngCompression As Single) As String
        LastValues.Compression = Convert.ToString(sngCompression)
        ' Sent as a percentage: 0.85 gives "CC85". Spacing below is scaled the same way.
        Return "CC" & CStr(sngCompression * 100) 'parametre en pourcentage = reel *100
    End Function

    Public Overridable Function instrInclination(ByVal iAngle As Integer) As String
        LastValues.Italic = Convert.ToString(iAngle)
        ' Tenths of a degree, as for the marking angle: 12 gives "AI120".
        Return "AI" & CStr(iAngle * 10)
    End Function

    Public Overridable Function instrSpacing(ByVal sngSpacing As Single) As String
        LastValues.Spacing = Convert.ToString(sngSpacing)
        Return "SC" & CStr(sngSpacing * 100) 'parametre en pourcentage = reel *100
    End Function

#End Region

    Public Overridable Function instrDownStroke(ByVal bDownStroke As Boolean) As String
        If bDownStroke Then
            Return "AJ"
        Else
            Return "DJ"
        End If
    End Function

    Public Overridable Function instrCircularMarking(ByVal sngX As Single, ByVal sngY As Single, ByVal sngRadius As Single, ByVal sngAngle As Single, ByVal s1 As Byte, ByVal s2 As Byte, ByVal ih As Byte, ByVal iv As Byte, ByVal d As Byte) As String
        ' X, Y and the radius are scaled by the unit factor, the angle is sent in tenths, and the
        ' five byte flags are sent as they are.
        Return "MC" & CStr(sngX * m_Machine.CurrentUnitFactor) & " " & CStr(sngY * m_Machine.CurrentUnitFactor) & " " & CStr(sngRadius * m_Machine.CurrentUnitFactor) & " " & CStr(sngAngle * 10) & " " & CStr(s1) & " " & CStr(s2) & " " & CStr(ih) & " " & CStr(iv) & " " & CStr(d)
    End Function

    Public Overridable Function instrMarkingCancellation() As String
        Return "AM"
    End Function

    Public Overridable Function instrResetDefault() As String
        Return "AD"
    End Function

#Region "VARIABLES"

    Public Overridable Function instrSetVar(ByVal iNumVar As Integer, ByVal strValue As String) As String
        ' The local cache is updated when the command text is built, before the controller
        ' receives it.
        m_Machine.Variables.Value(iNumVar) = strValue
        Return "VR" & iNumVar & " " & strValue
    End Function

    Public Overridable Function instrGetVar(ByVal iNumVar As Integer) As String
        Return "V? " & iNumVar
    End Function

    ''' <summary>
    ''' Expects the number followed by the value, so the caller must remove any leading "VR " first.
    ''' "3 ABC" stores "ABC" in Variables(3) and returns it. An answer with no space returns "" and
    ''' changes nothing.
    ''' </summary>
    Public Overridable Function InterpretGetVarAnswer(ByVal strUCAnswer As String) As String
        'VR<space>VarNumber<space>VarValue<CR>
        Dim iSpace As Integer
        Dim iVariable As Integer

        iSpace = strUCAnswer.IndexOf(" ")
        If iSpace = -1 Then Return ""
        iVariable = CInt(strUCAnswer.Substring(0, iSpace))
        m_Machine.Variables.Value(iVariable) = strUCAnswer.Substring(iSpace + 1, strUCAnswer.Length - iSpace - 1)
        Return m_Machine.Variables.Value(iVariable)
    End Function

#End Region

#Region "COUNTERS"
#End Region

#Region "CODES"

    Public Overridable Function instrGetUCHourToChangeDayNumber() As String
        Return "QT?"
    End Function

    Public Overridable Function instrSetUCHourToChangeDayNumber(ByVal strTime As String) As String
        ' Character code 12 separates the command from the time. instrSetDialogConfiguration uses
        ' the same separator.
        Return "QT" & Chr(12) & strTime
    End Function

    Public Overridable Function instrSetDaysCodes(ByVal strCodes As String) As String
        Return "CD " & strCodes
    End Function

    Public Overridable Function instrGetDaysCodes() As String
        Return "VJ"
    End Function

    Public Overridable Function instrSetDaysInMonthCodes(ByVal strCodes As String) As String
        ' A fixed "1" is placed directly after "CE", with no space, before the codes.
        Return "CE" & "1" & strCodes
    End Function

    Public Overridable Function instrGetDaysInMonthCodes() As String
        Return "VE?"
    End Function

    Public Overridable Function instrSetMonthsCodes(ByVal strCodes As String) As String
        Return "CM " & strCodes
    End Function

    Public Overridable Function instrGetMonthsCodes() As String
        Return "VM"
    End Function

    Public Overridable Function instrSetYearsCodes(ByVal strCodes As String) As String
        Return "CY " & strCodes
    End Function

    Public Overridable Function instrGetYearsCodes() As String
        Return "VY"
    End Function

#End Region

    Public Overridable Function instrSetOutput(ByVal HexValue As Long) As String
        ' Concatenation writes the Long in decimal, so 255 gives "S 255". The String overload
        ' sends its text exactly as given.
        Return "S " & HexValue
    End Function

    Public Overridable Function instrSetOutput(ByVal strHexValue As String) As String
        Return "S " & strHexValue
    End Function

    Public Overridable Function instrGetInputs() As String
        Return "Q"
    End Function

    Public Overridable Sub InterpretGetInputAnswer(ByVal strUCAnswer As String, ByRef Value As Integer)
        ' Val reads the answer as hexadecimal: "1F" gives 31. Text that is not hexadecimal yields
        ' 0.
        Value = CType(Val("&H" & strUCAnswer), Integer)
    End Sub

#Region "DIALOGS"

    Public Overridable Function instrGetDialogConfiguration() As String
        Return "P?"
    End Function

    Public Overridable Function instrSetDialogConfiguration(ByVal strCaracteristics() As String) As String
        Dim strDataConfig As String
        Dim i As Integer
        strDataConfig = ""
        ' Places character code 12 before every item. {"a", "b"} gives "PR", code 12, "a", code
        ' 12, "b", and an empty array gives "PR".
        For i = 0 To strCaracteristics.GetUpperBound(0)
            strDataConfig &= Chr(12) & strCaracteristics(i)
        Next
        Return "PR" & strDataConfig
    End Function

#Region "BLOCKS"

#End Region

#End Region

#End Region

End Class
