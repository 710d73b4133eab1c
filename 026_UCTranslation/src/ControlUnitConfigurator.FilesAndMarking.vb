Imports System.IO
Imports System.Text
Imports System.Windows.Forms
Imports TorroZa
Imports CommonStructure

Partial Public Class ControlUnitConfigurator
    Inherits Uc

#Region " Fields "
#End Region

#Region " Parts of the procedure every file's importation "

    ''' <summary>
    ''' Parse, for first part of the procedure of importation of every file 
    ''' </summary>
    ''' <remarks></remarks>
    Public Overrides Sub GetPolLogPgm()
        Dim strAnswers() As String
        Dim iLoop As Integer
        Dim iFontCount As Integer = -1
        Dim iLogoCount As Integer = -1
        Dim iProgramCount As Integer = -1
        Dim strSeparator As Char() = {Chr(0), Chr(13), Chr(10), Chr(255)}
        Dim Temp As String()

        ' The tables are emptied first, so entries from a previous listing never remain.
        m_Machine.Fonts.Name = Nothing
        m_Machine.Fonts.Number = Nothing
        '------------------------------- Intializing UC Machine's files fonts's table -------------------------------

        m_Machine.Logos.Name = Nothing
        m_Machine.Logos.Number = Nothing
        '------------------------------- Intializing UC Machine's files Logos's table -------------------------------

        m_Machine.Programs.Name = Nothing
        m_Machine.Programs.Number = Nothing
        m_Machine.Programs.Comment = Nothing
        m_Machine.Programs.Size = Nothing
        '------------------------------- Intializing UC Machine's files Programs's table -------------------------------

        'Sending the command to get the stored files
        m_CommunicationPort.WriteWithESCAPE_CR(instrDir)

        m_CommunicationPort.ThreadReadUntilCR(3000)
        strAnswers = m_CommunicationPort.UC5GAnswer
        ' Element 0 of the answer is never parsed.
        For iLoop = 1 To strAnswers.GetUpperBound(0)
            If strAnswers(iLoop).IndexOf(".") <> -1 Then
                Temp = strAnswers(iLoop).Split(".") 'temp(0)=1315  temp(1)=po3295
                ' At least three characters are needed for the extension test below.
                If Temp(1).Length >= 3 Then
                    ' Only for these firmware versions are line feeds trimmed from both ends of
                    ' the number part.
                    If (m_Machine.iVersion > 0.87 AndAlso m_Machine.iVersion < 1) OrElse (m_Machine.iVersion > 3.04F) OrElse (m_Machine.iVersion = 0.141F) Then
                        Temp(0) = Temp(0).Trim(Chr(10))
                    End If
                    Select Case Temp(1).Substring(0, 3).Trim.ToLower

                        Case "po3"       'the Stored files are Fonts
                            iFontCount += 1
                            ' The counters start at -1, so the first match creates a one-element
                            ' array and each later match grows it by one.
                            If iFontCount = 0 Then
                                ReDim m_Machine.Fonts.Number(iFontCount)
                            Else
                                ReDim Preserve m_Machine.Fonts.Number(iFontCount)
                            End If
                            m_Machine.Fonts.Number(iFontCount) = Temp(0)
                            ' The number part must be numeric for this conversion. Only files
                            ' numbered 100 or more are downloaded; lower numbers are just listed.
                            If CType(Temp(0), Double) >= 100 Then
                                '==>import all the FONTs in the control unit to the Pc folder
                                ImportFontFromCU(Temp(0), m_ApplicationParameters.DataPath + "Fonts\PO3\" + Temp(0) + ".po3")
                            End If

                        Case "lo3" 'the Stored files are LOGOs
                            iLogoCount += 1
                            If iLogoCount = 0 Then
                                ReDim m_Machine.Logos.Number(iLogoCount)
                            Else
                                ReDim Preserve m_Machine.Logos.Number(iLogoCount)
                            End If
                            m_Machine.Logos.Number(iLogoCount) = Temp(0)

                            '==>import all the logos in the control unit to the Pc folder
                            If CType(Temp(0), Double) >= 100 Then
                                ImportLogoFromCU(Temp(0), m_ApplicationParameters.DataPath + "Logos\LO3\" + Temp(0) + ".lo3")
                            End If
                        Case "renrenia" ' les stored files are PROGRAMs
                            iProgramCount += 1
                            If iProgramCount = 0 Then
                                ReDim m_Machine.Programs.Name(iProgramCount)
                                ReDim m_Machine.Programs.Number(iProgramCount)
                                ReDim m_Machine.Programs.Comment(iProgramCount)
                                ReDim m_Machine.Programs.Size(iProgramCount)
                            Else
                                ReDim Preserve m_Machine.Programs.Name(iProgramCount)
                                ReDim Preserve m_Machine.Programs.Number(iProgramCount)
                                ReDim Preserve m_Machine.Programs.Comment(iProgramCount)
                                ReDim Preserve m_Machine.Programs.Size(iProgramCount)
                            End If
                            ' Name, Number and Comment all receive the file number; Size is set to
                            ' 0.
                            m_Machine.Programs.Name(iProgramCount) = Temp(0)
                            m_Machine.Programs.Number(iProgramCount) = Temp(0)
                            m_Machine.Programs.Comment(iProgramCount) = Temp(0)
                            m_Machine.Programs.Size(iProgramCount) = 0 ' =="Nothing"
                    End Select
                End If
            End If
        Next
        ' The names are read from the local folders that the downloads above wrote into.
        GenericUC.GetFontsNames(m_Machine, m_ApplicationParameters.DataPath + "Fonts\PO3\")
        GenericUC.GetLogosNames(m_Machine, m_ApplicationParameters.DataPath + "Logos\LO3\")
    End Sub

    Public Overrides Function InstrFileImportation(ByVal strNumber As String) As String
        Return "gf """ & strNumber & ".renrenia"" r"
    End Function

    ''' <summary>
    ''' Get the program in PC)
    ''' </summary>
    ''' <param name="strNumber"></param>
    ''' <param name="strFilePath"></param>
    ''' <remarks></remarks>
    Public Overrides Sub ImportFileFromCU(ByVal strNumber As String, ByVal strFilePath As String, Optional ByVal dtrFile As DataRow = Nothing)
        ' The file is created or truncated before the command is sent, so it is emptied even if no
        ' answer comes.
        Dim sr As New StreamWriter(strFilePath, False, Encoding.UTF8)
        Dim strAnswers As String
        Try
            ' The buffers are cleared so that leftover data is not read as part of this answer.
            m_CommunicationPort.ClearInputBuffer()
            m_CommunicationPort.ClearOutputBuffer()

            'send GF message 
            m_CommunicationPort.WriteWithESCAPE_CR("gf """ & strNumber & ".renrenia"" r")

            'to avoid the BUG T500W
            If m_CommunicationPort.CommunicationType = CommonStructure.CommType.TCPIP Then System.Threading.Thread.Sleep(100)

            'get all answer s
            m_CommunicationPort.ThreadReadUntilCR(20000)
            strAnswers = m_CommunicationPort.UC5GTotalAnswer

            'remove the first '!'
            strAnswers = strAnswers.Remove(0, 1)

            'Ajout des Paramètres additionnels au fichier
            If Not dtrFile Is Nothing Then
                Dim strImageInfoToAdd As String = ""
                Dim strBBDInfoToAdd As String = ""
                ' These "!" lines stay on the PC side: SendProgram drops every line starting with "!"
                ' before sending. The image fields are separated by Chr(1).
                If dtrFile("Image") <> "" Then
                    strImageInfoToAdd = "!T500WImage:" & dtrFile("Image") & Chr(1) & dtrFile("imgX") & Chr(1) & dtrFile("imgY") & Chr(1) & dtrFile("imgWidth") & Chr(1) & dtrFile("imgHeight") & Chr(1) & dtrFile("imgOpacity") & vbCrLf
                End If
                If dtrFile("DatabaseProfile") <> "" Then
                    strBBDInfoToAdd = "!T500WDatabaseProfile:" & dtrFile("DatabaseProfile") & vbCrLf
                End If

                Try
                    Select Case m_CommunicationPort.CommunicationType
                        Case CommonStructure.CommType.RS232
                            ' On a serial link the extra lines go right after the first line feed, and
                            ' that line feed is dropped. On TCP/IP the first carriage return is kept
                            ' and the lines follow it.
                            strAnswers = strAnswers.Substring(0, strAnswers.IndexOf(Chr(10))) & _
                                 strImageInfoToAdd & strBBDInfoToAdd & strAnswers.Substring(strAnswers.IndexOf(Chr(10)) + 1)
                        Case CommonStructure.CommType.TCPIP
                            strAnswers = strAnswers.Substring(0, strAnswers.IndexOf(Chr(13))) & Chr(13) & _
                                        strImageInfoToAdd & strBBDInfoToAdd & strAnswers.Substring(strAnswers.IndexOf(Chr(13)) + 1)
                    End Select

                Catch ex As Exception
                    ' If the separator is missing, IndexOf gives -1 and Substring throws. The file is
                    ' then written without the extra lines.
                    Beep()
                End Try
            End If

            'write all line in file
            sr.WriteLine(strAnswers)
        Finally
            sr.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Get the program in PC
    ''' </summary>
    ''' <param name="strNumber"></param>
    ''' <param name="strFilePath"></param>
    ''' <remarks></remarks>
    Public Overrides Sub ImportLogoFromCU(ByVal strNumber As String, ByVal strFilePath As String)
        Dim lngLengthTotalAnswer As Integer
        Dim strAnswer As String
        Dim strLogoAnswer As String

        Dim templi As Integer
        m_CommunicationPort.WriteWithESCAPE_CR("gf """ & strNumber & ".lo3"" h")

        'to avoid the BUG T500W
        If m_CommunicationPort.CommunicationType = CommonStructure.CommType.TCPIP Then System.Threading.Thread.Sleep(100)
        strAnswer = m_CommunicationPort.ThreadReadUntilCR(15000)
        ' An error reply leaves any existing file at strFilePath untouched.
        If strAnswer.StartsWith("ER ") Then Exit Sub

        lngLengthTotalAnswer = strAnswer.Length
        strLogoAnswer = m_CommunicationPort.UC5GTotalAnswer
        Dim sbLogoAnswer As New Text.StringBuilder

        If strLogoAnswer <> "ER 2 12" Then
            '==>Creation du fichier Logo
            Dim MyStream As New FileStream(strFilePath, FileMode.Create, FileAccess.Write)
            Dim MyBinaryWriter As New BinaryWriter(MyStream)
            Try
                ' Two hex digits make one byte, so "4F0A" writes 0x4F and 0x0A. With an odd length the
                ' last digit is ignored; a length of 5 writes 2 bytes.
                For templi = 0 To lngLengthTotalAnswer - 2 Step 2
                    MyBinaryWriter.Write(Convert.ToByte(strAnswer.Substring(templi, 2), 16))
                Next

            Finally
                '==>Fermeture du Fichier
                MyBinaryWriter.Close()
                MyStream.Close()
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Get the program in PC
    ''' </summary>
    ''' <param name="strNumber"></param>
    ''' <param name="strFilePath"></param>
    ''' <remarks></remarks>
    Public Overrides Sub ImportFontFromCU(ByVal strNumber As String, ByVal strFilePath As String)
        Dim lngLengthTotalAnswer As Integer
        Dim strAnswer1 As String

        Dim templi As Integer
        m_CommunicationPort.WriteWithESCAPE_CR("GF """ & strNumber & ".po3"" H")

        'to avoid the BUG T500W
        If m_CommunicationPort.CommunicationType = CommonStructure.CommType.TCPIP Then System.Threading.Thread.Sleep(100)
        ' This pause is always taken, so a TCP/IP link waits 200 ms in total.
        System.Threading.Thread.Sleep(100)
        strAnswer1 = m_CommunicationPort.ThreadReadUntilCR(15000)

        If strAnswer1 = "ER 2 12" OrElse strAnswer1 = "ER 1 10" Then
            If File.Exists(strFilePath) Then
                File.Delete(strFilePath)
            End If
            Exit Sub
        End If

        If strAnswer1.StartsWith("ER ") Then Exit Sub
        lngLengthTotalAnswer = strAnswer1.Length

        '==>Creation du fichier Font
        Dim MyStream As New FileStream(strFilePath, FileMode.Create, FileAccess.Write)
        Dim MyBinaryWriter As New BinaryWriter(MyStream)
        Try
            ' A bad hex pair ends the loop, and the partial file is removed. Finally
            ' closes it either way.
            For templi = 0 To lngLengthTotalAnswer - 2 Step 2
                MyBinaryWriter.Write(Convert.ToByte(strAnswer1.Substring(templi, 2), 16))
            Next
        Catch ex As Exception
            MyBinaryWriter.Close()
            File.Delete(strFilePath)
        Finally
            '==>Fermeture du Fichier
            MyBinaryWriter.Close()
            MyStream.Close()
        End Try
    End Sub

#End Region

#Region " Parts of the procedure file sending "

    ''' <summary>
    ''' send a program to CU
    ''' </summary>
    ''' <param name="strNameInCCU">name in CU</param>
    ''' <remarks></remarks>
    Public Overrides Sub SendProgram(Optional ByVal strNameInCCU As String = "", Optional ByVal oModeFusion As Boolean = False)
        Dim sr As New StreamReader(m_FileToTransfer.FilePath, Encoding.UTF8)
        Dim strLine As String
        Dim strHexa As String
        Dim ByteBuffer As Byte()
        Dim iLoop As Integer
        bModeFusion = oModeFusion

        If strNameInCCU = "" Then strNameInCCU = Path.GetFileName(m_FileToTransfer.FilePath)

        Dim sw As New StringBuilder

        'read all line
        While sr.Peek >= 0
            strLine = sr.ReadLine()
            ' Lines starting with "!" after trimming hold PC-side data such as the lines added by
            ' ImportFileFromCU, so they are not sent.
            If Not strLine.Trim.StartsWith("!") Then
                sw.Append(strLine & vbCrLf)
            End If
        End While
        sr.Close()

        'set all line in byte
        ByteBuffer = Encoding.UTF8.GetBytes(sw.ToString)

        'initialize 
        sw = New StringBuilder

        'transform all byte in hexa
        For iLoop = 0 To ByteBuffer.GetUpperBound(0)
            ' Each byte becomes two uppercase hex digits, so 10 gives "0A" and the command is
            ' twice the size of the data.
            sw.AppendFormat("{0:X2}", ByteBuffer(iLoop))
        Next

        'write file in CU's memory
        m_CommunicationPort.WriteWithESCAPE_CR("pf """ & strNameInCCU & """ h EFBBBF" & sw.ToString)


        'Catch all answers during the maximum time defined. In the mean time, raise the appropriate  events.
        Do
            ' The wait repeats while the status stays "Empty", so it ends only once some message
            ' has arrived.
            CatchAnswersRaiseEvents(120000)
        Loop While m_CUStatus.strCodeMessage = "Empty"
    End Sub

#End Region

#Region " Specific file's instructions and variables's instructions "

    ''' <summary>
    ''' Send a file to CU
    ''' </summary>
    ''' <param name="strNameInCCU"></param>
    ''' <remarks></remarks>
    Public Overrides Sub SendFile(ByVal strNameInCCU As String)
        Dim strHexa As String
        Dim fsFileToTransfer As New FileStream(m_FileToTransfer.FilePath, FileMode.Open)
        Dim lngLength As Integer = CType(fsFileToTransfer.Length, Integer) 'Lenth of the file
        Dim brPCFile As New BinaryReader(fsFileToTransfer)
        Dim ByteBuffer() As Byte = brPCFile.ReadBytes(lngLength) 'byteBuffer = bytes file 
        brPCFile.Close()
        fsFileToTransfer.Close()

        'creating the chain for hexadecimal transfer
        Dim sw As New StringBuilder
        sw = New StringBuilder
        Dim i As Integer
        For i = 0 To ByteBuffer.GetUpperBound(0)
            sw.AppendFormat("{0:X2}", ByteBuffer(i)) 'Hexadecimal chain creation
        Next

        ' Unlike SendProgram, no BOM is added, "!" lines are kept, and the wait runs once.
        m_CommunicationPort.WriteWithESCAPE_CR("pf """ & strNameInCCU & """ h " & sw.ToString)
        'Catch all answers during the maximum time defined. In the mean time, raise the appropriate  events.
        CatchAnswersRaiseEvents(120000)


    End Sub

    Public Overrides Function instrSetVar(ByVal iNumVar As Integer, ByVal strValue As String) As String
        ' The local copy is updated as soon as the command is built, before the CU answers.
        m_Machine.Variables.Value(iNumVar) = strValue
        ' Version 2.23 expects a V before the number: variable 3 with value abc gives vs V3 "abc",
        ' while other versions get vs 3 "abc".
        If m_Machine.iVersion = 2.23 Then
            Return "vs V" & iNumVar & " " & """" & strValue & """"
        Else
            Return "vs " & iNumVar & " " & """" & strValue & """"
        End If
    End Function

    Public Overrides Function instrGetVar(ByVal iNumVar As Integer) As String
        If m_Machine.iVersion = 2.23 Then
            Return "vg V" & iNumVar
        Else
            Return "vg " & iNumVar
        End If
    End Function

    ''' <summary>
    ''' Ask values of variables 
    ''' </summary>
    ''' <param name="dtVariablesValues">DataTable to contain variables's values 
    '''                                 format of Table
    '''                                 ___________________
    '''                                 |Var name  |  Value |
    '''                                 -------------------            
    ''' </param>
    ''' <returns>boolean 'true' if the command is accepted from CU.</returns>
    ''' <remarks></remarks>
    Public Overrides Function GetVariablesValues(Optional ByRef dtVariablesValues As DataTable = Nothing) As Boolean
        Dim strAnswers As String
        Dim iLoop As Integer
        Dim astrValue(1) As Object

        m_CommunicationPort.ClearInputBuffer()
        m_CommunicationPort.ClearOutputBuffer()
        m_CommunicationPort.WriteWithESCAPE_CR("VG *")

        m_CommunicationPort.ThreadReadUntilCR(1000)

        Dim astrAnswers() As String = m_CommunicationPort.UC5GAnswer
        For iLoop = 0 To 9
            strAnswers = astrAnswers(iLoop + 1)
            ' Without a table nothing is parsed and m_Machine.Variables keeps its values, yet True
            ' is still returned.
            If Not dtVariablesValues Is Nothing Then
                astrValue(0) = "V" & iLoop.ToString
                astrValue(1) = strAnswers.Substring(strAnswers.IndexOf("=") + 1)
                m_Machine.Variables.Value(iLoop) = astrValue(1)
                dtVariablesValues.Rows.Add(astrValue)
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' Set values of CU's variables 
    ''' </summary>
    ''' <param name="dtVariablesValues">DataTable containing the variables's values 
    '''                                 format of Table
    '''                                 ___________________
    '''                                 |Var name  |  Value |
    '''                                 -------------------            
    '''</param>
    ''' <remarks></remarks>
    Public Overrides Sub SetVariablesValues(ByVal dtVariablesValues As DataTable)
        Dim iLoop As Integer
        Dim strCommand As String
        Dim strAnswers As String
        For iLoop = 0 To m_Machine.Variables.Count - 1
            ' Column 1 of row iLoop is sent as the value of variable iLoop, so the rows must
            ' follow the variable order.
            strCommand = instrSetVar(iLoop, CType(dtVariablesValues.Rows(iLoop)(1), String))
            m_CommunicationPort.WriteWithESCAPE_CR(strCommand, strCommand)

            strAnswers = m_CommunicationPort.ThreadReadUntilCR(10000)
            ' The reply is compared without regard to case. A failure only shows a message, and
            ' the loop goes on with the next variable.
            If strAnswers.ToLower <> "vs 1" Then
                MsgBox("Error while configuring variable " & iLoop)
            End If
        Next
    End Sub

    Public Overrides Sub SetVariableValue(ByVal iNumber As Integer, ByVal strValue As String)
        Dim strCommand As String

        Dim strAnswers As String

        strCommand = instrSetVar(iNumber, strValue.ToString)
        m_CommunicationPort.WriteWithESCAPE_CR(strCommand, strCommand)

        strAnswers = m_CommunicationPort.ThreadReadUntilCR(10000)
        If strAnswers.ToLower <> "vs 1" Then
            MsgBox("Error while configuring variable " & iNumber)
        End If
    End Sub

#End Region

#Region " Counters "

    'Update counters's values
    Public Overrides Sub GetCountersValues(Optional ByRef dtCountersValues As DataTable = Nothing, Optional ByVal iCounters As Integer() = Nothing)
        ' The row array has COLUMNS_NUMBER entries, indexes 0 to 13.
        Dim strCounterValues(COLUMNS_NUMBER - 1) As String
        Dim strCounterValue() As String
        ' UC8 units keep their counters in compteurs.conf; all other units use variables.conf.
        Dim strCounters As String = CType(IIf(Not m_Machine.bUC8, "variables.conf", "compteurs.conf"), String)

        While True
            Try
                'demander de transferer le fichier "variable.conf" en ascii
                m_CommunicationPort.WriteWithESCAPE_CR("gf """ & strCounters & """ H")

                'attendre la reponse avec le timeout prédéfini
                Dim strTempLine As String = m_CommunicationPort.ThreadReadUntilCR(2000)
                Dim strFullFile As String = ""
                ' Each pair of hex digits becomes one character with a code from 0 to 255, so
                ' "4B30" gives "K0". Multibyte UTF-8 is not decoded.
                For iCount As Integer = 0 To strTempLine.Length - 2 Step 2
                    strFullFile &= ChrW(CInt("&H" & strTempLine.Substring(iCount, 2)))
                Next
                ' CR and LF are split separately and empty entries are dropped, so CRLF line ends
                ' leave no blank lines.
                Dim astrLine As String() = strFullFile.Split(vbCrLf.ToCharArray, StringSplitOptions.RemoveEmptyEntries)
                For iLine As Integer = 0 To astrLine.GetUpperBound(0)
                    'Parse the file's line to get the CU's variables's values
                    If astrLine(iLine).Substring(0, 1) = "K" Then
                        If Not dtCountersValues Is Nothing Then
                            ' Only the single character after K is kept, so counter names run from
                            ' K0 to K9.
                            strCounterValues(0) = "K" & astrLine(iLine).TrimStart.Substring(1, 1)
                            ' The text between the first three characters and the last character
                            ' is split on commas. The line needs at least 19 fields, since fields
                            ' up to index 18 are read below.
                            strCounterValue = astrLine(iLine).TrimStart.Substring(3, astrLine(iLine).Length - 4).Split(",")
                            strCounterValues(1) = "0" 'Initial value
                            strCounterValues(2) = strCounterValue(0)
                            strCounterValues(3) = strCounterValue(1)
                            strCounterValues(4) = strCounterValue(2)
                            strCounterValues(5) = strCounterValue(3)
                            strCounterValues(6) = strCounterValue(8)
                            strCounterValues(7) = strCounterValue(4)
                            strCounterValues(8) = strCounterValue(5)

                            strCounterValues(9) = strCounterValue(9) & "," & _
                            strCounterValue(10) & "," & strCounterValue(11) & "," & _
                            strCounterValue(12) & "," & strCounterValue(13) & "," & _
                            strCounterValue(14) & "," & strCounterValue(15) & "," & strCounterValue(16)
                            strCounterValues(COUNTER_NTIMESMARKED_COLUMN) = strCounterValue(17) 'NTimes marked
                            strCounterValues(COUNTER_OLDTEAM_COLUMN) = strCounterValue(18) 'Old team
                            strCounterValues(COUNTER_OLDWEEKDAY_COLUMN) = strCounterValue(6) 'Old weekday (not used)
                            strCounterValues(COUNTER_MAXDIGITS_COLUMN) = CType(strCounterValue(7), Integer) 'Max digits

                            ' The round trip through Integer normalises the text and rejects
                            ' non-numeric fields. For example, "007" is stored as "7".
                            strCounterValues(5) = CType(strCounterValues(5), Integer)
                            strCounterValues(8) = CType(strCounterValues(8), Integer)
                            ' The same array is reused for every K line. Rows.Add copies its
                            ' values into a new row at the time of the call.
                            dtCountersValues.Rows.Add(strCounterValues)
                        End If
                    End If
                    If astrLine(iLine).Substring(0, 1) = "C" Then
                        If Not dtCountersValues Is Nothing Then
                            ' A C line sets column 1 of the row whose index is the digit after C,
                            ' using only the single character at position 3. This assumes the
                            ' table was empty before and the K lines were added in order from K0.
                            dtCountersValues.Rows(CType(astrLine(iLine).TrimStart.Substring(1, 1), Integer)).Item(1) = astrLine(iLine).TrimStart.Substring(3, 1)
                        End If
                    End If
                Next
                ' If the answer holds no K lines, the file is requested again with no limit on
                ' attempts. An exception shows a message and ends the loop.
                If Not dtCountersValues Is Nothing AndAlso dtCountersValues.Rows.Count = 0 Then Continue While
            Catch exp As Exception
                MsgBox("Error while getting counters values " & vbNewLine & exp.ToString)
            End Try
            Exit While
        End While
    End Sub

    Public Overrides Sub SetCountersValues(ByVal dtCountersValues As DataTable, ByVal HexaFile As String)
        Try
            m_CommunicationPort.WriteWithESCAPE_CR(PutFileConf(HexaFile))

            CatchAnswersRaiseEvents(120000, True)
            If m_CUStatus.strCodeMessage <> "DownloadingComplete" Then
                MsgBox("Error while sending '_variables.conf' to CU")
            Else
                ' The local copy is deleted only after "DownloadingComplete"; on any other status
                ' it is kept.
                If System.IO.File.Exists(Application.StartupPath + "\_variables.conf") Then System.IO.File.Delete(Application.StartupPath + "\_variables.conf")
            End If
        Catch Exception As Exception
            MsgBox("Error while setting CU's counters values " & Exception.ToString)
        End Try
    End Sub

#End Region

#Region " Date & Hour "

    Public Overrides Sub SetDateValue(ByVal iDay As String, ByVal iMonth As String, ByVal iYear As String)
        m_CommunicationPort.WriteWithESCAPE_CR("SI date:" & iDay & "/" & iMonth & "/" & iYear)
        m_CommunicationPort.ThreadReadUntilCR(2000)
    End Sub

    Public Overrides Sub SetHourValue(ByVal iHours As String, ByVal iMinutes As String, ByVal iSeconds As String)
        m_CommunicationPort.WriteWithESCAPE_CR("SI time:" & iHours & ":" & iMinutes & ":" & iSeconds)
        m_CommunicationPort.ThreadReadUntilCR(2000)
    End Sub

#End Region

#Region " Moveing/ Go to origin "

    Public Overrides Function instrAbsoluteXYMoving(ByVal sngX As Single, ByVal sngY As Single, Optional ByVal FileUnits As String = "mm") As String

    End Function

    Public Overrides Function instrRelativeXYMoving(ByVal iX As Integer, ByVal iY As Integer) As String

    End Function

    Public Overrides Function instrResetDefault() As String
        Return "AD"
    End Function

    ''' <summary>
    ''' Goting to origin
    ''' </summary>
    ''' <returns>Instruction of returning to origin</returns>
    ''' <remarks></remarks>
    Public Overrides Function instrBackToOriginFromX() As String
        Return "OG X"
    End Function

    ''' <summary>
    ''' Goting to origin
    ''' </summary>
    ''' <returns>Instruction of returning to origin</returns>
    ''' <remarks></remarks>
    Public Overrides Function instrBackToOriginFromY() As String
        Return "OY"
    End Function

    Public Overrides Function instrBackToDMCOrigin() As String
        Return "OG D"
    End Function

    Public Overrides Function instrBackToZOrigin() As String
        Return "OG Z"
    End Function

    ''' <summary>
    ''' GetPolLogPgm sends this command to list the stored files.
    ''' </summary>
    Public Overrides Function instrDir() As String
        Return "ls"
    End Function

#End Region

#Region " Marking "

    ''' <summary>
    ''' Manage CU's answers during all the process of marking
    ''' </summary>
    ''' <remarks></remarks>
    Public Overrides Sub ManageMarking()
        'Initialising root marking flags
        bPCMarkOrder = False
        bPCCancelOrder = False
        bStopReading = False
        bMarkingPaused = False
        CurrentVarInPc = 0

        'Loop until the starting of the marking.(reading all sorts of responses from the CU ) 
        Do

            'checking environment (windows, ...) for keys, mouse, ... or others actions
            Application.DoEvents()

            'Marking oribers from PC
            If bPCMarkOrder Then
                bPCMarkOrder = False
                'start the marking
                strMarkingLaunchDate = Format(Date.Now(), "dd/MM/yyyy")
                strMarkingLaunchTime = Format(Date.Now(), "HH:mm:ss")
                Exit Do

                'Canceling the mark order
            ElseIf bPCCancelOrder Then
                bPCCancelOrder = False
                ' A cancel before the start returns without entering the marking loop.
                Exit Sub

                'Can happen that the Go_M message has been alredy received. 
            ElseIf m_CommunicationPort.GO_M_AlreadyReceived = True Then
                Console.WriteLine("Cas particulier signal START fermé")
                m_CUStatus.strCodeMessage = "StatusMarking"
                RaiseEvents()
                m_CommunicationPort.GO_M_AlreadyReceived = False
                Exit Do
            End If

            'Catch answers to know CU's status, if huge variables avaibles, ... The function will not return before receiving start marking message.
            CatchAnswersRaiseEvents(CDbl(IIf(m_CommunicationPort.CommunicationType = CommonStructure.CommType.RS232, 3000, 60000)), _
                                    True) 'CatchAnswersRaiseEvents() function include the raising of events.
        Loop Until ((m_CUStatus.strCodeMessage = "StatusMarking") OrElse _
                   (m_CUStatus.strCodeMessage = "MarkingStopAcquited")) AndAlso _
                   Not bPCMarkOrder AndAlso Not bPCCancelOrder 'If start marking by CU

        'unneeded flag
        m_CommunicationPort.GO_M_AlreadyReceived = False

        'Catching CU responses until the end of marking.
        Do
            ' The error code is cleared on each pass so that an error from the previous wait does
            ' not carry over.
            m_CUStatus.strErrorCodeMessage = ""

            'Catching CU answers until end of marking. if 'PauseFromMarking' message receveived, the function will not return until receiving 'ResumeMarkingSignal' message.
            CatchAnswersRaiseEvents(60000, True)

            'Notify that the CU is paused from marking
            Select Case m_CUStatus.strCodeMessage

                'Verifying that BAD is not paused, otherwise, pauses counter
                Case "PauseFromMarking"
                    bMarkingPaused = True

                    'Detecting variable in PC message
                Case "VarInPcPause"
                    m_CUStatus.strCodeMessage = "StatusMarking"
                    'UC8 command
                    If bMibetroLornerenMarkingCancel Then
                        m_CommunicationPort.WriteWithESCAPE_CR("am")
                    Else
                        m_CommunicationPort.WriteWithESCAPE_CR(instrStartCycle)
                    End If
                    CatchAnswersRaiseEvents(60000, True)

                    'End of marking
                Case "MarkingComplete"
                    ' Below firmware 3.02, a cancel from the PC turns "MarkingComplete" into
                    ' "MarkingStopped", a status that ends the loop below.
                    If (m_Machine.iVersion < 3.02F) Then
                        If bPCCancelOrder Then
                            m_CUStatus.strCodeMessage = "MarkingStopped"
                        End If
                    End If
            End Select
        Loop While (m_CUStatus.strCodeMessage = "PauseFromMarking") Or _
                   (m_CUStatus.strCodeMessage = "ResumeMarkingSignal") Or _
                   (m_CUStatus.strCodeMessage = "WaitingForData") Or _
                   (m_CUStatus.strCodeMessage = "ReceivedAndSavedDataDuringMarking") Or _
                   (m_CUStatus.strCodeMessage = "StatusMarking") Or _
                   (m_CUStatus.strCodeMessage = "Empty")
    End Sub

    Public Overrides Function instrStartCycle() As String
        Return "go"
    End Function

    Public Overrides Sub LoadAndMarkFile(ByVal strName As String, ByVal iNumberOfMarkings As Integer, ByVal strMode As String)

        LoadFile(strName, iNumberOfMarkings, strMode)

        ' The file is marked only if loading left the status at "ReadyToMark".
        If m_CUStatus.strCodeMessage = "ReadyToMark" Then
            MarkFile()
        End If
    End Sub

    Public Overrides Function instrStatus() As String
        Return "st"
    End Function

#End Region

End Class
