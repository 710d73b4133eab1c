' Drives a control's file tabs, the connection and status-bar display, the marking cycle, file
' closing, external-database loading and the production-mode menus. Tab 0 is a fixed first page,
' and file tab i+1 matches index i in colDtrFilesInformations, colTbFilesBlocks,
' colTbFilesVariables and colTbFilesCounters, so these collections must stay aligned. A marking
' starts with StandardMarking or LaunchMarking, after CheckCCUIsInSlaveMode has polled the unit.
' SetInterfaceBeforeMarking and SetInterfaceAfterMarking then switch the UI in and out of marking
' state through m_bCCUMarking, FileStatus.bMarking and MarkingParameters, whose Total of -1 means
' an endless run.
Option Strict Off
Option Explicit On 

Imports ZenvaRix
Imports System.IO
Imports CommonStructure
Imports Database
Imports MarkingFile
Imports ParametersConfiguration
Imports Communication
Imports System.Net.Sockets
Imports UCConfiguration.BlocksGrid
Imports BlocksUC5G.Block5G

Partial Public Class CCUControl
    Inherits System.Windows.Forms.UserControl

#Region "FILE CREATION"
    ''' <summary>
    ''' Names the tab from the last entry of colDtrFilesInformations, so that entry must be added
    ''' before this is called. A row with an empty FilePath gets the localized new-file label plus
    ''' iNewFileNumber, which is then raised by one for the next file.
    ''' </summary>
    Private Sub AddNewMarkingFile()
        NewTab = New TabPage

        ' Generate the name for the new file
        If colDtrFilesInformations(colDtrFilesInformations.Count - 1)("FilePath") = "" Then
            NewTab.Text = Globalizer.GetString("NewFile") & " " & iNewFileNumber.ToString
        Else
            NewTab.Text = colDtrFilesInformations(colDtrFilesInformations.Count - 1)("FileName")
            ' The tooltip shows the full path built as FilePath\FileName.renrenia.
            NewTab.ToolTipText = colDtrFilesInformations(colDtrFilesInformations.Count - 1)("FilePath") & "\" & NewTab.Text & ".renrenia"
        End If

        DataTabControl.TabPages.Add(NewTab)
        DataTabControl.SelectedTab = NewTab

        iNewFileNumber += 1
    End Sub
#End Region

#Region "CONNECTION"
    ''' <summary>
    ''' Rebuilds the caption, toolbar and status bar from the connection state, then raises
    ''' CUStatusChange. If the user cancels the independent-mode prompt, the cancel menu is clicked
    ''' and the method returns early, so the axis labels are not refreshed and no event is raised.
    ''' </summary>
    Public Sub ConnectionStateDisplaying()

        If m_UC.m_Machine.Connected Then
            If m_UC.m_CUStatus.strCodeMessage = "AutonomousMode" Then
                'Independent mode activated
                Dim res As MsgBoxResult
                res = MsgBox(Globalizer.GetString("CCUIndependentMode"), MsgBoxStyle.OkCancel)
                ' Cancelling here leaves the independent mode through its menu handler.
                If res = MsgBoxResult.Cancel Then
                    mnuIndependentCancel.PerformClick()
                    Exit Sub
                End If
                'UC 10SC/20
                '-----------
                ConstructParametersConfigurationControl()
                Me.DataTabControl.TabPages(0).BackColor = System.Drawing.Color.Gray

                Me.btnConnectionTest.Image = My.Resources.MainToolbar.connection_false
                Me.Text = Me.m_UC.m_Machine.Name & " " & Me.m_UC.m_Machine.Serie & "(Independent Mode)"
            Else
                'UC 10SC/20
                '-----------
                Me.btnConnectionTest.Image = My.Resources.MainToolbar.connection_true
                ConstructParametersConfigurationControl()
                Me.DataTabControl.TabPages(0).BackColor = System.Drawing.Color.DarkGray
                Me.Text = Me.m_UC.m_Machine.Name & " " & Me.m_UC.m_Machine.Serie
            End If
            Me.tsslStatus.Image = My.Resources.MainStatusbar.connected
            ' The I/O counts are shown only when both Entrees and Sorties are above zero.
            If Me.m_UC.m_Machine.Entrees > 0 AndAlso Me.m_UC.m_Machine.Sorties > 0 Then
                Me.tsslIO.Visible = True
                Me.tsslIO.Text = "I/O : " & Me.m_UC.m_Machine.Entrees & "/" & Me.m_UC.m_Machine.Sorties
            Else
                Me.tsslIO.Visible = False
            End If

            Me.tsslCPUVersion.Visible = True
            Me.tsslCPUVersion.Text = "CPU V" & Format(Me.m_UC.m_Machine.iVersion, "Fixed")

            Me.tsslCommunicationParams.Visible = True

            Select Case Me.m_UC.m_Machine.CommType
                Case CommType.RS232
                    Me.tsslCommunicationParams.Image = My.Resources.MainStatusbar.serialport
                    Me.tsslCommunicationParams.Text = "COM" & Me.m_UC.m_Machine.CommParameters
                Case CommType.TcpIp
                    Me.tsslCommunicationParams.Image = My.Resources.MainStatusbar.ethernet
                    Me.tsslCommunicationParams.Text = Me.m_UC.m_Machine.CommParameters
            End Select

            ' The minimum CPU version depends on OldT500WVersion. With OldT500WVersion 2.0 and
            ' iVersion 5.10, 5.10 is not below 5.09, so no warning shows. With OldT500WVersion
            ' 2.05, the same 5.10 is below 5.12, so the yellow warning shows.
            If (Me.m_ApplicationParameters.OldT500WVersion <= 2.01 AndAlso Me.m_UC.m_Machine.iVersion < 5.09F) _
            OrElse (Me.m_ApplicationParameters.OldT500WVersion > 2.01 AndAlso Me.m_UC.m_Machine.iVersion < 5.12F) Then
                'ReserveDataFlash Function
                If Me.m_UC.m_Machine.iVersion = 0 Then
                    Me.tsslCPUVersion.ToolTipText = Globalizer.GetString("CUResetDefault")
                ElseIf CStr(Me.m_UC.m_Machine.iVersion).IndexOf("0.") <> -1 Then
                    Me.tsslCPUVersion.ToolTipText = Globalizer.GetString("IncorrectCPUVersion")
                Else
                    Me.tsslCPUVersion.ToolTipText = Globalizer.GetString("NotOptimalCPUVersion")
                End If
                Me.tsslCPUVersion.Image = My.Resources.MainStatusbar.warning
                Me.tsslCPUVersion.BackColor = System.Drawing.Color.Yellow
            Else
                Me.tsslCPUVersion.Image = Nothing
                Me.tsslCPUVersion.ToolTipText = ""
            End If
        Else
            ' The parameters control may not have been built yet, so it is checked before it is
            ' disabled.
            If Not ParametersConfigurationControl Is Nothing Then
                Me.ParametersConfigurationControl.Enabled = False
            End If

            Me.DataTabControl.TabPages(0).BackColor = System.Drawing.Color.Gray
            ' Tab 0 gets an about panel when OldT500WVersion is above 2.03, and a full-size label
            ' with the machine name otherwise. The control is added on each call to this branch.
            If Me.m_ApplicationParameters.OldT500WVersion > 2.03 Then
                Me.DataTabControl.TabPages(0).Controls.Add(New UCConfiguration.UCAbout(Me.m_UC, Me.m_ApplicationParameters))
            Else
                Dim objMachineLbl As New Label
                objMachineLbl.Text = Globalizer.GetString("frmMachine") & " : " & Me.m_UC.m_Machine.Name
                objMachineLbl.Dock = DockStyle.Fill
                objMachineLbl.TextAlign = ContentAlignment.MiddleCenter
                objMachineLbl.Font = New Font("Arial", 72, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
                Me.DataTabControl.TabPages(0).Controls.Add(objMachineLbl)
            End If
            Me.btnConnectionTest.Image = My.Resources.MainToolbar.connection_false
            Me.Text = Me.m_UC.m_Machine.Name & " " & Me.m_UC.m_Machine.Serie & "(Disconnected)"
            Me.tsslStatus.Image = My.Resources.MainStatusbar.not_connected
            Me.tsslCPUVersion.Visible = False
        End If

        ' The axis limits are refreshed in both connection states, and Z appears only when the
        ' machine has a Z axis name.
        Me.tsslX.Text = "X <= " & m_UC.m_Machine.CourseX.ToString
        Me.tsslY.Text = "Y <= " & m_UC.m_Machine.CourseY.ToString

        If m_UC.m_Machine.AxeZName <> "" Then
            Me.tsslZ.Visible = True
            Me.tsslZ.Text = "Z <= " & m_UC.m_Machine.AxeZCourse.ToString
        Else : Me.tsslZ.Visible = False
        End If

        Me.tsslUnit.Text = m_ApplicationParameters.Units

        RaiseEvent CUStatusChange()

    End Sub

    ''' <summary>
    ''' Stores the new parameters before MenuAccess runs, so the menus follow the new rights. The
    ''' parameters control is updated only if it exists.
    ''' </summary>
    Public Sub AccessManagement(ByRef ApplicationParams As ApplicationParameters)
        m_ApplicationParameters = ApplicationParams
        Me.MenuAccess()

        'Update Access to the Parameters Configuration User Control
        If Not IsNothing(ParametersConfigurationControl) Then
            ParametersConfigurationControl.ManageAccess(ApplicationParams)
        End If

    End Sub

    ''' <summary>
    ''' Shows the independent-mode message, redraws the connection state, then recomputes menu
    ''' access.
    ''' </summary>
    Private Sub IndependentModeGUI()
        MsgBox(Globalizer.GetString("CCUIndependentMode"))
        ConnectionStateDisplaying()
        Me.MenuAccess()
    End Sub
#End Region

#Region "MARKING"
    ''' <summary>
    ''' Puts the UI into marking state. When the first tab is selected, only the transfer dialog and
    ''' cursor are reset, with no progress display or menu changes.
    ''' </summary>
    Private Sub SetInterfaceBeforeMarking()
        'Transfer file dialog close
        If Not frmTransfer Is Nothing Then frmTransfer.Close()

        Cursor.Current = System.Windows.Forms.Cursors.Arrow 'reset cursor

        If Me.DataTabControl.SelectedIndex = 0 Then Exit Sub

        'display the Progression bar in the status bar
        Me.tsslMarkingProgress.Visible = True
        ' For an endless run (Total = -1) the progress reads "Actual/~", for example "4/~".
        ' Otherwise it reads "Actual/Total", such as "2/5".
        If MarkingParameters.Total = -1 Then
            Me.tsslMarkingProgress.Text = Convert.ToString(MarkingParameters.Actual) & "/" & "~"
        Else
            Me.tsslMarkingProgress.Text = Convert.ToString(MarkingParameters.Actual) & "/" & Convert.ToString(MarkingParameters.Total)
        End If

        mnuNew.Enabled = False
        mnuOpen.Enabled = False

        ' In autonomous mode the tabs stay usable, but the parameters control is hidden. Otherwise
        ' all tabs are locked for the run.
        If m_UC.m_Machine.AutonomousModeActive Then
            DataTabControl.Enabled = True
            Me.ParametersConfigurationControl.Visible = False
        Else
            DataTabControl.Enabled = False
        End If

        Me.UpdateToolbar()
    End Sub

    ''' <summary>
    ''' Forces the cycle to its end. Setting Actual to Total makes the increment in
    ''' SetInterfaceAfterMarking go past Total. An endless run is first set to Total 0, so the -1
    ''' test no longer keeps it going. For example, Total -1 becomes 0, Actual becomes 0, then 1
    ''' &gt; 0, so the UI finishes.
    ''' </summary>
    Private Sub MarkingStopped()

        Me.btnStartMarking.Enabled = False

        ' UC10SC
        If MarkingParameters.Total = -1 Then
            MarkingParameters.Total = 0
        End If

        MarkingParameters.Actual = MarkingParameters.Total
        ' NE PAS METTRE DE RETOUR AUTONOME POUR LES DMC SCARA
        If m_UC.m_Machine.iVersion < 3.02F Then
            'resolution of the blocking situation of infinite and autonomous mode
            SetInterfaceAfterMarking()
        End If

    End Sub


    ''' <summary>
    ''' Called when a stop is acknowledged, and runs the same end-of-marking reset.
    ''' </summary>
    Private Sub MarkingStopAcquited()
        'set down the progression bar
        SetInterfaceAfterMarking()
    End Sub

    ''' <summary>
    ''' Acts only when preview is checked and CUStatus reports the marking complete or stopped. The
    ''' preview menu click is performed twice in a row.
    ''' </summary>
    Private Sub RefreshVisualizationAfterMarking()
        If btnPreview.Checked AndAlso (CUStatus = "MarkingComplete" Or CUStatus = "MarkingStopped") Then
            mnuPreview.PerformClick()
            mnuPreview.PerformClick()
        End If
    End Sub

    Private Sub CloseFile()
        mnuClose.PerformClick()
    End Sub

    ''' <summary>
    ''' Counts one marked part and decides whether the cycle goes on. With Total 3, Actual moves
    ''' 0→1, 1→2 and 2→3, and each stays ≤ 3, so only the flags and menus are reset. When it reaches
    ''' 4, the full reset runs. Any exception is caught, so nothing leaves this method.
    ''' </summary>
    Private Sub SetInterfaceAfterMarking()

        Try
            tmrChrono.Stop()

            Me.UpdateToolbar()

            MarkingParameters.Actual += 1 'increase the number of marked parts

            If Me.tsslMarkingProgress.Visible Then tsslMarkingProgress.Visible = False
            'Marking sequence: TOTAL --> NO INFINITE ; INFINITE --> TOTAL  = -1

            If MarkingParameters.Actual <= MarkingParameters.Total Or MarkingParameters.Total = -1 Then 'Marking continue
                m_bCCUMarking = False
                FileStatus.bMarking = False

                Me.MenuAccess()

                DataTabControl.Enabled = True
                Exit Sub
            End If

            'Enable sub-windows
            FileStatus.bMarking = False
            m_bCCUMarking = False
            If Not frmTransfer Is Nothing Then frmTransfer.Close()

            ' On the first tab there is no file tab to restore, so the remaining steps are
            ' skipped.
            If DataTabControl.SelectedIndex = 0 Then Exit Sub 'if welcome screen displayed exit

            ' Chronometer
            If tsslChrono.Visible = True Then ChronoTick = 0
            Me.MenuAccess()

            m_bReInit = False
            'Hostcom 2.0 UCM
            If m_UC.m_Machine.CUGeneration = CUGeneration.UC5 And m_UC.m_Machine.iVersion < 6 Then
                If m_UC.m_CUStatus.strAnswer <> "MarkingComplete" Then
                    m_bReInit = True
                End If
            End If

            mnuOpen.Enabled = True

            DataTabControl.Enabled = True
            ParametersConfigurationControl.Enabled = True

            ' iCurrentLoadedFile is the file that was marked, saved when marking began, so its tab
            ' is restored even if another tab is now selected.
            Me.DataTabControl.TabPages(iCurrentLoadedFile + 1).ImageIndex = -1

            Me.DataTabControl.TabPages(iCurrentLoadedFile + 1).Controls(0).Focus()

            Me.UpdateToolbar()
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Adds the last code read from the unit to strHistoData, growing the array by one element on
    ''' each call. The first call creates a single-element array.
    ''' </summary>
    Private Sub MarkedTextReceived()
        If strHistoData Is Nothing Then
            ReDim strHistoData(0)
        Else
            ReDim Preserve strHistoData(strHistoData.GetUpperBound(0) + 1)
        End If
        strHistoData(strHistoData.GetUpperBound(0)) = m_UC.m_CUStatus.strLastCodeFromCU
    End Sub

    ''' <summary>
    ''' Closes the selected file and returns False only when the user cancels or the save fails. The
    ''' file data and its tab are removed only when bSave is True.
    ''' </summary>
    Public Function SaveBeforeClosing(Optional ByVal NoSaveAsking As Boolean = False) As Boolean

        Dim bSave As Boolean
        Dim i As Integer
        Dim res As MsgBoxResult
        Dim x As StructFileStatus

        If Not CurrentMarkingFileControl Is Nothing Then
            x = CurrentMarkingFileControl.FileStatus()

            If x.Graphics.bActivated = False Then CurrentMarkingFileControl.SelectNextBlockControl()
        End If


        '1) verify if the table has been modified
        Dim bTableModified As Boolean = False
        ' Any row that is added, modified or deleted counts as a change. The loop stops at the
        ' first such row.
        For i = 0 To colTbFilesBlocks.Item(iSelectedFile).Rows.Count - 1
            If colTbFilesBlocks.Item(iSelectedFile).Rows(i).RowState <> DataRowState.Unchanged Then
                bTableModified = True
                Exit For
            End If
        Next

        bSave = True

        'to modify the sentence
        If m_ApplicationParameters.AdminMode AndAlso bTableModified AndAlso Not NoSaveAsking Then
            ' The caption removes the "*" modified marks from the tab title.
            res = MsgBox(Globalizer.GetString("SaveModifications"), MsgBoxStyle.YesNoCancel, Globalizer.GetString("F11") & " - " & DataTabControl.SelectedTab.Text.Trim("*"c) & ".renrenia")
            If res = MsgBoxResult.Cancel Then
                Return False
            ElseIf res = MsgBoxResult.Yes Then
                bSave = SaveFile(False)
            End If
        End If

        If bSave Then
            ' All four collections are cut at the same index, and then tab iSelectedFile+1 is
            ' disposed, so collection index i stays matched to tab i+1.
            colDtrFilesInformations.RemoveAt(iSelectedFile)
            colTbFilesBlocks.RemoveAt(iSelectedFile)
            colTbFilesVariables.RemoveAt(iSelectedFile)
            colTbFilesCounters.RemoveAt(iSelectedFile)

            ' Focus leaves the page first: Mono's TabControl, asked for its selected tab while a
            ' focused page is taken out, reads past its last page.
            DataTabControl.Focus()
            DataTabControl.TabPages(iSelectedFile + 1).Dispose()
        End If

        Return bSave
    End Function

    ''' <summary>
    ''' Closes every file tab through SaveBeforeClosing and stops at the first cancel or failed
    ''' save, returning False and leaving the rest open.
    ''' </summary>
    Public Function SaveAllFilesBeforeClosing() As Boolean
        'Save all files befor closing project
        Dim iCpt As Integer

        ' Runs TabCount-1 times, once per file tab. With four tabs (the first page plus three
        ' files), iCpt goes 0..2. Tab 1 is selected each time because each pass disposes it.
        For iCpt = 0 To Me.DataTabControl.TabCount - 2
            Dim x As StructFileStatus

            If Not CurrentMarkingFileControl Is Nothing Then
                x = CurrentMarkingFileControl.FileStatus()

                If x.Graphics.bActivated = False Then CurrentMarkingFileControl.SelectNextBlockControl()
            End If

            Me.DataTabControl.SelectedIndex = 1
            ' For one specific SpecName no prompt is ever shown. Otherwise the prompt is skipped
            ' when the current file is not modified.
            If SaveBeforeClosing(IIf(m_ApplicationParameters.SpecName = "SELDELIO YT439537", True, Not CurrentMarkingFileControl.FileStatus.bModified)) = False Then
                Return False
            End If
        Next

        Return True
    End Function

    ''' <summary>
    ''' Sends "st" and checks the reply before any motion or marking command. The control is
    ''' disabled during the exchange and enabled again on every exit path after the port check.
    ''' False is returned when there is no port, no reply, or a reply starting with "ST 5".
    ''' </summary>
    Private Function CheckCCUIsInSlaveMode() As Boolean
        Dim strAnswer As String
        If m_UC.m_CommunicationPort Is Nothing Then
            MsgBox(Globalizer.GetString("UCNotConnected"), MsgBoxStyle.Information, m_UC.m_Machine.Name)
            Return False
        End If

        Me.Enabled = False
        m_UC.m_CommunicationPort.WriteWithESCAPE_CR("st", "", False)

        ' An empty string means nothing arrived within the 500 passed to the read.
        strAnswer = m_UC.m_CommunicationPort.ThreadReadUntilCR(500)
        If strAnswer = "" Then
            MsgBox(Globalizer.GetString("CCUNotInSlaveMode"), MsgBoxStyle.Exclamation, m_UC.m_Machine.Name)
            Me.Enabled = True
            ' This case sets strCodeMessage without a message box. One SpecName gets "PFDStop",
            ' and all others get "ResetOpened".
            Return False
        ElseIf strAnswer.StartsWith("ST 5") Then
            ' Patch pour Welvedex
            If m_ApplicationParameters.SpecName = "WELVEDEX YT605661" Then
                m_UC.m_CUStatus.strCodeMessage = "PFDStop"
            Else : m_UC.m_CUStatus.strCodeMessage = "ResetOpened"
            End If
            Me.Enabled = True
            Return False
        ElseIf strAnswer.ToLower.IndexOf("st 14 ") <> -1 OrElse strAnswer.ToLower.IndexOf("st 24 ") <> -1 Then
            m_UC.m_CommunicationPort.WriteWithESCAPE_CR("ad", "", False)
            strAnswer = m_UC.m_CommunicationPort.ThreadReadUntilCR(500)
            If strAnswer.ToUpper.IndexOf("ER 2 2") <> -1 Then
                MsgBox("Default detected", MsgBoxStyle.Critical, "ER 2 2")
            End If
        End If
        Me.Enabled = True
        Return True
    End Function

    ''' <summary>
    ''' Stops at once if the unit check fails. It then sets the marking flags before MenuAccess, so
    ''' the menus lock, and records the marked file for SetInterfaceAfterMarking. The transfer
    ''' dialog is open while the file control runs its StandardMarking.
    ''' </summary>
    Public Sub StandardMarking(Optional ByVal eSimulation As SimulationEnum = SimulationEnum.No, Optional ByVal bProduction As Boolean = False)

        If Not CheckCCUIsInSlaveMode() Then Exit Sub

        m_bCCUMarking = True
        FileStatus.bMarking = True
        Me.MenuAccess()

        iCurrentLoadedFile = iSelectedFile

        frmTransfer = New frmFileTransfer(Me)
        frmTransfer.Show()

        If m_ApplicationParameters.SpecName = "ZODIAC" OrElse m_ApplicationParameters.SpecName = "ZODIAC ESPAGNE YT479710" Then
            CurrentMarkingFileControl.ZodiacConf = m_ZodiacConf
        End If

        'MIVAZA SQY YT686110
        If m_ApplicationParameters.SpecName = "MIVAZA SQY YT686110" AndAlso Me.MarkingParameters.Total = 1 Then
            ' bSimulation is True for any eSimulation whose numeric value is not zero. This
            ' applies only to one SpecName and a Total of 1.
            m_ApplicationParameters.SNECMAYT686110.bSimulation = (eSimulation <> 0)
            m_ApplicationParameters.SNECMAYT686110.bAttenteMarquage = True
        End If

        Me.CurrentMarkingFileControl.StandardMarking(Me.m_ApplicationParameters, Me.MarkingParameters.Total, eSimulation, bProduction)

        'Transfer file dialog close
        If Not frmTransfer Is Nothing Then frmTransfer.Close()

    End Sub

#End Region

#Region "ACTIONS"
    ''' <summary>
    ''' Disables start, stops the blink timer and starts the chronometer before MarkAndCatchAnswer,
    ''' so the UI is already in marking state when the unit is asked to mark. CounterStart holds
    ''' Environment.TickCount as the timing base.
    ''' </summary>
    Public Sub LaunchMarking()
        CUMarking()

        btnStartMarking.Enabled = False

        tmrBlink.Stop()

        ' Chronometer
        If tsslChrono.Visible = True Then
            CounterStart = Environment.TickCount
            tmrChrono.Start()
        End If

        m_UC.MarkAndCatchAnswer()        'mark
    End Sub

    ''' <summary>
    ''' Locks both buttons and clears the autonomous flag, telling the user, before ExitErrorMode is
    ''' sent.
    ''' </summary>
    Public Sub StopMarking()
        btnStopMarking.Enabled = False
        btnStartMarking.Enabled = False
        tmrBlink.Stop()

        If m_UC.m_Machine.AutonomousModeActive Then
            MsgBox(Globalizer.GetString("IndependentModeCancelled"))
            m_UC.m_Machine.AutonomousModeActive = False
        End If

        m_UC.ExitErrorMode()
    End Sub

    ''' <summary>
    ''' Each homing command below is sent only after CheckCCUIsInSlaveMode returns True.
    ''' </summary>
    Public Sub BackToOrigins()
        If Not CheckCCUIsInSlaveMode() Then Exit Sub
        m_UC.GetBackToXYOrigin()
    End Sub

    Public Sub BackToDMCOrigin()
        If Not CheckCCUIsInSlaveMode() Then Exit Sub
        m_UC.GetBackToDMCOrigin()
    End Sub

    Public Sub BackToZOrigin()
        If Not CheckCCUIsInSlaveMode() Then Exit Sub
        m_UC.GetBackToZAxisOrigin()
    End Sub

    ''' <summary>
    ''' Asks for a count, and input that is not an integer aborts. After confirmation, programs
    ''' matching the marking-file pattern are deleted when a program list exists. Only the UC5G
    ''' generation then sends files. Each file is named by its 1-based index under the startup
    ''' folder, and the loop stops at the first send that does not end in "DownloadingComplete". A
    ''' count of zero or less sends nothing.
    ''' </summary>
    Private Sub UC5GFusion()
        Dim sTemp As String
        Dim iFusionSize As Integer
        Dim iCpt As Integer
        sTemp = InputBox(Globalizer.GetString("NumberOfRowsToTransfer"))
        If Not Integer.TryParse(sTemp, iFusionSize) Then Exit Sub

        If MsgBox(Globalizer.GetString("AllFilesWillBeCleared"), MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
            If Not m_UC.m_Machine.Programs.Number Is Nothing Then
                m_UC.DeleteProgram("*.renrenia")
            End If
        Else : Exit Sub
        End If

        Select Case m_UC.m_Machine.CUGeneration
            Case CUGeneration.UC10SC, CUGeneration.UC20, CUGeneration.UC5
            Case CUGeneration.UC5G
                For iCpt = 1 To iFusionSize
                    m_UC.m_FileToTransfer.FilePath = Application.StartupPath & "\" & "toto" & iCpt & ".renrenia"
                    m_UC.SendProgram("", True)
                    If m_UC.m_CUStatus.strCodeMessage <> "DownloadingComplete" Then
                        Exit For
                    End If
                Next
        End Select
    End Sub

    Private Sub stbMdiUC_PanelClick(ByVal sender As Object, ByVal e As System.Windows.Forms.StatusBarPanelClickEventArgs)

    End Sub

    ''' <summary>
    ''' Locks start and stops the blink timer when the marking event arrives.
    ''' </summary>
    Private Sub EventRaisedCUMarking()
        tmrBlink.Stop()
        btnStartMarking.Enabled = False
    End Sub

    ''' <summary>
    ''' Resets ChronoTick so the chronometer counts from zero.
    ''' </summary>
    Private Sub StartMarkingTimer()
        ChronoTick = 0
        tmrChrono.Start()
    End Sub


#End Region

#Region "SAVE DATABASE CONFIGURATION"

    ''' <summary>
    ''' Single quotes in the profile name are doubled so the value fits inside the SQL string
    ''' literal.
    ''' </summary>
    Private Sub LoadHistoConfiguration()
        'Load the HistoInformation of the selected file
        MyDataBase.ExecuteQuery2DataRow("SELECT * FROM THisto WHERE HistoProfile='" & Convert.ToString(colDtrFilesInformations(iSelectedFile)("HistoProfile")).Replace("'", "''") & "'", dtrHistoInformation)
    End Sub

    ''' <summary>
    ''' Returns True only when the file's database profile loads, its source exists and a table name
    ''' is set. A missing source shows an error. In conditional mode the used-keys table is also
    ''' loaded and handed over.
    ''' </summary>
    Public Function LoadDatabaseConfiguration() As Boolean
        'Migration pour 2.11
        Dim bReturn As Boolean = False

        ' Initialiser la table
        Me.tbExternalDatabase.TableName = "TDatabase"
        MyDataBase.DataTableInitialisation(tbExternalDatabase, daExternalDatabase, Nothing, Nothing)
        MyDataBase.DataTablePopulating(tbExternalDatabase, daExternalDatabase, Nothing, Nothing)

        m_UC.DatabaseInfos = tbExternalDatabase
        m_UC.daDatabaseInfos = daExternalDatabase

        'Charger les informations de la database
        If m_UC.LoadDatabaseInformations(colDtrFilesInformations(iSelectedFile)("DatabaseProfile")) Then
            If m_UC.DatabaseInformation("DatabaseProvider") = DatabaseProviderEnum.Text Then

                ' For text databases the path is Source, Table and ".txt" joined with no
                ' separator. For example, source "D\" and table "T" give "D\T.txt", so a folder
                ' source must end with a separator.
                If IO.File.Exists(m_UC.DatabaseInformation("DatabaseSource") & m_UC.DatabaseInformation("DatabaseTable") & ".txt") Then

                    If Convert.ToString(Me.m_UC.DatabaseInformation("DatabaseTable")) <> "" Then

                        If m_UC.DatabaseInformation("DatabaseMode") = DatabaseMode.Conditional Then

                            'initialisation des keys utilisées
                            tbKeysUsed.Clear()
                            tbKeysUsed.TableName = "TDatabaseKeysUsed"

                            MyDataBase.DataTableInitialisation(tbKeysUsed, daKeysUsed, Nothing, Nothing)
                            MyDataBase.DataTablePopulating(tbKeysUsed, daKeysUsed, Nothing, Nothing)

                            m_UC.DatabaseKeysUsed = tbKeysUsed
                            m_UC.daDatabaseKeysUsed = daKeysUsed

                        End If

                        bReturn = True
                    End If
                Else
                    MsgBox(Globalizer.GetString("DatabaseNotExists"), MsgBoxStyle.Critical, Globalizer.GetString("Database"))
                End If
            Else

                ' For the other providers, DatabaseSource itself must be an existing file.
                If IO.File.Exists(m_UC.DatabaseInformation("DatabaseSource")) Then
                    If Convert.ToString(Me.m_UC.DatabaseInformation("DatabaseTable")) <> "" Then

                        If m_UC.DatabaseInformation("DatabaseMode") = DatabaseMode.Conditional Then

                            'initialisation des keys utilisées
                            tbKeysUsed.Clear()
                            tbKeysUsed.TableName = "TDatabaseKeysUsed"

                            MyDataBase.DataTableInitialisation(tbKeysUsed, daKeysUsed, Nothing, Nothing)
                            MyDataBase.DataTablePopulating(tbKeysUsed, daKeysUsed, Nothing, Nothing)

                            m_UC.DatabaseKeysUsed = tbKeysUsed
                            m_UC.daDatabaseKeysUsed = daKeysUsed

                        End If

                        bReturn = True
                    End If
                Else
                    MsgBox(Globalizer.GetString("DatabaseNotExists"), MsgBoxStyle.Critical, Globalizer.GetString("Database"))
                End If
            End If
        End If

        Return bReturn

    End Function
#End Region

#Region "PRODUCTION MODE MENUS"

    Private Sub mnuCurrentSelectionMode_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuCurrentSelectionMode.Click

        Dim objCurrentSelectionMode As New ProductionMode.frmCurrentSelectionMode(m_ApplicationParameters.ProductionMode, m_UC.m_Machine.Entrees, m_ApplicationParameters.SpecName)
        objCurrentSelectionMode.ShowDialog()

        RefreshProductionMenu()

    End Sub

    Private Sub mnuConfigurationSelectionModes_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuConfigurationSelectionModes.Click

        ' The frmSelectionModeConfiguration dialog receives ProductionMode directly. The copy from
        ' ShallowCopy is put back when the dialog does not return OK.
        Dim productionConf As CommonStructure.ProductionModeConfiguration = m_ApplicationParameters.ProductionMode.ShallowCopy()

        Dim objSelectionMode As New ProductionMode.frmSelectionModeConfiguration(m_ApplicationParameters.ProductionMode, m_UC.m_Machine.Entrees, CType(-1, CommonStructure.SelectionModeEnum))
        If objSelectionMode.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
            RefreshProductionMenu()
        Else : m_ApplicationParameters.ProductionMode = productionConf
        End If

    End Sub

    Private Sub mnuResetConfigurationData_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuResetConfigurationData.Click

        Dim objResetData As New ProductionMode.frmResetProductionData(m_ApplicationParameters.ProductionMode)
        If objResetData.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
            RefreshProductionMenu()
        End If

    End Sub

    Private Sub mnuProductionModeLogFile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuProductionModeLogFile.Click

        Dim prodLogFileParam As New ProductionMode.frmProductionLogFile(m_ApplicationParameters)
        If (prodLogFileParam.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK) Then
        End If

    End Sub

    Private Sub mnuConfigurationLogFileTypes_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuConfigurationLogFileTypes.Click

        Dim prodConfLogFile As New ProductionMode.frmConfigLogFileTypes(m_ApplicationParameters.ProductionMode)
        If (prodConfLogFile.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK) Then
        End If

    End Sub

    Private Sub mnuConfigurationMarkingCycle_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuConfigurationMarkingCycle.Click

        Dim prodMarkingCycleConf As New ProductionMode.frmMarkingCycleConfiguration(m_ApplicationParameters.ProductionMode)
        If (prodMarkingCycleConf.ShowDialog() = System.Windows.Forms.DialogResult.OK) Then
        End If

    End Sub
#End Region

#Region "PRODUCTION MODE MARKING PROCEDURE"

    ''' <summary>
    ''' When bAll is True the whole name is kept. Otherwise the 1-based inclusive range iStart..iEnd
    ''' is cut out, provided the name is long enough. The marking-file extension is always appended.
    ''' </summary>
    Private Function GetProductionMarkingFileName(ByVal strFileName As String, ByVal bAll As Boolean, ByVal iStart As Integer, ByVal iEnd As Integer) As String

        Dim strProgramName As String = strFileName

        If Not bAll Then
            If strProgramName <> "" AndAlso Not (strProgramName.Length < iEnd) Then
                ' iStart is 1-based and iEnd is inclusive. For "ABC12345" with iStart 4 and iEnd
                ' 6, Substring(3, 3) gives "123", returned as "123.renrenia". A name shorter than iEnd,
                ' or an empty one, is kept whole.
                strProgramName = strProgramName.Substring(iStart - 1, (iEnd - iStart) + 1)
            End If
        End If

        Return strProgramName & ".renrenia"

    End Function

#End Region

End Class
