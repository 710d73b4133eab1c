' Runs a marking job on the connected control unit through m_Uc. The current file block is
' converted to a temporary text file, sent, loaded with the mode letter from SimulationLoadMode,
' then marked through ManageMarking while m_Uc.m_CUStatus.strCodeMessage reports MarkingComplete.
' The marking count chooses one of three paths: -1 marks until the status changes, -2 reloads and
' marks without writing or sending a file, and any other value runs a counted loop. Around each
' marking, spec-specific hooks, optional history logging, production write-back and batch
' bookkeeping, and the optional progress window all read the shared ApplicationParameters. When
' the file has counters and simulation is off, the file is fetched back from the unit and reloaded
' into tbBlock and the counter and variable tables for display.
Option Strict Off
Option Explicit On

Imports CommonStructure.Ressources
Imports CommonStructure.Views
Imports UCTranslation.Language
Imports UCConfiguration.Configuration
Imports Database.DictionnaryTables
Imports Database.OdbcTables
Imports Database.StructureCMD
Imports Database.VariableLibrary
Imports Datamatrix
Imports System.Drawing.Imaging
Imports System
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Data
Imports System.Data.OleDb
Imports System.Threading
Imports System.IO
Imports System.Convert
Imports System.Text
Imports System.Data.Odbc
Imports Communication
Imports CTracker
Imports CommonStructure.Views.RegEdit
Imports System.Math

Partial Public Class MarkingFile
    Inherits System.Windows.Forms.UserControl

#Region "Constructor"

#Region "Others Procedures"
    ''' <summary>
    ''' Any value other than -1 or -2 takes the counted path, including 0 and other negatives; there
    ''' the temporary file is still written and sent, but For 1 To iNumberOfMarkings runs no pass
    ''' when the value is below 1. eSimulationMode is stored on m_Uc and decides which block table
    ''' is converted and which load letter is used. bProduction turns on the database write-back and
    ''' batch bookkeeping after each counted marking. Nothing is returned: callers learn the outcome
    ''' from the raised events and from m_Uc status.
    ''' </summary>
    Public Sub StandardMarkingNew(ByRef ApplicationParameters As CommonStructure.ApplicationParameters, ByVal iNumberOfMarkings As Integer, Optional ByVal eSimulationMode As CommonStructure.SimulationEnum = CommonStructure.SimulationEnum.No, Optional ByVal bProduction As Boolean = False)
        Dim i, j As Integer
        Dim strTemp As String
        Dim CounterSaved() As String
        Dim strActualFilePath As String


        SelectNextBlockControl() 'UC focus 


        m_ApplicationParameters = ApplicationParameters

        ' Per-run state on m_Uc is reset before anything is written: the database key value is
        ' emptied and the user-stop flag cleared, so a stop left over from an earlier run cannot
        ' end this one at the checks made after conversion.
        m_Uc.SimulationMode = eSimulationMode
        m_Uc.strCurrentDatabaseKeyValue = ""
        m_Uc.bUserStopDatabaseAccess = False
        ' The temporary file sits in the startup directory, so its name without extension is
        ' "_temp" in every case. Example: a startup path of C:\App gives C:\App\_temp.renrenia,
        ' and LoadFile receives "_temp", the same name ImportFileFromCU later asks the unit for.
        m_Uc.m_FileToTransfer.FilePath = System.Windows.Forms.Application.StartupPath & "\_temp.renrenia"
        m_Uc.NumberOfMarkings = iNumberOfMarkings

        ' Later Close calls are guarded by this same option, except at the two user-stop exits,
        ' which test the reference instead.
        If m_ApplicationParameters.ShowMarkingProgressWindow Then
            frmMarkingProgress = New frmMarkingProgress(m_Uc, iNumberOfMarkings, m_ApplicationParameters, bProduction)
            frmMarkingProgress.Show()
        End If
        'Loading infinite marking
        If iNumberOfMarkings = -1 Then

            ' MarkingsCount starts at 1 and grows by one per pass, so the progress update at the
            ' top of the loop fires from the second pass onward.
            m_Uc.MarkingsCount = 1


            ' With this spec outside its StandardGallelio mode, the original block is saved before
            ' conversion and paired with SeldelioRestoreOriginaltbBlock after each pass. The save
            ' tests m_Uc.SeldelioMode, while the restore tests
            ' CommonStructure.Seldelio_SP19074.Mode.
            If m_ApplicationParameters.SpecName = "SELDELIO FENNOTOR [SP 19074]" AndAlso m_Uc.SeldelioMode <> CommonStructure.SeldelioSP19074Modes.StandardGallelio Then
                SeldelioSaveOriginaltbBlock()
            End If

            'Write temporary file
            m_Uc.ConvertToTextFileFormat(dtrFileInformation, tbBlock, m_dtFileCounters, m_dtFileVariables, m_Uc.m_FileToTransfer.FilePath, False, True, m_FileStatus.iBlockPosition)

            ' The flag was cleared at the start of the run, so if it is set now, it was set during
            ' the conversion above. Nothing is then sent to the unit, and UserStopDatabaseAccess
            ' is the only signal the caller gets.
            If m_Uc.bUserStopDatabaseAccess Then
                If frmMarkingProgress IsNot Nothing Then
                    frmMarkingProgress.Close()
                End If
                RaiseEvent UserStopDatabaseAccess()
                Exit Sub
            End If


            'Send the file to the CU
            m_Uc.SendProgram("", False)

            'If the file is downloaded
            If m_Uc.m_CUStatus.strCodeMessage = "DownloadingComplete" Then

                ' With automatic launch on, three fixed VS commands are written before LoadFile.
                ' Each one is followed by a blocking read of the unit's CR-terminated reply with a
                ' 2000 timeout, and the replies are not examined here.
                If m_ApplicationParameters.AutomaticallyLaunchMarking Then

                    m_Uc.m_CommunicationPort.WriteWithESCAPE_CR("VS 0 ""999""", "", False)
                    m_Uc.m_CommunicationPort.ThreadReadUntilCR(2000)

                    m_Uc.m_CommunicationPort.WriteWithESCAPE_CR("VS 1 ""A""", "", False)
                    m_Uc.m_CommunicationPort.ThreadReadUntilCR(2000)

                    m_Uc.m_CommunicationPort.WriteWithESCAPE_CR("VS 2 ""3018""", "", False)
                    m_Uc.m_CommunicationPort.ThreadReadUntilCR(2000)

                End If

                'Download datas (dictionary and database) to the CU
                m_Uc.LoadFile(Path.GetFileNameWithoutExtension(m_Uc.m_FileToTransfer.FilePath), 0, SimulationLoadMode())


                ' The body runs at least once and repeats only while the status after the pass is
                ' MarkingComplete. Any other status from ManageMarking ends the loop, either at
                ' once through Exit Do or after the rest of that pass.
                Do
                    'To prevent too long marking, lengthening is too important
                    If m_Uc.MarkingsCount > 1 AndAlso m_ApplicationParameters.ShowMarkingProgressWindow Then 'If it's not the first marking (there is no CounterUnitReadyToMark information on the first marking)
                        frmMarkingProgress.EventRaisedCUReadyToMark() 'We update the frmMarkingProgress displayed feedback info
                    End If

                    ' When the external database reports its end, the flag is reset for the next
                    ' run and the method returns at once. That skips the read-back of the file and
                    ' the final display refresh below.
                    If m_Uc.bExternalDatabaseEOF Then
                        m_Uc.bExternalDatabaseEOF = False
                        If m_ApplicationParameters.ShowMarkingProgressWindow Then
                            frmMarkingProgress.Close()
                        End If
                        Exit Sub
                    End If

                    ' DataEvaluation runs before a marking only when both the machine version test
                    ' and the log activation pass. For example, version 5.12 with logging off
                    ' skips it.
                    If m_Uc.m_Machine.iVersion >= 5.12 Then
                        If m_ApplicationParameters.LogFileConfig.bActivated Then
                            DataEvaluation()
                        End If
                    End If

                    ' For this spec a False result from the mode handler ends the whole method.
                    ' Like the external-database exit, this happens without reading the file back
                    ' from the unit.
                    If m_ApplicationParameters.SpecName = "SELDELIO FENNOTOR [SP 19074]" Then
                        Select Case m_Uc.SeldelioMode
                            Case CommonStructure.SeldelioSP19074Modes.Manual
                                If SeldelioManualMode() = False Then
                                    If m_ApplicationParameters.ShowMarkingProgressWindow Then frmMarkingProgress.Close()
                                    Exit Sub
                                End If
                            Case CommonStructure.SeldelioSP19074Modes.ODBC
                                If SeldelioODBCMode() = False Then
                                    If m_ApplicationParameters.ShowMarkingProgressWindow Then frmMarkingProgress.Close()
                                    Exit Sub
                                End If
                        End Select
                    End If

                    'Particular Tellerix
                    If Not m_ApplicationParameters.AdminMode AndAlso m_ApplicationParameters.SpecName = "TELLERIX" Then
                        ' A freshly entered serial number is used once as it is. The flag is
                        ' cleared and no increment or VS 9 command is sent for that pass, so the
                        ' next pass increments from it.
                        If CommonStructure.Tellerix.bNewSN Then
                            CommonStructure.Tellerix.bNewSN = False
                        Else
                            ' The serial number is incremented at least once, then again while it
                            ' is already recorded as marked and the operator does not answer Yes;
                            ' answering Yes keeps the duplicate. Example: current 100, 101 already
                            ' marked, the operator answers No, and 102 is unmarked, so 102 is
                            ' used.
                            Do
                                CommonStructure.Tellerix.SerialNumber = System.Convert.ToInt64(CommonStructure.Tellerix.SerialNumber) + 1
                            Loop While CommonStructure.Tellerix.SNAlreadyMarked(CommonStructure.Tellerix.SerialNumber) AndAlso _
                                    MsgBox("Le numéro de série " & CommonStructure.Tellerix.SerialNumber & " a déjà été marqué !" & vbCrLf & "Voulez vous quand même forcer le marquage (mot de passe administrateur nécessaire) ?", MsgBoxStyle.YesNo, "Numéro de série existant") <> MsgBoxResult.Yes

                            ' The chosen serial number is written as the quoted value of the VS 9
                            ' command, and the reply is read and discarded before ManageMarking
                            ' marks the part.
                            m_Uc.m_CommunicationPort.WriteWithESCAPE_CR("VS 9 """ & CommonStructure.Tellerix.SerialNumber & """", "", False)
                            m_Uc.m_CommunicationPort.ThreadReadUntilCR(2000)
                        End If
                    End If


                    'We mark the file
                    m_Uc.ManageMarking()
                    ' MarkingComplete needs no action here. ResetOpened raises
                    ' FileMarkingStopAcquited and closes the window but lets the pass finish its
                    ' remaining steps, after which the Loop While condition ends the loop. Any
                    ' other status leaves at once.
                    If m_Uc.m_CUStatus.strCodeMessage = "MarkingComplete" Then

                    ElseIf m_Uc.m_CUStatus.strCodeMessage = "ResetOpened" Then
                        RaiseEvent FileMarkingStopAcquited()
                        If m_ApplicationParameters.ShowMarkingProgressWindow Then frmMarkingProgress.Close()

                    Else
                        Exit Do
                    End If

                    'To prevent too quick connection to the CU
                    If m_Uc.m_CUStatus.strCodeMessage <> "MarkingComplete" AndAlso m_Uc.m_CUStatus.strCodeMessage <> "MarkingStopped" Then 'If the marking had been stopped, we don't need a break because there is a break before the 1st Status() in the SendRENRENIA procedure
                        Thread.Sleep(750)
                    End If

                    'Particular Tellerix
                    If Not m_ApplicationParameters.AdminMode AndAlso m_ApplicationParameters.SpecName = "TELLERIX" Then
                        ' The serial number is recorded after the pass, including a pass that
                        ' ended with ResetOpened, since that case does not leave the loop early.
                        CommonStructure.Tellerix.SaveSN(CommonStructure.Tellerix.SerialNumber)
                    End If


                    'Particular MIBETRO-LORNEREN MALAYSIA
                    If m_ApplicationParameters.SpecName = "MIBETRO-LORNEREN MALAYSIA YT526605" Then
                        MibetroLornerenMalaisie_SaveVIN()
                    End If


                    ' Pairs with the save made before the temporary file was written, so each pass
                    ' that gets this far puts the saved block back.
                    If m_ApplicationParameters.SpecName = "SELDELIO FENNOTOR [SP 19074]" AndAlso CommonStructure.Seldelio_SP19074.Mode <> CommonStructure.SeldelioSP19074Modes.StandardGallelio Then
                        SeldelioRestoreOriginaltbBlock()
                    End If


                    ' In this path the history file is written only for completed markings, so a
                    ' ResetOpened pass is not logged.
                    If m_ApplicationParameters.LogFileConfig.bActivated AndAlso m_Uc.m_CUStatus.strCodeMessage = "MarkingComplete" Then
                        WriteHistoFile()
                    End If


                    ' Incremented on the last pass as well, so after the loop MarkingsCount is one
                    ' more than the number of passes run.
                    m_Uc.MarkingsCount += 1

                Loop While m_Uc.m_CUStatus.strCodeMessage = "MarkingComplete"


                'Get the DataRowFile back into memory to transfer it to the database
                If m_dtFileCounters.Rows.Count > 0 AndAlso eSimulationMode = CommonStructure.SimulationEnum.No Then 'File Counter inscrementing

                    ' An empty FilePath is replaced by "C:\" in the row itself. Example:
                    ' "D:\Jobs" and "D:\Jobs\" with FileName "Part" both give
                    ' "D:\Jobs\Part.renrenia".
                    If m_dtrFileInformation("FilePath") = "" Then
                        m_dtrFileInformation("FilePath") = "C:\"
                        strActualFilePath = m_dtrFileInformation("FilePath") + m_dtrFileInformation("FileName") + ".renrenia"
                    Else
                        If CStr(m_dtrFileInformation("FilePath")).EndsWith("\") Then
                            strActualFilePath = m_dtrFileInformation("FilePath") + m_dtrFileInformation("FileName") + ".renrenia"
                        Else
                            strActualFilePath = m_dtrFileInformation("FilePath") + "\" + m_dtrFileInformation("FileName") + ".renrenia"
                        End If
                    End If

                    ' A pass that ended in MarkingStopAcquited left the loop through Exit Do. Only
                    ' that status gets the extra 500 wait before the import.
                    If m_Uc.m_CUStatus.strCodeMessage = "MarkingStopAcquited" Then Thread.Sleep(500)
                    'Get the file from the CU
                    m_Uc.ImportFileFromCU("_temp", strActualFilePath, m_dtrFileInformation)

                    ' For this spec, a copy of the imported file is made from its final path.
                    If m_ApplicationParameters.SpecName = "ZALNOLIA MARKSN" Then
                        CreateMarkingFileCopyZALNOLIAMarkSN(strActualFilePath)
                    End If

                    If m_ApplicationParameters.SpecName = "ZALNOLIA MARKSN" Then
                        CreateMarkingFileCopyZALNOLIAMarkSN(strActualFilePath)
                    End If


                    'Get back the XML file into tables to be displayed on the form
                    tbBlock.Clear()
                    ' The tables are cleared before reloading, so rows from the previous
                    ' content are not kept. Outside admin mode the reloaded data is also
                    ' written back to the .renrenia file through tbBlockSave.
                    m_dtFileCounters.Clear()
                    m_dtFileVariables.Clear()
                    If Not m_ApplicationParameters.AdminMode Then
                        m_Uc.ConvertToDatabaseFormat(strActualFilePath, m_dtrFileInformation, tbBlock, m_dtFileCounters, m_dtFileVariables)
                        m_Uc.ConvertToTextFileFormat(dtrFileInformation, tbBlockSave, m_dtFileCounters, m_dtFileVariables, strActualFilePath, False, True, m_FileStatus.iBlockPosition)
                    Else
                        m_Uc.ConvertToDatabaseFormat(strActualFilePath, m_dtrFileInformation, tbBlock, m_dtFileCounters, m_dtFileVariables)
                    End If


                    ' VisualizationRefresh is raised in both branches, while RefreshFileDisplay
                    ' runs only after a read-back, using the block position held in m_FileStatus.
                    RaiseEvent VisualizationRefresh()
                    'refresh screen
                    RefreshFileDisplay(m_FileStatus.iBlockPosition)

                Else
                    RaiseEvent VisualizationRefresh()
                End If

            Else 'If an error occurs, message explaining the problem

                'Enabled for Serial port, Parallel port, handshake
                If m_ApplicationParameters.ShowMarkingProgressWindow Then
                    frmMarkingProgress.Close()
                End If

                ' When the download failed with StatusWaitingForProgrammation, a "st" request is
                ' written and the reply is split on spaces. Only a three-token reply whose second
                ' token is "5" shows the ResetOpened message; a two- or four-token reply shows
                ' nothing. Any other failure status ends quietly after the window is closed.
                If m_Uc.m_CUStatus.strCodeMessage = "StatusWaitingForProgrammation" Then
                    m_Uc.m_CommunicationPort.WriteWithESCAPE_CR("st", "", False)

                    Dim arrstrTemp() As String = m_Uc.m_CommunicationPort.ThreadReadUntilCR(2000).Split(" "c)

                    If arrstrTemp.Length = 3 Then
                        If arrstrTemp(1) = "5" Then
                            MsgBox(Globalizer.GetString("ResetOpened"), MsgBoxStyle.Exclamation, m_Uc.m_CUStatus.strErrorCodeMessage)
                        End If
                    End If

                End If
            End If

            ' if number of markings ="-2" then print infinity
        ElseIf iNumberOfMarkings = -2 Then
            Do
                m_Uc.LoadFile(Path.GetFileNameWithoutExtension(m_Uc.m_FileToTransfer.FilePath), 1, "n")
                m_Uc.ManageMarking()

                ' Unlike the other loops there is no Exit Do before this test, so any failure
                ' status also gets the 750 pause before the Loop While condition ends the loop.
                If m_Uc.m_CUStatus.strCodeMessage <> "MarkingComplete" AndAlso m_Uc.m_CUStatus.strCodeMessage <> "MarkingStopped" Then 'If the marking had been stopped, we don't need a break because there is a break before the 1st Status() in the SendRENRENIA procedure
                    Thread.Sleep(750)
                End If

                m_Uc.MarkingsCount += 1


            Loop While m_Uc.m_CUStatus.strCodeMessage = "MarkingComplete"

        Else
            ' CounterSaved has ten slots, indexes 0 to 9, filled below with one entry per machine
            ' counter in the block simulation modes.
            ReDim CounterSaved(9)
            m_Uc.MarkingsCount = 1

            'Seldelio SP19074 Only ; Save the original file block content
            If m_ApplicationParameters.SpecName = "SELDELIO FENNOTOR [SP 19074]" AndAlso m_Uc.SeldelioMode <> CommonStructure.SeldelioSP19074Modes.StandardGallelio Then
                ' Same save as in the -1 path, paired here with the restore after each counted
                ' marking.
                SeldelioSaveOriginaltbBlock()
            End If


            'Write temporary file
            Select Case m_Uc.SimulationMode
                ' These three modes write from tbBlockSimulation, and they are the same three
                ' that save and restore counters below. File, FileWithDelay and
                ' FileSimplified write from tbBlock like a run with simulation disabled.
                Case CommonStructure.SimulationEnum.Block, CommonStructure.SimulationEnum.BlockWithDelay, CommonStructure.SimulationEnum.BlockSimplified
                    m_Uc.ConvertToTextFileFormat(dtrFileInformation, tbBlockSimulation, m_dtFileCounters, m_dtFileVariables, m_Uc.m_FileToTransfer.FilePath, False, True, m_FileStatus.iBlockPosition)
                Case Else
                    'Bouchon ZODIAC (CounterTab_ArgumentChanged)
                    If m_ApplicationParameters.SpecName = "ZODIAC" OrElse m_ApplicationParameters.SpecName = "ZODIAC ESPAGNE YT479710" Then
                        ' For these two specs the control's ZodiacConf is set from m_ZodiacConf
                        ' before conversion, and only in the non-block modes.
                        m_Uc.ZodiacConf = m_ZodiacConf
                    End If
                    m_Uc.ConvertToTextFileFormat(dtrFileInformation, tbBlock, m_dtFileCounters, m_dtFileVariables, m_Uc.m_FileToTransfer.FilePath, False, True, m_FileStatus.iBlockPosition)
            End Select


            ' Same user-stop exit as in the -1 path, checked after conversion and before anything
            ' is sent.
            If m_Uc.bUserStopDatabaseAccess Then
                If frmMarkingProgress IsNot Nothing Then
                    frmMarkingProgress.Close()
                End If
                RaiseEvent UserStopDatabaseAccess()
                Exit Sub
            End If


            Select Case m_Uc.SimulationMode
                'Save Counters in simulation mode cause they will be modified between .
                ' tbbloc has been save, but not counter !!! So !!!
                Case CommonStructure.SimulationEnum.Block, CommonStructure.SimulationEnum.BlockWithDelay, CommonStructure.SimulationEnum.BlockSimplified
                    ' In the three block simulation modes, each machine counter referenced in the
                    ' current block's TEXT has its value read with GetCounter before sending.
                    ' Counters that are not referenced keep "" and are skipped by the restore
                    ' after each marking.
                    For j = 0 To m_Uc.m_Machine.Counters.Count - 1

                        CounterSaved(j) = ""
                        ' The search key is "Counter", a line feed, the index digits and Chr(12).
                        ' The trailing Chr(12) closes the index, so for j = 1 the key does not
                        ' match a block that refers only to counter 12.
                        strTemp = "Counter" & vbLf & j.ToString & Chr(12)
                        'attention indexof case sensetive
                        If (CStr(tbBlock.Rows(m_FileStatus.iBlockPosition)("TEXT")).IndexOf(strTemp) <> -1) Then
                            CounterSaved(j) = m_Uc.GetCounter(j)
                        End If

                    Next j
            End Select


            'Send the file to the CU
            m_Uc.SendProgram("", False)

            'If the file is downloaded
            If m_Uc.m_CUStatus.strCodeMessage = "DownloadingComplete" Then

                'Download datas (dictionary and database) to the CU
                m_Uc.LoadFile(Path.GetFileNameWithoutExtension(m_Uc.m_FileToTransfer.FilePath), iNumberOfMarkings, SimulationLoadMode())


                ' i is the 1-based pass number. It is written as the marking number in the
                ' production write-back and compared with iNumberOfMarkings to detect the last
                ' pass.
                For i = 1 To iNumberOfMarkings


                    'To prevent too long marking, lengthening is too important
                    If m_Uc.MarkingsCount > 1 AndAlso m_ApplicationParameters.ShowMarkingProgressWindow Then 'If it's not the first marking (there is no CounterUnitReadyToMark information on the first marking)
                        frmMarkingProgress.EventRaisedCUReadyToMark() 'We update the frmMarkingProgress displayed feedback info
                    End If

                    If m_Uc.m_Machine.iVersion >= 5.12 Then
                        If m_ApplicationParameters.LogFileConfig.bActivated Then
                            DataEvaluation()
                        End If
                    End If

                    If m_ApplicationParameters.SpecName = "SELDELIO FENNOTOR [SP 19074]" Then
                        Select Case m_Uc.SeldelioMode
                            Case CommonStructure.SeldelioSP19074Modes.Manual
                                If SeldelioManualMode() = False Then
                                    If m_ApplicationParameters.ShowMarkingProgressWindow Then frmMarkingProgress.Close()
                                    Exit Sub
                                End If
                            Case CommonStructure.SeldelioSP19074Modes.ODBC
                                If SeldelioODBCMode() = False Then
                                    If m_ApplicationParameters.ShowMarkingProgressWindow Then frmMarkingProgress.Close()
                                    Exit Sub
                                End If
                        End Select
                    End If

                    'Particular Tellerix
                    If Not m_ApplicationParameters.AdminMode AndAlso m_ApplicationParameters.SpecName = "TELLERIX" Then
                        If CommonStructure.Tellerix.bNewSN Then
                            CommonStructure.Tellerix.bNewSN = False
                        Else
                            Do
                                CommonStructure.Tellerix.SerialNumber = System.Convert.ToInt64(CommonStructure.Tellerix.SerialNumber) + 1
                            Loop While CommonStructure.Tellerix.SNAlreadyMarked(CommonStructure.Tellerix.SerialNumber) AndAlso _
                                MsgBox("Le numéro de série " & CommonStructure.Tellerix.SerialNumber & " a déjà été marqué !" & vbCrLf & "Voulez vous quand même forcer le marquage (mot de passe administrateur nécessaire) ?", MsgBoxStyle.YesNo, "Numéro de série existant") <> MsgBoxResult.Yes

                            m_Uc.m_CommunicationPort.WriteWithESCAPE_CR("VS 9 """ & CommonStructure.Tellerix.SerialNumber & """", "", False)
                            m_Uc.m_CommunicationPort.ThreadReadUntilCR(2000)
                        End If
                    End If


                    'We mark the file
                    m_Uc.ManageMarking()
                    ' Same status handling as the -1 loop, except that ResetOpened does not close
                    ' the window here. Because the For loop does not test the status, a
                    ' ResetOpened pass runs the counter restore, bookkeeping and read-back, and
                    ' marking goes on with the next i.
                    If m_Uc.m_CUStatus.strCodeMessage = "MarkingComplete" Then

                    ElseIf m_Uc.m_CUStatus.strCodeMessage = "ResetOpened" Then
                        RaiseEvent FileMarkingStopAcquited()

                    Else
                        Exit For
                    End If

                    'To prevent too quick connection to the CU
                    If m_Uc.m_CUStatus.strCodeMessage <> "MarkingComplete" And m_Uc.m_CUStatus.strCodeMessage <> "MarkingStopped" Then 'If the marking had been stopped, we don't need a break because there is a break before the 1st Status() in the SendRENRENIA procedure
                        Thread.Sleep(750)
                    End If

                    ' Puts back each saved counter after every marking, so each simulated pass
                    ' starts from the values read before sending. Empty entries belong to counters
                    ' the block does not reference.
                    Select Case m_Uc.SimulationMode
                        Case CommonStructure.SimulationEnum.Block, CommonStructure.SimulationEnum.BlockWithDelay, CommonStructure.SimulationEnum.BlockSimplified
                            For j = 0 To m_Uc.m_Machine.Counters.Count - 1
                                If CounterSaved(j) <> "" Then
                                    m_Uc.SetCounter(j, "", CounterSaved(j), "", "", 1, "", "")
                                End If
                            Next
                    End Select


                    'Particular Tellerix
                    If Not m_ApplicationParameters.AdminMode AndAlso m_ApplicationParameters.SpecName = "TELLERIX" Then
                        CommonStructure.Tellerix.SaveSN(CommonStructure.Tellerix.SerialNumber)
                    End If

                    'Particular Zodiac
                    If m_ApplicationParameters.SpecName = "ZODIAC" OrElse m_ApplicationParameters.SpecName = "ZODIAC ESPAGNE YT479710" Then
                        ' Raised once per counted marking for these two specs; the -1 path does
                        ' not raise it.
                        RaiseEvent ZODIAC_IncrementXDCPrintLabel()
                    End If

                    'Particular MIBETRO-LORNEREN MALAYSIA
                    If m_ApplicationParameters.SpecName = "MIBETRO-LORNEREN MALAYSIA YT526605" Then
                        MibetroLornerenMalaisie_SaveVIN()
                    End If


                    If m_ApplicationParameters.SpecName = "SELDELIO FENNOTOR [SP 19074]" AndAlso CommonStructure.Seldelio_SP19074.Mode <> CommonStructure.SeldelioSP19074Modes.StandardGallelio Then
                        SeldelioRestoreOriginaltbBlock()
                    End If


                    'Production Mode
                    If bProduction Then
                        With m_ApplicationParameters.ProductionMode
                            Select Case .iSelectionMode
                                Case CommonStructure.SelectionModeEnum.Access
                                    ' The UPDATE is built only when at least one of the date/time,
                                    ' file name or marking number has a target field, so SET
                                    ' always holds at least one assignment.
                                    If .iAccessDateTimeFieldIndex <> -1 OrElse .iAccessMarkingFilenameFieldIndex <> -1 OrElse .iAccessMarkingNumberFieldIndex <> -1 Then

                                        ' A new connection is created and opened for every marking
                                        ' and closed in Finally. If Open throws, the exception
                                        ' leaves the method before the Try, which stops the
                                        ' marking loop.
                                        .MyAccessConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & m_ApplicationParameters.ProductionMode.strAccessDatabasePath & ";User Id=admin;Password=;")
                                        'Select from Access database   
                                        .MyAccessConnection.Open()
                                        Try


                                            Dim strUpdate, strSet, strWhere As String
                                            Dim iNumber As Integer
                                            Dim lstParameters As New List(Of Object)


                                            ' OleDb binds "?" placeholders by position and ignores
                                            ' the names. lstParameters must therefore receive the
                                            ' SET values first, in date/time, file name and number
                                            ' order, then one value per WHERE column in column
                                            ' order.
                                            strUpdate = "UPDATE " & .strAccessTableName & " "
                                            strSet = "SET "

                                            If .iAccessDateTimeFieldIndex <> -1 Then
                                                strSet = strSet & "[" & .strAccessFields(.iAccessDateTimeFieldIndex) & "]=?"
                                                ' The current time is added as a string, so the Date
                                                ' typing applied when parameters are bound concerns
                                                ' only Date values taken from the data table for the
                                                ' WHERE part.
                                                lstParameters.Add(System.DateTime.Now.ToString)
                                            End If
                                            If .iAccessMarkingFilenameFieldIndex <> -1 Then
                                                If strSet <> "SET " Then strSet = strSet & ", "
                                                strSet = strSet & "[" & .strAccessFields(.iAccessMarkingFilenameFieldIndex) & "]=?"
                                                ' The file name comes from the mask column of the
                                                ' current row. iAccessCurrentRow is 1-based, so row
                                                ' 3 reads index 2, and the leading "" & turns a
                                                ' DBNull into an empty string.
                                                lstParameters.Add("" & .dtMarkingDataTable.Rows(.iAccessCurrentRow - 1)(CInt(.iAccessMaskFieldIndex)))
                                            End If
                                            If .iAccessMarkingNumberFieldIndex <> -1 Then
                                                If strSet <> "SET " Then strSet = strSet & ", "
                                                strSet = strSet & "[" & .strAccessFields(.iAccessMarkingNumberFieldIndex) & "]=?"
                                                lstParameters.Add(i.ToString)
                                            End If

                                            strWhere = ""
                                            ' Except in semi-automatic free selection, the WHERE
                                            ' clause matches every non-null column of one
                                            ' data-table row other than the three written fields.
                                            ' Automatic mode uses the current row minus 1,
                                            ' semi-automatic mode row 0. Example: columns Ref,
                                            ' Qty, Date, with Date as the date/time field and
                                            ' values "A12" and DBNull, give "SET [Date]=? WHERE
                                            ' [Ref]=?" bound to the time string and "A12".
                                            If Not .bSemiAutoProduction OrElse Not .bFreeSelection Then
                                                iNumber = IIf(.bSemiAutoProduction = False, .iAccessCurrentRow - 1, 0)
                                                For j = 0 To .dtMarkingDataTable.Columns.Count - 1

                                                    If j <> .iAccessDateTimeFieldIndex AndAlso j <> .iAccessMarkingFilenameFieldIndex AndAlso j <> .iAccessMarkingNumberFieldIndex AndAlso .dtMarkingDataTable.Rows(iNumber)(j) IsNot System.DBNull.Value Then


                                                        ' Field names come from strAccessFields at the same
                                                        ' index as the data-table column, so the two must
                                                        ' line up. If every column is skipped, strWhere
                                                        ' stays empty and the UPDATE has no WHERE clause, so
                                                        ' it updates every row of the table.
                                                        strWhere = strWhere & IIf(strWhere = String.Empty, " WHERE ", " AND ")
                                                        strWhere = strWhere & "[" & .strAccessFields(j) & "]="

                                                        strWhere = strWhere & "?"
                                                        lstParameters.Add(.dtMarkingDataTable.Rows(iNumber)(j))


                                                    End If
                                                Next

                                            Else
                                                ' In semi-automatic free selection the WHERE values
                                                ' come from strFreeSelectionData, cast to an object
                                                ' array, for every index except the three written
                                                ' fields, with no DBNull test.
                                                For j = 0 To CType(.strFreeSelectionData, Object()).Length - 1
                                                    If j <> .iAccessDateTimeFieldIndex AndAlso j <> .iAccessMarkingFilenameFieldIndex AndAlso j <> .iAccessMarkingNumberFieldIndex Then

                                                        strWhere = strWhere & IIf(strWhere = String.Empty, " WHERE ", " AND ")
                                                        strWhere = strWhere & "[" & .strAccessFields(j) & "]="

                                                        strWhere = strWhere & "?"
                                                        lstParameters.Add(CType(.strFreeSelectionData, Object())(j))

                                                    End If
                                                Next
                                            End If


                                            strUpdate = strUpdate & strSet & strWhere
                                            Dim MyAccessCommand As New OleDbCommand(strUpdate, .MyAccessConnection)
                                            For Each objParameter As Object In lstParameters
                                                Dim prmAccess As OleDbParameter = MyAccessCommand.Parameters.AddWithValue("?", objParameter)
                                                If TypeOf objParameter Is Date Then prmAccess.OleDbType = OleDbType.Date
                                            Next

                                            ' The number of updated rows is not checked, so an
                                            ' UPDATE that matches no row goes unnoticed.
                                            MyAccessCommand.ExecuteNonQuery()

                                        Finally
                                            .MyAccessConnection.Close()
                                        End Try
                                    End If

                                ' The Excel branch follows the Access one with its own field
                                ' indexes, current row, fields array and file path.
                                Case CommonStructure.SelectionModeEnum.Excel
                                    If .iExcelDateTimeFieldIndex <> -1 OrElse .iExcelMarkingFilenameFieldIndex <> -1 OrElse .iExcelMarkingNumberFieldIndex <> -1 Then

                                        .MyExcelConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & m_ApplicationParameters.ProductionMode.strExcelFilePath & ";Extended Properties=""Excel 8.0;""")
                                        'Select from Excel database   
                                        .MyExcelConnection.Open()
                                        Try


                                            Dim strUpdate, strSet, strWhere As String
                                            Dim iNumber As Integer
                                            Dim lstParameters As New List(Of Object)


                                            ' The sheet is named as [name$], the form the Jet
                                            ' Excel driver uses to address a whole worksheet.
                                            strUpdate = "UPDATE [" & .strExcelTableName & "$] "
                                            strSet = "SET "

                                            If .iExcelDateTimeFieldIndex <> -1 Then
                                                strSet = strSet & "[" & .strExcelFields(.iExcelDateTimeFieldIndex) & "]=?"
                                                lstParameters.Add(System.DateTime.Now.ToString)
                                            End If
                                            If .iExcelMarkingFilenameFieldIndex <> -1 Then
                                                If strSet <> "SET " Then strSet = strSet & ", "
                                                strSet = strSet & "[" & .strExcelFields(.iExcelMarkingFilenameFieldIndex) & "]=?"
                                                lstParameters.Add("" & .dtMarkingDataTable.Rows(.iExcelCurrentRow - 1)(CInt(.iExcelMaskFieldIndex)))
                                            End If
                                            If .iExcelMarkingNumberFieldIndex <> -1 Then
                                                If strSet <> "SET " Then strSet = strSet & ", "
                                                strSet = strSet & "[" & .strExcelFields(.iExcelMarkingNumberFieldIndex) & "]=?"
                                                lstParameters.Add(i.ToString)
                                            End If

                                            strWhere = ""

                                            If Not .bSemiAutoProduction OrElse Not .bFreeSelection Then
                                                ' Same row choice as for Access: iExcelCurrentRow
                                                ' minus 1 in automatic mode, row 0 in semi-automatic
                                                ' mode.
                                                iNumber = IIf(.bSemiAutoProduction = False, .iExcelCurrentRow - 1, 0)

                                                For j = 0 To .dtMarkingDataTable.Columns.Count - 1

                                                    If j <> .iExcelDateTimeFieldIndex AndAlso j <> .iExcelMarkingFilenameFieldIndex AndAlso j <> .iExcelMarkingNumberFieldIndex AndAlso .dtMarkingDataTable.Rows(iNumber)(j) IsNot System.DBNull.Value Then

                                                        strWhere = strWhere & IIf(strWhere = String.Empty, " WHERE ", " AND ")
                                                        strWhere = strWhere & "[" & .strExcelFields(j) & "]="

                                                        strWhere = strWhere & "?"
                                                        lstParameters.Add(.dtMarkingDataTable.Rows(iNumber)(j))

                                                    End If
                                                Next

                                            Else
                                                For j = 0 To CType(.strFreeSelectionData, Object()).Length - 1
                                                    If j <> .iExcelDateTimeFieldIndex AndAlso j <> .iExcelMarkingFilenameFieldIndex AndAlso j <> .iExcelMarkingNumberFieldIndex Then

                                                        strWhere = strWhere & IIf(strWhere = String.Empty, " WHERE ", " AND ")
                                                        strWhere = strWhere & "[" & .strExcelFields(j) & "]="

                                                        strWhere = strWhere & "?"
                                                        lstParameters.Add(CType(.strFreeSelectionData, Object())(j))

                                                    End If
                                                Next
                                            End If


                                            strUpdate = strUpdate & strSet & strWhere
                                            Dim MyExcelCommand As New OleDbCommand(strUpdate, .MyExcelConnection)
                                            For Each objParameter As Object In lstParameters
                                                Dim prmExcel As OleDbParameter = MyExcelCommand.Parameters.AddWithValue("?", objParameter)
                                                If TypeOf objParameter Is Date Then prmExcel.OleDbType = OleDbType.Date
                                            Next

                                            MyExcelCommand.ExecuteNonQuery()

                                        Finally
                                            .MyExcelConnection.Close()
                                        End Try
                                    End If

                            End Select

                            ' Bookkeeping runs only in automatic mode. On the last pass the
                            ' current row advances and the batch values reset; on each earlier
                            ' pass the active batch value rises by one. Every change is stored at
                            ' once through SetValue on the mode's RegEdit key. Example: with 3
                            ' inputed-batch markings starting at 0, passes 1 and 2 bring
                            ' InputedBatchCurrentValue to 2, and pass 3 moves CurrentRow on and
                            ' sets both inputed values to 0.
                            If Not .bSemiAutoProduction Then 'Auto

                                Select Case .iSelectionMode
                                    Case CommonStructure.SelectionModeEnum.Access
                                        If i = iNumberOfMarkings Then

                                            ' The row moves only after the whole batch, so all
                                            ' passes of one call write back against the same
                                            ' data-table row.
                                            .iAccessCurrentRow += 1
                                            CommonStructure.RegEdit.keyProductionAccess.SetValue("CurrentRow", .iAccessCurrentRow)

                                            If Not .bIntegratedBatch Then
                                                ' Inputed batches clear both the current value and
                                                ' the entered batch size, while integrated batches
                                                ' clear only their current value.
                                                .iAccessInputedBatchCurrentValue = 0
                                                CommonStructure.RegEdit.keyProductionAccess.SetValue("InputedBatchCurrentValue", .iAccessInputedBatchCurrentValue)

                                                .iAccessInputedBatch = 0
                                                CommonStructure.RegEdit.keyProductionAccess.SetValue("InputedBatch", .iAccessInputedBatch)
                                            Else
                                                .iAccessIntegratedBatchCurrentValue = 0
                                                CommonStructure.RegEdit.keyProductionAccess.SetValue("IntegratedBatchCurrentValue", .iAccessIntegratedBatchCurrentValue)
                                            End If

                                        Else
                                            If Not .bIntegratedBatch Then
                                                .iAccessInputedBatchCurrentValue += 1
                                                CommonStructure.RegEdit.keyProductionAccess.SetValue("InputedBatchCurrentValue", .iAccessInputedBatchCurrentValue)
                                            Else
                                                .iAccessIntegratedBatchCurrentValue += 1
                                                CommonStructure.RegEdit.keyProductionAccess.SetValue("IntegratedBatchCurrentValue", .iAccessIntegratedBatchCurrentValue)
                                            End If
                                        End If

                                    Case CommonStructure.SelectionModeEnum.Excel
                                        ' Excel and ASCII follow the same last-pass and per-pass
                                        ' rules as Access, each with its own row, batch values and
                                        ' key.
                                        If i = iNumberOfMarkings Then

                                            .iExcelCurrentRow += 1
                                            CommonStructure.RegEdit.keyProductionExcel.SetValue("CurrentRow", .iExcelCurrentRow)

                                            If Not .bIntegratedBatch Then
                                                .iExcelInputedBatchCurrentValue = 0
                                                CommonStructure.RegEdit.keyProductionExcel.SetValue("InputedBatchCurrentValue", .iExcelInputedBatchCurrentValue)

                                                .iExcelInputedBatch = 0
                                                CommonStructure.RegEdit.keyProductionExcel.SetValue("InputedBatch", .iExcelInputedBatch)
                                            Else
                                                .iExcelIntegratedBatchCurrentValue = 0
                                                CommonStructure.RegEdit.keyProductionExcel.SetValue("IntegratedBatchCurrentValue", .iExcelIntegratedBatchCurrentValue)
                                            End If

                                        Else
                                            If Not .bIntegratedBatch Then
                                                .iExcelInputedBatchCurrentValue += 1
                                                CommonStructure.RegEdit.keyProductionExcel.SetValue("InputedBatchCurrentValue", .iExcelInputedBatchCurrentValue)
                                            Else
                                                .iExcelIntegratedBatchCurrentValue += 1
                                                CommonStructure.RegEdit.keyProductionExcel.SetValue("IntegratedBatchCurrentValue", .iExcelIntegratedBatchCurrentValue)
                                            End If
                                        End If

                                    Case CommonStructure.SelectionModeEnum.ASCII
                                        If i = iNumberOfMarkings Then

                                            .iASCIICurrentRow += 1
                                            CommonStructure.RegEdit.keyProductionASCII.SetValue("CurrentRow", .iASCIICurrentRow)

                                            If Not .bIntegratedBatch Then
                                                .iASCIIInputedBatchCurrentValue = 0
                                                CommonStructure.RegEdit.keyProductionASCII.SetValue("InputedBatchCurrentValue", .iASCIIInputedBatchCurrentValue)

                                                .iASCIIInputedBatch = 0
                                                CommonStructure.RegEdit.keyProductionASCII.SetValue("InputedBatch", .iASCIIInputedBatch)
                                            Else
                                                .iASCIIIntegratedBatchCurrentValue = 0
                                                CommonStructure.RegEdit.keyProductionASCII.SetValue("IntegratedBatchCurrentValue", .iASCIIIntegratedBatchCurrentValue)
                                            End If
                                        Else
                                            If Not .bIntegratedBatch Then
                                                .iASCIIInputedBatchCurrentValue += 1
                                                CommonStructure.RegEdit.keyProductionASCII.SetValue("InputedBatchCurrentValue", .iASCIIInputedBatchCurrentValue)
                                            Else
                                                .iASCIIIntegratedBatchCurrentValue += 1
                                                CommonStructure.RegEdit.keyProductionASCII.SetValue("IntegratedBatchCurrentValue", .iASCIIIntegratedBatchCurrentValue)
                                            End If
                                        End If

                                    ' Barcode mode keeps no current row, so only its batch values
                                    ' are reset or increased.
                                    Case CommonStructure.SelectionModeEnum.Barcode
                                        If i = iNumberOfMarkings Then
                                            If Not .bIntegratedBatch Then
                                                .iBarcodeInputedBatchCurrentValue = 0
                                                CommonStructure.RegEdit.keyProductionBarcode.SetValue("InputedBatchCurrentValue", .iBarcodeInputedBatchCurrentValue)

                                                .iBarcodeInputedBatch = 0
                                                CommonStructure.RegEdit.keyProductionBarcode.SetValue("InputedBatch", .iBarcodeInputedBatch)

                                            Else
                                                .iBarcodeIntegratedBatchCurrentValue = 0
                                                CommonStructure.RegEdit.keyProductionBarcode.SetValue("IntegratedBatchCurrentValue", .iBarcodeIntegratedBatchCurrentValue)
                                            End If
                                        Else
                                            If Not .bIntegratedBatch Then
                                                .iBarcodeInputedBatchCurrentValue += 1
                                                CommonStructure.RegEdit.keyProductionBarcode.SetValue("InputedBatchCurrentValue", .iBarcodeInputedBatchCurrentValue)
                                            Else
                                                .iBarcodeIntegratedBatchCurrentValue += 1
                                                CommonStructure.RegEdit.keyProductionBarcode.SetValue("IntegratedBatchCurrentValue", .iBarcodeIntegratedBatchCurrentValue)
                                            End If
                                        End If

                                    Case CommonStructure.SelectionModeEnum.FolderScanning 'Scan files in a folder
                                        ' The processed file is deleted only after the last pass
                                        ' and only when configured. Any exception from File.Delete
                                        ' is swallowed, so a locked or already removed file does
                                        ' not stop the run.
                                        If i = iNumberOfMarkings AndAlso .bFolderDeleteFileAfterProcessing Then
                                            'The file which has been processed is now deleted from the folder
                                            Try
                                                File.Delete(.strFolderScanningWorkingFilePath)
                                            Catch ex As Exception
                                                'NOTHING
                                            End Try
                                        End If

                                End Select

                            End If
                        End With
                    End If

                    ' Unlike the -1 path, the history file is written here after every pass that
                    ' gets this far, including a ResetOpened pass.
                    If m_ApplicationParameters.LogFileConfig.bActivated Then

                        WriteHistoFile()

                    End If


                    m_Uc.MarkingsCount += 1

                    RaiseEvent VisualizationRefresh()

                    'Get the DataRowFile back into memory to transfer it to the database
                    If m_dtFileCounters.Rows.Count > 0 AndAlso eSimulationMode = CommonStructure.SimulationEnum.No Then 'File Counter inscrementing

                        If m_dtrFileInformation("FilePath") = "" Then
                            m_dtrFileInformation("FilePath") = "C:\"
                            strActualFilePath = m_dtrFileInformation("FilePath") + m_dtrFileInformation("FileName") + ".renrenia"
                        Else
                            If CStr(m_dtrFileInformation("FilePath")).EndsWith("\") Then
                                strActualFilePath = m_dtrFileInformation("FilePath") + m_dtrFileInformation("FileName") + ".renrenia"
                            Else
                                strActualFilePath = m_dtrFileInformation("FilePath") + "\" + m_dtrFileInformation("FileName") + ".renrenia"
                            End If
                        End If

                        'Get the file from the CU
                        m_Uc.ImportFileFromCU("_temp", strActualFilePath, m_dtrFileInformation)

                        If m_ApplicationParameters.SpecName = "ZALNOLIA MARKSN" Then
                            CreateMarkingFileCopyZALNOLIAMarkSN(strActualFilePath)
                        End If
                        'Get back the XML file into tables to be displayed on the form
                        tbBlock.Clear()
                        m_dtFileCounters.Clear()
                        m_dtFileVariables.Clear()
                        If Not m_ApplicationParameters.AdminMode Then
                            m_Uc.ConvertToDatabaseFormat(strActualFilePath, m_dtrFileInformation, tbBlock, m_dtFileCounters, m_dtFileVariables)
                            m_Uc.ConvertToTextFileFormat(dtrFileInformation, tbBlockSave, m_dtFileCounters, m_dtFileVariables, strActualFilePath, False, True, m_FileStatus.iBlockPosition)
                        Else
                            m_Uc.ConvertToDatabaseFormat(strActualFilePath, m_dtrFileInformation, tbBlock, m_dtFileCounters, m_dtFileVariables)
                        End If

                        RaiseEvent VisualizationRefresh()

                    End If

                Next

                'refresh screen before closing progress
                RefreshFileDisplay(m_FileStatus.iBlockPosition)

            Else
                ' On a failed download, ResetOpened raises FileMarked here, while the -1 path
                ' raises nothing for that status.
                If m_Uc.m_CUStatus.strCodeMessage = "ResetOpened" Then
                    RaiseEvent FileMarked()
                End If

                'Enabled for Serial port, Parallel port, handshake
                If m_ApplicationParameters.ShowMarkingProgressWindow Then
                    frmMarkingProgress.Close()
                End If


                ' Same status request and three-token check as in the -1 path.
                If m_Uc.m_CUStatus.strCodeMessage = "StatusWaitingForProgrammation" Then
                    m_Uc.m_CommunicationPort.WriteWithESCAPE_CR("st", "", False)

                    Dim arrstrTemp() As String = m_Uc.m_CommunicationPort.ThreadReadUntilCR(2000).Split(" "c)
                    If arrstrTemp.Length = 3 Then
                        If arrstrTemp(1) = "5" Then
                            MsgBox(Globalizer.GetString("ResetOpened"), MsgBoxStyle.Exclamation, m_Uc.m_CUStatus.strErrorCodeMessage)
                        End If
                    End If
                End If
            End If
        End If


    End Sub

    ''' <summary>
    ''' Each simulation setting loads with its own mode letter: "n" for No, and "s", "sp" or "ss"
    ''' for the plain, delayed and simplified simulations of a block or a file.
    ''' </summary>
    Private Function SimulationLoadMode() As String
        ' Supplies the letter for LoadFile in the -1 and counted paths; the -2 path passes "n"
        ' itself. Any value not listed falls to "n", and the Block and File variants of one kind
        ' share a letter, so FileWithDelay and BlockWithDelay both give "sp".
        Select Case m_Uc.SimulationMode
            Case CommonStructure.SimulationEnum.Block, CommonStructure.SimulationEnum.File
                Return "s"
            Case CommonStructure.SimulationEnum.BlockWithDelay, CommonStructure.SimulationEnum.FileWithDelay
                Return "sp"
            Case CommonStructure.SimulationEnum.BlockSimplified, CommonStructure.SimulationEnum.FileSimplified
                Return "ss"
            Case Else
                Return "n"
        End Select
    End Function


#End Region


#End Region


End Class
