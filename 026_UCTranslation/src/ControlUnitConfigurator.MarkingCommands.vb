' Drives a control unit's marking cycle over a communication port that is either RS232 or TCP/IP,
' and tracks the unit's state in m_CUStatus.strCodeMessage. Most methods write one command and
' then either read a single reply with a timeout or call CatchAnswersRaiseEvents.
' CatchAnswersRaiseEvents interprets the reply, advances the external database row in fusion mode,
' acknowledges a stopped marking with a reset-default command, and then raises events. The flags
' bPCMarkOrder, bPCCancelOrder and bMarkingPaused are shared between these methods and the rest of
' the class, and each transport sets them at a different point.
Imports System.Threading
Imports CommonStructure
Imports Database
Imports TorroZa
Imports NorteDor

Partial Public Class ControlUnitConfigurator
    Inherits Uc

#Region "CatchAnswersRaiseEvents"
    ''' <summary>
    ''' Reads one CR-terminated reply within dbTimeOut milliseconds. If the reply is empty, nothing
    ''' below runs and no events are raised.
    ''' </summary>
    Public Overrides Sub CatchAnswersRaiseEvents(Optional ByVal dbTimeOut As Double = 1000, Optional ByVal bRaiseEvents As Boolean = True)

        Dim strData As String

        strData = m_CommunicationPort.ThreadReadUntilCR(dbTimeOut)
        If strData <> "" Then
            ' The reply is lowercased and trimmed before it is interpreted. Every check below
            ' reads strCodeMessage after this interpretation.
            CodeInterpretation(strData.ToLower.Trim())

            'PC FUSION - MAJ FILE DATABASE IN MODE FUSION
            If (m_CUStatus.strCodeMessage = "DownloadingComplete" And bModeFusion) Then
                'Major file database 
                m_dtrDatabaseInformation("DatabaseNumberOfMarkings") = 0

                ' When the current row reaches iExternalDatabaseNumberOfRows, rollback wraps it to
                ' 0; otherwise the user is warned and the row stays put. For example, with 10
                ' rows, row 9 moves to 10, and row 10 returns to 0 only if rollback is set.
                If (m_dtrDatabaseInformation("DatabaseCurrentRow") = iExternalDatabaseNumberOfRows) Then    'End of file 

                    If (CBool(m_dtrDatabaseInformation("DatabaseRollBack")) = True) Then
                        m_dtrDatabaseInformation("DatabaseCurrentRow") = 0
                    Else
                        MsgBox(Globalizer.GetString("ExternalDatabaseEOF"))
                    End If
                Else
                    m_dtrDatabaseInformation("DatabaseCurrentRow") += 1
                End If
                ' Writes the changed row counter and the marking count back through the data
                ' adapter.
                CDatabase.DataTableUpdate(m_tbDatabaseInfos, m_daDatabaseInfos, Nothing)
            End If

            ' A status query is made only when the stop was not ordered from the PC. A "waiting
            ' for programmation" answer is mapped back to MarkingStopped so that the
            ' acknowledgement below still runs.
            If m_CUStatus.strCodeMessage = "MarkingStopped" Then
                If Not bPCCancelOrder Then
                    GetStatus()
                End If
                If m_CUStatus.strCodeMessage = "StatusWaitingForProgrammation" Then
                    m_CUStatus.strCodeMessage = "MarkingStopped"
                End If
            End If

            ' On TCP the loop keeps reading until the reply is "AD 1", "ER 2 2" or "ER 2 4". Any
            ' other reply repeats the read; an empty one, after the 2 s timeout, ends it. On
            ' RS232 a single 2 s read is made.
            If m_Machine.iVersion < 1 OrElse m_Machine.iVersion >= 3.02F Then 'Mise à jour automatique de la version NE PAS ENLEVER
                If m_CUStatus.strCodeMessage = "MarkingStopped" Then
                    ' attention retrait du AD.  envoyé juste après AM pour éviter de le faire spécifiquement
                    m_CommunicationPort.WriteWithESCAPE_CR(instrResetDefault(), "", False)
                    If m_CommunicationPort.CommunicationType = CommType.RS232 Then
                        strData = m_CommunicationPort.ThreadReadUntilCR(2000)
                    ElseIf m_CommunicationPort.CommunicationType = CommType.TcpIp Then
                        Do
                            strData = m_CommunicationPort.ThreadReadUntilCR(2000)
                        Loop While strData <> "" AndAlso strData.ToUpper <> "AD 1" AndAlso strData.ToUpper <> "ER 2 2" AndAlso strData.ToUpper <> "ER 2 4"
                    End If
                    ' The status is set to acknowledged whatever the reply was, including when no
                    ' reply arrived.
                    m_CUStatus.strCodeMessage = "MarkingStopAcquited"
                End If
            End If

            ' Callers pass False to update the status without notifying listeners.
            If bRaiseEvents Then
                RaiseEvents()
            End If
        End If

    End Sub
#End Region

#Region "LoadFile"
    ''' <summary>
    ''' strMode is appended as given, after the marking count.
    ''' </summary>
    Public Overrides Sub LoadFile(ByVal strName As String, ByVal iNumberOfMarkings As Integer, ByVal strMode As String)

        Dim strData As String

        ' The name is quoted and given the ".renrenia" extension. Loading may take up to 120 s.
        m_CommunicationPort.WriteWithESCAPE_CR("ld " + """" + strName + ".renrenia"" " + Convert.ToString(iNumberOfMarkings) + " " + strMode, "", False)

        strData = ""
        CatchAnswersRaiseEvents(120000)

    End Sub
#End Region

#Region "MarkFile"
    ''' <summary>
    ''' Sends "go" and waits up to 120 s. If the first interpreted reply is StatusMarking, it waits
    ''' once more for the next reply.
    ''' </summary>
    Public Overrides Sub MarkFile()
        Dim strData As String
        m_CommunicationPort.WriteWithESCAPE_CR("go", "", False)
        strData = ""
        CatchAnswersRaiseEvents(120000)
        If m_CUStatus.strCodeMessage = "StatusMarking" Then
            CatchAnswersRaiseEvents(120000)
        End If

    End Sub
#End Region

#Region "MarkAndCatchAnswer"
    Public Overrides Sub MarkAndCatchAnswer()

        Dim strData As String

        If m_CommunicationPort.CommunicationType = CommType.TcpIp Then
            bPCMarkOrder = True
            ' On TCP, a paused marking jumps straight to the restart and skips the status poll.
            If m_CUStatus.strCodeMessage = "PauseFromMarking" Then
                GoTo StartMarking
            End If
            Thread.Sleep(250)
        End If

        ' Timer counts seconds since midnight, so adding 86400 and taking Mod keeps the elapsed
        ' time positive across midnight. For example, a start of 86399.9 and a current value of
        ' 0.1 give 0.2 s, which is 200 ms.
        Dim startTime As Double = Microsoft.VisualBasic.Timer
        Do
            m_CommunicationPort.WriteWithESCAPE_CR(instrStatus(), "", False)
            ' RS232 makes one 5 s read. TCP retries 250 ms reads until a reply arrives or 5 s
            ' have passed.
            strData = m_CommunicationPort.ThreadReadUntilCR(IIf(m_CommunicationPort.CommunicationType = CommType.RS232, 5000, 250))

        Loop While m_CommunicationPort.CommunicationType = CommType.TcpIp AndAlso strData = "" AndAlso (((Microsoft.VisualBasic.Timer - startTime + 86400) Mod 86400) * 1000) < 5000

        ' Only ST 1 or ST 3 allow marking to start. ST 5 means the machine is not ready. Any other
        ' reply, including an empty one after the timeout, is reported as no file loaded.
        If Not strData.ToUpper.StartsWith("ST 1") AndAlso Not strData.ToUpper.StartsWith("ST 3") Then
            If strData.ToUpper.StartsWith("ST 5") Then
                ' pb probable en RS232 avec le AD
                MsgBox("Reset default", vbCritical, "Default detected")
                m_CUStatus.strCodeMessage = "MachineNotReady"
            Else
                MsgBox("No marking file loaded", vbCritical, "Default detected")
                m_CUStatus.strCodeMessage = "NoFile"
            End If
        Else
            If m_CommunicationPort.CommunicationType = CommType.RS232 Then
                ' On TCP this flag was already set before polling. On RS232 it is set only once
                ' the status allows marking.
                bPCMarkOrder = True
            End If
            ' Resuming from a pause sends the start cycle without waiting for replies. A fresh
            ' start waits up to 120 s through CatchAnswersRaiseEvents.
            If bMarkingPaused Then
StartMarking:
                m_CUStatus.strCodeMessage = "StatusMarking"
                bMarkingPaused = False
                m_CommunicationPort.WriteWithESCAPE_CR(instrStartCycle(), "", False)
            Else
                m_CUStatus.strCodeMessage = "StatusMarking"
                m_CommunicationPort.WriteWithESCAPE_CR(instrStartCycle(), "", False)
                CatchAnswersRaiseEvents(120000)
            End If
        End If


    End Sub
#End Region

#Region "ExitErrorMode"
    ''' <summary>
    ''' Cancels the current marking and, for the listed machine versions, follows it with a
    ''' reset-default command and an acknowledged status.
    ''' </summary>
    Public Overrides Sub ExitErrorMode()

        ' The cancel flag is set before sending on TCP but only after the send on RS232.
        If m_CommunicationPort.CommunicationType = CommType.TcpIp Then bPCCancelOrder = True

        Console.WriteLine("Avant envoi du AM ...")
        m_CommunicationPort.WriteWithESCAPE_CR(instrMarkingCancellation(), "", False)
        Console.WriteLine("AM envoyé ...")
        ' pour le UC8, après le AM, sans pause le AD n'est pas envoyé
        If m_Machine.bUC8 OrElse (Not m_Machine.bUC8 AndAlso m_Machine.iVersion > 5) Then
            System.Threading.Thread.Sleep(250)
        End If
        If m_CommunicationPort.CommunicationType = CommType.RS232 Then bPCCancelOrder = True

        m_CUStatus.strCodeMessage = "MarkingStopped"
        ' For other versions the status stays MarkingStopped and no events are raised here.
        If m_Machine.iVersion < 1 OrElse m_Machine.iVersion >= 3.02F OrElse m_Machine.bUC8 OrElse m_Machine.bUC500Legacy Then 'Mise à jour automatique de la version NE PAS ENLEVER
            ' tweaks pour certaines machines ..
            If (Not m_Machine.bUC8 AndAlso m_Machine.iVersion > 5) OrElse m_Machine.bUC8 OrElse m_Machine.bUC500Legacy Then
                Console.WriteLine("Pause avant AD ...")
                System.Threading.Thread.Sleep(500)
            End If
            m_CommunicationPort.WriteWithESCAPE_CR(instrResetDefault(), "", False)
            ' The reply is read and discarded. The wait is 5 s on RS232 and 500 ms otherwise.
            m_CommunicationPort.ThreadReadUntilCR(IIf(m_CommunicationPort.CommunicationType = CommType.RS232, 5000, 500))
            m_CUStatus.strCodeMessage = "MarkingStopAcquited"
            RaiseEvents()
        End If

    End Sub
#End Region

#Region "MarkingCancellation"
    Public Overrides Function instrMarkingCancellation() As String
        Return "am"
    End Function
#End Region

#Region "GetBackToXYOrigin"
    ''' <summary>
    ''' Each of these origin moves sends one command and waits up to 30 s for a single reply, which
    ''' is not examined.
    ''' </summary>
    Public Overrides Sub GetBackToXYOrigin()

        Dim strData As String

        m_CommunicationPort.WriteWithESCAPE_CR(instrBackToOriginFromX(), "", False)
        strData = m_CommunicationPort.ThreadReadUntilCR(30000)

    End Sub
#End Region

#Region "GetBackToDMCOrigin"
    Public Overrides Sub GetBackToDMCOrigin()

        Dim strData As String

        m_CommunicationPort.WriteWithESCAPE_CR(instrBackToDMCOrigin(), "", False)
        strData = m_CommunicationPort.ThreadReadUntilCR(30000)

    End Sub
#End Region

#Region "GetBackToZAxisOrigin"
    Public Overrides Sub GetBackToZAxisOrigin()

        Dim strData As String

        m_CommunicationPort.WriteWithESCAPE_CR(instrBackToZOrigin(), "", False)
        strData = m_CommunicationPort.ThreadReadUntilCR(30000)

    End Sub
#End Region

#Region "SetMode"
    ''' <summary>
    ''' The writing mode is switched to HumanReadable before the mode command is sent.
    ''' </summary>
    Public Overrides Sub SetMode(ByVal strMode As String)

        m_Mode = CommonStructure.RENRENIAWritingMode.HumanReadable
        m_CommunicationPort.WriteWithESCAPE_CR("VM " + strMode, "", False)

    End Sub
#End Region

#Region "DeleteProgram"
    ''' <summary>
    ''' The program number is quoted and given the ".renrenia" extension, the same format LoadFile
    ''' uses.
    ''' </summary>
    Public Overrides Function instrDelProgram(ByVal strNumber As String) As String
        Return "RM " + """" + strNumber + ".renrenia"""
    End Function


    ''' <summary>
    ''' Waits up to 30 s for one reply and does not check it.
    ''' </summary>
    Public Overrides Sub DeleteProgram(ByVal strNumber As String)

        Dim strData As String

        m_CommunicationPort.WriteWithESCAPE_CR(instrDelProgram(strNumber), "", False)
        strData = m_CommunicationPort.ThreadReadUntilCR(30000)

    End Sub
#End Region

End Class
