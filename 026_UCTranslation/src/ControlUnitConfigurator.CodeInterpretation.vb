' Turns each reply string from the control unit into status fields on m_CUStatus: a message key in
' strCodeMessage, an error key in strErrorCodeMessage, and line and block numbers for errors tied
' to a program line. CodeInterpretation removes a leading ">" and then picks a reply family by its
' prefix: "st" status numbers, "go" or "o" marking events, "er" error pairs, letter-plus-number
' codes, and a final table of fixed codes. Most branches return as soon as they set a field. Only
' the H, L and N codes go on to MapLineToBlock, where the line number is turned into a block index
' using m_colBlockIndexation. An "am 1" reply reads the next answer from m_CommunicationPort and
' interprets it by calling the method again.
Partial Public Class ControlUnitConfigurator
    Inherits Uc
    Public Overrides Sub CodeInterpretation(ByVal strUCCode As String)

        ' A leading ">" is removed, one character only, so ">X" is handled the same as "X".
        If strUCCode.StartsWith(">") Then strUCCode = strUCCode.Substring(CStr(">").Length)

        ' After the prefix is removed, a reply that was empty or only ">" sets "Empty" and returns
        ' before strLastCodeFromCU is overwritten, so the previous code is kept.
        If strUCCode = "" Then
            m_CUStatus.strCodeMessage = "Empty"
            Exit Sub
        End If

        m_CUStatus.strLastCodeFromCU = strUCCode
        ' The line number is reset to -1 on every reply, so the block lookup at MapLineToBlock
        ' only runs when an H, L or N code below sets a new line number.
        m_CUStatus.iLineError = -1

        If strUCCode.StartsWith("st") Then

            'Status
            m_CUStatus.strStatus = strUCCode
            Dim strSplit() As String
            ' A status reply is split on single spaces, and the second token is the status number:
            ' "st 7" gives l = 7 and sets strErrorCodeMessage to "MarkingOutOfRange". A reply with
            ' no second token, or one that is not numeric, makes the conversion throw instead of
            ' setting a message.
            strSplit = m_CUStatus.strStatus.Split(" ")
            Dim l As Integer = Convert.ToInt32(strSplit(1))
            If strSplit.GetUpperBound(0) = 2 Then Dim test As Integer = Convert.ToInt32(strSplit(2))
            ' The error key is cleared first, so codes 0 to 5 leave only a status message. Error
            ' codes 6 and above set only strErrorCodeMessage and keep whatever strCodeMessage was
            ' before.
            m_CUStatus.strErrorCodeMessage = ""
            Select Case l

                Case 0 : m_CUStatus.strCodeMessage = ("StatusWaitingForProgrammation")
                Case 1 : m_CUStatus.strCodeMessage = ("StatusReadyToMark")
                Case 2 : m_CUStatus.strCodeMessage = ("StatusMarking")
                Case 3 : m_CUStatus.strCodeMessage = ("StatusMarking")
                ' Status 4 changes nothing: strCodeMessage keeps its earlier value, and the error
                ' key stays cleared by the line above.
                Case 4 : Exit Select
                Case 5 : m_CUStatus.strCodeMessage = ("ResetOpened")

                Case 6 : m_CUStatus.strErrorCodeMessage = ("ErrorDatamatrix")
                Case 7 : m_CUStatus.strErrorCodeMessage = ("MarkingOutOfRange")
                Case 8 : m_CUStatus.strErrorCodeMessage = ("CriticalTemperature")
                Case 9 : m_CUStatus.strErrorCodeMessage = ("ErrorOriginX")

                Case 10 : m_CUStatus.strErrorCodeMessage = ("ErrorOriginY")
                Case 11 : m_CUStatus.strErrorCodeMessage = ("ErrorOriginReturn")
                Case 12 : m_CUStatus.strErrorCodeMessage = ("ErrorCOM")
                Case 13 : m_CUStatus.strErrorCodeMessage = ("ErrorOriginXY")

                Case 14 : m_CUStatus.strErrorCodeMessage = ("WaitingADCommand")
                Case 15 : m_CUStatus.strErrorCodeMessage = ("CSVFileError")
                Case 16 : m_CUStatus.strErrorCodeMessage = ("NoRowSearchInCSVFile")
                Case 17 : m_CUStatus.strErrorCodeMessage = ("TooRowSearchInCSVFile")
                Case 18 : m_CUStatus.strErrorCodeMessage = ("ErrorSeparatorInCSVFile")
                Case 19 : m_CUStatus.strErrorCodeMessage = ("NoFileFound")
                Case 20 : m_CUStatus.strErrorCodeMessage = ("NoFileCounterFound")
                Case 21 : m_CUStatus.strErrorCodeMessage = ("NoNumericValue")
                Case 22 : m_CUStatus.strErrorCodeMessage = ("DefaultCalled")
                Case 23 : m_CUStatus.strErrorCodeMessage = ("IncorrectBatchInCSV")
                Case 24 : m_CUStatus.strErrorCodeMessage = ("DefaultDetected")
                Case 25
                Case 26
                Case 27
                Case 28
                Case 29
                Case 30
                Case 31
                Case 32
                Case 33 : m_CUStatus.strErrorCodeMessage = ("BimanualError")
                Case 34 : m_CUStatus.strErrorCodeMessage = ("SensorDefault")
            End Select
            ' A status reply never reaches the later prefix checks or the block lookup.
            Exit Sub
        End If
        ' Only exact whole-string matches set a message in this branch. Any other reply starting
        ' with "go" leaves strCodeMessage unchanged and leaves the method without going to
        ' MapLineToBlock.
        If strUCCode.StartsWith("go") Then ' go <n marquage> <l lines> s

            ' Two forms mean the same thing here: the letter form "go m" and the digit form "go 1"
            ' both mean marking has started.
            If strUCCode = "go m" OrElse strUCCode = "go 1" Then 'Le cas uc oscar et CaprI.
                m_CUStatus.strCodeMessage = ("StatusMarking")

                ' Les varibles suivantes permettent d'avoir un minuteur en mode typeHMI commeDatamax.
                strMarkingLaunchDate = Format(Date.Now, "dd/MM/yyyy")
                strMarkingLaunchTime = Format(Date.Now, "HH:mm:ss")
            ElseIf strUCCode = "go f" Then
                m_CUStatus.strCodeMessage = ("MarkingComplete")
            ElseIf strUCCode = "go p" Then
                m_CUStatus.strCodeMessage = ("PauseFromMarking")
            ElseIf strUCCode = "go s" Then
                m_CUStatus.strCodeMessage = ("MarkingStopped")
            ElseIf strUCCode = "go pc" Then
                m_CUStatus.strCodeMessage = ("VarInPcPause")
            End If

            ' This test looks for substrings, not exact matches. A combined reply such as "go m
            ' 3/go s 2" matches none of the exact cases above, yet it still ends as
            ' "MarkingStopped".
            If strUCCode.IndexOf("go m") <> -1 AndAlso strUCCode.IndexOf("go s") <> -1 Then
                'La nouvelle version avec la commande <go m X/s X> permet de
                'fonctionner dans les deux cas.
                m_CUStatus.strCodeMessage = ("MarkingStopped")
                Exit Sub
            End If

        ElseIf strUCCode.StartsWith("o") Then
            If strUCCode = "o m" Or strUCCode = "o 1" Then 'Le cas uc oscar et CaprI.
                m_CUStatus.strCodeMessage = ("StatusMarking")
                Exit Sub
            End If
            If strUCCode = "o f" Then
                m_CUStatus.strCodeMessage = ("MarkingComplete")
                Exit Sub
            End If
            If strUCCode = "o p" Then
                m_CUStatus.strCodeMessage = ("PauseFromMarking")
                Exit Sub
            End If
            If strUCCode = "o s" Then
                m_CUStatus.strCodeMessage = ("MarkingStopped")
                Exit Sub
            End If
            If strUCCode = "o pc" Then
                m_CUStatus.strCodeMessage = ("VarInPcPause")
                Exit Sub
            End If

        Else
            If strUCCode = "pf 1" Then
                m_CUStatus.strCodeMessage = ("DownloadingComplete")
                Exit Sub
            End If
            If strUCCode = "ld 1" Then
                m_CUStatus.strCodeMessage = ("ReadyToMark")
                Exit Sub
            End If
            If strUCCode = "am 1" Then

                ' The follow-up answer to "am 1" decides the status. The port reads until a
                ' carriage return with a 2000 timeout argument. The first answer is then
                ' lowercased, trimmed and passed back through this method, so it can set any of
                ' the fields.
                m_CommunicationPort.ThreadReadUntilCR(2000)
                CodeInterpretation(m_CommunicationPort.UC5GAnswer(0).ToLower.Trim)
                Exit Sub
            End If
            If strUCCode = "ad 1" Then
                m_CUStatus.strCodeMessage = ("MarkingStopAcquited")
                Exit Sub
            End If

            If strUCCode.StartsWith("er") Then
                Dim strSplit() As String
                ' The "er" prefix is removed and the rest is split on single spaces: "er 1 4"
                ' gives {"1","4"}, which sets "WrongParameter". A first token of 1, 2 or 3 with no
                ' second token makes strSplit(1) throw.
                strSplit = strUCCode.Remove(0, 2).Trim.Split(" ")

                ' The first token picks the error class and the second picks the detail. A detail
                ' of "0", or a detail with no matching case, leaves both message fields unchanged.
                Select Case strSplit(0).Trim

                    Case "0"
                    Case "1"
                        Select Case strSplit(1).Trim
                            Case "0"
                            Case "1" : m_CUStatus.strErrorCodeMessage = ("UnknownCommand")
                            Case "2" : m_CUStatus.strErrorCodeMessage = ("NotEnoughParameters")
                            Case "3" : m_CUStatus.strErrorCodeMessage = ("TooManyParameters")
                            Case "4" : m_CUStatus.strErrorCodeMessage = ("WrongParameter")
                            Case "5" : m_CUStatus.strErrorCodeMessage = ("CannotOpenFile")
                            Case "6" : m_CUStatus.strErrorCodeMessage = ("OriginReturnRequired")
                            Case "7" : m_CUStatus.strErrorCodeMessage = ("UnknownParameter")
                            Case "8" : m_CUStatus.strErrorCodeMessage = ("OutOfRange")
                            Case "9" : m_CUStatus.strErrorCodeMessage = ("WrongParameterValue")
                            Case "10" : m_CUStatus.strErrorCodeMessage = ("FileSizeLimitExceeded")
                            Case "11" : m_CUStatus.strErrorCodeMessage = ("ParameterIsNotString")
                            Case "12" : m_CUStatus.strErrorCodeMessage = ("InvalidFileExtension")
                            Case "13" : m_CUStatus.strErrorCodeMessage = ("MemoryFull")
                            Case "14" : m_CUStatus.strErrorCodeMessage = ("NoUTF8Format")
                            Case "15" : m_CUStatus.strErrorCodeMessage = ("ErrorOriginReturn")
                            Case "16" : m_CUStatus.strErrorCodeMessage = ("ErrorOriginDefault")
                            Case "17" : m_CUStatus.strErrorCodeMessage = ("ErrorOriginXY")
                            Case "18" : m_CUStatus.strErrorCodeMessage = ("ErrorOriginX")
                            Case "19" : m_CUStatus.strErrorCodeMessage = ("ErrorOriginY")
                            Case "20" : m_CUStatus.strErrorCodeMessage = ("UnknownFileFormat")
                        End Select

                    Case "2"
                        Select Case strSplit(1).Trim
                            Case "0"
                            Case "1" : m_CUStatus.strErrorCodeMessage = ("PauseFromMarking")
                            Case "2" : m_CUStatus.strErrorCodeMessage = ("DefaultDetected")
                            Case "3" : m_CUStatus.strErrorCodeMessage = ("MarkingAlreadyInProgress")
                            Case "4" : m_CUStatus.strErrorCodeMessage = ("NoMarkingLoaded")
                            Case "5" : m_CUStatus.strErrorCodeMessage = ("OnlyInEthernetMode")
                            ' Class 2 details 14 and 15 are not errors. They set strCodeMessage,
                            ' and strErrorCodeMessage keeps its earlier value.
                            Case "14" : m_CUStatus.strCodeMessage = ("MarkingIsReady")
                            Case "15" : m_CUStatus.strCodeMessage = ("ResetOpened")
                        End Select

                    Case "3"
                        Select Case strSplit(1).Trim
                            Case "0"
                            Case "1" : m_CUStatus.strCodeMessage = ("Overloaded")
                        End Select

                    ' A first token outside 0 to 3, such as "er 9 1", is reported as "SyntaxError"
                    ' on the status message.
                    Case Else
                        m_CUStatus.strCodeMessage = ("SyntaxError")
                        Exit Sub

                End Select
                Exit Sub
            End If

            ' The length check keeps Substring(0, 2) from throwing on one-character replies like
            ' "X" or "P".
            If strUCCode.Length >= 2 Then
                If strUCCode.Substring(0, 2) Like "dL" Then
                    m_CUStatus.strCodeMessage = ("MarkingHeadOffLimits")
                    ' Any digits after "dL" are taken as the block number directly: "dL12" sets
                    ' iBlockError to 12. A bare "dL" sets only the message.
                    If strUCCode.Substring(2) <> "" And IsNumeric(strUCCode.Substring(2)) Then m_CUStatus.iBlockError = CInt(strUCCode.Substring(2))
                    Exit Sub
                End If
            End If

            ' The reply is never empty at this point, so Substring(0, 1) cannot throw. Every reply
            ' that starts with H, L or N is caught by one of these three checks and never reaches
            ' the fixed-code table.
            If strUCCode.Substring(0, 1) Like "H" Then
                m_CUStatus.strCodeMessage = ("SemanticError")
                If strUCCode.Substring(1) <> "" And IsNumeric(strUCCode.Substring(1)) Then m_CUStatus.iLineError = CInt(strUCCode.Substring(1))
                GoTo MapLineToBlock
            End If

            If strUCCode.Substring(0, 1) Like "L" Then
                m_CUStatus.strCodeMessage = ("SyntaxError")
                ' "L17" sets "SyntaxError" and iLineError = 17. "L" with no number keeps -1, so
                ' the block lookup that follows does nothing.
                If strUCCode.Substring(1) <> "" And IsNumeric(strUCCode.Substring(1)) Then m_CUStatus.iLineError = CInt(strUCCode.Substring(1))
                GoTo MapLineToBlock
            End If

            If strUCCode.Substring(0, 1) Like "N" Then
                m_CUStatus.strCodeMessage = ("InvalidOption")
                If strUCCode.Substring(1) <> "" And IsNumeric(strUCCode.Substring(1)) Then m_CUStatus.iLineError = CInt(strUCCode.Substring(1))
                GoTo MapLineToBlock
            End If

            ' Cases are tested top to bottom and the first match wins. Three cases compare against
            ' values read from m_Machine.DataReception at run time. If one of those values equals
            ' a literal listed earlier, the literal's message is used.
            Select Case strUCCode

                Case "FF" : m_CUStatus.strCodeMessage = ("AutonomousMode")
                Case "FD" : m_CUStatus.strCodeMessage = ("ResetOpened")
                Case "FE" : m_CUStatus.strCodeMessage = ("CUInMachineModeAndReadyToMark")
                Case "dcZ" : m_CUStatus.strCodeMessage = ("ZAxisOffLimits")
                Case "dMX" : m_CUStatus.strCodeMessage = ("DatamatrixDefault")
                Case "dpX" : m_CUStatus.strCodeMessage = ("PowerFailureOnXMotor")
                Case "dpY" : m_CUStatus.strCodeMessage = ("PowerFailureOnYMotor")
                Case "Dpz" : m_CUStatus.strCodeMessage = ("SensorDefault")
                Case "doZ" : m_CUStatus.strCodeMessage = ("ZOriginDefault")
                Case "dX" : m_CUStatus.strCodeMessage = ("XOriginDefault")
                Case "dY" : m_CUStatus.strCodeMessage = ("YOriginDefault")
                Case "dZ" : m_CUStatus.strCodeMessage = ("StopInMarkingCycleDetected")
                Case "RT0" : m_CUStatus.strCodeMessage = ("DownloadingComplete")
                Case "RT1" : m_CUStatus.strCodeMessage = ("DownloadingError")
                Case "RT2" : m_CUStatus.strCodeMessage = ("MemoryFull")
                Case "RT3" : m_CUStatus.strCodeMessage = ("MaximumNumberOfLinesExceeded")
                Case "RT4" : m_CUStatus.strCodeMessage = ("SavingError")
                Case "RT5" : m_CUStatus.strCodeMessage = ("LogoSizeTooBig")
                Case m_Machine.DataReception.CodeWhenInvalidChecksumOrForbiddenDataReceived : m_CUStatus.strCodeMessage = ("DataReceptionDefault")
                Case "dI" : m_CUStatus.strCodeMessage = ("MarkingInterruptionSignal")
                Case "dM" : m_CUStatus.strCodeMessage = ("PCModeExit")
                Case "dR" : m_CUStatus.strCodeMessage = ("ResumeMarkingSignal")
                Case "dT" : m_CUStatus.strCodeMessage = ("PowerOn")
                Case "OK" : m_CUStatus.strCodeMessage = ("CommunicationParametersValidated")
                Case "P" : m_CUStatus.strCodeMessage = ("PauseFromMarking")
                Case m_Machine.DataReception.CodeWhenMachineWaitingForData : m_CUStatus.strCodeMessage = ("WaitingForData")

                Case m_Machine.DataReception.CodeWhenMachineReceivedData : m_CUStatus.strCodeMessage = ("ReceivedAndSavedDataDuringMarking")
                Case "W" : m_CUStatus.strCodeMessage = ("SpeedChangeValidated")
                Case "X" : m_CUStatus.strCodeMessage = ("ReadyToMark")

                Case "Y" : m_CUStatus.strCodeMessage = ("MarkingComplete")
                Case "Z" : m_CUStatus.strCodeMessage = ("MarkingStopped")
                Case "ZOF" : m_CUStatus.strCodeMessage = ("ZAxisAtOrigin")
                Case "ZW" : m_CUStatus.strCodeMessage = ("ZAxisConfigurationValidated")
                Case "PW", "RTP" : m_CUStatus.strCodeMessage = ("AskingForPassword")
                ' vbNullChar matches a reply made of a single NUL character.
                Case vbNullChar : m_CUStatus.strCodeMessage = ("Null")
                Case "AnswerAborted" : m_CUStatus.strCodeMessage = ("AnswerAborted")
                Case "" : m_CUStatus.strCodeMessage = ("NoAnswer")
                ' An unknown code is stored as its own message, so "abc" sets strCodeMessage to
                ' "abc".
                Case Else : m_CUStatus.strCodeMessage = (strUCCode)

            End Select

' The fixed-code table also falls through to here, but iLineError is still -1 on that path, so
' only the H, L and N codes change iBlockError.
MapLineToBlock:
            If m_CUStatus.iLineError <> -1 AndAlso m_colBlockIndexation IsNot Nothing Then
                For n As Integer = m_colBlockIndexation.Count To 1 Step -1
                    If m_CUStatus.iLineError >= m_colBlockIndexation(n) Then
                        m_CUStatus.iBlockError = CInt(CStr(n))
                        Exit For
                    End If

                Next
            End If
        End If

    End Sub

    Public Overrides Sub GetSpeedsvalues(ByRef strCaracteristics() As String)

    End Sub

    Public Overrides Function InstrDatamatrixCaracteristics(ByVal sngAngle As Single, ByVal byteLines As Byte, ByVal byteColumns As Byte, ByVal byteSimY As Byte, ByVal bLtcpp As Boolean) As String

    End Function

    Public Overrides Function InstrDatamatrixMarking(ByVal strText As String) As String

    End Function

    Public Overrides Function InstrDatamatrixSpeed(ByVal sngSpeed As Single) As String

    End Function

    Public Overrides Function instrDMCAbsoluteMoving(ByVal strAngle As String) As String

    End Function

    Public Overrides Function instrDMCAcceleration(ByVal sngAcceleration As Single) As String

    End Function

    Public Overrides Function instrDMCActivation() As String

    End Function

    Public Overrides Function instrDMCCloseMandrel() As String

    End Function

    Public Overrides Function instrDMCDesactivation() As String

    End Function

    Public Overrides Function instrDMCOpenMandrel() As String

    End Function

    Public Overrides Function instrDMCOrigin() As String

    End Function

    Public Overrides Function instrDMCRelativeMoving(ByVal strAngle As String) As String

    End Function

    Public Overrides Function instrDMCRotateUntilInput(ByVal strInput As String, ByVal strDirection As String) As String

    End Function

    Public Overrides Function instrDMCSpeed(ByVal sngMarkingSpeed As Single, ByVal sngMovingSpeed As Single) As String

    End Function

    Public Overrides Function instrGetShift() As String

    End Function

    Public Overrides Function instrSetShift() As String

    End Function
End Class
