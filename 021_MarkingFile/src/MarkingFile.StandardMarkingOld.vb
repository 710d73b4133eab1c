' Runs a marking session against the control unit. On 5G units each pass turns the current job and
' block into a temporary text program, sends it, loads it, runs the marking and then reads the
' unit's counter values back into the saved job file. The number passed in picks the mode: -1
' repeats until a pass does not end with MarkingComplete or an external data source runs out, -2
' reloads the program already on the unit without resending it, and any other value runs that many
' passes. Per-spec steps (entry modes, serial numbers, scanned values, history files) are woven
' into each pass, and in production mode each pass also writes back into the Access or Excel
' source and advances row and batch counters kept in the registry. All other generations hand each
' pass to SendFileAndManageMarking instead.
Imports System.Drawing.Printing
Imports System.Math
Imports System.IO
Imports System.Threading

Imports TorroZa

Imports CommonStructure
Imports CommonStructure.Font
Imports CommonStructure.DataMatrix
Imports CommonStructure.Logo
Imports CommonStructure.Block
Imports CommonStructure.Counter
Imports CommonStructure.ProductionModeConfiguration
Imports CommonStructure.NeoNodes
Imports CommonStructure.Tellerix
Imports CommonStructure.Seldelio_SP19074
Imports CommonStructure.MachineFamily.MiniMarkPro
Imports CommonStructure.MotionControl

Partial Class MarkingFile
    Inherits System.Windows.Forms.UserControl

#Region "Operational"
    ''' <summary>
    ''' Drives a whole session and returns when it ends. Nothing is returned, so callers read the
    ''' outcome from m_Uc.m_CUStatus.strCodeMessage and m_Uc.MarkingsCount. iNumberOfMarkings picks
    ''' the mode: -1 loops without limit, -2 only reloads the program already on the unit, and any
    ''' other value is a pass count, so 0 or a value below -2 runs no pass. On 5G units
    ''' eSimulationMode is handed to the unit and also turns off the counter write-back. bProduction
    ''' turns on the database write-back and batch bookkeeping of the counted mode.
    ''' </summary>
    Public Sub StandardMarkingOld(ByRef ApplicationParameters As ApplicationParameters,
                                  ByVal iNumberOfMarkings As Integer,
                                  Optional ByVal eSimulationMode As SimulationEnum = SimulationEnum.No,
                                  Optional ByVal bProduction As Boolean = False)
        ' Loop indices shared across the method. iii is reused by several short loops. jjj is the
        ' 1-based pass number of the counted mode and is written to the database as the marking
        ' number. kkk walks the columns when a WHERE clause is built.
        Dim iii As Integer
        Dim jjj As Integer
        Dim kkk As Integer

        ' Runs before the generation check, so it happens on every call whatever the unit.
        SelectNextBlockControl()

        ' The rest of this method reads the field, not the argument, so every later test in this
        ' call sees these settings through m_ApplicationParameters.
        m_ApplicationParameters = ApplicationParameters

        ' Only 5G units take this path (the program is sent with pf, loaded with ld), and they
        ' leave at the Exit Sub below. Every other generation uses the SendFileAndManageMarking
        ' loop at the end.
        If m_Uc.m_Machine.CUGeneration = CUGeneration.UC5G Then
            ' State left on the unit object by an earlier session is reset first. The simulation
            ' mode comes from the argument, the current database key is emptied and the user-stop
            ' flag is cleared, so a stop requested last time does not end this session at the
            ' first check after conversion.
            m_Uc.SimulationMode = eSimulationMode
            m_Uc.strCurrentDatabaseKeyValue = ""
            m_Uc.bUserStopDatabaseAccess = False

            ' The job is converted into _temp.renrenia in the application folder on every pass.
            ' LoadFile and ImportFileFromCU refer to it by the name "_temp", so the file name and
            ' those arguments must stay in step.
            m_Uc.m_FileToTransfer.FilePath = Application.StartupPath & "\_temp.renrenia"
            m_Uc.NumberOfMarkings = iNumberOfMarkings

            ' The window is a field that exists only when this setting is on. Most exits close it
            ' under the same setting test, while the user-stop and scan-cancel exits test the
            ' field for Nothing instead.
            If m_ApplicationParameters.ShowMarkingProgressWindow Then
                frmMarkingProgress = New frmMarkingProgress(m_Uc, iNumberOfMarkings, m_ApplicationParameters, bProduction)
                frmMarkingProgress.Show()
            End If

            ' Unlimited mode: every pass rebuilds and resends the program. Here MarkingsCount
            ' starts at 1 and is raised after each pass, so during pass n it holds n. The counted
            ' mode starts it at 0, so it holds n - 1 during pass n.
            If iNumberOfMarkings = -1 Then
                m_Uc.MarkingsCount = 1

                ' For this spec, tbBlock is saved once before the loop and restored after every
                ' downloaded marking. Each pass therefore starts from the original block, even
                ' though the entry mode may change it. The standard mode neither saves nor restores
                ' the block.
                If m_ApplicationParameters.SpecName = "SELDELIO FENNOTOR [SP 19074]" AndAlso
                   m_Uc.SeldelioMode <> SeldelioSP19074Modes.StandardGallelio Then

                    SeldelioSaveOriginaltbBlock()

                End If

                ' Ways out of this loop: the external source reports end of data, an entry mode
                ' returns False, the user stops database access, the scan dialog is cancelled, the
                ' download does not complete, or the marking ends with any status other than
                ' MarkingComplete. Only the end-of-data case leaves by Exit Do; the rest leave the
                ' method directly.
                Do While True
                    ' The end-of-data flag is cleared as it is consumed, so the next session does
                    ' not stop at once. It is tested at the start of a pass, before any
                    ' conversion, so once it is set no further program is built or sent in this
                    ' session.
                    If m_Uc.bExternalDatabaseEOF Then
                        m_Uc.bExternalDatabaseEOF = False
                        If m_ApplicationParameters.ShowMarkingProgressWindow Then
                            frmMarkingProgress.Close()
                        End If
                        Exit Do
                    End If

                    ' Runs only with the log file on. In this mode its partner WriteHistoFile is
                    ' called later in the pass, and only when the marking ends with
                    ' MarkingComplete.
                    If m_ApplicationParameters.LogFileConfig.bActivated Then
                        DataEvaluation()
                    End If

                    ' Each entry mode returns False to end the session, after which the progress
                    ' window is closed and nothing is sent. Any other mode, including the standard
                    ' one, skips this step.
                    If m_ApplicationParameters.SpecName = "SELDELIO FENNOTOR [SP 19074]" Then
                        Select Case m_Uc.SeldelioMode
                            Case SeldelioSP19074Modes.Manual
                                If SeldelioManualMode() = False Then
                                    If m_ApplicationParameters.ShowMarkingProgressWindow Then frmMarkingProgress.Close()
                                    Exit Sub
                                End If

                            Case SeldelioSP19074Modes.ODBC
                                If SeldelioODBCMode() = False Then
                                    If m_ApplicationParameters.ShowMarkingProgressWindow Then frmMarkingProgress.Close()
                                    Exit Sub
                                End If

                        End Select
                    End If

                    ' Builds the text program for the block at m_FileStatus.iBlockPosition from
                    ' the file information, counters and variables, and writes it to the
                    ' _temp.renrenia path set above. Unlike the counted mode, this mode always
                    ' converts tbBlock, even when a block simulation mode is set.
                    m_Uc.ConvertToTextFileFormat(dtrFileInformation, tbBlock, m_dtFileCounters, m_dtFileVariables, m_Uc.m_FileToTransfer.FilePath, False, True, m_FileStatus.iBlockPosition)

                    ' Tested right after conversion and before anything is sent, so once the flag
                    ' is set this pass is not downloaded. The event is raised only after the
                    ' window has been closed.
                    If m_Uc.bUserStopDatabaseAccess Then
                        If frmMarkingProgress IsNot Nothing Then
                            frmMarkingProgress.Close()
                        End If

                        RaiseEvent UserStopDatabaseAccess()

                        Exit Sub
                    End If

                    ' Skipped in admin mode. A freshly entered number (bNewSN) is used once as is
                    ' and the flag cleared. Otherwise the number is raised by one, and raised
                    ' again while it was already marked and the operator answers anything but Yes;
                    ' answering Yes keeps a number that was already marked. The chosen number is
                    ' sent as variable 9 and the reply is read with a 2000 ms limit. On the bNewSN
                    ' path nothing is sent here.
                    If m_ApplicationParameters.AdminMode = False AndAlso
                       m_ApplicationParameters.SpecName = "TELLERIX" Then
                        If Tellerix.bNewSN Then
                            Tellerix.bNewSN = False
                        Else
                            Do
                                ' The number is parsed as a 64-bit integer, so it must parse as a
                                ' whole number. Leading zeros are lost on the way back, e.g.
                                ' "000123" becomes "124".
                                Tellerix.SerialNumber = CStr(Convert.ToInt64(Tellerix.SerialNumber) + 1)
                            Loop While Tellerix.SNAlreadyMarked(Tellerix.SerialNumber) = True AndAlso MsgBox("Le numéro de série " & Tellerix.SerialNumber & " a déjà été marqué !" & vbCrLf & "Voulez vous quand même forcer le marquage (mot de passe administrateur nécessaire) ?", MsgBoxStyle.YesNo, "Numéro de série existant") <> MsgBoxResult.Yes
                            m_Uc.m_CommunicationPort.WriteWithESCAPE_CR("VS 9 """ & Tellerix.SerialNumber & """", "", False) 'Envoi à la carte du numéro de série pour le marquage durant cette génération de fichier
                            m_Uc.m_CommunicationPort.ThreadReadUntilCR(2000)
                        End If
                    End If

                    ' The progress window is taken off top-most so the scan dialog can be seen,
                    ' and is put back afterwards. The four scanned values go to variables 0 to 3,
                    ' each followed by reading the CU reply for up to 1000 ms. Cancelling clears
                    ' bTeldatixMarkingProcess, so later sessions skip the scan until that flag is
                    ' set again.
                    If m_ApplicationParameters.SpecName = "TELDATIX ON52095" AndAlso m_ApplicationParameters.TELDATIX_ON52095.bTeldatixMarkingProcess Then
                        ' Toggled only when the window exists under the setting, matching the
                        ' TopMost = True restore after the dialog.
                        If m_ApplicationParameters.ShowMarkingProgressWindow Then frmMarkingProgress.TopMost = False
                        Dim frmTeldatixScan2DCodeWindow As New TorroZa.frmTeldatixScan2DCode

                        ' ShowDialog with Me as owner blocks this loop until the operator closes
                        ' the dialog.
                        If frmTeldatixScan2DCodeWindow.ShowDialog(Me) = DialogResult.OK Then
                            ' The wait cursor covers only the four variable writes and their reply
                            ' reads.
                            Me.Cursor = Cursors.WaitCursor
                            m_Uc.SetVariableValue(0, frmTeldatixScan2DCodeWindow.Facility)
                            m_Uc.m_CommunicationPort.ThreadReadUntilCR(1000)
                            m_Uc.SetVariableValue(1, frmTeldatixScan2DCodeWindow.Year)
                            m_Uc.m_CommunicationPort.ThreadReadUntilCR(1000)
                            m_Uc.SetVariableValue(2, frmTeldatixScan2DCodeWindow.Month)
                            m_Uc.m_CommunicationPort.ThreadReadUntilCR(1000)
                            m_Uc.SetVariableValue(3, frmTeldatixScan2DCodeWindow.NewOrRecert)
                            m_Uc.m_CommunicationPort.ThreadReadUntilCR(1000)
                            Me.Cursor = Cursors.Default
                        Else
                            m_ApplicationParameters.TELDATIX_ON52095.bTeldatixMarkingProcess = False
                            If frmMarkingProgress IsNot Nothing Then
                                frmMarkingProgress.Close()
                            End If
                            Exit Sub
                        End If
                        ' Top-most is restored only after a confirmed scan; the cancel path has
                        ' already closed the window and left.
                        If m_ApplicationParameters.ShowMarkingProgressWindow Then frmMarkingProgress.TopMost = True
                    End If

                    ' Sends the converted program. The outcome is read from
                    ' m_CUStatus.strCodeMessage, and only DownloadingComplete goes on to load and
                    ' mark.
                    m_Uc.SendProgram("", False)

                    If m_Uc.m_CUStatus.strCodeMessage = "DownloadingComplete" Then
                        ' With automatic launch on, variables 0, 1 and 2 get the fixed values
                        ' shown before the program is loaded. Each write is followed by a reply
                        ' read of up to 2000 ms.
                        If m_ApplicationParameters.AutomaticallyLaunchMarking Then
                            m_Uc.m_CommunicationPort.WriteWithESCAPE_CR("VS 0 ""999""", "", False)
                            m_Uc.m_CommunicationPort.ThreadReadUntilCR(2000)
                            m_Uc.m_CommunicationPort.WriteWithESCAPE_CR("VS 1 ""A""", "", False)
                            m_Uc.m_CommunicationPort.ThreadReadUntilCR(2000)
                            m_Uc.m_CommunicationPort.WriteWithESCAPE_CR("VS 2 ""3018""", "", False)
                            m_Uc.m_CommunicationPort.ThreadReadUntilCR(2000)
                        End If

                        ' The unit is told to load by base name, so with the path set above this
                        ' always loads "_temp". The third argument comes from SimulationLoadMode
                        ' here, while the -2 mode passes "n" directly.
                        m_Uc.LoadFile(Path.GetFileNameWithoutExtension(m_Uc.m_FileToTransfer.FilePath), 1, SimulationLoadMode())

                        ' Runs the marking and leaves the final status in
                        ' m_CUStatus.strCodeMessage, which every later test in this pass reads.
                        m_Uc.ManageMarking()

                        ' A 750 ms pause is added after any ending other than MarkingComplete or
                        ' MarkingStopped, before the job file is touched.
                        If m_Uc.m_CUStatus.strCodeMessage <> "MarkingComplete" AndAlso m_Uc.m_CUStatus.strCodeMessage <> "MarkingStopped" Then
                            Thread.Sleep(750)
                        End If

                        ' Counter write-back runs only when the job has counters and the session
                        ' is not simulated. The unit's copy of the program is fetched, its counter
                        ' lines are read into m_dtFileCounters, and the saved job file is
                        ' rewritten with those lines.
                        If m_dtFileCounters.Rows.Count > 0 AndAlso
                           eSimulationMode = SimulationEnum.No Then
                            Dim strFilePath As String

                            ' An empty FilePath is replaced by C:\ and written back into the file
                            ' information row, so later saves use that folder too. For example,
                            ' FilePath "D:\jobs" with FileName "A1" gives "D:\jobs\A1.renrenia", and a
                            ' path that already ends in a backslash does not get a second one.
                            If m_dtrFileInformation("FilePath") = "" Then
                                m_dtrFileInformation("FilePath") = "C:\"
                                strFilePath = m_dtrFileInformation("FilePath") + m_dtrFileInformation("FileName") + ".renrenia"
                            ElseIf CStr(m_dtrFileInformation("FilePath")).EndsWith("\") Then
                                strFilePath = m_dtrFileInformation("FilePath") + m_dtrFileInformation("FileName") + ".renrenia"
                            Else
                                strFilePath = m_dtrFileInformation("FilePath") + "\" + m_dtrFileInformation("FileName") + ".renrenia"
                            End If

                            ' A marking stop that the unit acknowledged gets a further 500 ms
                            ' before the program is fetched back. This is on top of the 750 ms
                            ' pause above, so that case waits 1250 ms in all.
                            If m_Uc.m_CUStatus.strCodeMessage = "MarkingStopAcquited" Then
                                Thread.Sleep(500)
                            End If

                            ' Fetches the unit's program "_temp" into a sibling file with .tmp
                            ' appended, e.g. C:\A1.renrenia.tmp. That file is read below and
                            ' deleted once parsed.
                            m_Uc.ImportFileFromCU("_temp", strFilePath & ".tmp", m_dtrFileInformation)

                            Dim str As String
                            Dim iIndex As Integer
                            Dim TxtReader As StreamReader
                            Dim strLine As String

                            ' Lines are left-trimmed and skipped until the first one starting with
                            ' FK. From there each consecutive FK line is kept in str, ending in CR
                            ' LF. The loop stops at the first non-FK line, so only the first run
                            ' of FK lines is used.
                            str = ""
                            iIndex = 0
                            TxtReader = New StreamReader(strFilePath & ".tmp")
                            strLine = TxtReader.ReadLine
                            Do While strLine IsNot Nothing
                                strLine = strLine.TrimStart
                                If strLine.StartsWith("FK") Then
                                    Do While strLine.StartsWith("FK")
                                        str = str & strLine & vbCrLf

                                        Dim strCoutersDB As String
                                        ' The value stored is the text between the first and
                                        ' second commas of the line, e.g. a line FK0,42,x gives
                                        ' "42". It goes into column 3 of the counter row at the
                                        ' same position, so the k-th FK line updates the k-th row
                                        ' of m_dtFileCounters. The lines must come in row order,
                                        ' and there must be no more of them than rows.
                                        strCoutersDB = strLine.Substring(strLine.IndexOf(",") + 1)
                                        strCoutersDB = strCoutersDB.Substring(0, strCoutersDB.IndexOf(","))
                                        m_dtFileCounters.Rows(iIndex).Item(3) = strCoutersDB


                                        iIndex = iIndex + 1
                                        ' Lines inside the FK run are left-trimmed too, so an
                                        ' indented FK line still belongs to the run.
                                        strLine = TxtReader.ReadLine.TrimStart
                                    Loop

                                    Exit Do
                                Else
                                    strLine = TxtReader.ReadLine
                                End If
                            Loop
                            TxtReader.Close()

                            ' The .tmp file is removed once its FK lines are in memory, so only
                            ' the job file itself remains.
                            File.Delete(strFilePath & ".tmp")

                            ' The whole job file is read and closed before the StreamWriter
                            ' reopens the same path with append off, because the writer empties
                            ' the file as it opens.
                            TxtReader = New StreamReader(strFilePath)
                            Dim strFileCopy As String = TxtReader.ReadToEnd
                            TxtReader.Close()

                            Dim fs As StreamWriter = New StreamWriter(strFilePath, False)
                            ' Splitting on both CR and LF with empty entries removed drops blank
                            ' lines, and each line is left-trimmed, so the file is rewritten
                            ' without indentation or blank lines. Old FK lines are dropped, and
                            ' the FK block from the unit is written just before every line
                            ' starting with EH(. For example, lines HD, FK0,5,x, EH(1) are written
                            ' as HD, the fetched FK lines, EH(1). A file with no EH( line ends up
                            ' with no FK lines.
                            Dim strFile() As String = strFileCopy.Split(vbCrLf.ToCharArray, StringSplitOptions.RemoveEmptyEntries)
                            For iii = 0 To strFile.Length - 1
                                strFile(iii) = strFile(iii).TrimStart
                                If Not strFile(iii).StartsWith("FK") Then
                                    If strFile(iii).StartsWith("EH(") Then
                                        fs.Write(str)
                                    End If
                                    fs.WriteLine(strFile(iii))
                                End If
                            Next
                            fs.Close()

                            ' One spec also gets a copy of the job file, made only after the
                            ' rewrite has been saved.
                            If m_ApplicationParameters.SpecName = "ZALNOLIA MARKSN" Then
                                CreateMarkingFileCopyZALNOLIAMarkSN(strFilePath)
                            End If


                            ' The display is reloaded from the file only when the file was
                            ' rewritten; otherwise only VisualizationRefresh is raised.
                            RaiseEvent VisualizationRefresh()
                            Me.RefreshFileDisplay(0)
                        Else
                            RaiseEvent VisualizationRefresh()
                        End If

                        ' The serial number is stored after every completed download, whatever the
                        ' marking status, so a number is recorded even when its marking was
                        ' stopped.
                        If m_ApplicationParameters.AdminMode = False AndAlso
                           m_ApplicationParameters.SpecName = "TELLERIX" Then
                            Tellerix.SaveSN(Tellerix.SerialNumber)
                        End If

                        ' Called after every completed download, whatever the marking status.
                        If m_ApplicationParameters.SpecName = "MIBETRO-LORNEREN MALAYSIA YT526605" Then
                            MibetroLornerenMalaisie_SaveVIN()
                        End If

                        If m_ApplicationParameters.SpecName = "SELDELIO FENNOTOR [SP 19074]" Then
                            If Seldelio_SP19074.Mode <> SeldelioSP19074Modes.StandardGallelio Then
                                SeldelioRestoreOriginaltbBlock()
                            End If

                            ' In ODBC entry mode, a finished marking appends the current serial to
                            ' a history file in HistoFolder named after the first item of PNList,
                            ' e.g. HistoFolder\P1.mrk. The True argument opens the file for
                            ' appending, so earlier lines are kept.
                            If (Seldelio_SP19074.Mode = SeldelioSP19074Modes.ODBC AndAlso
                                m_Uc.m_CUStatus.strCodeMessage = "MarkingComplete") Then
                                Dim HistoMrk As New StreamWriter(Seldelio_SP19074.HistoFolder & "\" & Seldelio_SP19074.PNList(0) & ".mrk", True)
                                HistoMrk.WriteLine(Seldelio_SP19074.CurrentSN)
                                HistoMrk.Close()
                            End If
                        End If

                        ' In this mode the history entry is written only for MarkingComplete,
                        ' after the job file and the spec steps are done.
                        If m_ApplicationParameters.LogFileConfig.bActivated Then
                            If m_Uc.m_CUStatus.strCodeMessage = "MarkingComplete" Then
                                WriteHistoFile()
                            End If
                        End If
                    Else
                        ' Download failed: the window is closed and the session ends. When the
                        ' unit is waiting for programming, st is sent and its reply is split on
                        ' spaces. A three-part reply whose second part is "5" shows the
                        ' ResetOpened message, titled with the unit's error text, before leaving.
                        If m_ApplicationParameters.ShowMarkingProgressWindow Then
                            frmMarkingProgress.Close()
                        End If

                        If m_Uc.m_CUStatus.strCodeMessage = "StatusWaitingForProgrammation" Then
                            m_Uc.m_CommunicationPort.WriteWithESCAPE_CR("st", "", False)
                            Dim strRet As String = m_Uc.m_CommunicationPort.ThreadReadUntilCR(2000)
                            Dim strParts As String() = strRet.Split(CChar(" "))
                            If strParts.Length = 3 Then
                                If strParts(1) = "5" Then
                                    MsgBox(Globalizer.GetString("ResetOpened"), MsgBoxStyle.Exclamation, m_Uc.m_CUStatus.strErrorCodeMessage)
                                    Exit Sub
                                End If
                            End If

                        End If

                        Exit Sub
                    End If

                    ' Raised only for a pass whose download completed, before its marking status
                    ' is checked, so a stopped marking is still counted.
                    m_Uc.MarkingsCount += 1

                    ' Only MarkingComplete starts another pass.
                    If m_Uc.m_CUStatus.strCodeMessage <> "MarkingComplete" Then
                        Exit Sub
                    End If

                Loop

            ElseIf iNumberOfMarkings = -2 Then
                ' Reload mode: no conversion, send or file write-back. The program already on the
                ' unit is loaded again under the _temp name with load mode "n" and marked. The
                ' loop repeats while each marking ends with MarkingComplete. MarkingsCount is not
                ' reset here, so it keeps rising from its earlier value.
                Do
                    m_Uc.LoadFile(Path.GetFileNameWithoutExtension(m_Uc.m_FileToTransfer.FilePath), 1, "n")

                    m_Uc.ManageMarking()

                    ' Same 750 ms pause after an ending other than complete or stopped.
                    If m_Uc.m_CUStatus.strCodeMessage <> "MarkingComplete" AndAlso m_Uc.m_CUStatus.strCodeMessage <> "MarkingStopped" Then
                        Thread.Sleep(750)
                    End If

                    m_Uc.MarkingsCount += 1
                Loop While m_Uc.m_CUStatus.strCodeMessage = "MarkingComplete"

            Else
                ' Used in block simulation only. Holds the value each counter had before the pass,
                ' indexed by counter number. An empty entry means the block does not use that
                ' counter, so it is left alone after the marking.
                Dim strCounterInit(9) As String
                Dim strPattern As String

                ' The counted mode starts at 0, and the block is saved once, before the first
                ' pass, as in the unlimited mode.
                m_Uc.MarkingsCount = 0
                If m_ApplicationParameters.SpecName = "SELDELIO FENNOTOR [SP 19074]" AndAlso
                   m_Uc.SeldelioMode <> SeldelioSP19074Modes.StandardGallelio Then
                    SeldelioSaveOriginaltbBlock()
                End If
                ' jjj runs from 1 to iNumberOfMarkings. The last pass (jjj = iNumberOfMarkings) is
                ' the one that moves production to the next source row.
                For jjj = 1 To iNumberOfMarkings
                    ' Unlike the unlimited mode, end of data here leaves the method at once
                    ' instead of exiting the loop; either way the session ends.
                    If m_Uc.bExternalDatabaseEOF Then
                        m_Uc.bExternalDatabaseEOF = False
                        If m_ApplicationParameters.ShowMarkingProgressWindow Then
                            frmMarkingProgress.Close()
                        End If
                        Exit Sub
                    End If

                    If m_ApplicationParameters.LogFileConfig.bActivated Then
                        DataEvaluation()
                    End If

                    If m_ApplicationParameters.SpecName = "SELDELIO FENNOTOR [SP 19074]" Then
                        Select Case m_Uc.SeldelioMode
                            Case SeldelioSP19074Modes.Manual
                                If SeldelioManualMode() = False Then
                                    If m_ApplicationParameters.ShowMarkingProgressWindow Then frmMarkingProgress.Close()
                                    Exit Sub
                                End If

                            Case SeldelioSP19074Modes.ODBC
                                If SeldelioODBCMode() = False Then
                                    If m_ApplicationParameters.ShowMarkingProgressWindow Then frmMarkingProgress.Close()
                                    Exit Sub
                                End If
                        End Select
                    End If

                    ' The three block simulation modes convert tbBlockSimulation instead of
                    ' tbBlock, still to the same _temp path and block position. Every other mode
                    ' converts tbBlock.
                    Select Case m_Uc.SimulationMode
                        Case SimulationEnum.Block,
                             SimulationEnum.BlockWithDelay,
                             SimulationEnum.BlockSimplified
                            m_Uc.ConvertToTextFileFormat(dtrFileInformation, tbBlockSimulation, m_dtFileCounters, m_dtFileVariables, m_Uc.m_FileToTransfer.FilePath, False, True, m_FileStatus.iBlockPosition)
                        Case Else
                            If m_ApplicationParameters.SpecName = "ZODIAC" OrElse m_ApplicationParameters.SpecName = "ZODIAC ESPAGNE YT479710" Then 'introduction du label XDC dans le fichier temp.renrenia
                                ' The setting is copied only on this non-simulation path, so it is
                                ' not refreshed before a block simulation conversion.
                                m_Uc.ZodiacConf = m_ZodiacConf
                            End If
                            m_Uc.ConvertToTextFileFormat(dtrFileInformation, tbBlock, m_dtFileCounters, m_dtFileVariables, m_Uc.m_FileToTransfer.FilePath, False, True, m_FileStatus.iBlockPosition)
                    End Select

                    If m_Uc.bUserStopDatabaseAccess Then
                        If frmMarkingProgress IsNot Nothing Then
                            frmMarkingProgress.Close()
                        End If

                        RaiseEvent UserStopDatabaseAccess()

                        Exit Sub
                    End If

                    ' In block simulation, counters used by the current block are read before the
                    ' marking and put back after it. A counter counts as used when the block's
                    ' TEXT holds "Counter", a line feed, its index and a form feed (ChrW(12)). The
                    ' trailing form feed keeps index 1 from matching the text written for index
                    ' 12.
                    Select Case m_Uc.SimulationMode
                        Case SimulationEnum.Block,
                             SimulationEnum.BlockWithDelay,
                             SimulationEnum.BlockSimplified
                            For iii = 0 To m_Uc.m_Machine.Counters.Count - 1
                                strCounterInit(iii) = ""
                                strPattern = "Counter" & vbLf & iii.ToString & ChrW(12)
                                If CStr(tbBlock.Rows(m_FileStatus.iBlockPosition).Item("TEXT")).IndexOf(strPattern) <> -1 Then
                                    strCounterInit(iii) = m_Uc.GetCounter(iii)
                                End If
                            Next
                    End Select

                    If m_ApplicationParameters.AdminMode = False AndAlso
                       m_ApplicationParameters.SpecName = "TELLERIX" Then
                        If Tellerix.bNewSN Then
                            Tellerix.bNewSN = False
                        Else
                            Do
                                Tellerix.SerialNumber = CStr(Convert.ToInt64(Tellerix.SerialNumber) + 1)
                            Loop While Tellerix.SNAlreadyMarked(Tellerix.SerialNumber) = True AndAlso MsgBox("Le numéro de série " & Tellerix.SerialNumber & " a déjà été marqué !" & vbCrLf & "Voulez vous quand même forcer le marquage (mot de passe administrateur nécessaire) ?", MsgBoxStyle.YesNo, "Numéro de série existant") <> MsgBoxResult.Yes
                            m_Uc.m_CommunicationPort.WriteWithESCAPE_CR("VS 9 """ & Tellerix.SerialNumber & """", "", False) 'Envoi à la carte du numéro de série pour le marquage durant cette génération de fichier
                            m_Uc.m_CommunicationPort.ThreadReadUntilCR(2000)
                        End If
                    End If

                    ' Same send as in the unlimited mode. The counted mode has no scan step and
                    ' sets no automatic-launch variables before it.
                    m_Uc.SendProgram("", False)

                    If m_Uc.m_CUStatus.strCodeMessage = "DownloadingComplete" Then
                        ' Load and mark, as in the unlimited mode.
                        m_Uc.LoadFile(Path.GetFileNameWithoutExtension(m_Uc.m_FileToTransfer.FilePath), 1, SimulationLoadMode())


                        m_Uc.ManageMarking()

                        ' Any status other than MarkingComplete or ResetOpened ends the session
                        ' here, including MarkingStopped. The pause below can therefore only fire
                        ' for ResetOpened, which goes on through the rest of the pass, the
                        ' production bookkeeping and the history write.
                        If m_Uc.m_CUStatus.strCodeMessage <> "MarkingComplete" AndAlso
                           m_Uc.m_CUStatus.strCodeMessage <> "ResetOpened" Then
                            Exit Sub
                        End If
                        If m_Uc.m_CUStatus.strCodeMessage <> "MarkingComplete" And m_Uc.m_CUStatus.strCodeMessage <> "MarkingStopped" Then
                            Thread.Sleep(750)
                        End If

                        ' Puts back each recorded counter through SetCounter with its saved value,
                        ' so the simulated pass leaves those counters where they were.
                        Select Case m_Uc.SimulationMode
                            Case SimulationEnum.Block,
                                 SimulationEnum.BlockWithDelay,
                                 SimulationEnum.BlockSimplified
                                For iii = 0 To m_Uc.m_Machine.Counters.Count - 1
                                    If strCounterInit(iii) <> "" Then
                                        m_Uc.SetCounter(iii, "", strCounterInit(iii), "", "", 1, "", "")
                                    End If
                                Next
                        End Select

                        ' Same counter write-back as in the unlimited mode, without the extra 500
                        ' ms wait, since a MarkingStopAcquited status has already left the method
                        ' above.
                        If m_dtFileCounters.Rows.Count > 0 AndAlso
                           eSimulationMode = SimulationEnum.No Then
                            Dim strFilePath As String

                            ' Same path rules as above: an empty FilePath becomes C:\ and is
                            ' stored back in the file information row.
                            If m_dtrFileInformation("FilePath") = "" Then
                                m_dtrFileInformation("FilePath") = "C:\"
                                strFilePath = m_dtrFileInformation("FilePath") + m_dtrFileInformation("FileName") + ".renrenia"
                            ElseIf CStr(m_dtrFileInformation("FilePath")).EndsWith("\") Then
                                strFilePath = m_dtrFileInformation("FilePath") + m_dtrFileInformation("FileName") + ".renrenia"
                            Else
                                strFilePath = m_dtrFileInformation("FilePath") + "\" + m_dtrFileInformation("FileName") + ".renrenia"
                            End If
                            m_Uc.ImportFileFromCU("_temp", strFilePath & ".tmp", m_dtrFileInformation)

                            Dim str As String
                            Dim iIndex As Integer
                            Dim TxtReader As StreamReader
                            Dim strLine As String

                            str = ""
                            iIndex = 0
                            TxtReader = New StreamReader(strFilePath & ".tmp")
                            strLine = TxtReader.ReadLine
                            Do While strLine IsNot Nothing
                                strLine = strLine.TrimStart
                                If strLine.StartsWith("FK") Then
                                    Do While strLine.StartsWith("FK")
                                        str = str & strLine & vbCrLf

                                        Dim strCoutersDB As String
                                        strCoutersDB = strLine.Substring(strLine.IndexOf(",") + 1)
                                        strCoutersDB = strCoutersDB.Substring(0, strCoutersDB.IndexOf(","))
                                        m_dtFileCounters.Rows(iIndex).Item(3) = strCoutersDB

                                        iIndex = iIndex + 1
                                        strLine = TxtReader.ReadLine.TrimStart
                                    Loop

                                    Exit Do
                                Else
                                    strLine = TxtReader.ReadLine
                                End If
                            Loop
                            TxtReader.Close()

                            File.Delete(strFilePath & ".tmp")

                            TxtReader = New StreamReader(strFilePath)
                            Dim strFileCopy As String = TxtReader.ReadToEnd
                            TxtReader.Close()

                            Dim fs As StreamWriter = New StreamWriter(strFilePath, False)
                            Dim strFile() As String = strFileCopy.Split(vbCrLf.ToCharArray, StringSplitOptions.RemoveEmptyEntries)
                            For iii = 0 To strFile.Length - 1
                                strFile(iii) = strFile(iii).TrimStart
                                If Not strFile(iii).StartsWith("FK") Then
                                    If strFile(iii).StartsWith("EH(") Then
                                        fs.Write(str)
                                    End If
                                    fs.WriteLine(strFile(iii))
                                End If
                            Next
                            fs.Close()

                            If m_ApplicationParameters.SpecName = "ZALNOLIA MARKSN" Then
                                CreateMarkingFileCopyZALNOLIAMarkSN(strFilePath)
                            End If

                            RaiseEvent VisualizationRefresh()
                            Me.RefreshFileDisplay(0)
                        Else
                            RaiseEvent VisualizationRefresh()
                        End If

                        If m_ApplicationParameters.AdminMode = False AndAlso
                           m_ApplicationParameters.SpecName = "TELLERIX" Then
                            Tellerix.SaveSN(Tellerix.SerialNumber)
                        End If

                        ' Raised after each downloaded pass, for the same two specs tested at the
                        ' conversion step.
                        If m_ApplicationParameters.SpecName = "ZODIAC" OrElse m_ApplicationParameters.SpecName = "ZODIAC ESPAGNE YT479710" Then
                            RaiseEvent ZODIAC_IncrementXDCPrintLabel()
                        End If

                        If m_ApplicationParameters.SpecName = "MIBETRO-LORNEREN MALAYSIA YT526605" Then
                            MibetroLornerenMalaisie_SaveVIN()
                        End If

                        ' Restored after each downloaded pass so the next pass starts from the
                        ' saved block. Unlike the unlimited mode, no ODBC history line is written
                        ' here.
                        If m_ApplicationParameters.SpecName = "SELDELIO FENNOTOR [SP 19074]" Then
                            If Seldelio_SP19074.Mode <> SeldelioSP19074Modes.StandardGallelio Then
                                SeldelioRestoreOriginaltbBlock()
                            End If
                        End If

                        ' Production bookkeeping runs in the counted mode only. The marking is
                        ' written back to the Access or Excel source when configured. Then,
                        ' outside semi-automatic production, the source row and batch counters are
                        ' advanced and saved to the registry. ASCII and barcode sources get no
                        ' database write, only the counters.
                        If bProduction Then
                            With m_ApplicationParameters.ProductionMode
                                '----------Access
                                Select Case .iSelectionMode
                                    Case SelectionModeEnum.Access
                                        ' An index of -1 means the field is not configured; with
                                        ' all three at -1, no connection is opened.
                                        If .iAccessDateTimeFieldIndex <> -1 OrElse
                                           .iAccessMarkingFilenameFieldIndex <> -1 OrElse
                                           .iAccessMarkingNumberFieldIndex <> -1 Then
                                            ' A connection is opened for every pass and closed in
                                            ' Finally, even when building or running the command
                                            ' throws; such an exception still leaves this method.
                                            .MyAccessConnection = New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & m_ApplicationParameters.ProductionMode.strAccessDatabasePath & ";User Id=admin;Password=;")
                                            .MyAccessConnection.Open()
                                            Try

                                                Dim strCommand As String
                                                Dim strSet As String
                                                Dim strWhere As String
                                                Dim AccessCommand As New OleDb.OleDbCommand()

                                                ' The SET clause and its parameters are built in the
                                                ' same order: date-time, file name, marking number.
                                                ' OleDb binds ? placeholders by position, not by
                                                ' name, so this order and the WHERE parameters added
                                                ' after them must match the text. With only file
                                                ' name and number set, the clause is SET [F]=?,
                                                ' [N]=? with two parameters.
                                                strCommand = "UPDATE " & .strAccessTableName & " "

                                                strSet = "SET "
                                                If .iAccessDateTimeFieldIndex <> -1 Then
                                                    strSet = strSet & "[" & .strAccessFields(.iAccessDateTimeFieldIndex) & "]=?"
                                                    ' The time is passed as text in the current
                                                    ' culture's format, not as a date value.
                                                    AccessCommand.Parameters.AddWithValue("?", System.DateTime.Now.ToString)
                                                End If
                                                If .iAccessMarkingFilenameFieldIndex <> -1 Then
                                                    If strSet <> "SET " Then
                                                        strSet = strSet & ", "
                                                    End If
                                                    strSet = strSet & "[" & .strAccessFields(.iAccessMarkingFilenameFieldIndex) & "]=?"
                                                    ' The file name value is column
                                                    ' iAccessMaskFieldIndex of the current source row.
                                                    ' iAccessCurrentRow is 1-based, hence the - 1.
                                                    AccessCommand.Parameters.AddWithValue("?", Convert.ToString(.dtMarkingDataTable.Rows(.iAccessCurrentRow - 1).Item(CInt(.iAccessMaskFieldIndex))))
                                                End If
                                                If .iAccessMarkingNumberFieldIndex <> -1 Then
                                                    If strSet <> "SET " Then
                                                        strSet = strSet & ", "
                                                    End If
                                                    strSet = strSet & "[" & .strAccessFields(.iAccessMarkingNumberFieldIndex) & "]=?"
                                                    ' The marking number is the pass number jjj as text,
                                                    ' so pass 3 of 5 writes "3".
                                                    AccessCommand.Parameters.AddWithValue("?", jjj.ToString)
                                                End If

                                                ' The WHERE clause picks the row to update by
                                                ' matching its other columns. Outside semi-automatic
                                                ' production it uses the current source row, and in
                                                ' semi-automatic production without free selection
                                                ' it uses row 0. Only semi-automatic production with
                                                ' free selection takes its values from
                                                ' strFreeSelectionData. The three columns being
                                                ' written are left out, so their old contents do not
                                                ' limit the match.
                                                strWhere = ""
                                                If .bSemiAutoProduction = False OrElse
                                                   .bFreeSelection = False Then
                                                    Dim iRow As Integer = IIf(.bSemiAutoProduction = False,
                                                      .iAccessCurrentRow - 1,
                                                      0)
                                                    For kkk = 0 To .dtMarkingDataTable.Columns.Count - 1
                                                        If kkk <> .iAccessDateTimeFieldIndex AndAlso
                                                           kkk <> .iAccessMarkingFilenameFieldIndex AndAlso
                                                           kkk <> .iAccessMarkingNumberFieldIndex Then

                                                            ' Null cells are left out of the match, since an SQL
                                                            ' equality with NULL is never true. For example,
                                                            ' columns PN, Date and Qty, with Date as the
                                                            ' date-time target and values A12 and 3, give WHERE
                                                            ' [PN]=? AND [Qty]=?. strAccessFields must list
                                                            ' names in the same order as the table's columns,
                                                            ' since both are indexed by kkk.
                                                            If .dtMarkingDataTable.Rows(iRow).Item(kkk) IsNot System.DBNull.Value Then
                                                                strWhere = strWhere & IIf(strWhere = String.Empty, " WHERE ", " AND ")
                                                                strWhere = strWhere & "[" & .strAccessFields(kkk) & "]="

                                                                ' Every type adds the same ? placeholder. Only
                                                                ' date-time values are bound with an explicit
                                                                ' OleDbType.Date; the others let AddWithValue infer
                                                                ' the type.
                                                                Select Case .dtMarkingDataTable.Rows(iRow).Item(kkk).GetType().FullName.ToLower()
                                                                    Case "system.string"
                                                                        strWhere = strWhere & "?"
                                                                        AccessCommand.Parameters.AddWithValue("?", .dtMarkingDataTable.Rows(iRow).Item(kkk))

                                                                    Case "system.int32",
                                                                         "system.decimal",
                                                                         "system.boolean"
                                                                        strWhere = strWhere & "?"
                                                                        AccessCommand.Parameters.AddWithValue("?", .dtMarkingDataTable.Rows(iRow).Item(kkk))

                                                                    Case "system.datetime"
                                                                        strWhere = strWhere & "?"
                                                                        AccessCommand.Parameters.Add("?", OleDb.OleDbType.Date).Value = .dtMarkingDataTable.Rows(iRow).Item(kkk)
                                                                    Case Else
                                                                        strWhere = strWhere & "?"
                                                                        AccessCommand.Parameters.AddWithValue("?", .dtMarkingDataTable.Rows(iRow).Item(kkk))
                                                                End Select
                                                            End If
                                                        End If
                                                    Next
                                                Else
                                                    ' Free-selection values are matched by position
                                                    ' against strAccessFields, skipping the same three
                                                    ' target indexes.
                                                    For kkk = 0 To DirectCast(.strFreeSelectionData, Object()).Length - 1
                                                        If kkk <> .iAccessDateTimeFieldIndex AndAlso
                                                           kkk <> .iAccessMarkingFilenameFieldIndex AndAlso
                                                           kkk <> .iAccessMarkingNumberFieldIndex Then

                                                            strWhere = strWhere & IIf(strWhere = String.Empty, " WHERE ", " AND ")
                                                            strWhere = strWhere & "[" & .strAccessFields(kkk) & "]="

                                                            Select Case DirectCast(.strFreeSelectionData, Object())(kkk).GetType.FullName.ToLower
                                                                Case "system.string"
                                                                    strWhere = strWhere & "?"
                                                                    AccessCommand.Parameters.AddWithValue("?", DirectCast(.strFreeSelectionData, Object())(kkk))
                                                                Case "system.int32",
                                                                     "system.decimal",
                                                                     "system.boolean"
                                                                    strWhere = strWhere & "?"
                                                                    AccessCommand.Parameters.AddWithValue("?", DirectCast(.strFreeSelectionData, Object())(kkk))
                                                                Case "system.datetime"
                                                                    strWhere = strWhere & "?"
                                                                    AccessCommand.Parameters.Add("?", OleDb.OleDbType.Date).Value = DirectCast(.strFreeSelectionData, Object())(kkk)
                                                                Case Else
                                                                    strWhere = strWhere & "?"
                                                                    AccessCommand.Parameters.AddWithValue("?", DirectCast(.strFreeSelectionData, Object())(kkk))
                                                            End Select
                                                        End If
                                                    Next
                                                End If

                                                ' The finished statement is UPDATE table SET ...
                                                ' WHERE .... The number of rows it changes is not
                                                ' checked.
                                                strCommand = strCommand & strSet & strWhere
                                                AccessCommand.CommandText = strCommand
                                                AccessCommand.Connection = .MyAccessConnection
                                                AccessCommand.ExecuteNonQuery()
                                            Finally
                                                .MyAccessConnection.Close()
                                            End Try
                                        End If

                                        '----------Excel
                                    Case SelectionModeEnum.Excel
                                        ' Works like the Access branch, with its own field list,
                                        ' row number and mask column. The other differences are
                                        ' the worksheet name in brackets and double values in the
                                        ' typed case list, which bind the same way as the others.
                                        If .iExcelDateTimeFieldIndex <> -1 OrElse
                                           .iExcelMarkingFilenameFieldIndex <> -1 OrElse
                                           .iExcelMarkingNumberFieldIndex <> -1 Then
                                            ' The Jet provider with Excel 8.0 extended properties
                                            ' opens the workbook at strExcelFilePath. As with
                                            ' Access, the connection is opened each pass and
                                            ' closed in Finally.
                                            .MyExcelConnection = New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & m_ApplicationParameters.ProductionMode.strExcelFilePath & ";Extended Properties=""Excel 8.0;""")
                                            .MyExcelConnection.Open()
                                            Try

                                                Dim strCommand As String
                                                Dim strSet As String
                                                Dim strWhere As String
                                                Dim ExcelCommand As New OleDb.OleDbCommand()

                                                ' Jet addresses an Excel worksheet as [name$].
                                                strCommand = "UPDATE [" & .strExcelTableName & "$] "

                                                strSet = "SET "
                                                If .iExcelDateTimeFieldIndex <> -1 Then
                                                    strSet = strSet & "[" & .strExcelFields(.iExcelDateTimeFieldIndex) & "]=?"
                                                    ExcelCommand.Parameters.AddWithValue("?", System.DateTime.Now.ToString)
                                                End If
                                                If .iExcelMarkingFilenameFieldIndex <> -1 Then
                                                    If strSet <> "SET " Then
                                                        strSet = strSet & ", "
                                                    End If
                                                    strSet = strSet & "[" & .strExcelFields(.iExcelMarkingFilenameFieldIndex) & "]=?"
                                                    ExcelCommand.Parameters.AddWithValue("?", Convert.ToString(.dtMarkingDataTable.Rows(.iExcelCurrentRow - 1).Item(CInt(.iExcelMaskFieldIndex))))
                                                End If
                                                If .iExcelMarkingNumberFieldIndex <> -1 Then
                                                    If strSet <> "SET " Then
                                                        strSet = strSet & ", "
                                                    End If
                                                    strSet = strSet & "[" & .strExcelFields(.iExcelMarkingNumberFieldIndex) & "]=?"
                                                    ExcelCommand.Parameters.AddWithValue("?", jjj.ToString)
                                                End If

                                                strWhere = ""
                                                If .bSemiAutoProduction = False OrElse
                                                   .bFreeSelection = False Then
                                                    Dim iRow As Integer = IIf(.bSemiAutoProduction = False,
                                                      .iExcelCurrentRow - 1,
                                                      0)
                                                    For kkk = 0 To .dtMarkingDataTable.Columns.Count - 1
                                                        If kkk <> .iExcelDateTimeFieldIndex AndAlso
                                                           kkk <> .iExcelMarkingFilenameFieldIndex AndAlso
                                                           kkk <> .iExcelMarkingNumberFieldIndex Then

                                                            If .dtMarkingDataTable.Rows(iRow).Item(kkk) IsNot System.DBNull.Value Then
                                                                strWhere = strWhere & IIf(strWhere = String.Empty, " WHERE ", " AND ")
                                                                strWhere = strWhere & "[" & .strExcelFields(kkk) & "]="

                                                                Select Case .dtMarkingDataTable.Rows(iRow).Item(kkk).GetType().FullName.ToLower()
                                                                    Case "system.string"
                                                                        strWhere = strWhere & "?"
                                                                        ExcelCommand.Parameters.AddWithValue("?", .dtMarkingDataTable.Rows(iRow).Item(kkk))

                                                                    Case "system.int32",
                                                                         "system.decimal",
                                                                         "system.boolean",
                                                                         "system.double"
                                                                        strWhere = strWhere & "?"
                                                                        ExcelCommand.Parameters.AddWithValue("?", .dtMarkingDataTable.Rows(iRow).Item(kkk))

                                                                    Case "system.datetime"
                                                                        strWhere = strWhere & "?"
                                                                        ExcelCommand.Parameters.Add("?", OleDb.OleDbType.Date).Value = .dtMarkingDataTable.Rows(iRow).Item(kkk)
                                                                    Case Else
                                                                        strWhere = strWhere & "?"
                                                                        ExcelCommand.Parameters.AddWithValue("?", .dtMarkingDataTable.Rows(iRow).Item(kkk))
                                                                End Select
                                                            End If
                                                        End If
                                                    Next
                                                Else
                                                    For kkk = 0 To DirectCast(.strFreeSelectionData, Object()).Length - 1
                                                        If kkk <> .iExcelDateTimeFieldIndex AndAlso
                                                           kkk <> .iExcelMarkingFilenameFieldIndex AndAlso
                                                           kkk <> .iExcelMarkingNumberFieldIndex Then
                                                            strWhere = strWhere & IIf(strWhere = String.Empty, " WHERE ", " AND ")
                                                            strWhere = strWhere & "[" & .strExcelFields(kkk) & "]="

                                                            Select Case DirectCast(.strFreeSelectionData, Object())(kkk).GetType.FullName.ToLower
                                                                Case "system.string"
                                                                    strWhere = strWhere & "?"
                                                                    ExcelCommand.Parameters.AddWithValue("?", DirectCast(.strFreeSelectionData, Object())(kkk))
                                                                Case "system.int32",
                                                                     "system.decimal",
                                                                     "system.boolean",
                                                                     "system.double"
                                                                    strWhere = strWhere & "?"
                                                                    ExcelCommand.Parameters.AddWithValue("?", DirectCast(.strFreeSelectionData, Object())(kkk))
                                                                Case "system.datetime"
                                                                    strWhere = strWhere & "?"
                                                                    ExcelCommand.Parameters.Add("?", OleDb.OleDbType.Date).Value = DirectCast(.strFreeSelectionData, Object())(kkk)
                                                                Case Else
                                                                    strWhere = strWhere & "?"
                                                                    ExcelCommand.Parameters.AddWithValue("?", DirectCast(.strFreeSelectionData, Object())(kkk))
                                                            End Select
                                                        End If
                                                    Next
                                                End If

                                                strCommand = strCommand & strSet & strWhere
                                                ExcelCommand.CommandText = strCommand
                                                ExcelCommand.Connection = .MyExcelConnection
                                                ExcelCommand.ExecuteNonQuery()
                                            Finally
                                                .MyExcelConnection.Close()
                                            End Try
                                        End If
                                End Select

                                ' Row and batch counters advance only outside semi-automatic
                                ' production. The last pass of the call moves to the next source
                                ' row and resets the batch: with an entered batch, both its
                                ' current value and its size go to 0, and with an integrated
                                ' batch, only the current value does. Earlier passes add one to
                                ' the current value. For 3 markings starting at 0, passes 1 and 2
                                ' leave it at 1 and 2, and pass 3 moves the row and sets it back
                                ' to 0. Each new value is written to the registry at once.
                                If Not .bSemiAutoProduction Then
                                    Select Case .iSelectionMode
                                        Case SelectionModeEnum.Access
                                            If jjj = iNumberOfMarkings Then
                                                .iAccessCurrentRow += 1
                                                RegEdit.keyProductionAccess.SetValue("CurrentRow", .iAccessCurrentRow)

                                                If Not .bIntegratedBatch Then
                                                    .iAccessInputedBatchCurrentValue = 0
                                                    RegEdit.keyProductionAccess.SetValue("InputedBatchCurrentValue", .iAccessInputedBatchCurrentValue)
                                                    .iAccessInputedBatch = 0
                                                    RegEdit.keyProductionAccess.SetValue("InputedBatch", .iAccessInputedBatch)
                                                Else
                                                    .iAccessIntegratedBatchCurrentValue = 0
                                                    RegEdit.keyProductionAccess.SetValue("IntegratedBatchCurrentValue", .iAccessIntegratedBatchCurrentValue)
                                                End If
                                            Else
                                                If Not .bIntegratedBatch Then
                                                    .iAccessInputedBatchCurrentValue += 1
                                                    RegEdit.keyProductionAccess.SetValue("InputedBatchCurrentValue", .iAccessInputedBatchCurrentValue)
                                                Else
                                                    .iAccessIntegratedBatchCurrentValue += 1
                                                    RegEdit.keyProductionAccess.SetValue("IntegratedBatchCurrentValue", .iAccessIntegratedBatchCurrentValue)
                                                End If
                                            End If

                                        Case SelectionModeEnum.Excel
                                            If jjj = iNumberOfMarkings Then
                                                .iExcelCurrentRow += 1
                                                RegEdit.keyProductionExcel.SetValue("CurrentRow", .iExcelCurrentRow)

                                                If Not .bIntegratedBatch Then
                                                    .iExcelInputedBatchCurrentValue = 0
                                                    RegEdit.keyProductionExcel.SetValue("InputedBatchCurrentValue", .iExcelInputedBatchCurrentValue)
                                                    .iExcelInputedBatch = 0
                                                    RegEdit.keyProductionExcel.SetValue("InputedBatch", .iExcelInputedBatch)
                                                Else
                                                    .iExcelIntegratedBatchCurrentValue = 0
                                                    RegEdit.keyProductionExcel.SetValue("IntegratedBatchCurrentValue", .iExcelIntegratedBatchCurrentValue)
                                                End If
                                            Else
                                                If Not .bIntegratedBatch Then
                                                    .iExcelInputedBatchCurrentValue += 1
                                                    RegEdit.keyProductionExcel.SetValue("InputedBatchCurrentValue", .iExcelInputedBatchCurrentValue)
                                                Else
                                                    .iExcelIntegratedBatchCurrentValue += 1
                                                    RegEdit.keyProductionExcel.SetValue("IntegratedBatchCurrentValue", .iExcelIntegratedBatchCurrentValue)
                                                End If
                                            End If

                                        ' ASCII sources follow the same rules under their own
                                        ' registry key.
                                        Case SelectionModeEnum.ASCII
                                            If jjj = iNumberOfMarkings Then
                                                .iASCIICurrentRow += 1
                                                RegEdit.keyProductionASCII.SetValue("CurrentRow", .iASCIICurrentRow)

                                                If Not .bIntegratedBatch Then
                                                    .iASCIIInputedBatchCurrentValue = 0
                                                    RegEdit.keyProductionASCII.SetValue("InputedBatchCurrentValue", .iASCIIInputedBatchCurrentValue)
                                                    .iASCIIInputedBatch = 0
                                                    RegEdit.keyProductionASCII.SetValue("InputedBatch", .iASCIIInputedBatch)
                                                Else
                                                    .iASCIIIntegratedBatchCurrentValue = 0
                                                    RegEdit.keyProductionASCII.SetValue("IntegratedBatchCurrentValue", .iASCIIIntegratedBatchCurrentValue)
                                                End If
                                            Else
                                                If Not .bIntegratedBatch Then
                                                    .iASCIIInputedBatchCurrentValue += 1
                                                    RegEdit.keyProductionASCII.SetValue("InputedBatchCurrentValue", .iASCIIInputedBatchCurrentValue)
                                                Else
                                                    .iASCIIIntegratedBatchCurrentValue += 1
                                                    RegEdit.keyProductionASCII.SetValue("IntegratedBatchCurrentValue", .iASCIIIntegratedBatchCurrentValue)
                                                End If
                                            End If

                                        ' Barcode selection has no source row, so the last pass
                                        ' only resets the batch values.
                                        Case SelectionModeEnum.Barcode
                                            If jjj = iNumberOfMarkings Then
                                                If Not .bIntegratedBatch Then
                                                    .iBarcodeInputedBatchCurrentValue = 0
                                                    RegEdit.keyProductionBarcode.SetValue("InputedBatchCurrentValue", .iBarcodeInputedBatchCurrentValue)
                                                    .iBarcodeInputedBatch = 0
                                                    RegEdit.keyProductionBarcode.SetValue("InputedBatch", .iBarcodeInputedBatch)
                                                Else
                                                    .iBarcodeIntegratedBatchCurrentValue = 0
                                                    RegEdit.keyProductionBarcode.SetValue("IntegratedBatchCurrentValue", .iBarcodeIntegratedBatchCurrentValue)
                                                End If
                                            Else
                                                If Not .bIntegratedBatch Then
                                                    .iBarcodeInputedBatchCurrentValue += 1
                                                    RegEdit.keyProductionBarcode.SetValue("InputedBatchCurrentValue", .iBarcodeInputedBatchCurrentValue)
                                                Else
                                                    .iBarcodeIntegratedBatchCurrentValue += 1
                                                    RegEdit.keyProductionBarcode.SetValue("IntegratedBatchCurrentValue", .iBarcodeIntegratedBatchCurrentValue)
                                                End If
                                            End If
                                    End Select
                                End If
                            End With
                        End If
                    Else
                        ' Download did not complete. A ResetOpened status at this point still
                        ' raises FileMarked before the window is closed. The rest matches the
                        ' unlimited mode's failure path, and the session ends.
                        If m_Uc.m_CUStatus.strCodeMessage = "ResetOpened" Then
                            RaiseEvent FileMarked()
                        End If

                        If m_ApplicationParameters.ShowMarkingProgressWindow Then
                            frmMarkingProgress.Close()
                        End If

                        If m_Uc.m_CUStatus.strCodeMessage = "StatusWaitingForProgrammation" Then
                            m_Uc.m_CommunicationPort.WriteWithESCAPE_CR("st", "", False)
                            Dim strRet As String = m_Uc.m_CommunicationPort.ThreadReadUntilCR(2000)
                            Dim strParts As String() = strRet.Split(CChar(" "))
                            If strParts.Length = 3 Then
                                If strParts(1) = "5" Then
                                    MsgBox(Globalizer.GetString("ResetOpened"), MsgBoxStyle.Exclamation, m_Uc.m_CUStatus.strErrorCodeMessage)
                                    Exit Sub
                                End If
                            End If

                        End If

                        Exit Sub
                    End If

                    ' Counted for MarkingComplete and ResetOpened, the only statuses that reach
                    ' here. The history entry follows for both when the log file is on.
                    m_Uc.MarkingsCount += 1
                    If m_ApplicationParameters.LogFileConfig.bActivated Then
                        WriteHistoFile()
                    End If

                Next
            End If

            ' 5G sessions end here, so the path below never runs for them.
            Exit Sub

        End If

        ' Other generations: the marking data table and count go to the unit object, its status is
        ' read, and InitialisationSequence runs once, with the machine's off-limits and
        ' character-case settings, before any pass.
        m_Uc.tbDataToMark = tbMarkingData
        m_Uc.NumberOfMarkings = iNumberOfMarkings

        m_Uc.GetCUStatus()

        m_Uc.InitialisationSequence(m_Uc.m_Machine.OffLimitsControl, m_Uc.m_Machine.CharacterCase, dtrFileInformation)
        ' SendFileAndManageMarking(-1) handles each whole pass, and the session continues only
        ' while a pass ends with MarkingComplete. The value -2 and any count below 1 take the For
        ' branch with an empty range and run no pass.
        If iNumberOfMarkings = -1 Then
            Do While True
                m_Uc.SendFileAndManageMarking(-1)

                If m_Uc.m_CUStatus.strCodeMessage <> "MarkingComplete" Then
                    Exit Sub
                End If
            Loop
        Else
            For iii = 1 To iNumberOfMarkings
                m_Uc.SendFileAndManageMarking(-1)

                If m_Uc.m_CUStatus.strCodeMessage <> "MarkingComplete" Then
                    Exit Sub
                End If
            Next

        End If
    End Sub

#End Region

End Class
