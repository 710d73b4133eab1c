' Manages the machine connection and the marking job for the control that hosts the parameters tab
' and the marking-file tabs. Tab page 0 always holds the parameters or machine view, and file
' number n sits in tab page n + 1, matching index n of the parallel collections
' colDtrFilesInformations, colTbFilesBlocks, colTbFilesVariables and colTbFilesCounters.
' ConnectionStateDisplaying turns the state of m_UC into the toolbar, status bar and window
' caption. A marking run goes from CheckCCUIsInSlaveMode to StandardMarking or LaunchMarking, then
' SetInterfaceBeforeMarking and SetInterfaceAfterMarking. MarkingParameters.Actual and Total
' decide whether a run is over, with Total = -1 meaning an open-ended loop.
Imports System.Data.OleDb
Imports System.IO

Imports CommonStructure.Parameters

Imports MarkingFile.CMarkingFile
Imports UCTranslation.Translation
Imports CommonStructure.Functions
Imports Database.CDatabase
Imports Communication.CCommunication
Imports VirtualCU.CVirtualCU
Imports CommonStructure.VariablesDefinition.STD_CAR_RET_VariablesDef
Imports ParametersConfiguration.CParameters
Imports ExternalData.CExternalData
Imports NorteDor.TranslationManagement

Partial Public Class CCUControl
    Inherits UserControl

#Region "Methods"

    ''' <summary>
    ''' Shows the shortcut list only on the first call; bShortcutsDisplayed is never cleared here,
    ''' so later calls do nothing.
    ''' </summary>
    Private Sub AltShortcuts()
        If (bShortcutsDisplayed = False) Then
            bShortcutsDisplayed = True
            Dim saAltShortcuts As String() = {"Alt+0128", "Alt+0145", "Alt+0146", "Alt+0147", "Alt+0148", "Alt+0153", "Alt+0163", "Alt+0165", "Alt+0169", "Alt+0171", "Alt+0174", "Alt+0176", "Alt+0177", "Alt+0178", "Alt+0179", "Alt+0181", "Alt+0187", "Alt+0188", "Alt+0189", "Alt+0190", "Alt+0216", "Alt+0937", "Alt+0960"}
            DisplayShortcuts(saAltShortcuts)
        End If
    End Sub

    ''' <summary>
    ''' Builds the parameters control once and parks it in tab page 0. Later calls only re-enable
    ''' the existing instance, so its state survives a reconnection.
    ''' </summary>
    Public Sub ConstructParametersConfigurationControl()
        If Not ParametersConfigurationControl Is Nothing Then
            ParametersConfigurationControl.Enabled = True
        Else
            ParametersConfigurationControl = New ParametersConfiguration.ctrlParametersConfiguration(m_UC, m_ApplicationParameters, FileInformation)
            ParametersConfigurationControl.Dock = DockStyle.Fill
            ParametersConfigurationControl.Visible = True
            DataTabControl.TabPages(0).Controls.Add(ParametersConfigurationControl)
        End If
    End Sub

    ''' <summary>
    ''' Turns off the File, Marking and Language menus together; SetCUGuiEnabled turns on the same
    ''' three.
    ''' </summary>
    Private Sub SetCUGuiDisabled()
        mnuFile.Enabled = False
        mnuMarking.Enabled = False
        mnuLanguage.Enabled = False
    End Sub

    Private Sub SetCUGuiEnabled()
        mnuFile.Enabled = True
        mnuMarking.Enabled = True
        mnuLanguage.Enabled = True
    End Sub

    ''' <summary>
    ''' Opens a tab for the file most recently appended to colDtrFilesInformations, so the entry
    ''' must be added before this call.
    ''' </summary>
    Private Sub AddNewMarkingFile()
        'Create the new TabControl
        NewTab = New TabPage

        'Add the tab name wuth new size
        If colDtrFilesInformations(colDtrFilesInformations.Count - 1).Item("FilePath") = "" Then
            ' A file with no path gets a numbered title; with iNewFileNumber at 3 the tab shows
            ' the localized NewFile text followed by " 3".
            NewTab.Text = Globalizer.GetString("NewFile") + " " + iNewFileNumber.ToString
        Else
            NewTab.Text = colDtrFilesInformations(colDtrFilesInformations.Count - 1).Item("FileName")
            ' The tooltip is rebuilt as folder, name and ".renrenia". For example, FilePath "Jobs" and
            ' name "Plate" give "Jobs\Plate.renrenia".
            NewTab.ToolTipText = colDtrFilesInformations(colDtrFilesInformations.Count - 1).Item("FilePath") + "\" + NewTab.Text + ".renrenia"
        End If

        'Add the tab page to the data tabcontrol
        DataTabControl.TabPages.Add(NewTab)
        ' Selecting the new tab makes it the active file for the methods that work on the selected
        ' file.
        DataTabControl.SelectedTab = NewTab

        'Add 1 to the new file number
        iNewFileNumber += 1
    End Sub

    ''' <summary>
    ''' Refreshes every connection-dependent part of the interface from m_UC. On the connected path
    ''' it sets icons, the slave flag, I/O counts, the CPU version warning and the link type; on the
    ''' disconnected path it disables parameters and adds a machine view to tab 0. Both paths end by
    ''' showing the axis limits and raising CUStatusChange.
    ''' </summary>
    Public Sub ConnectionStateDisplaying()

        If m_UC.m_Machine.Connected Then '+++ CCU CONNECTE +++++++++

            'Cas du mode Indépendant
            If m_UC.m_CUStatus.strCodeMessage = "AutonomousMode" Then
                'Affichage d'un message d'indication (CCU en mode indépendant)
                If MsgBox(Globalizer.GetString("CCUIndependentMode"), MsgBoxStyle.OkCancel) = MsgBoxResult.Cancel Then
                    ' Cancelling leaves through the independent-mode cancel menu and returns at
                    ' once, so the status bar is not updated and CUStatusChange is not raised.
                    mnuIndependentCancel.PerformClick()
                    Exit Sub
                Else 'Choix Activation du mode Indépendant
                    'Construction du paramétrage (s'il n'existe pas déja)
                    ConstructParametersConfigurationControl()
                    DataTabControl.TabPages(0).BackColor = Color.Gray
                    btnConnectionTest.Image = My.Resources.MainToolbar.connection_false
                    Me.Text = m_UC.m_Machine.Name + " " + m_UC.m_Machine.Serie + "(Independent Mode)"

                End If
            Else

                ' The toolbar icon tells a master connection apart from a slave one; tsslStatus
                ' below repeats this as a yellow SLAVE label.
                btnConnectionTest.Image = IIf(m_UC.bConnectionIsMaster, My.Resources.MainToolbar.connection_true, My.Resources.MainToolbar.connection_slave)
                ConstructParametersConfigurationControl()
                DataTabControl.TabPages(0).BackColor = Color.DarkGray  'UC_CONNEXION_COLOR
                Me.Text = m_UC.m_Machine.Name + " " + m_UC.m_Machine.Serie

            End If

            tsslStatus.Image = My.Resources.MainStatusbar.connected
            If Not m_UC.bConnectionIsMaster Then
                tsslStatus.Text = Globalizer.GetString("Slave").ToUpper
                tsslStatus.BackColor = Color.Yellow
            Else
                tsslStatus.Text = ""
                tsslStatus.BackColor = SystemColors.Control
            End If

            ' The I/O label appears only when both counts are positive; 8 inputs with 0 outputs
            ' hide it.
            If m_UC.m_Machine.Entrees > 0 AndAlso m_UC.m_Machine.Sorties > 0 Then
                tsslIO.Visible = True
                tsslIO.Text = "I/O : " & m_UC.m_Machine.Entrees & "/" & m_UC.m_Machine.Sorties
            Else
                tsslIO.Visible = False
            End If

            tsslCPUVersion.Visible = True
            ' The "Fixed" format always gives two decimals, so version 2.6 shows as "CPU V2.60".
            tsslCPUVersion.Text = "CPU V" & Format(m_UC.m_Machine.iVersion, "Fixed")

            'Mode de connexion
            tsslCommunicationParams.Visible = True
            Select Case m_UC.m_Machine.CommType
                Case CommonStructure.CommType.RS232
                    tsslCommunicationParams.Image = My.Resources.MainStatusbar.serialport
                    tsslCommunicationParams.Text = "COM" & m_UC.m_Machine.CommParameters
                Case CommonStructure.CommType.TCPIP
                    tsslCommunicationParams.Image = My.Resources.MainStatusbar.ethernet ' global\images\mainstatusbar
                    tsslCommunicationParams.Text = m_UC.m_Machine.CommParameters
            End Select

            ' For these two machine families, a version whose text starts with "0." is flagged
            ' red, anything below 2.65 is flagged yellow, and 2.65 or above clears the flag. For
            ' example, 2.6 gets the yellow warning.
            If m_UC.m_Machine.bUC8 OrElse m_UC.m_Machine.bUC500Legacy Then
                If (CStr(m_UC.m_Machine.iVersion).StartsWith("0.")) Then
                    tsslCPUVersion.Image = My.Resources.MainStatusbar.warning
                    tsslCPUVersion.BackColor = Color.Red
                    tsslCPUVersion.ForeColor = Color.White
                    tsslCPUVersion.ToolTipText = Globalizer.GetString("IncorrectCPUVersion")
                ElseIf m_UC.m_Machine.iVersion < 2.65 Then
                    tsslCPUVersion.Image = My.Resources.MainStatusbar.warning
                    tsslCPUVersion.BackColor = Color.Yellow
                    tsslCPUVersion.ForeColor = Color.Black
                    tsslCPUVersion.ToolTipText = Globalizer.GetString("NotOptimalCPUVersion")
                Else
                    tsslCPUVersion.Image = Nothing
                    tsslCPUVersion.BackColor = SystemColors.Control
                    tsslCPUVersion.ForeColor = Color.Black
                    tsslCPUVersion.ToolTipText = ""
                End If
                'Management of warning message for T500
            ElseIf (m_ApplicationParameters.OldT500WVersion <= 2.01 AndAlso
                    (m_UC.m_Machine.iVersion < 5.09F)) OrElse
                   (m_ApplicationParameters.OldT500WVersion > 2.01 AndAlso
                    (m_UC.m_Machine.iVersion < 5.12F)) Then

                ' In this branch the threshold depends on OldT500WVersion: up to 2.01 it warns
                ' below 5.09, above 2.01 it warns below 5.12. With OldT500WVersion 2.02 and CPU
                ' 5.10 a warning shows; with 2.01 it does not. A version of exactly 0 gets its own
                ' tooltip.
                If (m_UC.m_Machine.iVersion = 0) Then
                    tsslCPUVersion.ToolTipText = Globalizer.GetString("CUResetDefault")
                ElseIf (CStr(m_UC.m_Machine.iVersion).StartsWith("0.")) Then
                    tsslCPUVersion.ToolTipText = Globalizer.GetString("IncorrectCPUVersion")
                Else
                    tsslCPUVersion.ToolTipText = Globalizer.GetString("NotOptimalCPUVersion")
                End If

                tsslCPUVersion.Image = My.Resources.MainStatusbar.warning
                tsslCPUVersion.BackColor = Color.Yellow
            Else
                tsslCPUVersion.Image = Nothing
                tsslCPUVersion.ToolTipText = ""
            End If
            ' The legacy marker label follows the machine flag on every refresh.
            tsslUC500Legacy.Visible = m_UC.m_Machine.bUC500Legacy

        Else '+++ CCU NON CONNECTEE +++++++++

            ' Disconnected: the parameters control stays in place but cannot be edited until the
            ' next connected refresh enables it again.
            If Not (ParametersConfigurationControl Is Nothing) Then
                ParametersConfigurationControl.Enabled = False
            End If

            DataTabControl.TabPages(0).BackColor = Color.Gray 'UC_DECONNEXION_COLOR 

            'Ajout d'un texte sous forme de label sur l'onglet paramétrage
            If m_ApplicationParameters.OldT500WVersion > 2.03 Then
                ' OldT500WVersion picks what fills the parameters tab: the About control above
                ' 2.03, otherwise a large label with the machine name.
                Dim About As New UCConfiguration.UCAbout(m_UC, m_ApplicationParameters)
                DataTabControl.TabPages(0).Controls.Add(About)
            Else
                Dim NewLabel As New Label

                NewLabel.Text = Globalizer.GetString("frmMachine") + " : " + m_UC.m_Machine.Name
                'Cadrage
                NewLabel.Dock = DockStyle.Fill
                'Pour le centrage horizontal
                NewLabel.TextAlign = ContentAlignment.MiddleCenter
                'Modification de la taille de la police et le type (gras)
                NewLabel.Font = New System.Drawing.Font("Arial", 72, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
                'Ajout du control au tabcontrol 'Paramétrage"
                DataTabControl.TabPages(0).Controls.Add(NewLabel)
            End If

            btnConnectionTest.Image = My.Resources.MainToolbar.connection_false
            Me.Text = m_UC.m_Machine.Name + " " + m_UC.m_Machine.Serie + "(Disconnected)"
            tsslStatus.Image = My.Resources.MainStatusbar.not_connected
            'Efface du statut bar des data relatives a la CCU
            tsslCPUVersion.Visible = False

        End If

        ' Travel limits and units are shown whether or not the machine is connected.
        tsslX.Text = "X <= " & m_UC.m_Machine.CourseX.ToString
        tsslY.Text = "Y <= " & m_UC.m_Machine.CourseY.ToString
        If m_UC.m_Machine.AxeZName <> "" Then
            tsslZ.Visible = True
            tsslZ.Text = "Z <= " & m_UC.m_Machine.AxeZCourse.ToString
        Else
            tsslZ.Visible = False
        End If
        tsslUnit.Text = m_ApplicationParameters.Units

        'Status modified
        RaiseEvent CUStatusChange()

    End Sub

    ''' <summary>
    ''' Stores the new parameters, then applies them to the menus and to the parameters control. The
    ''' master flag is passed along so that control can restrict editing on a slave link.
    ''' </summary>
    Public Sub AccessManagement(ByRef ApplicationParams As CommonStructure.ApplicationParameters)
        m_ApplicationParameters = ApplicationParams
        MenuAccess()

        If IsNothing(ParametersConfigurationControl) = False Then
            ParametersConfigurationControl.ManageAccess(ApplicationParams, m_UC.bConnectionIsMaster)
        End If

    End Sub

    ''' <summary>
    ''' Used when independent mode comes into effect: after the message it redraws the connection
    ''' state and the menu access.
    ''' </summary>
    Private Sub IndependentModeGUI()
        'Affichage dans la status bar d'un message d'indication (CCU en mode indépendant)
        MsgBox(Globalizer.GetString("CCUIndependentMode"))
        ConnectionStateDisplaying()
        MenuAccess()
    End Sub

    ''' <summary>
    ''' Prepares the interface for a run. The transfer window is closed in any case, while the
    ''' progress label, menus and tab lock change only when a file tab is selected.
    ''' </summary>
    Private Sub SetInterfaceBeforeMarking()
        'Ferme la fenêtre de transfert si elle est ouverte
        'Close the transfer window it was opened yet
        If Not frmTransfer Is Nothing Then
            frmTransfer.Close()
        End If
        Cursor.Current = Cursors.Arrow

        'On change uniquement l'interface si on se trouve pas sur l'interface de paramétrage
        If DataTabControl.SelectedIndex <> 0 Then
            tsslMarkingProgress.Visible = True

            ' Total = -1 marks an open-ended loop, so progress shows as "3/~" instead of "3/10".
            If MarkingParameters.Total = -1 Then
                tsslMarkingProgress.Text = Convert.ToString(MarkingParameters.Actual) + "/" + "~"
            Else
                tsslMarkingProgress.Text = Convert.ToString(MarkingParameters.Actual) + "/" + Convert.ToString(MarkingParameters.Total)
            End If

            mnuNew.Enabled = False
            mnuOpen.Enabled = False

            ' In autonomous mode the tabs stay usable but the parameters control is hidden;
            ' otherwise the whole tab control is locked for the run.
            If m_UC.m_Machine.AutonomousModeActive Then
                DataTabControl.Enabled = True
                ParametersConfigurationControl.Visible = False
            Else
                DataTabControl.Enabled = False
            End If
            UpdateToolbar()

        End If
    End Sub

    ''' <summary>
    ''' Forces the run to count as finished. Setting Actual to Total, after turning -1 into 0, makes
    ''' the next SetInterfaceAfterMarking call raise Actual above Total and take the end-of-run
    ''' branch.
    ''' </summary>
    Private Sub MarkingStopped()
        btnStartMarking.Enabled = False
        'Interface poru mode indépendant > Materiel  > Marquage en boucle
        If MarkingParameters.Total = -1 Then
            MarkingParameters.Total = 0
        End If
        ' For example, Total 5 and Actual 2 become Actual 5, and SetInterfaceAfterMarking then
        ' raises it to 6, which is greater than 5.
        MarkingParameters.Actual = MarkingParameters.Total
        ' Only CPUs below 3.02 are reset here; for newer ones this method leaves the interface as
        ' is, and MarkingStopAcquited performs the same reset.
        If m_UC.m_Machine.iVersion < 3.02F Then
            Me.SetInterfaceAfterMarking()
        End If

    End Sub

    Private Sub MarkingStopAcquited()
        Me.SetInterfaceAfterMarking()
    End Sub

    ''' <summary>
    ''' Runs only while the preview is on and the status says the marking completed or stopped. The
    ''' menu is clicked twice so its handler runs twice and the preview ends in the state it started
    ''' in, rebuilt.
    ''' </summary>
    Private Sub RefreshVisualizationAfterMarking()
        If btnPreview.Checked AndAlso _
            (CUStatus = "MarkingComplete" Or CUStatus = "MarkingStopped") Then
            ' Reset the visualization
            mnuPreview.PerformClick()
            mnuPreview.PerformClick()
        End If
    End Sub

    Private Sub CloseFile()
        mnuClose.PerformClick()
    End Sub

    ''' <summary>
    ''' Called after each marked item. It stops the chronometer and adds one to Actual; while Actual
    ''' is still within Total, or Total is -1, it unlocks the interface for the next item. Otherwise
    ''' it runs the end-of-run cleanup.
    ''' </summary>
    Private Sub SetInterfaceAfterMarking()
        Try
            tmrChrono.Stop()
            UpdateToolbar()

            MarkingParameters.Actual += 1

            If tsslMarkingProgress.Visible Then
                tsslMarkingProgress.Visible = False
            End If

            ' With Total 3, items 1 to 3 take this branch, and the fourth increment (Actual 4)
            ' takes the cleanup branch.
            If MarkingParameters.Actual <= MarkingParameters.Total Or MarkingParameters.Total = -1 Then
                m_bCCUMarking = False
                FileStatus.bMarking = False
                MenuAccess()
                DataTabControl.Enabled = True

            Else
                FileStatus.bMarking = False
                m_bCCUMarking = False

                If Not frmTransfer Is Nothing Then
                    frmTransfer.Close()
                End If
                ' When the parameters tab is selected, the cleanup stops here and skips the menu
                ' update and the tab re-enabling below.
                If DataTabControl.SelectedIndex = 0 Then
                    Exit Sub
                End If

                If tsslChrono.Visible Then
                    ChronoTick = 0
                End If

                MenuAccess()

                m_bReInit = False 'l'initialisation ne sera nécessaire avant chaque lancement qu'en cas de problème à la fin du marquage
                '18/09/2013 Added test on .Answer : at the end of the first session in Burst mode

                If m_UC.m_Machine.CUGeneration = CommonStructure.CUGeneration.SmartGrav_UC500 And m_UC.m_Machine.iVersion < 6 Then
                    ' Older devices of this generation set m_bReInit when the last answer was not
                    ' MarkingComplete, so the next run is flagged for re-initialization.
                    If m_UC.m_CUStatus.strAnswer <> "MarkingComplete" Then
                        m_bReInit = True ' dans ucmain on teste : pour les CCU qui le nécessites si iNbEx>1 alors Re-init car lors du marquage précédent il y a eu un problème
                    End If
                End If

                mnuOpen.Enabled = True
                DataTabControl.Enabled = True
                ParametersConfigurationControl.Enabled = True
                ' iCurrentLoadedFile was set when the run started, so the image is cleared on the
                ' tab that was marked, even if the user has since selected another one.
                DataTabControl.TabPages(iCurrentLoadedFile + 1).ImageIndex = -1
                DataTabControl.TabPages(iCurrentLoadedFile + 1).Controls(0).Focus()

                UpdateToolbar()
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Adds the last code reported by the device to strHistoData, growing the array by one each
    ''' time; after three codes its upper bound is 2.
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
    ''' Enregistrement de toute modification d'un fichier avant de le fermer
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function SaveBeforeClosing(Optional ByVal NoSaveAsking As Boolean = False) As Boolean

        ' Ajout de code pour éviter que le  bloc en cours d'édition ne soit pas
        ' recu lors de la sauvegarde
        ' Description partie : enregistrement pas du dernier bloc en cours d'édition.

        If (Not CurrentMarkingFileControl Is Nothing) Then
            ' The current block is committed only when graphics mode is not active.
            If CurrentMarkingFileControl.FileStatus.Graphics.bActivated = False Then

                CurrentMarkingFileControl.SelectNextBlockControl()

            End If
        End If

        Dim iRowActualFile As Integer = 0

        'Recherche de la première ligne modifié dans la marking table
        Dim bModified As Boolean = False
        ' The file counts as modified if any block row is not Unchanged, so added, edited and
        ' deleted rows all count; the scan stops at the first one.
        For iRowActualFile = 0 To colTbFilesBlocks(iSelectedFile).Rows.Count - 1
            If Not colTbFilesBlocks(iSelectedFile).Rows(iRowActualFile).RowState = DataRowState.Unchanged Then
                bModified = True
                Exit For
            End If
        Next iRowActualFile

        Dim bSaveDone As Boolean = True

        ' Only admin mode can ask to save. In any other mode the file is closed and its changes
        ' are lost.
        If m_ApplicationParameters.AdminMode Then
            If bModified AndAlso Not NoSaveAsking Then
                ' Yes saves and closes only if SaveFile succeeds, No closes without saving, and
                ' Cancel returns False with nothing removed.
                Select Case MsgBox(Globalizer.GetString("SaveModifications"), MsgBoxStyle.YesNoCancel, Globalizer.GetString("F11") & " - " & DataTabControl.SelectedTab.Text.Trim("*"c) & ".renrenia")
                    Case MsgBoxResult.Yes
                        bSaveDone = SaveFile(False)
                    Case MsgBoxResult.Cancel
                        Return False
                End Select
            End If
        End If

        'Si sauvegarde acceptée (ou non affichée) on procéde à la fermeture du fichier
        If bSaveDone Then

            ' The four collections are cut at the same index so they stay aligned with the file
            ' tabs, which sit one position higher.
            colDtrFilesInformations.RemoveAt(iSelectedFile)
            colTbFilesBlocks.RemoveAt(iSelectedFile)
            colTbFilesVariables.RemoveAt(iSelectedFile)
            colTbFilesCounters.RemoveAt(iSelectedFile)

            'Close all the graphic objects
            ' Focus leaves the page first: Mono's TabControl, asked for its selected tab while a
            ' focused page is taken out, reads past its last page.
            DataTabControl.Focus()
            DataTabControl.TabPages(iSelectedFile + 1).Dispose()

        End If

        Return bSaveDone

    End Function

    ''' <summary>
    ''' Enregistrement de toute modification de tous les fichiers ouverts avant de fermer l'application
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function SaveAllFilesBeforeClosing() As Boolean

        ' Runs once for each file tab, that is TabCount minus the parameters tab. Each pass
        ' selects tab 1 and closes it, so the next file moves into that position.
        For iFile As Integer = 0 To DataTabControl.TabCount - 2
            If CurrentMarkingFileControl IsNot Nothing Then
                If (CurrentMarkingFileControl.FileStatus.Graphics.bActivated = False) Then

                    CurrentMarkingFileControl.SelectNextBlockControl()

                End If
            End If

            ' Always working on the first file tab keeps the index valid while tabs are being
            ' removed.
            DataTabControl.SelectedIndex = 1
            'Sauvegarde des fichiers
            If Not SaveBeforeClosing(IIf(m_ApplicationParameters.SpecName = "SELDELIO FENNOTOR [SP 19074]", True, Not CurrentMarkingFileControl.FileStatus.bModified)) Then
                Return False
            End If
        Next iFile

        Return True

    End Function

    ''' <summary>
    ''' Asks the device for its status, with 500 passed as the read limit, and returns True only
    ''' when a reply arrives that does not start with "ST 5". The control is disabled during the
    ''' exchange and enabled again on each return path.
    ''' </summary>
    Private Function CheckCCUIsInSlaveMode() As Boolean

        Dim strMessage As String

        ' Without a communication port the check fails at once, with a message.
        If m_UC.m_CommunicationPort Is Nothing Then
            MsgBox(Globalizer.GetString("UCNotConnected"), MsgBoxStyle.Information, m_UC.m_Machine.Name)
            Return False
        End If

        'Vérification que la CCU est en mode esclave
        'Verification than the CCU is in slave mode
        Me.Enabled = False

        m_UC.m_CommunicationPort.WriteWithESCAPE_CR("st", String.Empty, False)
        strMessage = m_UC.m_CommunicationPort.ThreadReadUntilCR(500)

        ' An empty reply fails the check, and a message is shown for every device that is not
        ' bUC8.
        If strMessage = "" Then
            If Not m_UC.m_Machine.bUC8 Then
                MsgBox(Globalizer.GetString("CCUNotInSlaveMode"), MsgBoxStyle.Exclamation, m_UC.m_Machine.Name)
            End If
            Me.Enabled = True
            Return False
        ElseIf strMessage.StartsWith("ST 5") Then
            'changed "ResetOpen" to "PFDStop" for WELVEDEX
            If m_ApplicationParameters.SpecName = "WELVEDEX YT605661" Then
                ' A reply starting "ST 5" fails the check silently but sets a status code; for one
                ' SpecName value that code differs.
                m_UC.m_CUStatus.strCodeMessage = "PFDStop"
            Else
                m_UC.m_CUStatus.strCodeMessage = "ResetOpened"
            End If
            Me.Enabled = True
            Return False
        Else
            ' When the status contains "st 14 " or "st 24 ", compared without case, a second "ad"
            ' request is sent and an "ER 2 2" reply raises a critical message. The check still
            ' returns True.
            If strMessage.ToLower.IndexOf("st 14 ") <> -1 OrElse strMessage.ToLower.IndexOf("st 24 ") <> -1 Then
                m_UC.m_CommunicationPort.WriteWithESCAPE_CR("ad", String.Empty, False)
                strMessage = m_UC.m_CommunicationPort.ThreadReadUntilCR(500)
                If strMessage.ToUpper.IndexOf("ER 2 2") <> -1 Then
                    MsgBox("Default detected", MsgBoxStyle.Critical, "ER 2 2")
                End If

            End If
            Me.Enabled = True
            Return True
        End If

    End Function

    ''' <summary>
    ''' Sends the selected file to the device through its marking control, after the slave check has
    ''' passed. The file index is saved in iCurrentLoadedFile so the end-of-run code finds the right
    ''' tab. A transfer window stays open for the duration of the call.
    ''' </summary>
    Public Sub StandardMarking(Optional ByVal eSimulation As CommonStructure.SimulationEnum = CommonStructure.SimulationEnum.No, Optional ByVal bProduction As Boolean = False)
        If CheckCCUIsInSlaveMode() Then
            m_bCCUMarking = True
            FileStatus.bMarking = True
            MenuAccess()
            iCurrentLoadedFile = iSelectedFile

            frmTransfer = New frmFileTransfer(Me)
            frmTransfer.Show()

            ' Two SpecName values also hand the stored configuration to the marking control before
            ' the transfer.
            If m_ApplicationParameters.SpecName = "ZODIAC" OrElse m_ApplicationParameters.SpecName = "ZODIAC ESPAGNE YT479710" Then
                CurrentMarkingFileControl.ZodiacConf = m_ZodiacConf
            End If

            If m_ApplicationParameters.SpecName = "MIVAZA SQY YT686110" AndAlso MarkingParameters.Total = 1 Then
                ' For one SpecName value with a single-item run, CBool gives False only when the
                ' simulation value is numerically zero.
                m_ApplicationParameters.SNECMAYT686110.bSimulation = CBool(eSimulation)
                m_ApplicationParameters.SNECMAYT686110.bAttenteMarquage = True
            End If

            ' MarkingParameters.Total is passed as the item count, so -1 reaches the marking
            ' control for a looping run.
            CurrentMarkingFileControl.StandardMarking(m_ApplicationParameters, MarkingParameters.Total, eSimulation, bProduction)

            If Not frmTransfer Is Nothing Then
                frmTransfer.Close()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Starts marking on the device. CounterStart records the tick count only while the chrono
    ''' label is visible, and MarkAndCatchAnswer is called last, after the buttons and timers are
    ''' set.
    ''' </summary>
    Public Sub LaunchMarking()
        CUMarking()
        btnStartMarking.Enabled = False
        tmrBlink.Stop()
        If tsslChrono.Visible Then
            CounterStart = Environment.TickCount
            tmrChrono.Start()
        End If
        m_UC.MarkAndCatchAnswer()
    End Sub

    ''' <summary>
    ''' Locks both buttons, ends any autonomous mode with a message, and asks the device to leave
    ''' error mode.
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
    ''' Runs the slave check, then reads the status a second time; only a bUC8 device whose reply
    ''' starts with "ST " but is not in controlled mode is refused. Every other reply goes on to the
    ''' XY homing.
    ''' </summary>
    Public Sub BackToOrigins()
        If CheckCCUIsInSlaveMode() Then
            m_UC.m_CommunicationPort.WriteWithESCAPE_CR("st", String.Empty, False)
            Dim strStatus As String = m_UC.m_CommunicationPort.ThreadReadUntilCR(500)
            If m_UC.m_Machine.bUC8 AndAlso strStatus.StartsWith("ST ") AndAlso Not CommonStructure.StatusIO.ControlledMode(strStatus) Then
                MsgBox(Globalizer.GetString("CCUNotInControlledMode"), MsgBoxStyle.Exclamation, m_UC.m_Machine.Name)
                Exit Sub
            End If
            m_UC.GetBackToXYOrigin()
        End If
    End Sub

    ''' <summary>
    ''' The DMC and Z homing methods run the same slave check but skip the controlled-mode test.
    ''' </summary>
    Public Sub BackToDMCOrigin()
        If CheckCCUIsInSlaveMode() Then
            m_UC.GetBackToDMCOrigin()
        End If
    End Sub

    Public Sub BackToZOrigin()
        If CheckCCUIsInSlaveMode() Then
            m_UC.GetBackToZAxisOrigin()
        End If
    End Sub

    ''' <summary>
    ''' Transfers numbered program files to the device.
    ''' </summary>
    Private Sub UC5GFusion()
        Dim iNbRows As Integer
        ' A cancelled or non-numeric entry ends here. Zero or a negative count passes, but the
        ' loop below then runs no times.
        If Not Integer.TryParse(InputBox(Globalizer.GetString("NumberOfRowsToTransfer")), iNbRows) Then
            Exit Sub
        End If

        If MsgBox(Globalizer.GetString("AllFilesWillBeCleared"), MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
            ' Existing ".renrenia" programs are deleted only when the machine reports a program list.
            If Not m_UC.m_Machine.Programs.Number Is Nothing Then
                m_UC.DeleteProgram("*.renrenia")
            End If

            Dim iFile As Integer
            ' Existing programs are cleared for any machine after Ok, but only the UC5G generation
            ' receives the new files.
            If m_UC.m_Machine.CUGeneration = CommonStructure.CUGeneration.UC5G Then
                ' Files are named toto1.renrenia to totoN.renrenia in the startup folder. The loop stops at
                ' the first transfer that does not end in DownloadingComplete.
                For iFile = 1 To iNbRows
                    m_UC.m_FileToTransfer.FilePath = Application.StartupPath & "\toto" & iFile & ".renrenia"
                    m_UC.SendProgram("", True)
                    If m_UC.m_CUStatus.strCodeMessage <> "DownloadingComplete" Then
                        Exit For
                    End If
                Next iFile
            End If
        End If
    End Sub

    Private Sub stbMdiUC_PanelClick(ByVal sender As Object, ByVal e As System.Windows.Forms.StatusBarPanelClickEventArgs)

    End Sub

    ''' <summary>
    ''' Called once marking has started: stops the ready blink and prevents a second start.
    ''' </summary>
    Private Sub EventRaisedCUMarking()
        tmrBlink.Stop()
        btnStartMarking.Enabled = False
    End Sub

    ''' <summary>
    ''' Resets the tick count before starting the chrono timer, so elapsed time counts from zero.
    ''' </summary>
    Private Sub StartMarkingTimer()
        ChronoTick = 0
        tmrChrono.Start()
    End Sub

    Private Sub LoadHistoConfiguration()
        ' Single quotes in the profile name are doubled to fit inside the SQL string, so A'B
        ' becomes 'A''B'; the matching row goes to dtrHistoInformation.
        MyDataBase.ExecuteQuery2DataRow("SELECT * FROM THisto WHERE HistoProfile='" & Replace(Convert.ToString(colDtrFilesInformations(iSelectedFile)("HistoProfile")), "'", "''") & "'", dtrHistoInformation)
    End Sub

    ''' <summary>
    ''' Returns True only when the file's database profile loads, its source exists and its table
    ''' name is not empty; in every other case it returns False. The profile table and, in KeysUsed
    ''' mode, the keys table are loaded and handed to m_UC.
    ''' </summary>
    Public Function LoadDatabaseConfiguration() As Boolean
        Dim bLoaded As Boolean = False

        tbExternalDatabase.TableName = "TDatabase"
        MyDataBase.DataTableInitialisation(tbExternalDatabase, daExternalDatabase, Nothing, Nothing)
        MyDataBase.DataTablePopulating(tbExternalDatabase, daExternalDatabase, Nothing, Nothing)
        m_UC.DatabaseInfos = tbExternalDatabase
        m_UC.daDatabaseInfos = daExternalDatabase

        If m_UC.LoadDatabaseInformations(colDtrFilesInformations(iSelectedFile)("DatabaseProfile")) Then
            ' A text provider builds the file name by joining source, table and ".txt" with no
            ' separator added, so source "Data\" and table "Parts" give "Data\Parts.txt". Source
            ' must therefore end with a separator.
            If m_UC.DatabaseInformation("DatabaseProvider") = CommonStructure.DatabaseProviderEnum.Text Then
                If File.Exists(m_UC.DatabaseInformation("DatabaseSource") & m_UC.DatabaseInformation("DatabaseTable") & ".txt") Then
                    If Convert.ToString(m_UC.DatabaseInformation("DatabaseTable")) <> "" Then
                        If m_UC.DatabaseInformation("DatabaseMode") = CommonStructure.DatabaseMode.KeysUsed Then
                            tbKeysUsed.Clear()
                            tbKeysUsed.TableName = "TDatabaseKeysUsed"
                            MyDataBase.DataTableInitialisation(tbKeysUsed, daKeysUsed, Nothing, Nothing)
                            MyDataBase.DataTablePopulating(tbKeysUsed, daKeysUsed, Nothing, Nothing)
                            m_UC.DatabaseKeysUsed = tbKeysUsed
                            m_UC.daDatabaseKeysUsed = daKeysUsed
                        End If
                        bLoaded = True
                    End If
                Else
                    MsgBox(Globalizer.GetString("DatabaseNotExists"), MsgBoxStyle.Critical, Globalizer.GetString("Database"))
                End If
            Else
                ' For the other providers the source itself must be an existing file; the table
                ' name is only checked for being non-empty.
                If File.Exists(m_UC.DatabaseInformation("DatabaseSource")) Then
                    If Convert.ToString(m_UC.DatabaseInformation("DatabaseTable")) <> "" Then
                        If m_UC.DatabaseInformation("DatabaseMode") = CommonStructure.DatabaseMode.KeysUsed Then
                            tbKeysUsed.Clear()
                            tbKeysUsed.TableName = "TDatabaseKeysUsed"
                            MyDataBase.DataTableInitialisation(tbKeysUsed, daKeysUsed, Nothing, Nothing)
                            MyDataBase.DataTablePopulating(tbKeysUsed, daKeysUsed, Nothing, Nothing)
                            m_UC.DatabaseKeysUsed = tbKeysUsed
                            m_UC.daDatabaseKeysUsed = daKeysUsed
                        End If
                        ' An empty table name leaves bLoaded False without any message, unlike a
                        ' missing file.
                        bLoaded = True
                    End If
                Else
                    MsgBox(Globalizer.GetString("DatabaseNotExists"), MsgBoxStyle.Critical, Globalizer.GetString("Database"))
                End If
            End If
        End If

        Return bLoaded
    End Function

    ''' <summary>
    ''' Opens the production selection dialog modally; the production menu is rebuilt only after it
    ''' closes, to show whatever was chosen.
    ''' </summary>
    Private Sub mnuCurrentSelectionMode_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuCurrentSelectionMode.Click
        Dim frmSelectionMode As New ProductionMode.frmCurrentSelectionMode(m_ApplicationParameters.ProductionMode, m_UC.m_Machine.Entrees, m_ApplicationParameters.SpecName)
        frmSelectionMode.ShowDialog()
        RefreshProductionMenu()
    End Sub

#End Region



End Class
