' Fills lookup tables of digit characters, turns integers into fixed-width decimal, base-26
' letter, base-36 and hexadecimal strings, and exchanges configuration files with the control unit
' over m_CommunicationPort. InitTabCarac fills the strCarac tables that the Convert functions
' index, so it has to be called before any of them. Each code reader sends a "GF" request for the
' file chosen by m_Machine.bUC8 and reads one CR-terminated reply of hex digit pairs. It decodes
' that reply to text, splits it into lines, keeps the lines with a given leading letter and adds
' one row per line to the caller's DataTable. The remaining members forward movement and status
' instructions as raw text and read back one reply.
Imports System.IO
Imports System.Text
Imports NorteDor
Imports UCResultsManagement.FrmParametersUc5G
Imports CommonStructure.Server


Partial Public Class ControlUnitConfigurator
    Inherits Uc

#Region "Declaration Constantes"

#End Region

    ''' <summary>
    ''' Builds the digit lookup tables. Letters hold A to Z at 0 to 25, because ChrW(i + 65) maps 0
    ''' to "A" and 25 to "Z". The base-36 table holds 0 to 9 followed by A to Z. The hexadecimal
    ''' table holds 0 to 9 followed by A to F.
    ''' </summary>
    Public Sub InitTabCarac()
        Dim i As Integer
        For i = 0 To 25
            strCaracAlphabetic(i) = ChrW(i + 65)
        Next i
        For i = 0 To 9
            strCaracAlphanumeric(i) = i
        Next i
        ' ChrW(i + 55) maps 10 to "A" and 35 to
        ' "Z".
        For i = 10 To 35
            strCaracAlphanumeric(i) = ChrW(i + 55)
        Next i
        For i = 0 To 9
            strCaracHexadecimal(i) = i
        Next i
        For i = 10 To 15
            ' The same offset of 55 turns 10 into "A" and 15 into "F".
            strCaracHexadecimal(i) = ChrW(i + 55)
        Next i

    End Sub

    ''' <summary>
    ''' Left-pads the decimal text of iNumeric with zeros up to iMaxDigits, so 7 with width 3
    ''' becomes "007". Text that is already longer is returned whole and never truncated.
    ''' </summary>
    Private Function ConvertFromIntegerToNumeric(ByVal iNumeric As Integer, ByVal iMaxDigits As Integer) As String
        Dim Temp As String

        Temp = iNumeric

        While (Temp.Length < iMaxDigits)
            Temp = "0" & Temp
        End While

        Return Temp
    End Function

    ''' <summary>
    ''' Base 26 with "A" as the zero digit. With StartValue False, the loop collects digits least
    ''' significant first until the quotient drops below 1, so 0 still gives one digit. The result
    ''' is then padded with "A" to the width, so 27 with width 3 gives digits 1,1, then "BB", then
    ''' "ABB". With StartValue True, exactly iMaxDigits digits are produced and higher digits are
    ''' dropped, so 27 with width 1 gives "B".
    ''' </summary>
    Private Function ConvertFromIntegerToAlphabetic(ByVal iAlphabetic As Integer, ByVal iMaxDigits As Integer, Optional ByVal StartValue As Boolean = False) As String
        Dim Temp As String
        Dim TabAlpha() As String
        Dim i As Integer
        Dim Number As Integer
        Number = iAlphabetic

        If Not StartValue Then
            i = 0
            Do
                ReDim Preserve TabAlpha(i)
                TabAlpha(i) = Number Mod 26
                ' The division is done in floating point and floored, then stored back into the
                ' Integer, giving the quotient for non-negative input.
                Number = Math.Floor(Number / 26)
                i = i + 1
            Loop While Number >= 1
        Else
            ReDim TabAlpha(iMaxDigits - 1)
            For i = 0 To iMaxDigits - 1
                TabAlpha(i) = Number Mod 26
                Number = Math.Floor(Number / 26)
            Next i
        End If

        ' Digits were stored lowest first, so they are read backwards to put the most significant
        ' one on the left.
        For i = TabAlpha.Length - 1 To 0 Step -1
            Temp &= strCaracAlphabetic(TabAlpha(i))
        Next i

        While (Temp.Length < iMaxDigits)
            Temp = "A" & Temp
        End While

        Return Temp

    End Function

    ''' <summary>
    ''' Same scheme as the letter conversion, in base 36 with zero padding. For example, 100 with
    ''' width 3: 100 mod 36 = 28, which is "S", and floor(100/36) = 2. That gives "2S", padded to
    ''' "02S". With StartValue True, only the lowest iMaxDigits digits are kept.
    ''' </summary>
    Private Function ConvertFromIntegerToAlphanumeric(ByVal iAlphanum As Integer, ByVal iMaxDigits As Integer, Optional ByVal StartValue As Boolean = False) As String
        Dim TabAlphanum() As String
        Dim Temp As String
        Dim i As Integer
        Dim Number As Integer
        Number = iAlphanum

        If Not StartValue Then
            i = 0
            Do
                ReDim Preserve TabAlphanum(i)
                TabAlphanum(i) = Number Mod 36
                Number = Math.Floor(Number / 36)
                i = i + 1
            Loop While Number >= 1
        Else
            ReDim TabAlphanum(iMaxDigits - 1)
            For i = 0 To iMaxDigits - 1
                TabAlphanum(i) = Number Mod 36
                Number = Math.Floor(Number / 36)
            Next i
        End If

        For i = TabAlphanum.Length - 1 To 0 Step -1

            Temp &= strCaracAlphanumeric(TabAlphanum(i))
        Next i

        While (Temp.Length < iMaxDigits)
            Temp = "0" & Temp
        End While

        Return Temp
    End Function

    ''' <summary>
    ''' Same scheme in base 16, so 255 with width 4 gives "FF", then "00FF". In the StartValue False
    ''' branch, the first ReDim Preserve resizes the array to one element, so its initial
    ''' width-sized declaration does not bound the digit count.
    ''' </summary>
    Private Function ConvertFromIntegerToHexadecimal(ByVal iHexadecimal As Integer, ByVal iMaxDigits As Integer, Optional ByVal StartValue As Boolean = False) As String
        Dim Temp As String
        Dim TabHexa(iMaxDigits - 1) As String
        Dim i As Integer
        Dim Number As Integer
        Number = iHexadecimal

        If Not StartValue Then
            i = 0
            Do
                ReDim Preserve TabHexa(i)
                TabHexa(i) = Number Mod 16
                Number = Math.Floor(Number / 16)
                i = i + 1
            Loop While Number >= 1
        Else
            ReDim TabHexa(iMaxDigits - 1)
            For i = 0 To iMaxDigits - 1
                TabHexa(i) = Number Mod 16
                Number = Math.Floor(Number / 16)
            Next i
        End If

        For i = TabHexa.Length - 1 To 0 Step -1

            Temp &= strCaracHexadecimal(TabHexa(i))
        Next i

        While (Temp.Length < iMaxDigits)
            Temp = "0" & Temp
        End While

        Return Temp

    End Function

    ''' <summary>
    ''' Always emits exactly iMaxDigits hex digits, high digits first, and drops anything above that
    ''' width. For example, 200 with width 2: 200 mod 16 = 8 and the next digit is 12, which gives
    ''' "C8". No padding loop is needed because every position is filled, including leading zeros.
    ''' </summary>
    Private Function ConvertFromAsciiToHexadecimal(ByVal iAscii As Integer, ByVal iMaxDigits As Integer) As String
        Dim Temp As String
        Dim TabHexa(iMaxDigits - 1) As String
        Dim i As Integer
        Dim Number As Integer
        Number = iAscii
        For i = 0 To iMaxDigits - 1
            TabHexa(i) = Number Mod 16
            Number = Math.Floor(Number / 16)
        Next i

        For i = TabHexa.Length - 1 To 0 Step -1

            Temp &= strCaracHexadecimal(TabHexa(i))
        Next i

        Return Temp


    End Function

#Region "Files Management"

    ''' <summary>
    ''' Only builds the read request text for variables.conf; nothing is sent here.
    ''' </summary>
    Public Function GetFileConf() As String

        Return "gf """ & "variables.conf" & """ R"

    End Function

    ''' <summary>
    ''' Only builds the write request text, with the hex payload appended after the "H" flag;
    ''' nothing is sent here.
    ''' </summary>
    Public Function PutFileConf(ByVal HexaFile As String) As String


        Return "pf """ & "variables.conf" & """ H " & HexaFile


    End Function

    ''' <summary>
    ''' Sends the write request directly rather than through PutFileConf, then waits with
    ''' CatchAnswersRaiseEvents. Success is judged only by m_CUStatus.strCodeMessage being
    ''' "DownloadingComplete" afterwards. The local _variables.conf in the startup folder is deleted
    ''' only on success and is left in place otherwise. Exceptions are shown in a message box and
    ''' not rethrown.
    ''' </summary>
    Public Overrides Sub PutFileConfig(ByVal Hexafile As String)
        Try

            m_CommunicationPort.WriteWithESCAPE_CR("pf """ & "variables.conf" & """ H " & Hexafile, "", False)
            CatchAnswersRaiseEvents(120000, True)

            If (m_CUStatus.strCodeMessage <> "DownloadingComplete") Then
                MsgBox("Error while sending '_variables.conf' to CU")
            Else
                If (File.Exists(Application.StartupPath & "\_variables.conf")) Then File.Delete(Application.StartupPath & "\_variables.conf")
            End If
        Catch ex As Exception
            MsgBox("Error while setting CU's counters values " & ex.ToString)
        End Try
    End Sub


#End Region

#Region "Programmation"

    Public Overrides Sub GetDaysinWeeksCodesValues(Optional ByRef dtDaysCodesValues As DataTable = Nothing)

        Dim tabFileValues(1) As String
        Dim tabDays(6) As String
        Dim tabTmp() As String
        Dim Temp As String
        ' The same choice of file name by bUC8 is repeated in each reader below.
        Dim FileHeader As String = IIf(m_Machine.bUC8 = False, "variables.conf", "codes.conf")


        Try
            m_CommunicationPort.WriteWithESCAPE_CR("GF """ & FileHeader & """ H", "", False)
            Dim temp2 = m_CommunicationPort.ThreadReadUntilCR(2000)
            Dim t As String = ""
            ' Each pair of hex digits becomes one character by its code, so every byte maps to a
            ' single character. The step of 2 and the Length - 2 bound ignore a trailing lone
            ' digit.
            For i = 0 To temp2.Length - 2 Step 2
                t &= ChrW(CInt("&H" & temp2.Substring(i, 2)))
            Next
            ' Splitting on both CR and LF with RemoveEmptyEntries keeps a CRLF pair from producing
            ' blank entries.
            tabTmp = t.Split(vbCrLf.ToCharArray(), StringSplitOptions.RemoveEmptyEntries)
            For i = 0 To tabTmp.GetUpperBound(0)

                ' Only the first non-blank character selects the line. A line of spaces only
                ' throws here and ends the whole loop, but rows already added stay in the table.
                Temp = tabTmp(i).TrimStart().Substring(0, 1)
                If Temp = "D" Then
                    If dtDaysCodesValues IsNot Nothing Then
                        ' Both the day name and the value are parsed only when a table is
                        ' supplied, so with Nothing the reply is read and scanned but nothing is
                        ' stored.
                        tabDays = Globalizer.GetString("cmbDays").Split("\"c)

                        ' The character after "D" is a day index into the localized list split on
                        ' backslashes. For example, "D1(ABC)" gives day entry 1 with value "ABC".
                        tabFileValues(0) = tabDays(CInt(tabTmp(i).TrimStart().Substring(1, 1)))
                        ' The value is everything after the first "(" minus the line's final
                        ' character, which is expected to be the closing ")".
                        tabTmp(i) = tabTmp(i).Substring(tabTmp(i).IndexOf("(") + 1)
                        tabFileValues(1) = tabTmp(i).Substring(0, tabTmp(i).Length - 1)
                        ' Rows.Add copies the array's values into a new row, so reusing
                        ' tabFileValues for the next line does not change earlier rows.
                        dtDaysCodesValues.Rows.Add(tabFileValues)
                    End If
                End If

            Next i

        Catch ex As Exception
            Dim Message As String = "Error while getting days in week codes values "
            MsgBox(Message & ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Unlike the weekday reader, the first column is a running counter starting at 1 in file
    ''' order. It is not parsed from the line.
    ''' </summary>
    Public Overrides Sub GetDaysinMonthCodesValues(Optional ByRef dtDaysInMonthCodesValues As DataTable = Nothing)
        Dim tabFileValues(1) As String
        Dim tabTmp() As String
        Dim Temp As String
        Dim J As Integer = 1
        Dim FileHeader As String = IIf(m_Machine.bUC8 = False, "variables.conf", "codes.conf")
        Try
            m_CommunicationPort.WriteWithESCAPE_CR("GF """ & FileHeader & """ H", "", False)
            Dim temp2 = m_CommunicationPort.ThreadReadUntilCR(2000)
            Dim t As String = ""
            For i = 0 To temp2.Length - 2 Step 2
                t &= ChrW(CInt("&H" & temp2.Substring(i, 2)))
            Next
            tabTmp = t.Split(vbCrLf.ToCharArray(), StringSplitOptions.RemoveEmptyEntries)
            For i = 0 To tabTmp.GetUpperBound(0)
                Temp = tabTmp(i).TrimStart().Substring(0, 1)
                If Temp = "J" Then
                    If dtDaysInMonthCodesValues IsNot Nothing Then
                        tabFileValues(0) = J
                        J = J + 1
                        tabTmp(i) = tabTmp(i).Substring(tabTmp(i).IndexOf("(") + 1)
                        tabFileValues(1) = tabTmp(i).Substring(0, tabTmp(i).Length - 1)
                        dtDaysInMonthCodesValues.Rows.Add(tabFileValues)

                    End If
                End If

            Next i
        Catch ex As Exception
            Dim Message As String = "Error while getting days in month codes values "
            MsgBox(Message & ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Month rows are numbered by a counter from 1 in the order the "M" lines appear.
    ''' </summary>
    Public Overrides Sub GetMonthsCodesValues(Optional ByRef dtMonthsCodesValues As DataTable = Nothing)
        Dim tabFileValues(1) As String
        Dim tabTmp() As String
        Dim Temp As String
        Dim J As Integer = 1
        Dim FileHeader As String = IIf(m_Machine.bUC8 = False, "variables.conf", "codes.conf")
        Try
            m_CommunicationPort.WriteWithESCAPE_CR("GF """ & FileHeader & """ H", "", False)
            Dim temp2 = m_CommunicationPort.ThreadReadUntilCR(2000)
            Dim t As String = ""
            For i = 0 To temp2.Length - 2 Step 2
                t &= ChrW(CInt("&H" & temp2.Substring(i, 2)))
            Next
            tabTmp = t.Split(vbCrLf.ToCharArray(), StringSplitOptions.RemoveEmptyEntries)

            For i = 0 To tabTmp.GetUpperBound(0)
                Temp = tabTmp(i).TrimStart().Substring(0, 1)
                If Temp = "M" Then
                    If dtMonthsCodesValues IsNot Nothing Then
                        tabFileValues(0) = J
                        J = J + 1
                        tabTmp(i) = tabTmp(i).Substring(tabTmp(i).IndexOf("(") + 1)
                        tabFileValues(1) = tabTmp(i).Substring(0, tabTmp(i).Length - 1)
                        dtMonthsCodesValues.Rows.Add(tabFileValues)

                    End If
                End If
            Next i
        Catch ex As Exception
            Dim Message As String = "Error while getting month codes values "
            MsgBox(Message & ex.ToString)
        End Try

    End Sub

    Public Overrides Sub GetYearsCodesValues(Optional ByRef dtYearsCodesValues As DataTable = Nothing)
        Dim tabFileValues(1) As String
        ' Year numbering starts one below the current year, so the first "Y" line is labelled with
        ' the previous year and each later one adds 1.
        Dim J As Integer = Now.Year - 1
        Dim tabTmp() As String
        Dim Temp As String
        Dim FileHeader As String = IIf(m_Machine.bUC8 = False, "variables.conf", "codes.conf")
        Try
            m_CommunicationPort.WriteWithESCAPE_CR("GF """ & FileHeader & """ H", "", False)
            Dim temp2 = m_CommunicationPort.ThreadReadUntilCR(2000)
            Dim t As String = ""
            For i = 0 To temp2.Length - 2 Step 2
                t &= ChrW(CInt("&H" & temp2.Substring(i, 2)))
            Next
            tabTmp = t.Split(vbCrLf.ToCharArray(), StringSplitOptions.RemoveEmptyEntries)

            For i = 0 To tabTmp.GetUpperBound(0)
                Temp = tabTmp(i).TrimStart().Substring(0, 1)
                If Temp = "Y" Then
                    If dtYearsCodesValues IsNot Nothing Then
                        tabFileValues(0) = J
                        J = J + 1
                        tabTmp(i) = tabTmp(i).Substring(tabTmp(i).IndexOf("(") + 1)
                        tabFileValues(1) = tabTmp(i).Substring(0, tabTmp(i).Length - 1)
                        dtYearsCodesValues.Rows.Add(tabFileValues)

                    End If
                End If

            Next i
        Catch ex As Exception
            Dim Message As String = "Error while getting years codes values "
            MsgBox(Message & ex.ToString)
        End Try

    End Sub

    Public Overrides Sub GetHoursCodesValues(Optional ByRef dtHoursCodesValues As DataTable = Nothing)
        Dim tabFileValues(1) As String
        Dim tabTmp() As String
        Dim Temp As String
        ' Hour rows are numbered from 0 in the order the "H" lines appear.
        Dim J As Integer = 0
        Dim FileHeader As String = IIf(m_Machine.bUC8 = False, "variables.conf", "codes.conf")
        Try
            m_CommunicationPort.WriteWithESCAPE_CR("GF """ & FileHeader & """ H", "", False)
            Dim temp2 = m_CommunicationPort.ThreadReadUntilCR(2000)
            Dim t As String = ""
            For i = 0 To temp2.Length - 2 Step 2
                t &= ChrW(CInt("&H" & temp2.Substring(i, 2)))
            Next
            tabTmp = t.Split(vbCrLf.ToCharArray(), StringSplitOptions.RemoveEmptyEntries)

            For i = 0 To tabTmp.GetUpperBound(0)
                Temp = tabTmp(i).TrimStart().Substring(0, 1)
                If Temp = "H" Then
                    If dtHoursCodesValues IsNot Nothing Then
                        tabFileValues(0) = J
                        J = J + 1
                        tabTmp(i) = tabTmp(i).Substring(tabTmp(i).IndexOf("(") + 1)
                        tabFileValues(1) = tabTmp(i).Substring(0, tabTmp(i).Length - 1)
                        dtHoursCodesValues.Rows.Add(tabFileValues)

                    End If
                End If
            Next i
        Catch ex As Exception
            Dim Message As String = "Error while getting hours codes values "
            MsgBox(Message & ex.ToString)
        End Try

    End Sub

    Public Overrides Sub SetDaysInWeeksCodesValues(ByVal dtDaysCodesValues As DataTable, ByVal HexaFile As String)

    End Sub

    ''' <summary>
    ''' On UC8 machines this reads teams.conf. Unlike the code readers, it decodes the reply bytes
    ''' as UTF-8. iDayNumber only appears in the error message and does not filter the lines.
    ''' </summary>
    Public Overrides Sub GetShiftsCodesValues(Optional ByRef dtShiftsCodesValues As DataTable = Nothing, Optional ByVal iDayNumber As Integer = -1)
        Dim tabFileValues(5) As String
        Dim tabTmp() As String
        Dim tabShift(3) As String
        Dim FileHeader As String = IIf(m_Machine.bUC8 = False, "variables.conf", "teams.conf")
        Try
            m_CommunicationPort.WriteWithESCAPE_CR("GF """ & FileHeader & """ H", "", False)
            Dim temp2 = m_CommunicationPort.ThreadReadUntilCR(2000)
            ' The file is UTF-8 text: each pair of hex digits is one byte of it.
            Dim bytes(temp2.Length \ 2 - 1) As Byte
            For i = 0 To temp2.Length - 2 Step 2
                bytes(i \ 2) = CByte(CInt("&H" & temp2.Substring(i, 2)))
            Next
            Dim t As String = Encoding.UTF8.GetString(bytes)
            tabTmp = t.Split(vbCrLf.ToCharArray(), StringSplitOptions.RemoveEmptyEntries)

            ' Starts at index 1, so the first non-empty line is never treated as a shift.
            For i = 1 To tabTmp.GetUpperBound(0)

                ' A shift line has "T" at position 0 and "D" at position 2, and its fields begin
                ' at position 5.
                If tabTmp(i).Substring(0, 1) = "T" AndAlso tabTmp(i).Substring(2, 1) = "D" Then
                    If dtShiftsCodesValues IsNot Nothing Then
                        ' Drops the first five characters and the last one, then splits on commas.
                        ' For example, "T1D1(1,8.5,17,Morning)" gives the fields 1, 8.5, 17 and
                        ' Morning. Fewer than four fields throws when field 3 is read.
                        tabShift = tabTmp(i).Substring(5, tabTmp(i).Length - 6).Split(","c)

                        ' Row layout is name, start hour, start minute, end hour, end minute, then
                        ' field 0. The example above gives Morning, 08, 05, 17, 00, 1.
                        tabFileValues(0) = tabShift(3)
                        If (tabShift(1).IndexOf(".") <> -1) Then
                            tabFileValues(1) = tabShift(1).Substring(0, tabShift(1).IndexOf("."))
                            tabFileValues(2) = tabShift(1).Substring(tabShift(1).IndexOf(".") + 1)
                            ' A one-digit part after the dot is zero-padded on the left, so "8.5"
                            ' is read as hour 08, minute 05. A time without a dot gets minute
                            ' "00".
                            If tabFileValues(2).Length = 1 Then tabFileValues(2) = "0" & tabFileValues(2)
                        Else
                            tabFileValues(1) = tabShift(1)
                            tabFileValues(2) = "00"
                        End If
                        If tabFileValues(1).Length = 1 Then tabFileValues(1) = "0" & tabFileValues(1)

                        If (tabShift(2).IndexOf(".") <> -1) Then
                            tabFileValues(3) = tabShift(2).Substring(0, tabShift(2).IndexOf("."))
                            tabFileValues(4) = tabShift(2).Substring(tabShift(2).IndexOf(".") + 1)
                            If tabFileValues(4).Length = 1 Then tabFileValues(4) = "0" & tabFileValues(4)
                        Else
                            tabFileValues(3) = tabShift(2)
                            tabFileValues(4) = "00"
                        End If
                        If tabFileValues(3).Length = 1 Then tabFileValues(3) = "0" & tabFileValues(3)

                        tabFileValues(5) = tabShift(0)
                        dtShiftsCodesValues.Rows.Add(tabFileValues)

                    End If
                End If
            Next i

        Catch ex As Exception
            Dim Message As String = "Error while getting shifts configuration of day " & iDayNumber & vbCrLf & ex.ToString
            MsgBox(Message)
        End Try

    End Sub

    ''' <summary>
    ''' Returns True whatever GetInformation does, as long as it does not throw.
    ''' </summary>
    Public Overrides Function ParametersInterrogation() As Boolean
        GetInformation()
        Return True
    End Function

#End Region

#Region "Move"

    ''' <summary>
    ''' Sends the instruction text unchanged and waits for one CR-terminated reply with a 30000
    ''' limit. The reply is discarded.
    ''' </summary>
    Public Overrides Sub MoveStylus(ByVal strMoveInstr As String)

        m_CommunicationPort.WriteWithESCAPE_CR(strMoveInstr, "", False)
        m_CommunicationPort.ThreadReadUntilCR(30000)

    End Sub

    ''' <summary>
    ''' Same send-and-discard exchange as MoveStylus; the axis is determined only by the instruction
    ''' text the caller supplies.
    ''' </summary>
    Public Overrides Sub MoveZAxis(ByVal strMoveInstr As String)

        m_CommunicationPort.WriteWithESCAPE_CR(strMoveInstr, "", False)
        m_CommunicationPort.ThreadReadUntilCR(30000)

    End Sub

    ''' <summary>
    ''' Same send-and-discard exchange as MoveStylus, with the same 30000 limit.
    ''' </summary>
    Public Overrides Sub MoveDMC(ByVal strMoveInstr As String)

        m_CommunicationPort.WriteWithESCAPE_CR(strMoveInstr, "", False)
        m_CommunicationPort.ThreadReadUntilCR(30000)

    End Sub

#End Region

    Public Overrides Function MachineIsAutonomous() As Boolean
        m_CommunicationPort.WriteWithESCAPE_CR(instrStatus(), "", False)
        ' The reply is uppercased before the prefix test, so "st 5" also counts as autonomous. Any
        ' other reply, including an empty one, returns False.
        If m_CommunicationPort.ThreadReadUntilCR(5000).ToUpper().StartsWith("ST 5") Then
            Return True
        Else
            Return False
        End If
    End Function


End Class
