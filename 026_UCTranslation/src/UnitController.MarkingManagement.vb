' Runs the marking workflow of the controller unit: it writes a prepared command sequence to the
' communication port, puts the unit into marking or independent mode, then reads its answers until
' it reports completion, a stop, an abort or a reset. Each write is followed by
' CatchAnswersRaiseEvents, which reads one CR-terminated answer, interprets it into
' m_CUStatus.strCodeMessage and raises events. Every later decision branches on that code message.
' The PC steers the running loops through bPCMarkOrder and bPCCancelOrder, which are checked
' between Application.DoEvents calls so the UI keeps processing messages. SendFile must return
' True before SetCUReadyToMark or SetCUIndependentMode is called.
Imports System.Threading

Partial Public MustInherit Class UnitController

    ''' <summary>
    ''' Does nothing in this class; derived controllers can override it.
    ''' </summary>
    Public Overridable Sub ManageMarking()

    End Sub

#Region "background tasks"

    ''' <summary>
    ''' Returns True only when the answer read after the writes is DownloadingComplete,
    ''' AskingForPassword or Locked. An empty collection returns False without writing anything.
    ''' </summary>
    Public Overridable Function SendFile(ByVal colDataToMark As Collection) As Boolean
        Dim iMax As Integer
        Dim i As Integer

        SendFile = False
        iMax = colDataToMark.Count
        If iMax <> 0 Then
            ' The Collection is 1-based, so items run from 1 to Count.
            For i = 1 To iMax
                ' A string item is written as it is with an empty second argument. Any other item
                ' must be indexable: element 1 is written, and element 0 is passed as the other
                ' argument.
                If colDataToMark.Item(i).GetType().FullName = "System.String" Then
                    m_CommunicationPort.WriteWithESCAPE_CR(colDataToMark.Item(i), "", False)
                Else
                    m_CommunicationPort.WriteWithESCAPE_CR(colDataToMark.Item(i)(1), colDataToMark.Item(i)(0), False)
                End If
            Next

            ' Only one answer is read, after all lines have been written, with a timeout of 10000.
            CatchAnswersRaiseEvents(10000, True)
            If m_CUStatus.strCodeMessage = "DownloadingComplete" Or _
               m_CUStatus.strCodeMessage = "AskingForPassword" Or _
               m_CUStatus.strCodeMessage = "Locked" Then
                SendFile = True
            Else
                SendFile = False
            End If
        Else
            SendFile = False
        End If
    End Function

    ''' <summary>
    ''' Callers pass 999, the same program number that colMarkingFileSequence is given.
    ''' </summary>
    Public Overridable Sub SetCUReadyToMark(ByVal iProgramNumber As Integer)
        m_CommunicationPort.WriteWithESCAPE_CR(instrMarkOneTime(iProgramNumber), "", False)
        CatchAnswersRaiseEvents(10000, True)
    End Sub

    Public Overridable Sub SetCUIndependentMode(ByVal strProgramNumber As String, Optional ByVal NumberOfMarkings As Integer = 0)
        m_CommunicationPort.WriteWithESCAPE_CR(IndependentMode(strProgramNumber, NumberOfMarkings), "", False)
        CatchAnswersRaiseEvents(10000, True)
    End Sub

    ''' <summary>
    ''' The mark and cancel flags are cleared first, so an order left over from an earlier run
    ''' cannot end this one at once.
    ''' </summary>
    Public Overridable Sub SendFileAndManageMarking(Optional ByVal iBlockNumber As Integer = -1)
        Dim SimulationSegment As New SortedList
        Dim delegateGetCUStatus As New delGetCUStatus(AddressOf GetCUStatus)

        bPCMarkOrder = False
        bPCCancelOrder = False
        bStopReading = False
        'Sending File
        m_colDataToMark = colMarkingFileSequence(m_tbDataToMark, 999, 0, "mm", iBlockNumber)
        ' An empty sequence is reported as MarkingStopped, and no file is sent.
        If m_colDataToMark.Count = 0 Then
            m_CUStatus.strCodeMessage = "MarkingStopped"
            RaiseEvents()

            Exit Sub
        End If
        If SendFile(m_colDataToMark) Then
            'first step is to read the cumarkingfeedback (ready to mark) and to mark on CU, second to catch answer
            SetCUReadyToMark(999)

            While m_CUStatus.strCodeMessage = "ReadyToMark" Or m_CUStatus.strCodeMessage = "StatusReadyToMark"
                ' Timer gives seconds since midnight. Adding 86400 and taking Mod 86400 keeps the
                ' elapsed time positive across midnight. For example, a start of 86399.95 and a
                ' now of 0.07 gives 0.12 s, which is 120 ms, more than 100, so the wait ends.
                Dim startTime As Double = Microsoft.VisualBasic.Timer
                Do
                    Application.DoEvents()
                Loop Until (((Microsoft.VisualBasic.Timer - startTime + 86400) Mod 86400) * 1000) > 100

                ' A PC mark order leaves the ready phase for the answer-reading phase below. A
                ' cancel leaves the method.
                If bPCMarkOrder Then
                    bPCMarkOrder = False
                    Exit While
                End If
                If bPCCancelOrder Then
                    bPCCancelOrder = False
                    Exit Sub
                End If

                ' GetCUStatus runs on a thread-pool thread through the delegate, while this thread
                ' keeps pumping messages until it completes. A cancel returns without waiting for
                ' it.
                IArResultGetCUStatus = delegateGetCUStatus.BeginInvoke(Nothing, Nothing)

                'Wait in the background that the function GetCUStatus is complete
                While IArResultGetCUStatus.IsCompleted = False
                    Application.DoEvents()

                    If bPCCancelOrder Then
                        bPCCancelOrder = False
                        Exit Sub
                    End If
                End While

                ' StatusMarking moves on to the answer phase. Completion, Empty and the stop,
                ' abort or reset codes end the method. Any other code keeps polling.
                Select Case m_CUStatus.strCodeMessage
                    Case "MarkingComplete"
                        RaiseEvents()
                        Exit Sub
                    Case "Empty"
                        CatchAnswersRaiseEvents(1000, True)
                        Exit Sub
                    Case "MarkingStopped", "AnswerAborted", "ResetOpened", "StatusWaitingForProgrammation"
                        Exit Sub
                    Case "StatusMarking"
                        Exit While
                    Case Else
                        'Pause has been ordered by the PC, exit from the while
                        If bPCMarkOrder Then
                            bPCMarkOrder = False
                            Exit While
                        End If
                        If bPCCancelOrder Then
                            bPCCancelOrder = False
                            Exit Sub
                        End If
                End Select
            End While

            'Marking incomplete exit form while.
            Do
                ' Each pass waits for one answer with a timeout of 60000. The loop goes on while
                ' the unit reports a pause, a resume, waiting for data, or data received during
                ' marking.
                CatchAnswersRaiseEvents(60000, True)

                Select Case m_CUStatus.strCodeMessage
                    ' The inner loop waits on codes only, so a PC mark order given during this
                    ' wait has no effect. The flag is cleared afterwards.
                    Case "PauseFromMarking"
                        ' After a pause from the controller, answers are read every 50 ms until it
                        ' signals a resume or reports a stop, abort or reset.
                        While m_CUStatus.strCodeMessage <> "ResumeMarkingSignal" AndAlso _
                              m_CUStatus.strCodeMessage <> "MarkingStopped" AndAlso _
                              m_CUStatus.strCodeMessage <> "AnswerAborted" AndAlso _
                              m_CUStatus.strCodeMessage <> "ResetOpened"
                            CatchAnswersRaiseEvents(50, True)
                        End While
                        bPCMarkOrder = False
                End Select
            Loop While m_CUStatus.strCodeMessage = "PauseFromMarking" Or m_CUStatus.strCodeMessage = "ResumeMarkingSignal" Or m_CUStatus.strCodeMessage = "WaitingForData" Or m_CUStatus.strCodeMessage = "ReceivedAndSavedDataDuringMarking"
        End If
    End Sub

    ''' <summary>
    ''' Sends the whole sequence (block -1) and switches the unit to independent mode with program
    ''' "999" and 0 markings. It reads the status only if the unit answers ReadyToMark.
    ''' </summary>
    Public Overridable Sub SendFileIndependentMode()
        m_colDataToMark = colMarkingFileSequence(m_tbDataToMark, 999, 0, "mm", -1)

        If SendFile(m_colDataToMark) Then
            SetCUIndependentMode("999", 0)
            If m_CUStatus.strCodeMessage = "ReadyToMark" Then
                GetCUStatus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Polls every 50 until the controller signals a resume or the PC gives a mark order. In the PC
    ''' case, MarkOrder is called, and the code is set to ResumeMarkingSignal so that loops testing
    ''' for a resume carry on.
    ''' </summary>
    Public Overridable Sub ManagePauseFromMarking()
        While (m_CUStatus.strCodeMessage <> "ResumeMarkingSignal" And bPCMarkOrder = False)
            CatchAnswersRaiseEvents(50, True)
        End While
        If bPCMarkOrder Then
            bPCMarkOrder = False
            MarkOrder()
            m_CUStatus.strCodeMessage = "ResumeMarkingSignal"
        End If
    End Sub

    'Simulation
    Public Overridable Sub Simulation(ByVal SimulationType As CommonStructure.SimulationType)
        ' Each row of m_tbDataToMark is treated as a block and gets two sends: its start position,
        ' then its end position.
        Dim iBlockNumber As Integer
        Dim iSegmentNumber As Integer

        'For each block of the hierarchy
        For iBlockNumber = 0 To m_tbDataToMark.Rows.Count - 1
            For iSegmentNumber = 0 To 1
                If iSegmentNumber = 0 Then
                    m_colDataToMark = colSimulationSequence(m_tbDataToMark, CommonStructure.BlockStep.StartPosition, SimulationType, iBlockNumber, "mm")
                ElseIf iSegmentNumber = 1 Then
                    m_colDataToMark = colSimulationSequence(m_tbDataToMark, CommonStructure.BlockStep.EndPosition, SimulationType, iBlockNumber, "mm")
                End If
                If SendFile(m_colDataToMark) Then

                    'first step is to read the cumarkingfeedback (ready to mark) and to mark on CU, second to catch answer
                    SetCUReadyToMark(999)
                    While m_CUStatus.strCodeMessage = "ReadyToMark" Or m_CUStatus.strCodeMessage = "StatusReadyToMark"
                        Dim startTime As Double = Microsoft.VisualBasic.Timer
                        Do
                            Application.DoEvents()
                        Loop Until (((Microsoft.VisualBasic.Timer - startTime + 86400) Mod 86400) * 1000) > 100

                        If bPCMarkOrder Then
                            bPCMarkOrder = False
                            Exit While
                        End If
                        If bPCCancelOrder Then
                            bPCCancelOrder = False
                            Exit Sub
                        End If

                        ' Unlike SendFileAndManageMarking, StatusMarking and Empty end here too.
                        ' Every Exit Sub stops the whole simulation, including the blocks not yet
                        ' sent.
                        Select Case (m_CUStatus.strCodeMessage)
                            Case "MarkingComplete"
                                RaiseEvents()
                                Exit Sub
                            Case "MarkingStopped", "AnswerAborted", "ResetOpened", "Empty", "StatusMarking", "StatusWaitingForProgrammation"
                                CatchAnswersRaiseEvents(1000, True)
                                Exit Sub
                            Case Else
                                If bPCMarkOrder Then
                                    bPCMarkOrder = False
                                    Exit While
                                End If
                                If bPCCancelOrder Then
                                    bPCCancelOrder = False
                                    Exit Sub
                                End If
                        End Select
                    End While
                    ' Answers are read until the unit stops reporting a pause or a resume. Then
                    ' the next segment or block is sent.
                    Do
                        CatchAnswersRaiseEvents(60000, True)
                    Loop While m_CUStatus.strCodeMessage = "PauseFromMarking" Or m_CUStatus.strCodeMessage = "ResumeMarkingSignal"
                End If
            Next
        Next
    End Sub

#End Region

    ''' <summary>
    ''' Uses the blocking ReadUntilCR rather than the threaded read, and always raises events.
    ''' </summary>
    Public Overridable Sub CatchAnswersRaiseEventsSynchro(Optional ByVal dbTimeOut As Double = 1000)
        CodeInterpretation(m_CommunicationPort.ReadUntilCR(dbTimeOut))
        RaiseEvents()
    End Sub

    ''' <summary>
    ''' Any code interpreted here replaces m_CUStatus.strCodeMessage, which all the loops above
    ''' test.
    ''' </summary>
    Public Overridable Sub CatchAnswersRaiseEvents(Optional ByVal dbTimeOut As Double = 1000, Optional ByVal bRaiseEvents As Boolean = True)
        CodeInterpretation(m_CommunicationPort.ThreadReadUntilCR(dbTimeOut))

        ' In fusion mode each completed download moves the external database on by one row. With 5
        ' rows, row 3 becomes 4. Row 5 goes back to 0 if DatabaseRollBack is set; otherwise an
        ' end-of-file message is shown.
        If m_CUStatus.strCodeMessage = "DownloadingComplete" AndAlso _
           bModeFusion Then
            If m_dtrDatabaseInformation.Item("DatabaseCurrentRow") = iExternalDatabaseNumberOfRows Then
                If CBool(m_dtrDatabaseInformation.Item("DatabaseRollBack")) Then
                    m_dtrDatabaseInformation.Item("DatabaseCurrentRow") = 0
                Else
                    MsgBox(Globalizer.GetString("ExternalDatabaseEOF"))
                End If
            Else
                m_dtrDatabaseInformation.Item("DatabaseCurrentRow") += 1
            End If
            ' The new row position is written back through the data adapter after each download.
            Database.CDatabase.DataTableUpdate(m_tbDatabaseInfos, m_daDatabaseInfos, Nothing)
        End If

        ' Passing False lets a caller interpret an answer without firing events.
        If bRaiseEvents Then RaiseEvents()
    End Sub

#Region "Private"


#End Region

End Class
