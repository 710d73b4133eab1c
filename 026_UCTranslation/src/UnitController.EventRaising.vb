' Turns the controller's last status code, held in m_CUStatus.strCodeMessage, into events and side
' effects, and sends the orders that start, query, cancel and acknowledge marking. RaiseEvents
' dispatches on that code. Most cases only raise an event, but MarkingComplete also moves the
' external-database position or records used keys, both in memory and in the registry. Error codes
' load answer, diagnostic and solution texts, and VarInPcPause asks the operator for a value and
' writes it to the controller. GetCUStatus and ExitErrorMode write a request and then read
' replies, so RaiseEvents runs on whatever status those replies leave. MarkAndCatchAnswer waits
' for any pending asynchronous status query before it starts a cycle.
Imports System.Threading
Imports System.Resources
Imports System.Windows.Forms
Imports Microsoft.Win32
Imports CommonStructure
Imports TorroZa

Partial Public MustInherit Class UnitController


#Region "Evenements"
#End Region
    ''' <summary>
    ''' Codes that are not listed, and those with empty cases such as StatusReadyToMark, Empty or
    ''' AnswerAborted, do nothing. Several branches change strCodeMessage or call GetCUStatus,
    ''' ExitErrorMode or CatchAnswersRaiseEvents, so this method can run again while it is still
    ''' handling a status.
    ''' </summary>
    Public Overridable Sub RaiseEvents()
        ' i walks the profiles, inbr holds the matching profile index and j the remaining marking
        ' count. inbr stays 0 if no profile name matches, so the first profile is then used.
        Dim i, inbr, j As Integer
        Select Case m_CUStatus.strCodeMessage
            Case "AutonomousMode"
                RaiseEvent CUIndependentMode()
            Case "DownloadingComplete"
                RaiseEvent ProgramUploaded()
            Case "ReadyToMark"
                RaiseEvent CUReadyToMark()
            Case "StatusMarking"
                RaiseEvent CUMarking()
            Case "MarkingComplete"
                ' Database bookkeeping runs only when an external database is in use and the
                ' marking file uses fusion mode; otherwise MarkingComplete is raised at once.
                If Me.bExternalDatabase Then
                    If bFusionModeUsedInMarkingFile Then
                        For i = 0 To m_ApplicationParameters.DatabaseProfiles.GetUpperBound(0)
                            If m_ApplicationParameters.DatabaseProfiles(i).Name = m_ApplicationParameters.DatabaseCurrentProfile Then
                                inbr = i
                                Exit For
                            End If
                        Next
                        ' Both keys are opened writable because CurrentRow and used keys are
                        ' written back. They are closed on both exits from this block, including
                        ' the early Exit Sub at the end of the table.
                        Dim DBProfiles As RegistryKey = RegEdit.keyDatabaseProfiles.OpenSubKey(m_ApplicationParameters.DatabaseCurrentProfile, True)
                        Dim DBKeysUsed As RegistryKey = DBProfiles.OpenSubKey("KeysUsed", True)
                        ' Sequential mode walks the table rows in order; the other mode records
                        ' each marked key value as used.
                        If m_ApplicationParameters.DatabaseProfiles(inbr).SequentialMode Then 'Mode sequential
                            If Me.m_ApplicationParameters.DatabaseProfiles(inbr).NumberOfMarkingsFieldName <> "" Then
                                ' The row's count field says how many markings remain for that
                                ' row. Example: a value of 3 becomes 2 here and the row is kept; a
                                ' value of 1 becomes 0 and the position moves on. A non-numeric or
                                ' empty value counts as 0, so the row is left at once.
                                Dim strNbr As String = Convert.ToString(m_dtExternalDatabase.Rows(m_ApplicationParameters.DatabaseProfiles(inbr).CurrentRow).Item(m_ApplicationParameters.DatabaseProfiles(inbr).NumberOfMarkingsFieldName))
                                If IsNumeric(strNbr) Then
                                    j = Convert.ToInt32(strNbr)
                                Else
                                    j = 0
                                End If
                                If j <> 0 Then
                                    j -= 1
                                    ' The decremented count is written only into the in-memory
                                    ' DataTable row.
                                    m_dtExternalDatabase.Rows(m_ApplicationParameters.DatabaseProfiles(inbr).CurrentRow).Item(m_ApplicationParameters.DatabaseProfiles(inbr).NumberOfMarkingsFieldName) = j
                                End If
                            Else
                                ' Without a count field, each row is marked once before the
                                ' position advances.
                                j = 0
                            End If
                            If j = 0 Then
                                If Me.m_ApplicationParameters.SpecName = "MELLARO" AndAlso m_ApplicationParameters.AdminMode = False Then
                                    'Pour MELLARO, si mode administarteur est activé, le marquage ne doit pas fournir de nouvel enregistement à la base de données
                                    StoreMarkingTimeStamp(m_ApplicationParameters.DatabaseProfiles(inbr).CurrentRow)
                                End If
                                ' The end test compares CurrentRow with
                                ' iExternalDatabaseNumberOfRows, which holds the last row index.
                                ' Below it the row is advanced by one and saved to the registry,
                                ' so the position survives a restart.
                                If m_ApplicationParameters.DatabaseProfiles(inbr).CurrentRow = iExternalDatabaseNumberOfRows Then
                                    ' For MELLARO the end of the table always stops marking, even
                                    ' when Rollback is set. The method exits before
                                    ' MarkingComplete is raised, and the status is overwritten
                                    ' with MarkingStopped.
                                    If Me.m_ApplicationParameters.SpecName = "MELLARO" Then
                                        MsgBox("Last record for this job number reached", MsgBoxStyle.Information, "Last record reached")
                                        RaiseEvent MarkingStopped()
                                        Me.m_CUStatus.strCodeMessage = "MarkingStopped"
                                        DBKeysUsed.Close()
                                        DBProfiles.Close()
                                        Exit Sub
                                    End If
                                    ' With Rollback the position wraps to row 0, both in memory
                                    ' and in the registry. Without it bExternalDatabaseEOF is set
                                    ' and CurrentRow stays on the last row.
                                    If m_ApplicationParameters.DatabaseProfiles(inbr).Rollback Then
                                        m_ApplicationParameters.DatabaseProfiles(inbr).CurrentRow = 0
                                        DBProfiles.SetValue("CurrentRow", 0)
                                    Else
                                        ' The end-of-file message is skipped for one spec name,
                                        ' but the EOF flag is set in every case.
                                        If Me.m_ApplicationParameters.SpecName <> "SYMERIO Caminhões Brasil" Then
                                            MsgBox(Globalizer.GetString("ExternalDatabaseEOF"), MsgBoxStyle.Information, Globalizer.GetString("Database"))
                                        End If
                                        bExternalDatabaseEOF = True
                                    End If
                                Else
                                    'Si on n'est pas sur le dernier enregistrement de la db externe, on marque le suivant
                                    m_ApplicationParameters.DatabaseProfiles(inbr).CurrentRow += 1
                                    DBProfiles.SetValue("CurrentRow", m_ApplicationParameters.DatabaseProfiles(inbr).CurrentRow)
                                End If
                            End If
                        Else
                            ' Key mode: unless bDoubleKey is set, the current key is appended to
                            ' KeysUsed and also written under the KeysUsed registry key, so the
                            ' used list persists.
                            If Me.bDoubleKey = False Then
                                If m_ApplicationParameters.DatabaseProfiles(inbr).KeysUsed Is Nothing Then
                                    ' A KeysUsed that is Nothing or zero-length starts a
                                    ' one-element array. Otherwise ReDim Preserve grows the array
                                    ' by one and the key goes into the new last slot. Example: a
                                    ' length of 2 becomes indices 0..2, and the key lands at index
                                    ' 2.
                                    ReDim m_ApplicationParameters.DatabaseProfiles(inbr).KeysUsed(0)
                                    m_ApplicationParameters.DatabaseProfiles(inbr).KeysUsed(0) = Me.strCurrentDatabaseKeyValue
                                Else
                                    If m_ApplicationParameters.DatabaseProfiles(inbr).KeysUsed.Length > 0 Then
                                        ReDim Preserve m_ApplicationParameters.DatabaseProfiles(inbr).KeysUsed(m_ApplicationParameters.DatabaseProfiles(inbr).KeysUsed.Length)
                                        m_ApplicationParameters.DatabaseProfiles(inbr).KeysUsed(m_ApplicationParameters.DatabaseProfiles(inbr).KeysUsed.GetUpperBound(0)) = Me.strCurrentDatabaseKeyValue
                                    Else
                                        ReDim m_ApplicationParameters.DatabaseProfiles(inbr).KeysUsed(0)
                                        m_ApplicationParameters.DatabaseProfiles(inbr).KeysUsed(0) = Me.strCurrentDatabaseKeyValue
                                    End If
                                End If
                                ' The key is stored as a registry value name with empty data.
                                ' strCurrentDatabaseKeyValue is then cleared for the next marking.
                                DBKeysUsed.SetValue(Me.strCurrentDatabaseKeyValue, "")
                                Me.strCurrentDatabaseKeyValue = ""
                            End If
                        End If
                        DBKeysUsed.Close()
                        DBProfiles.Close()
                    End If
                End If
                ' Raised for each MarkingComplete that reaches this line, whether or not database
                ' bookkeeping ran; the end-of-table stop above is the one path that skips it.
                RaiseEvent MarkingComplete()
            Case "PauseFromMarking"
                RaiseEvent PauseFromMarking()
            Case "ResumeMarkingSignal"
                RaiseEvent ResumeMarkingSignal()
            Case "MarkingInterruptionSignal"
                RaiseEvent MarkingInterruptionSignal()
            Case "ResetOpened"
                ' Reset-open builds fixed diagnostic and solution texts here instead of reading
                ' resources, and sends them with block error 0 before ResetOpen is raised.
                Dim strDiagnosticList(0) As String
                Dim strSolutionList(0) As String
                strDiagnosticList(0) = "Si la machine est équipée d'un PFD, ce dernier peut être en défaut"
                strSolutionList(0) = "Si la machine est équipée d'un PFD" & vbCrLf & "- Vérifier que la cheminée d'approvisionnement n'est pas vide, recharger le cas échéant, puis redémarrer le PFD"
                RaiseEvent MarkingError("Error code", "Reset ouvert", strDiagnosticList, strSolutionList, 0)
                RaiseEvent ResetOpen()
            ' These error codes share one handling, and their texts are looked up by the code name
            ' itself.
            Case "DatamatrixDefault", "DataReceptionDefault", "DownloadingError", "InvalidOption", "LogoSizeTooBig", _
                     "MarkingHeadOffLimits", "MaximumNumberOfLinesExceeded", "MemoryFull", _
                      "OriginError", "PowerFailureOnXMotor", "PowerFailureOnYMotor", "PowerOn", _
                      "SavingError", "SemanticError", "StopInMarkingCycleDetected", "SyntaxError", "XOriginDefault", "YOriginDefault", _
                      "ZAxisOffLimits", "ZOriginDefault", "NoAnswer"
                m_CUStatus.strAnswer = AnswersStrings.GetString(m_CUStatus.strCodeMessage)
                ' Diagnostics and solutions are stored as semicolon-separated lists. An empty or
                ' Nothing entry compares equal to "" in VB, so it yields a one-element array
                ' holding Nothing, and handlers always get a non-empty array.
                Dim strResult As String = DiagnosticsStrings.GetString(m_CUStatus.strCodeMessage)
                If strResult <> "" Then
                    m_CUStatus.strDiagnostics = strResult.Split(";"c)
                Else
                    ReDim m_CUStatus.strDiagnostics(0)
                End If
                strResult = SolutionsStrings.GetString(m_CUStatus.strCodeMessage)
                If strResult <> "" Then
                    m_CUStatus.strSolutions = strResult.Split(";"c)
                Else
                    ReDim m_CUStatus.strSolutions(0)
                End If
                ' For NoAnswer the machine is marked disconnected and the port is closed before
                ' the error is raised.
                If m_CUStatus.strCodeMessage = "NoAnswer" Then
                    m_Machine.Connected = False
                    m_CommunicationPort.Close()
                End If
                RaiseEvent MarkingError(m_CUStatus.strLastCodeFromCU, m_CUStatus.strAnswer, m_CUStatus.strDiagnostics, m_CUStatus.strSolutions, m_CUStatus.iBlockError)
            Case "MarkedTextReceived"
                RaiseEvent MarkedTextReceived()
                ' After the marked text arrives, answers are read again with a 60000 timeout
                ' argument, so the rest of the cycle is still handled.
                Me.CatchAnswersRaiseEvents(60000, True)
            Case "StatusWaitingForProgrammation"
                RaiseEvent WaitingForProgrammation()
            Case "StatusReadyToMark"
            Case "MarkingStopped"
                RaiseEvent MarkingStopped()
            Case "MarkingStopAcquited"
                RaiseEvent MarkingStopAcquited()
            Case "Null"
                '19/12/2006
                'Si on arrive ici c'est que le CU a répondu Null au lieu de Busy lors d'un lancement de marquage ou d'une lecture de la varinpc
                'Dans ce cat,
                'il faut quand même attendre la fin du marquage ou répéter la lecture de contitions pour pouvoir
                'retransmettre l'information au logiciel serveur
                CatchAnswersRaiseEvents(60000, True)
            Case "Empty"
            Case "AnswerAborted"
            Case "AskingForPassword", "Locked"
                ' Password and lock states go through DecodeUC4G; the current error state is
                ' reported only when it returns False.
                If DecodeUC4G() = False Then
                    RaiseEvent MarkingError(m_CUStatus.strLastCodeFromCU, m_CUStatus.strAnswer, m_CUStatus.strDiagnostics, m_CUStatus.strSolutions, m_CUStatus.iBlockError)
                End If
            Case "WaitingForData"
                ' iRS232DataReception is incremented before use, so strCBVariableFromRS232 is
                ' indexed from 1 upward.
                iRS232DataReception += 1
                Dim iMaxLength As Integer
                ' On the UC4G generation, variable 10 allows 200 characters; any other case uses
                ' the length of m_Machine.Variables. And does not short-circuit, so the array
                ' element is read on every generation.
                If Me.m_Machine.CUGeneration = CUGeneration.UC4G And strCBVariableFromRS232(iRS232DataReception) = "10" Then
                    iMaxLength = 200
                Else
                    iMaxLength = m_Machine.Variables.Length
                End If
                Dim frmVariables As New frmType(iMaxLength, strCBVariableFromRS232(iRS232DataReception), m_Machine.DataReception.MessageWhenWaitingForData)
                ' The entered text is sent ending in a carriage return. Cancelling the dialog
                ' cancels marking through ExitErrorMode instead.
                If frmVariables.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    m_CommunicationPort.Write(frmVariables.TextEntered & Chr(13), False, False, "")
                Else
                    Me.ExitErrorMode()
                End If
            Case "ReceivedAndSavedDataDuringMarking"
            Case "CUInMachineModeAndReadyToMark"
                ' Loops until the controller leaves machine mode. Each pass shows a warning and
                ' reads the status again, which overwrites strCodeMessage.
                While m_CUStatus.strCodeMessage = "CUInMachineModeAndReadyToMark"
                    MsgBox(Globalizer.GetString("CCUNotInCommunicationMode"), MsgBoxStyle.Exclamation)
                    Me.GetCUStatus()
                End While
            Case "VarInPcPause"
                Dim strAscii As String
                ' The batch value of the current variable decides when the operator is asked. 0
                ' asks only while MarkingsCount is at most 1, 1 asks on every marking, and N above
                ' 1 asks when MarkingsCount Mod N is 1. Example: with N = 3, markings 1, 4 and 7
                ' ask; markings 2, 3 and 5 jump to LectureVarInPcSuivante and send nothing.
                If CInt(strVarInPcBatch(CurrentVarInPc)) = 0 Then
                    'Appel de la VARINPC
                    If MarkingsCount <= 1 Then
                        ' Jumping to SaisieManuelle goes straight to the input box, so the VIN
                        ' dialog below is never shown on this path.
                        GoTo SaisieManuelle
                    End If
                    GoTo LectureVarInPcSuivante
                ElseIf CInt(strVarInPcBatch(CurrentVarInPc)) = 1 Then
                    'Traitement de chaque element
                Else
                    'Traitement par lot
                    If MarkingsCount > 1 Then
                        If MarkingsCount Mod CInt(strVarInPcBatch(CurrentVarInPc)) <> 1 Then
                            GoTo LectureVarInPcSuivante
                        End If
                    End If
                End If
                'Suite a rajout du Vin dans saisie manuelle pour Mibetro Lorneren YT526605 pour la varinpc numero 9
                'Il faut specifier que cette saisie doit etre fournie aupres, de l'operateur
                If m_ApplicationParameters.SpecName = "MIBETRO-LORNEREN MALAYSIA YT526605" AndAlso strVarInPcVariableNumber(CurrentVarInPc) = "9" Then
                    ' For one spec name and variable 9, a VIN dialog replaces the input box.
                    ' bMibetroLornerenMarkingCancel is cleared first and set True on each cancel
                    ' path, and each of those paths leaves the method before anything is written.
                    bMibetroLornerenMarkingCancel = False
                    Dim objVIN As New TorroZa.VINMibetroLornerenMalaisie
                    objVIN.Label = strVarinPcComments(CurrentVarInPc)
                    If objVIN.ShowDialog() = Windows.Forms.DialogResult.OK Then
                        strAscii = objVIN.VIN
                        ' A VIN that was already marked needs a Yes and then the admin password. A
                        ' correct password jumps to CheckPassword_OK to send the VIN, a wrong one
                        ' shows a message and reopens the dialog, and closing the dialog without
                        ' OK cancels.
                        If VINAlreadyMarked(strAscii) Then
                            Dim strMessage As String = "VIN number already exists in database" & vbCrLf & "Would you like to force marking?"
                            If MsgBox(strMessage, MsgBoxStyle.YesNo, strAscii) = MsgBoxResult.Yes Then
                                'Après demande de mot de passe admin, on peut accépter le marquage malgré tout
                                Dim objAdminPassword As New TorroZa.frmAdminPassword
                                objAdminPassword.TopMost = True
                                While objAdminPassword.ShowDialog() = Windows.Forms.DialogResult.OK
                                    If objAdminPassword.Password = m_ApplicationParameters.AdminPass Then
                                        GoTo CheckPassword_OK
                                    Else
                                        MsgBox("Wrong password", MsgBoxStyle.Information, "Admin")
                                    End If
                                End While
                                'Si on rentre pas dans boucle alors l'appui sur cancel a été fait, on n'ecrit rien
                                bMibetroLornerenMarkingCancel = True
                                Exit Sub
                            Else
                                'Si le VIN existe et que l'utilisateur ne souhaite pas imprimer, on annule le marquage
                                bMibetroLornerenMarkingCancel = True
                                Exit Sub
                            End If
                        Else
                            'Si le VIN existe pas ou Si le VIN existe et que le mot de passe admin est OK
                        End If
                    Else
                        'Si on appuie sur cancel sur l'écran de saisie du VIN on annule le marquage par code qu'on mettra comme argument de VarInPcPause
                        bMibetroLornerenMarkingCancel = True
                        Exit Sub
                    End If
                Else
SaisieManuelle:
                    'Recuperation du texte ASCII et ecriture dans Varinpc
                    strAscii = InputBox(strVarinPcComments(CurrentVarInPc), "VARINPC V" & strVarInPcVariableNumber(CurrentVarInPc), "", 0, 0)
                    ' Input is capped at 255 characters before a closing quote is doubled, so the
                    ' text sent can reach 256 characters.
                    If strAscii.Length > 255 Then strAscii = strAscii.Substring(0, 255)
                    If strAscii.EndsWith("""") Then
                        'Ajout de caracteres dans le cas ou le serveur ne souhaite finir les chaines de caracteres envoyees
                        'jusqu'au controleur que par un seul caractere garce tant que l'on a pas un caractere double pour le 4G
                        strAscii &= """"
                    End If
                End If
CheckPassword_OK:
                ' Sends VS, the variable number and the quoted text, then reads one reply line
                ' with a 1000 timeout; the reply is discarded.
                m_CommunicationPort.WriteWithESCAPE_CR("VS " & strVarInPcVariableNumber(CurrentVarInPc) & " " & Chr(34) & strAscii & Chr(34), "", False)
                m_CommunicationPort.ReadUntilCR(1000)
LectureVarInPcSuivante:
                ' Every path that does not exit moves on to the next VARINPC entry, whether a
                ' value was sent or skipped. It then pauses 250 ms with the wait cursor shown.
                Me.CurrentVarInPc += 1
                Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                System.Threading.Thread.Sleep(250)
                Cursor.Current = System.Windows.Forms.Cursors.Default
            Case "BimanualError"
                MsgBox(Globalizer.GetString("BimanualError") & vbCrLf & Globalizer.GetString("ButtonReleasedRestartMarking"), MsgBoxStyle.Exclamation, "")
            Case "SensorDefault"
                MsgBox(Globalizer.GetString("SensorDefault"), MsgBoxStyle.Exclamation, "")
        End Select
    End Sub
    ''' <summary>
    ''' Sets bPCMarkOrder, then pumps messages until any status query started by
    ''' GetCUStatusSynchrone has completed, so the start-cycle order is written only after that
    ''' query has finished.
    ''' </summary>
    Public Overridable Sub MarkAndCatchAnswer()
        Me.bPCMarkOrder = True
        If Not IArResultGetCUStatus Is Nothing Then
            While Not IArResultGetCUStatus.IsCompleted
                Application.DoEvents()
            End While
        End If
        m_CommunicationPort.WriteWithESCAPE_CR(Me.instrStartCycle(), "", False)
    End Sub
    Public Overridable Sub MarkOrder()
        ' Sends the start-cycle order alone, without the flag or the wait that MarkAndCatchAnswer
        ' adds.
        m_CommunicationPort.WriteWithESCAPE_CR(Me.instrStartCycle(), "", False)
    End Sub

    Public Overridable Sub GetCUStatus()
        ' Requests the status, then hands the replies to CatchAnswersRaiseEvents with a 1000
        ' timeout argument.
        m_CommunicationPort.WriteWithESCAPE_CR(Me.instrStatus(), "", False)
        CatchAnswersRaiseEvents(1000, True)
    End Sub
    Public Overridable Sub GetCUStatusSynchrone()
        ' GetCUStatus runs through the delegate's BeginInvoke while this thread keeps calling
        ' DoEvents until it completes. The result handle stays in IArResultGetCUStatus so that
        ' MarkAndCatchAnswer can wait on it.
        Dim delegateGetCUStatus As New delGetCUStatus(AddressOf GetCUStatus)
        IArResultGetCUStatus = delegateGetCUStatus.BeginInvoke(Nothing, Nothing)
        While Not IArResultGetCUStatus.IsCompleted
            Application.DoEvents()
        End While

    End Sub

    Public Overridable Sub ExitErrorMode()
        ' Sets bPCCancelOrder, then repeats the cancellation order and interprets each reply until
        ' the status becomes MarkingStopped, with no retry count. RaiseEvents then runs the
        ' MarkingStopped case, and one more reply line is read and discarded.
        Me.bPCCancelOrder = True
        Do
            m_CommunicationPort.WriteWithESCAPE_CR(Me.instrMarkingCancellation(), "", False)
            CodeInterpretation(m_CommunicationPort.ThreadReadUntilCR(1000))
        Loop While m_CUStatus.strCodeMessage <> "MarkingStopped"
        Me.RaiseEvents()
        m_CommunicationPort.ThreadReadUntilCR(1000)
    End Sub

    Public Overridable Sub AcquitDefault()
        m_CommunicationPort.WriteWithESCAPE_CR(Me.instrResetDefault(), "", False)
        ' Waits 5000 for a reply over TCP/IP and 500 otherwise, ignores the reply, and sets the
        ' status to MarkingStopAcquited without raising an event; a later RaiseEvents call raises
        ' it.
        m_CommunicationPort.ThreadReadUntilCR(IIf(Me.m_CommunicationPort.CommunicationType = CommonStructure.CommType.TcpIp, 5000, 500))
        m_CUStatus.strCodeMessage = "MarkingStopAcquited"
    End Sub


    Public Overridable Sub ConvertDatabaseTo200(ByVal strFilePath As String, ByVal tbBlock As DataTable)
        'On ne fait rien ici, à redéfinir dans les classes derivees
    End Sub

End Class
