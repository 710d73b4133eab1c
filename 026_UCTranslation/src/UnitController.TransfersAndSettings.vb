Imports System.IO
Imports Microsoft.Win32
Imports System.Resources

Partial Public MustInherit Class UnitController

#Region " Data Declarations "

#End Region

#Region " Public methods to be overridden "

    ''' <summary>
    ''' Ask the machine to give the name of the .pgm, .pol-.po3, .log-.lo3 files
    ''' </summary>
    ''' <remarks></remarks>
    Public Overridable Sub GetPolLogPgm()

        Dim strSplitted As String()
        Dim strRead As String
        Dim strNumber As String

        Dim nNumberFont As Integer = -1
        Dim nNumberLogo As Integer = -1
        Dim nNumberProgram As Integer = -1

        Dim achCheckList() As Char = {Chr(0), Chr(13), Chr(10), ChrW(255)}

        ' These are reset to Nothing, so an empty listing leaves Nothing rather than the previous
        ' entries. Callers must allow for Nothing.
        m_Machine.Fonts.Name = Nothing
        m_Machine.Fonts.Number = Nothing
        m_Machine.Logos.Name = Nothing
        m_Machine.Logos.Number = Nothing
        m_Machine.Programs.Name = Nothing
        m_Machine.Programs.Number = Nothing
        m_Machine.Programs.Comment = Nothing
        m_Machine.Programs.Size = Nothing

        m_CommunicationPort.WriteWithESCAPE_CR(instrDir(), "", False)

        strRead = m_CommunicationPort.ThreadReadUntilCR(500)
        ' Reading stops on an empty line or when nothing arrives within 500 ms.
        Do Until strRead = ""
            'The following two lines may cause problems if there is a description as last line on the list: a string with value "" will be added to the string arrays
            '(e.g.: add a line "Total space deleted files .....= 450" to a laser list file)
            strSplitted = strRead.Split(",")
            ' A line whose first field has no dot ends the listing.
            If strSplitted(0) <> "" Then
                If strSplitted(0).IndexOf(".") <> -1 Then
                    ' The number is the text before the first dot. Lines where it is empty or
                    ' holds NUL, CR, LF or character 255 are skipped.
                    strNumber = strSplitted(0).Substring(0, strSplitted(0).IndexOf(".")).Trim()

                    ' AJOUT STRSPLITTED(0)<>"" PENDANT LA BOUCLE JUST PREVIOUS 
                    ' DÛ A PB :
                    ' 'System.FormatException' s'est produit dans Qualavik.MI2.exe
                    'Message = "La chaîne n'est pas reconnue comme un numéro valide."
                    ' 'System.FormatException' s'est produit dans Qualavik.MI2.exe
                    'Message = "Chaîne de caractère d'entrée : """"."

                    If strNumber <> "" And strNumber.IndexOfAny(achCheckList) = -1 Then
                        ' The type is the text after the last dot, compared without regard to
                        ' case.
                        Select Case strSplitted(0).Substring(strSplitted(0).LastIndexOf(".") + 1).ToLower
                            Case "pol", "po3"
                                nNumberFont += 1
                                If nNumberFont = 0 Then
                                    ReDim m_Machine.Fonts.Name(nNumberFont)
                                    ReDim m_Machine.Fonts.Number(nNumberFont)
                                Else
                                    ReDim Preserve m_Machine.Fonts.Name(nNumberFont)
                                    ReDim Preserve m_Machine.Fonts.Number(nNumberFont)
                                End If
                                ' The whole received line is kept as the name, not just the file
                                ' name.
                                m_Machine.Fonts.Name(nNumberFont) = strRead
                                m_Machine.Fonts.Number(nNumberFont) = strNumber
                            Case "log", "lo3"
                                nNumberLogo += 1
                                If nNumberLogo = 0 Then
                                    ReDim m_Machine.Logos.Name(nNumberLogo)
                                    ReDim m_Machine.Logos.Number(nNumberLogo)
                                Else
                                    ReDim Preserve m_Machine.Logos.Name(nNumberLogo)
                                    ReDim Preserve m_Machine.Logos.Number(nNumberLogo)
                                End If
                                m_Machine.Logos.Name(nNumberLogo) = strRead
                                m_Machine.Logos.Number(nNumberLogo) = strNumber
                            Case "pgm", "renrenia"
                                nNumberProgram += 1
                                If nNumberProgram = 0 Then
                                    ReDim m_Machine.Programs.Name(nNumberProgram)
                                    ReDim m_Machine.Programs.Number(nNumberProgram)
                                    ReDim m_Machine.Programs.Comment(nNumberProgram)
                                    ReDim m_Machine.Programs.Size(nNumberProgram)
                                Else
                                    ReDim Preserve m_Machine.Programs.Name(nNumberProgram)
                                    ReDim Preserve m_Machine.Programs.Number(nNumberProgram)
                                    ReDim Preserve m_Machine.Programs.Comment(nNumberProgram)
                                    ReDim Preserve m_Machine.Programs.Size(nNumberProgram)
                                End If

                                m_Machine.Programs.Name(nNumberProgram) = strRead
                                m_Machine.Programs.Number(nNumberProgram) = strNumber
                                ' A program line needs at least three comma fields. The size is
                                ' parsed with the current culture.
                                m_Machine.Programs.Comment(nNumberProgram) = strSplitted(1)
                                m_Machine.Programs.Size(nNumberProgram) = Convert.ToSingle(strSplitted(2))
                        End Select
                    End If
                Else
                    Exit Do
                End If
            End If

            strRead = m_CommunicationPort.ThreadReadUntilCR(500)
        Loop


    End Sub

    ''' <summary>
    ''' Calculate checksum of the file
    ''' </summary>
    ''' <remarks>This checksum must be placed after the "DT" number 1 "1" command (display it when sending a font)</remarks>
    Public Overridable Sub SendFont()
        Dim nCount As Integer
        Dim i As Integer
        Dim nCheckSum As Integer = 65535 ' FFFF in hex

        ' WORKING WITH BYTE Arrays
        ' LARGE BUFF... Don't seem to be strings

        Dim ansiFont As System.IO.FileStream
        ansiFont = New System.IO.FileStream(m_FileToTransfer.FilePath, FileMode.Open, FileAccess.Read)
        Try

            m_CommunicationPort.WriteWithESCAPE_CR("DT" & m_FileToTransfer.Number & " 1", "", False) ' Says file transfer
            m_CommunicationPort.Write(Chr(27) & "NT", True, False, "")       ' Confirm NT and lock UC
            Dim nSizeOfFont As Integer
            Dim ansiFontBuff() As Byte
            Dim pourcentageTransfert As Integer = 0

            ' An empty file gives an empty buffer and no loop, so the division below is never reached.
            nSizeOfFont = ansiFont.Length
            ReDim ansiFontBuff(nSizeOfFont - 1)
            ansiFont.Lock(0, nSizeOfFont)
            nSizeOfFont = ansiFont.Read(ansiFontBuff, 0, nSizeOfFont)

            ' The checksum covers only the bytes actually read. Each byte is XORed in and then shifted
            ' right eight times, with 40961 XORed in whenever a set bit drops out, so the value never
            ' exceeds 16 bits.
            For nCount = 0 To nSizeOfFont - 1
                nCheckSum = nCheckSum Xor ansiFontBuff(nCount)
                For i = 0 To 7
                    If (nCheckSum Mod 2) = 1 Then
                        nCheckSum = (nCheckSum \ 2) Xor 40961
                    Else
                        nCheckSum = nCheckSum \ 2
                    End If
                Next

                'Send the file byte by byte
                m_CommunicationPort.Write(ChrW(ansiFontBuff(nCount)), True, False, "")

                ' At most one progress event per byte. For a 400-byte file this fires every 4 bytes,
                ' 100 times in all. For files under 100 bytes the counter lags and fires on every
                ' byte.
                If ((nCount + 1) * 100) \ nSizeOfFont > pourcentageTransfert Then
                    pourcentageTransfert += 1
                    RaiseEvent DownloadProgress()
                End If
            Next

            ' For example 4660 gives LSB 52 and MSB 18. The low byte goes first, right after the CR
            ' that ends the data.
            Dim LSB As Integer = nCheckSum And 255 '&HFF
            Dim MSB As Integer = (nCheckSum And 65280) \ 256 ' &HFF00

            m_CommunicationPort.Write(Chr(13) & ChrW(LSB) & ChrW(MSB), True, False, "")
            m_CommunicationPort.WriteWithESCAPE_CR("AT" & m_FileToTransfer.Number, "", False)
            CatchAnswersRaiseEvents(2000, True)

            ' The stream must be unlocked and closed before StockFont, which opens and locks the same
            ' file again.
            ansiFont.Unlock(0, nSizeOfFont)
        Finally
            ansiFont.Close()
        End Try

        StockFont()

    End Sub

    ''' <summary>
    ''' This sub copy the font into the folder Qualavik\Common\Fonts of the common files
    ''' </summary>
    ''' <remarks></remarks>
    Public Overridable Sub StockFont()
        Dim strReg As String
        Dim srFile As FileStream, swFile As FileStream = Nothing
        Dim strPath As String
        Dim i As Integer

        strReg = CStr(Registry.LocalMachine.OpenSubKey("SOFTWARE", False).OpenSubKey("Microsoft", False).OpenSubKey("Windows", False).OpenSubKey("CurrentVersion", False).GetValue("CommonFilesDir"))
        srFile = New System.IO.FileStream(m_FileToTransfer.FilePath, FileMode.Open, FileAccess.Read)
        Try

            strPath = strReg & "\Qualavik\Common\Fonts\"
            If Directory.Exists(strPath) = False Then
                Directory.CreateDirectory(strPath)
            End If

            ' FileMode.Create overwrites any font already stored under this number.
            swFile = New System.IO.FileStream(strReg & "\Qualavik\Common\Fonts\" & m_FileToTransfer.Number & ".pol", FileMode.Create, FileAccess.Write)

            srFile.Lock(0, srFile.Length)

            For i = 1 To srFile.Length / 2
                ' The source is read as hex text, two characters per output byte, for example "4A"
                ' becomes 74.
                swFile.WriteByte(CByte("&H" & ChrW(srFile.ReadByte()) & ChrW(srFile.ReadByte())))
            Next

            srFile.Unlock(0, srFile.Length)

        Finally
            srFile.Close()
            If swFile IsNot Nothing Then swFile.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Send the logo with a LO2 format in ASCII
    ''' </summary>
    ''' <param name="strCommentary"></param>
    ''' <remarks></remarks>
    Public Overridable Sub SendLogo(ByVal strCommentary As String)
        Dim textLine As String
        Dim objStreamReader As StreamReader
        Dim pourcentageProgressBar As Integer = 0

        m_CommunicationPort.WriteWithESCAPE_CR("DT" & m_FileToTransfer.Number & " 2 " & strCommentary, "", False) ' Says file transfer
        m_CommunicationPort.Write(Chr(27) & "NT", True, True, "") ' Confirm NT and lock UC
        objStreamReader = File.OpenText(m_FileToTransfer.FilePath)
        Try
            textLine = objStreamReader.ReadLine()

            Do While Not (textLine Is Nothing)
                m_CommunicationPort.Write(textLine & vbCr, True, True, "")

                If (objStreamReader.BaseStream.Position * 100 \ objStreamReader.BaseStream.Length) > pourcentageProgressBar Then
                    pourcentageProgressBar += 1
                    RaiseEvent DownloadProgress()
                End If

                textLine = objStreamReader.ReadLine()
            Loop

            m_CommunicationPort.WriteWithESCAPE_CR("AT" & m_FileToTransfer.Number, "", False)

            CatchAnswersRaiseEvents(20000, True)

        Finally
            objStreamReader.Close()
        End Try

        StockLogo()
    End Sub

    ''' <summary>
    ''' This sub moves the logo into the folder Qualavik\Common\Logos of the common files
    ''' </summary>
    ''' <remarks></remarks>
    Public Overridable Sub StockLogo()
        Dim strPath As String
        Dim strFile As String

        strPath = CStr(Registry.LocalMachine.OpenSubKey("SOFTWARE", False).OpenSubKey("Microsoft", False).OpenSubKey("Windows", False).OpenSubKey("CurrentVersion", False).GetValue("CommonFilesDir")) & "\Qualavik\Common\Logos\"
        If Directory.Exists(strPath) = False Then
            Directory.CreateDirectory(strPath)
        End If
        strFile = strPath & m_FileToTransfer.Number.ToString & ".log"
        ' File.Move fails if the target exists, so the old logo is deleted first. After the move
        ' the source file no longer exists.
        If File.Exists(strFile) Then
            File.Delete(strFile)
        End If
        File.Move(m_FileToTransfer.FilePath, strFile)
    End Sub

    ''' <summary>
    ''' Download the program into the UC3-4
    ''' </summary>
    ''' <param name="strNameInCCU">No usage for UC3-4</param>
    ''' <remarks></remarks>
    Public Overridable Sub SendProgram(Optional ByVal strNameInCCU As String = "", Optional ByVal oModeFusion As Boolean = False)
        Dim nOptCom As Integer
        Dim strRead As String
        Dim objStreamReader As StreamReader
        Dim pourcentageTransfert As Integer
        Dim blnFileCommentsFound As Boolean = False
        Dim strSplitted As String()

        ' Kept in the field for use after this call.
        bModeFusion = oModeFusion

        '1st step, read the comments in the file, if useful
        objStreamReader = File.OpenText(m_FileToTransfer.FilePath)
        strRead = objStreamReader.ReadLine()
        Do Until strRead Is Nothing
            strSplitted = strRead.Split("=")
            Select Case strSplitted(0)
                Case "FILECOMMENTS"
                    ' Only the text between the first and second "=" is kept.
                    m_FileToTransfer.Comments = strSplitted(1)
                    blnFileCommentsFound = True
                    Exit Do
            End Select
            strRead = objStreamReader.ReadLine()
        Loop
        objStreamReader.Close()

        If blnFileCommentsFound = False Then
            'No file information... Taking from cmt file
            ' "Path.ChangeExtension" remplace l'extension si elle existe, ou l'impose sinon
            Dim strCmtPath As String = System.IO.Path.ChangeExtension(m_FileToTransfer.FilePath, ".cmt")
            ' Pas de création de fichier s'il n'existe pas : ajout du If Exists
            If File.Exists(strCmtPath) Then
                'Creating the stream to read the cmt file
                objStreamReader = File.OpenText(strCmtPath)
                ' Only the first line of the .cmt file is used.
                strRead = objStreamReader.ReadLine()
                m_FileToTransfer.Comments = strRead
                objStreamReader.Close()
            End If
        End If

        m_CommunicationPort.WriteWithESCAPE_CR("DT " & m_FileToTransfer.Number & " 3 " & m_FileToTransfer.Comments, "", False)   ' Says file transfer
        m_CommunicationPort.Write(Chr(27) & "NT", True, False, "")         ' Confirm NT and lock UC

        'File transfer
        objStreamReader = File.OpenText(m_FileToTransfer.FilePath)
        pourcentageTransfert = 0
        strRead = objStreamReader.ReadLine()
        Do Until strRead Is Nothing
            strSplitted = strRead.Split("=")

            Select Case strSplitted(0)
                Case "DIMDATA"
                    ' The file's dimension text is replaced by its index in
                    ' strDatamatrixDimensions. A DIMDATA value not in the list sends nothing for
                    ' that line.
                    For nOptCom = 0 To strDatamatrixDimensions.GetUpperBound(0)
                        If (strSplitted(1) = strDatamatrixDimensions(nOptCom)) Then
                            m_CommunicationPort.Write("DIMDATA=" & Convert.ToString(nOptCom) & vbCr, True, True, "")
                            Exit For
                        End If
                    Next
                Case Else
                    m_CommunicationPort.Write(strRead & vbCr, True, True, "")
            End Select

            ' Position advances in steps of the reader's buffer, so progress events can come in
            ' bursts. An empty file never reaches this division.
            If (objStreamReader.BaseStream.Position * 100 \ objStreamReader.BaseStream.Length) > pourcentageTransfert Then
                pourcentageTransfert += 1
                RaiseEvent DownloadProgress()
            End If
            strRead = objStreamReader.ReadLine()
        Loop
        objStreamReader.Close()

        'Adding end of transfer caracter (control Z = Hex 1A, CR = Hex 0D)
        m_CommunicationPort.Write(Chr(26) & vbCr, True, False, "")
        m_CommunicationPort.WriteWithESCAPE_CR("AT" & m_FileToTransfer.Number, "", False)
        CatchAnswersRaiseEvents(20000, True)

    End Sub

    ''' <summary>
    ''' Send the file to a floppy or internal memory, this sub must be overridden, it can be used in case of under revision UC
    ''' </summary>
    ''' <param name="strNameInCCU"></param>
    ''' <remarks></remarks>
    Public Overridable Sub SendFile(ByVal strNameInCCU As String)

    End Sub


    ''' <summary>
    ''' Delete a font or a logo in the floppy/internal memory of the machine
    ''' </summary>
    ''' <param name="strNumber">Number of the file to delete in the machine</param>
    ''' <param name="byteType">1 = Font, 2 = Logo</param>
    ''' <remarks></remarks>
    Public Overridable Sub Delete(ByVal strNumber As String, ByVal byteType As Byte)
        m_CommunicationPort.WriteWithESCAPE_CR(instrDel(strNumber, byteType), "", False)
    End Sub


    ''' <summary>
    ''' Delete a program in the floppy
    ''' </summary>
    ''' <param name="strNumber">Name to delete in the CCU</param>
    ''' <remarks></remarks>
    Public Overridable Sub DeleteProgram(ByVal strNumber As String)
        m_CommunicationPort.WriteWithESCAPE_CR(instrDelProgram(strNumber), "", False)
    End Sub

    ''' <summary>
    ''' Retrieves the dialog Machine/UC parameters
    ''' </summary>
    ''' <param name="strCaracteristics">Array of strings containing commandName + commandValue + etc.
    ''' strCaracteristics(0) = "FORMAT"
    ''' strCaracteristics(1) = Call format
    ''' strCaracteristics(2) = "MESSAGEWP"
    ''' strCaracteristics(3) = Message when Waiting Datas
    ''' strCaracteristics(4) = "MESSAGERD"
    ''' strCaracteristics(5) = Message when Datas Received
    ''' strCaracteristics(6) = "MESSAGEFD"
    ''' strCaracteristics(7) = Message when Erroneous Data Received
    ''' strCaracteristics(8) = "CODEWP"
    ''' strCaracteristics(9) = Code When Waiting Data
    ''' strCaracteristics(10) = "CODERD"
    ''' strCaracteristics(11) = Code When Data Received
    ''' strCaracteristics(12) = "CODEFD"
    ''' strCaracteristics(13) = Code when Erroneous Data Received
    ''' strCaracteristics(14) = "FORBIDDENDATA"
    ''' strCaracteristics(15) = Forbidden Datas (charactere string)
    ''' </param>
    ''' <remarks></remarks>
    Public Overridable Sub GetDialogConfiguration(ByRef strCaracteristics As String())
        Dim strReceived As String

        m_CommunicationPort.ClearInputBuffer()

        m_CommunicationPort.WriteWithESCAPE_CR(instrGetDialogConfiguration(), "", False)

        strReceived = m_CommunicationPort.ThreadReadUntilCR(5000)
        ' The reply is split on form feed. Names sit at even indexes and values at odd ones, so at
        ' least 14 fields are needed.
        strCaracteristics = strReceived.Split(Chr(12))
        m_Machine.DataReception.MessageWhenWaitingForData = strCaracteristics(1)
        m_Machine.DataReception.MessageWhenDataReceived = strCaracteristics(3)
        m_Machine.DataReception.MessageWhenErroneousData = strCaracteristics(5)
        m_Machine.DataReception.CodeWhenMachineWaitingForData = strCaracteristics(7)
        m_Machine.DataReception.CodeWhenMachineReceivedData = strCaracteristics(9)
        m_Machine.DataReception.CodeWhenInvalidChecksumOrForbiddenDataReceived = strCaracteristics(11)
        m_Machine.DataReception.ForbiddenData = strCaracteristics(13)

    End Sub

    ''' <summary>
    ''' Set the Machine/UC parameters
    ''' </summary>
    ''' <param name="strCaracteristics">Array of strings containing commandName + commandValue + etc. See the command getDialogConfiguration to have more informations on it.</param>
    Public Overridable Sub SetDialogConfiguration(ByRef strCaracteristics As String())
        Dim strMsg As String

        m_Machine.DataReception.MessageWhenWaitingForData = strCaracteristics(1)
        m_Machine.DataReception.MessageWhenDataReceived = strCaracteristics(3)
        m_Machine.DataReception.MessageWhenErroneousData = strCaracteristics(5)
        m_Machine.DataReception.CodeWhenMachineWaitingForData = strCaracteristics(7)
        m_Machine.DataReception.CodeWhenMachineReceivedData = strCaracteristics(9)
        m_Machine.DataReception.CodeWhenInvalidChecksumOrForbiddenDataReceived = strCaracteristics(11)
        m_Machine.DataReception.ForbiddenData = strCaracteristics(13)
        ' Index 14 holds the checksum flag, and only "1" turns it on.
        m_Machine.DataReception.bChecksum = (strCaracteristics(14) = "1")

        strMsg = instrSetDialogConfiguration(strCaracteristics)
        ' The converted text is sent, and the plain text is passed alongside it.
        m_CommunicationPort.WriteWithESCAPE_CR(UnicodeToCCUCode(strMsg), strMsg, False)
    End Sub


    ''' <summary>
    ''' Get the uc mark counters after control and then after tap wear
    ''' </summary>
    ''' <param name="strHisto"></param>
    ''' <returns>True = success, False = no answer</returns>
    ''' <remarks></remarks>
    Public Overridable Function GetUC4GHisto(ByRef strHisto As String(), ByRef iNumberHisto As Integer) As Boolean

        Dim i As Integer
        Dim strNumberHisto As String
        Dim strReceived As String

        'Receiving number of markings not controled

        m_CommunicationPort.WriteWithESCAPE_CR(instrGetUC4GHistoNumber(), "", False)
        strNumberHisto = m_CommunicationPort.ThreadReadUntilCR(5000)
        If strNumberHisto = "" Then   'No answer
            m_CUStatus.strCodeMessage = "NoAnswer"
            RaiseEvents()
            Return False
        End If
        ' A reply that is not a plain integer raises FormatException here.
        iNumberHisto = Convert.ToInt32(strNumberHisto)

        'Ask for histo
        m_CommunicationPort.WriteWithESCAPE_CR(instrGetUC4GHisto(), "", False)
        strReceived = m_CommunicationPort.ThreadReadUntilCR(5000)

        If strReceived = "" Then   'No answer or forbidden data or checksum error
            m_CUStatus.strCodeMessage = "NoAnswer"
            RaiseEvents()
            Return False
        ElseIf strReceived = "RB" Then
            i = 0
            strReceived = m_CommunicationPort.ThreadReadUntilCR(5000)
            ' Each line is appended until "/RB" arrives, and the array grows by one per line.
            While strReceived <> "/RB" AndAlso strReceived <> ""
                ReDim Preserve strHisto(i)
                strHisto(i) = strReceived
                strReceived = m_CommunicationPort.ThreadReadUntilCR(5000)
                i += 1
            End While
            If strReceived = "" Then   'No answer
                m_CUStatus.strCodeMessage = "NoAnswer"
                RaiseEvents()
                Return False
            End If
        End If

        Return True

    End Function

    ''' <summary>
    ''' Initialize counters
    ''' </summary>
    ''' <remarks></remarks>
    Public Overridable Sub DeleteUC4GHisto()
        m_CommunicationPort.WriteWithESCAPE_CR(instrDeleteUC4GHisto(), "", False)
    End Sub

    ''' <summary>
    ''' Get uc set up parameters
    ''' </summary>
    ''' <param name="strParams"></param>
    ''' <remarks></remarks>
    Public Overridable Sub GetWearAndTear(ByRef strParams As String())
        Dim strReceived As String
        m_CommunicationPort.ClearInputBuffer()
        m_CommunicationPort.WriteWithESCAPE_CR(instrGetWearAndTear(), "", False)
        strReceived = m_CommunicationPort.ThreadReadUntilCR(5000)
        strParams = strReceived.Split(Chr(12))
    End Sub

    ''' <summary>
    ''' Set uc set up parameters
    ''' </summary>
    ''' <param name="strParams"></param>
    ''' <remarks></remarks>
    Public Overridable Sub SetWearAndTear(ByVal strParams As String())
        Dim i As Integer
        Dim strSet As String = ""

        For i = 0 To strParams.GetUpperBound(0)
            ' Every value is preceded by a form feed, for example {"5","10"} gives FF 5 FF 10,
            ' with a leading separator.
            strSet &= Chr(12) & strParams(i)
        Next

        m_CommunicationPort.WriteWithESCAPE_CR(instrSetWearAndTear(strSet), "", False)
    End Sub

    ''' <summary>
    ''' Set the dimension unit as mm
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub SetMm()
        m_CommunicationPort.ClearInputBuffer()
        m_CommunicationPort.WriteWithESCAPE_CR(instrSetMm(), "", False)
    End Sub

    ''' <summary>
    ''' Set the dimension unit as inches
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub SetInches()
        m_CommunicationPort.ClearInputBuffer()
        m_CommunicationPort.WriteWithESCAPE_CR(instrSetInches(), "", False)
    End Sub

    ''' <summary>
    ''' Get the Language used in the machine
    ''' </summary>
    ''' <remarks></remarks>
    Public Overridable Sub GetLanguage()

    End Sub

    ''' <summary>
    ''' Language to set up in the uc
    ''' </summary>
    ''' <param name="byteNumber"></param>
    ''' <remarks></remarks>
    Public Overridable Sub SetLanguage(ByVal byteNumber As Byte)

    End Sub


    ''' <summary>
    ''' Set the speeds on the uc
    ''' </summary>
    ''' <param name="sngMarkingSpeed"></param>
    ''' <param name="sngMovementSpeed"></param>
    ''' <param name="sngLoweringTime"></param>
    ''' <param name="sngRaisingTime"></param>
    ''' <returns>Returns true if the machine confirm the instruction</returns>
    ''' <remarks></remarks>
    Public Overridable Function SetSpeedsValuesWaitForCUConfirmation(ByVal sngMarkingSpeed As Single, ByVal sngMovementSpeed As Single, ByVal sngLoweringTime As Single, ByVal sngRaisingTime As Single) As Boolean
        Dim strRcv As String
        m_CommunicationPort.WriteWithESCAPE_CR(instrSetSpeeds(sngMarkingSpeed, sngMovementSpeed, sngLoweringTime, sngRaisingTime), "", False)
        'Waiting for the CU to send its answer
        'Should receive "W"
        strRcv = m_CommunicationPort.ThreadReadUntilCR(5000)
        ' Only an exact "W" within 5 s counts as confirmation.
        If (strRcv = "W") Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Method to get the strokes available in the CU
    ''' </summary>
    ''' <remarks></remarks>
    Public Overridable Sub GetAvailableStrokes()

    End Sub

    ''' <summary>
    ''' Method to set the outputs on the uc
    ''' </summary>
    ''' <param name="strOutputs"></param>
    ''' <remarks></remarks>
    Public Overridable Sub SetOutputs(ByVal strOutputs As String)
        ' Outputs range from 0 to 15 and not as in binary representation 
        ' (meaning all strings starting with a one as output 15)
        Dim base2 As Long = Convert.ToInt32(strOutputs, 2)

        ' The binary text is sent as four hex digits, for example "101" becomes "0005" and
        ' "1111000000000000" becomes "F000".
        Dim strOutputsBinary As String = String.Format("{0,4}", Hex(base2)).Replace(" ", "0")

        m_CommunicationPort.WriteWithESCAPE_CR(instrSetOutput(strOutputsBinary), "", False)
    End Sub

    ''' <summary>
    ''' Get the input values from the uc 
    ''' </summary>
    ''' <param name="strInputsValues"></param>
    ''' <remarks></remarks>
    Public Overridable Sub GetInputsValues(ByRef strInputsValues() As String)

    End Sub

    ''' <summary>
    ''' Get the output values from the UC
    ''' </summary>
    ''' <param name="strOutputsValues"></param>
    ''' <remarks></remarks>
    Public Overridable Sub GetOutputsValues(ByRef strOutputsValues() As String)

    End Sub

    ''' <summary>
    ''' Read the inputs of the machine
    ''' </summary>
    ''' <remarks></remarks>
    Public Overridable Function GetInputs() As String
        Dim strRead As String
        Dim strReceipt As String
        Dim nCount As Int32
        Dim sngInputNumber As Single
        '8 characters are needed for the whole reading

        m_CommunicationPort.WriteWithESCAPE_CR(instrGetInputs(), "", False)

        'Start waiting for answer from the CU
        strRead = m_CommunicationPort.ThreadReadUntilCR(5000)
        ' "AnswerAborted" is treated the same as no answer.
        If strRead = "" Or strRead = "AnswerAborted" Then
            Return ""
        End If

        sngInputNumber = Convert.ToSingle(Convert.ToInt32(strRead, 16))

        nCount = 0

        ' Bits are written lowest first until 2^n exceeds the value. For example hex "05" gives
        ' "101", and 0 gives "0".
        Do
            If (sngInputNumber And (CLng(Math.Pow(2, nCount)))) Then
                strReceipt = strReceipt & "1"
            Else
                strReceipt = strReceipt & "0"
            End If
            nCount = nCount + 1
        Loop Until (Math.Pow(2, nCount) > sngInputNumber)

        If strReceipt.Length > 7 Then
            ' Keeps only the first InputsCount characters of an 8-character result.
            strReceipt = strReceipt.Remove(m_Machine.IOCard(0).InputsCount, 8 - m_Machine.IOCard(0).InputsCount)
        End If

        ' Normally the inputs haven't to be inversed, otherwise the diagnostic form hasn't to inverse them too ...

        Return String.Format("{0,-" & m_Machine.Entrees & "}", strReceipt).Replace(" ", "0")
    End Function

    ''' <summary>
    ''' Tries up to six times, since j runs from 1 until it passes 5. It returns True on the first
    ''' "OK" and False after the last try, or at once when the challenge is not 14 characters long.
    ''' </summary>
    Public Function DecodeUC4G() As Boolean

        Dim strCodeWrite As String
        Dim strCodeRead As String
        Dim codeAnswer As String
        Dim datLong As Integer
        Dim i As Integer = 5
        Dim j As Integer = 0

        Do
            j = j + 1


            ' Instruction used to change the code 02 into the uc machine
            m_CommunicationPort.WriteWithESCAPE_CR("RK", "", False)
            strCodeRead = m_CommunicationPort.ReadUntilCR(5000)
            datLong = strCodeRead.Length
            If datLong <> 14 Then
                MsgBox("Impossible!")
                Exit Function
            End If

            strCodeWrite = "PW03" & m_Machine.Serie
            ' For a 14-character reply this takes characters 12-13, then 10-11, then 4-9. That
            ' gives the 10 characters Code80 needs, and characters 0-3 are dropped.
            strCodeRead = strCodeRead.Substring(datLong - 2, 2) + strCodeRead.Substring(datLong - 4, 2) + strCodeRead.Substring(datLong - 10, 6)
            codeAnswer = Code80(strCodeWrite, strCodeRead)

            m_CommunicationPort.WriteWithESCAPE_CR("WK" + codeAnswer, "", False)
            If m_CommunicationPort.ReadUntilCR(5000) = "OK" Then
                Return True
            End If

        Loop Until j > i

        Return False

    End Function

    ''' <summary>
    ''' Turns each character of strChaine1 into two hex digits, so a 10-character input gives 20
    ''' digits. strChaine2 must hold at least 10 characters, because its first 10 seed the key.
    ''' </summary>
    Function Code80(ByVal strChaine1 As String, ByVal strChaine2 As String) As String

        'Coded characters declaration
        Dim strCodeProgramme(50) As Short
        Dim strCodeChaine As String

        'Integers declaration
        Dim nRes As Integer, nI As Integer, nCle As Integer, nIter As Integer
        Dim tabA(5) As Integer
        Dim Regx1A2 As Integer, Regx1A0 As Integer, y As Integer
        Dim Res7_0_Ok As Integer, Res15_8_Ok As Integer, inter As Integer

        'Bytes declaration
        Dim bCle(9) As Short
        Dim varIndex As Short
        Dim nCleIndex As Short
        Dim bResH As Short, bResL As Short, bChaine As Short
        Dim strChar As String

        'Initializing variables
        Regx1A2 = 0
        y = 0
        Res15_8_Ok = 0
        For varIndex = 0 To 9
            bCle(varIndex) = Asc(Mid(strChaine2, varIndex + 1, 1))
        Next

        nRes = 0
        nI = 0
        nCle = 0
        nIter = 0
        Regx1A0 = 0

        For varIndex = 0 To 4
            tabA(varIndex) = 0
        Next

        Res7_0_Ok = 0
        inter = 0

        strCodeChaine = ""

        For varIndex = 1 To Len(strChaine1)

            ASSEMBLE(nRes, nI, nCle, nIter, Regx1A2, Regx1A0, y, tabA, Res7_0_Ok, Res15_8_Ok, inter, bCle)

            ' Splits the 16-bit word into its two bytes, for example 4660 gives 18 and 52, whose
            ' XOR is 38.
            bResH = inter \ 256
            bResL = inter Mod 256
            bChaine = Asc(Mid(strChaine1, varIndex, 1))

            ' The key is rewritten with each plain character after use, so every output digit
            ' depends on all the characters before it.
            For nCleIndex = 0 To 9 ' Ecriture de la clé s'il y a eu anomalie
                bCle(nCleIndex) = bCle(nCleIndex) Xor bChaine
            Next

            bChaine = bChaine Xor (bResH Xor bResL) 'Calcul du caractere crypté
            strCodeProgramme(varIndex) = bChaine

            strChar = Hex(strCodeProgramme(varIndex))
            ' The zero pad keeps every character at exactly two digits, so the reply has a fixed
            ' length.
            If strCodeProgramme(varIndex) < 16 Then strChar = "0" & strChar
            strCodeChaine = strCodeChaine & strChar

        Next

        Return strCodeChaine

    End Function

    ''' <summary>
    ''' Runs CODALGO five times per character. Word 0 comes from key bytes 0 and 1, and each later
    ''' word is XORed with the word before it. inter ends up as the XOR of all five results, so it
    ''' always fits in 16 bits.
    ''' </summary>
    Sub ASSEMBLE(ByRef ax As Integer, ByRef bx As Integer, ByRef cx As Integer, ByRef dx As Integer, ByRef si As Integer, ByRef tmp As Integer, ByRef x1a2 As Integer, ByRef x1a0() As Integer, ByRef res As Integer, ByRef i As Integer, ByRef inter As Integer, ByRef cle As Short())
        Dim y As Short
        For y = 0 To 4
            If y = 0 Then
                x1a0(y) = ADDI(cle(0) * 256, cle(1))
            Else
                x1a0(y) = x1a0(y - 1) Xor ADDI(cle(2 * y) * 256, cle(2 * y + 1))
            End If

            CODALGO(ax, bx, cx, dx, si, tmp, x1a2, x1a0, res, i, inter, cle)

            If y = 0 Then
                inter = res
            Else
                inter = inter Xor res
            End If
        Next
        ' i must go back to 0 so the next character starts again at word 0. The other ByRef
        ' arguments keep their values between characters, so turning them into ByVal would change
        ' the code produced.
        i = 0 ' Remise à zéro de i après utilisation
    End Sub

    ''' <summary>
    ''' Keeps only the low 16 bits of the sum, for example 65000 + 1000 = 66000 becomes 464.
    ''' </summary>
    Function ADDI(ByVal A As Integer, ByVal b As Integer) As Integer
        Dim c As Integer
        Dim y As Integer
        c = A + b
        If c > 65535 Then
            y = c Mod 65536
        Else
            y = c
        End If
        Return y
    End Function

    ''' <summary>
    ''' Keeps only the low 16 bits of the product, the same way ADDI does for sums.
    ''' </summary>
    Function MULTI(ByVal A As Integer, ByVal b As Integer) As Integer
        Dim c As Integer
        Dim y As Integer
        c = A * b
        If c > 65535 Then
            y = c Mod 65536
        Else
            y = c
        End If
        Return y
    End Function

    ''' <summary>
    ''' One 16-bit step on word i. Every product and sum passes through MULTI or ADDI so the result
    ''' stays within 0..65535. The step updates x1a2, x1a0(i) and si in place for the next call, and
    ''' advances i.
    ''' </summary>
    Sub CODALGO(ByRef ax As Integer, ByRef bx As Integer, ByRef cx As Integer, ByRef dx As Integer, ByRef si As Integer, ByRef tmp As Integer, ByRef x1a2 As Integer, ByRef x1a0() As Integer, ByRef res As Integer, ByRef i As Integer, ByRef inter As Integer, ByRef cle As Short())
        dx = ADDI(x1a2, i)
        ax = x1a0(i)
        cx = 346
        bx = 20021
        tmp = ax
        ax = si
        si = tmp
        tmp = ax
        ax = dx
        dx = tmp

        If ax <> 0 Then
            ax = MULTI(ax, bx)
        End If

        tmp = ax
        ax = cx
        cx = tmp
        If ax <> 0 Then
            ax = MULTI(ax, si)
            cx = ADDI(ax, cx)
        End If
        tmp = ax
        ax = si
        si = tmp
        ax = MULTI(ax, bx)
        dx = ADDI(cx, dx)
        ax = ADDI(ax, 1)
        x1a2 = dx
        x1a0(i) = ax
        res = ax Xor dx
        i = i + 1
    End Sub

    ''' <summary>
    ''' FilesInformations
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub tbFilesInformationsInitialisation()

        Dim i As Integer

        ' tbFilesInformations must already exist, because it is not created here.
        tbFilesInformations.TableName = "TFiles"

        ' The 71 columns, indexes 0 to 70, are all strings. Their order is fixed by index.
        Dim dtcFilesInformations(70) As DataColumn

        For i = 0 To dtcFilesInformations.GetUpperBound(0)
            dtcFilesInformations(i) = New DataColumn
            dtcFilesInformations(i).DataType = System.Type.GetType("System.String")
        Next

        dtcFilesInformations(0).ColumnName = "SoftVersion"
        dtcFilesInformations(1).ColumnName = "MachineId"
        dtcFilesInformations(2).ColumnName = "MachineVersion"
        dtcFilesInformations(3).ColumnName = "NumberOfMarkings"
        dtcFilesInformations(4).ColumnName = "FilePath"
        dtcFilesInformations(5).ColumnName = "Opened"
        dtcFilesInformations(6).ColumnName = "Units"
        dtcFilesInformations(7).ColumnName = "Vm"
        dtcFilesInformations(8).ColumnName = "Vd"
        dtcFilesInformations(9).ColumnName = "MarkingPriority"
        dtcFilesInformations(10).ColumnName = "TpUp"
        dtcFilesInformations(11).ColumnName = "TpDown"
        dtcFilesInformations(12).ColumnName = "Vdm"
        dtcFilesInformations(13).ColumnName = "Rampe"
        dtcFilesInformations(14).ColumnName = "DMC_TypMark"
        dtcFilesInformations(15).ColumnName = "DMC_CapOrg"
        dtcFilesInformations(16).ColumnName = "DMC_PasParTour"
        dtcFilesInformations(17).ColumnName = "DMC_DAxe"
        dtcFilesInformations(18).ColumnName = "DMC_DPos"
        dtcFilesInformations(19).ColumnName = "DMC_DSens"
        dtcFilesInformations(20).ColumnName = "DMC_VMar"
        dtcFilesInformations(21).ColumnName = "DMC_VDep"
        dtcFilesInformations(22).ColumnName = "DMC_DRampe"
        dtcFilesInformations(23).ColumnName = "DatabaseProfile"
        dtcFilesInformations(24).ColumnName = "HistoProfile"
        dtcFilesInformations(25).ColumnName = "HistoActivated"
        dtcFilesInformations(26).ColumnName = "FileComments"
        dtcFilesInformations(27).ColumnName = "Image"
        dtcFilesInformations(28).ColumnName = "MarkingHead"
        dtcFilesInformations(29).ColumnName = "FileName"
        dtcFilesInformations(30).ColumnName = "imgX"
        dtcFilesInformations(31).ColumnName = "imgY"
        dtcFilesInformations(32).ColumnName = "imgWidth"
        dtcFilesInformations(33).ColumnName = "imgHeight"
        dtcFilesInformations(34).ColumnName = "SPEEDMOVESTART"
        dtcFilesInformations(35).ColumnName = "SPEEDMOVEMAX"
        dtcFilesInformations(36).ColumnName = "SPEEDMOVESTOP"
        dtcFilesInformations(37).ColumnName = "SPEEDMARKSTART"
        dtcFilesInformations(38).ColumnName = "SPEEDMARKMAX"
        dtcFilesInformations(39).ColumnName = "SPEEDMARKSTOP"
        dtcFilesInformations(40).ColumnName = "QUALITY"
        dtcFilesInformations(41).ColumnName = "TEMPO"
        dtcFilesInformations(42).ColumnName = "BEFOREORIGIN"
        dtcFilesInformations(43).ColumnName = "BEFOREORIGINTYPE"
        dtcFilesInformations(44).ColumnName = "BEFOREORIGINOPTION"
        dtcFilesInformations(45).ColumnName = "BEFOREORIGINBATCH"
        dtcFilesInformations(46).ColumnName = "AFTERORIGIN"
        dtcFilesInformations(47).ColumnName = "AFTERORIGINTYPE"
        dtcFilesInformations(48).ColumnName = "AFTERORIGINOPTION"
        dtcFilesInformations(49).ColumnName = "AFTERORIGINBATCH"
        dtcFilesInformations(50).ColumnName = "imgOpacity"
        dtcFilesInformations(51).ColumnName = "BEFOREDMCORIGIN"
        dtcFilesInformations(52).ColumnName = "BEFOREDMCORIGINSENSE"
        dtcFilesInformations(53).ColumnName = "BEFOREDMCORIGINBATCH"
        dtcFilesInformations(54).ColumnName = "AFTERDMCORIGIN"
        dtcFilesInformations(55).ColumnName = "AFTERDMCORIGINSENSE"
        dtcFilesInformations(56).ColumnName = "AFTERDMCORIGINBATCH"
        dtcFilesInformations(57).ColumnName = "VARIABLESOPENABLED"
        dtcFilesInformations(58).ColumnName = "COUNTERSOPENABLED"
        dtcFilesInformations(59).ColumnName = "FILEVARIABLESOPENABLED"
        dtcFilesInformations(60).ColumnName = "FILECOUNTERSOPENABLED"
        dtcFilesInformations(61).ColumnName = "Z_AccDep"
        dtcFilesInformations(62).ColumnName = "Z_VApp"
        dtcFilesInformations(63).ColumnName = "BEFOREZORIGIN"
        ' VARIABLES GERANT L'ORIGINE Z; REMARQUE : ON DISSOCIE BEFOREZ ET AFTERZ
        dtcFilesInformations(64).ColumnName = "BEFOREZORIGINTYPE"
        dtcFilesInformations(65).ColumnName = "BEFOREZORIGINOPTION"
        dtcFilesInformations(66).ColumnName = "BEFOREZORIGINBATCH"
        dtcFilesInformations(67).ColumnName = "AFTERZORIGIN"
        dtcFilesInformations(68).ColumnName = "AFTERZORIGINTYPE"
        dtcFilesInformations(69).ColumnName = "AFTERZORIGINOPTION"
        dtcFilesInformations(70).ColumnName = "AFTERZORIGINBATCH"

        tbFilesInformations.Columns.AddRange(dtcFilesInformations)

        ' Defaults are applied only after every column has been added.
        tbFileInformationsDefaultValues(tbFilesInformations)

        ' NewRow gives a row with this schema that is not yet in the table's Rows.
        dtrFileInformations = tbFilesInformations.NewRow()

    End Sub


#End Region


End Class
