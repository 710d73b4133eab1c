' Builds the editor for a marking file inside its tab, and turns keyboard and mouse input into
' menu actions. CreateMarkingFileControl sets up each tab once. It seeds FileStatus, creates the
' editor, connects the editor's events to this control's handlers, loads the file's data tables
' and stores the editor in the tab's Tag so later calls reuse it. FileModified keeps the editor's
' status and the tab caption in step as edits happen. The key handlers branch on CU generation:
' UC1G to UC3G map function keys one way and UC4G another. Many actions are sent through
' PerformClick on menu items, so the menus' own handlers run them. GetCulture maps a language menu
' label to a culture name.
Imports CommonStructure

Partial Public Class CCUControl
    Inherits UserControl

#Region "Methods"
    ''' <summary>
    ''' Sets up the tab for iSelectedFile. The tab's Tag marks that an editor exists: when it is
    ''' already filled, setup is skipped and only the menu state, the trailing backslash on FilePath
    ''' and the FilePathChange event are refreshed. The event carries path, file name and the
    ''' machine's file extension, so folder D:\Data\ with name A and extension ext gives
    ''' D:\Data\A.ext.
    ''' </summary>
    Public Sub CreateMarkingFileControl()
        ' Tag is assigned at the end of this block, so the setup runs once per tab and
        ' re-selecting the tab does not create a second editor.
        If ActualSelectedTabPage.Tag Is Nothing Then
            FileStatus.bMarking = False

            ' A file whose information row reports Opened as YES is loaded read-only; any other
            ' value leaves it editable.
            If colDtrFilesInformations(iSelectedFile)("Opened") = "YES" Then
                FileStatus.bReadOnly = True
            Else
                FileStatus.bReadOnly = False
            End If

            ' Fresh view state: first block selected, nothing modified, graphics view off at zoom
            ' 1 with the grid shown and block numbers hidden.
            FileStatus.iBlockPosition = 0
            FileStatus.bModified = False
            FileStatus.Graphics.bActivated = False
            FileStatus.Graphics.byteZoom = 1
            FileStatus.Graphics.bDisplayBlocksNumbers = False

            FileStatus.Graphics.bDisplayGrid = True
            FileStatus.Graphics.bDisplayBlocksNumbers = False

            ' The editor gets FileStatus here. Later changes read FileStatus back from the editor,
            ' change it and assign it again, so the editor holds the values that count.
            MarkingFileControl = New MarkingFile.MarkingFile(m_UC, m_ApplicationParameters, FileStatus, _
             colTbFilesVariables(iSelectedFile), colTbFilesCounters(iSelectedFile))
            ' Links the editor's marking lifecycle (ready, launched, paused, resumed, stopped,
            ' marked) to this control's interface handlers. UserStopDatabaseAccess shares
            ' SetInterfaceAfterMarking with FileMarked, so a user stop of database access restores
            ' the same interface state as a finished marking.
            AddHandler MarkingFileControl.FileIndependentMode, AddressOf IndependentModeGUI
            AddHandler MarkingFileControl.FileMarkingLaunched, AddressOf StartMarkingTimer
            AddHandler MarkingFileControl.FileReadyToBeMarked, AddressOf SetInterfaceBeforeMarking
            AddHandler MarkingFileControl.FileMarked, AddressOf SetInterfaceAfterMarking
            AddHandler MarkingFileControl.FileMarkingPaused, AddressOf PauseFromMarking
            AddHandler MarkingFileControl.FileMarkingStopped, AddressOf MarkingStopped
            AddHandler MarkingFileControl.FileMarkingStopAcquited, AddressOf MarkingStopAcquited
            AddHandler MarkingFileControl.FileMarkingResumed, AddressOf ResumeMarkingSignal
            AddHandler MarkingFileControl.UserStopDatabaseAccess, AddressOf SetInterfaceAfterMarking
            AddHandler MarkingFileControl.VisualizationRefresh, AddressOf RefreshVisualizationAfterMarking
            AddHandler MarkingFileControl.CloseFile, AddressOf CloseFile

            ' With SaveOnlyOnModifications the file is flagged as modified only when the editor
            ' raises FileModified. Otherwise it is flagged as modified at once, so it counts as
            ' changed from the moment it is opened.
            If m_ApplicationParameters.SaveOnlyOnModifications Then
                AddHandler MarkingFileControl.FileModified, AddressOf FileModified
            Else
                FileStatus = MarkingFileControl.FileStatus
                FileStatus.bModified = True
                MarkingFileControl.FileStatus = FileStatus
            End If

            ' The label-printing increment event is connected only for these two exact spec names;
            ' any other spec leaves it without a handler here.
            If m_ApplicationParameters.SpecName = "ZODIAC" OrElse m_ApplicationParameters.SpecName = "ZODIAC ESPAGNE YT479710" Then
                AddHandler MarkingFileControl.ZODIAC_IncrementXDCPrintLabel, AddressOf IncrementXDCAndPrintLabels
            End If

            MarkingFileControl.Dock = DockStyle.Fill
            MarkingFileControl.Visible = True

            ' If adding the editor to the selected tab page throws, only the exception message is
            ' shown and setup goes on to load the data.
            Try
                DataTabControl.TabPages(DataTabControl.SelectedIndex).Controls.Add(MarkingFileControl)
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
            ' In admin mode Nothing is passed as the third argument; otherwise the file's entry
            ' from colTbFilesBlocksSave is passed.
            If m_ApplicationParameters.AdminMode Then
                MarkingFileControl.LoadData(colTbFilesBlocks(iSelectedFile), _
                 colDtrFilesInformations(iSelectedFile), Nothing)
            Else
                MarkingFileControl.LoadData(colTbFilesBlocks(iSelectedFile), _
                 colDtrFilesInformations(iSelectedFile), colTbFilesBlocksSave(iSelectedFile))
            End If
            ' Database settings follow the file's DatabaseProfile field, so the shared m_UC is
            ' pointed at the profile of the file being set up.
            m_UC.LoadDatabaseInformations(colDtrFilesInformations(iSelectedFile)("DatabaseProfile"))
            ' The editor starts in the data view; CCUControl_KeyDown sends keys to the graphics
            ' view only while GraphicsMode is True.
            MarkingFileControl.GraphicsMode = False

            ActualSelectedTabPage.Tag = MarkingFileControl
        End If
        ' Runs for both new and existing tabs, so menu enabling follows whichever file is
        ' selected.
        MenuAccess()
        ' Makes FilePath end with a backslash so path and name join into one full path. The row is
        ' changed in place, so later calls find it already normalised.
        If CStr(colDtrFilesInformations(iSelectedFile)("FilePath")).EndsWith("\") Then
        Else
            colDtrFilesInformations(iSelectedFile)("FilePath") += "\"
        End If
        RaiseEvent FilePathChange(colDtrFilesInformations(iSelectedFile)("FilePath") & colDtrFilesInformations(iSelectedFile)("FileName") & "." & m_UC.m_Machine.FileExtension, False)
    End Sub

    ''' <summary>
    ''' Handler for the editor's FileModified event, connected only when SaveOnlyOnModifications is
    ''' set. It reads FileStatus from CurrentMarkingFileControl, sets bModified and writes it back,
    ''' then marks the selected tab's caption.
    ''' </summary>
    Private Sub FileModified()
        If Not CurrentMarkingFileControl Is Nothing Then
            FileStatus = CurrentMarkingFileControl.FileStatus
            FileStatus.bModified = True
            CurrentMarkingFileControl.FileStatus = FileStatus
            ' The EndsWith check keeps repeated edits from stacking markers: File1 becomes File1 *
            ' on the first edit and then stays as it is.
            If Not DataTabControl.TabPages(DataTabControl.SelectedIndex).Text.EndsWith("*") Then
                DataTabControl.TabPages(DataTabControl.SelectedIndex).Text += " *"
            End If
        End If
    End Sub
#End Region

#Region "CCUControl Methods"
    ''' <summary>
    '''  Keyboard events from DataTabControl - Key released
    ''' </summary>    
    Private Sub DataTabControl_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DataTabControl.KeyUp
        ' While preview is off, releasing Ctrl or Alt clears the shortcut-display flag, and
        ' MainShortcuts restores the main shortcut hints that the Ctrl handling in KeyDown
        ' replaced.
        If mnuPreview.Checked = False Then
            Select Case e.KeyCode
                Case Keys.ControlKey, Keys.Menu, Keys.Alt
                    bShortcutsDisplayed = False
                    MainShortcuts()
            End Select
        End If
    End Sub

    ''' <summary>
    '''  Keyboard events from DataTabControl - Key pressed
    ''' </summary>
    Private Sub DataTabControl_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DataTabControl.KeyDown
        ' Ctrl combinations run file-level menu commands. Plain keys, with neither Alt nor Shift,
        ' run block commands by CU generation, but only when a file is selected. Everything sits
        ' in one Try, so an exception from a menu handler becomes a message box instead of leaving
        ' the key event.
        Dim iIndex As Integer

        Try
            If e.Control Then
                If mnuPreview.Checked = False Then
                    ' Tab 0 is the parameters tab and any other index is a marking file, so the
                    ' Ctrl hints shown depend on which kind is selected.
                    If DataTabControl.SelectedIndex = 0 Then
                        CtrlShortcutsParametersTab()
                    Else
                        CtrlShortcutsMarkingFile()
                    End If
                End If

                Select Case e.KeyCode
                    Case Keys.O
                        mnuOpen.PerformClick()
                    Case Keys.N
                        If m_ApplicationParameters.AdminMode Then
                            mnuNew.PerformClick()
                        End If
                    Case Keys.Q
                        mnuQuit.PerformClick()
                    Case Keys.W
                        ' iSelectedFile is -1 when no file is selected, and close needs a file.
                        If iSelectedFile <> -1 Then
                            mnuClose.PerformClick()
                        End If
                    Case Keys.S
                        If m_ApplicationParameters.AdminMode Then
                            If iSelectedFile <> -1 Then
                                ' btnSave is shown pressed while the save click runs, so a
                                ' keyboard save gives the same visual feedback as the button.
                                btnSave.Checked = True
                                mnuSave.PerformClick()
                                btnSave.Checked = False
                            End If
                        End If
                    Case Keys.P
                        If m_ApplicationParameters.AdminMode Then
                            ' Ctrl+P pause exists only for UC4G in admin mode.
                            If m_UC.m_Machine.CUGeneration = CUGeneration.UC4G Then
                                mnuPause.PerformClick()
                            End If
                        End If
                    Case Keys.PageDown
                        ' Ctrl+PageDown moves one tab left but stops at index 1, so it never
                        ' reaches the parameters tab at 0: from tab 3 it goes to 2, and from tab 1
                        ' it stays. Ctrl+PageUp moves right up to the last tab.
                        If DataTabControl.SelectedIndex > 1 Then
                            DataTabControl.SelectedIndex -= 1
                        Else
                        End If
                    Case Keys.PageUp
                        If DataTabControl.SelectedIndex < DataTabControl.TabPages.Count - 1 Then
                            DataTabControl.SelectedIndex += 1
                        Else
                        End If
                    Case Keys.C
                        
                    Case Keys.L
                        
                    Case Keys.V
                        
                    Case Keys.X
                        
                    Case Keys.Insert
                        
                    Case Keys.D
                        ' Ctrl+Alt+D asks the communication port to configure its debug file, only
                        ' while the machine is connected.
                        If e.Alt = True AndAlso m_UC.m_Machine.Connected = True Then
                            If m_UC.m_CommunicationPort.ConfigureDebugFile() = True Then
                            End If
                        End If
                End Select
            Else
                If e.Alt Then
                    If DataTabControl.SelectedIndex > 0 Then
                        If MarkingFileControl.ControlFocused = "DataTextBox" Then
                        End If
                    End If
                Else
                    ' Only unmodified keys reach the function-key table; Shift combinations are
                    ' ignored here.
                    If Not e.Shift Then
                        If iSelectedFile <> -1 Then
                            ' UC1G to UC3G act on MarkingFileControl, while UC4G acts on
                            ' CurrentMarkingFileControl.
                            Select Case m_UC.m_Machine.CUGeneration
                                Case CUGeneration.UC1G, CUGeneration.UC2G, CUGeneration.UC3G
                                    Select Case e.KeyCode
                                        ' In this generation each function key first calls
                                        ' SelectNextBlockControl on the editor, then performs its
                                        ' action.
                                        Case Keys.F3   'Move Cursor
                                            MarkingFileControl.SelectNextBlockControl()
                                            If m_UC.m_Machine.Connected = True Then
                                                MarkingFileControl.AdjustmentWizard()
                                            End If
                                        Case Keys.F4    'Simulation
                                            MarkingFileControl.SelectNextBlockControl()
                                            If m_UC.m_Machine.Connected = True Then
                                                ' F4 makes this file the current loaded file. It
                                                ' then sets every block simulation row except the
                                                ' one at iBlockPosition to OFF, so only the selected
                                                ' block stays as it was. With 5 rows and position 2,
                                                ' rows 0, 1, 3 and 4 become OFF and row 2 is
                                                ' untouched.
                                                iCurrentLoadedFile = iSelectedFile
                                                For iIndex = 0 To MarkingFileControl.tbBlockSimulation.Rows.Count - 1
                                                    If iIndex <> MarkingFileControl.FileStatus.iBlockPosition Then
                                                        MarkingFileControl.tbBlockSimulation.Rows(iIndex).Item("STATE") = "OFF"
                                                    End If
                                                Next
                                                MarkingFileControl.Simulation()
                                            End If
                                        Case Keys.F5    'Add
                                            MarkingFileControl.SelectNextBlockControl()
                                            mnuAddBlock.PerformClick()
                                        Case Keys.F6    'Delete
                                            MarkingFileControl.SelectNextBlockControl()
                                            mnuDeleteBlock.PerformClick()
                                        Case Keys.F7    'Repeat Block
                                            MarkingFileControl.SelectNextBlockControl()
                                            mnuRepeatBlock.PerformClick()
                                        Case Keys.F8    'Insert
                                            MarkingFileControl.SelectNextBlockControl()
                                            mnuInsertBlock.PerformClick()
                                        Case Keys.F9    'Marking Block
                                            MarkingFileControl.SelectNextBlockControl()
                                            If m_UC.m_Machine.Connected = True Then
                                                MarkingFileControl.MarkBlock()
                                            End If
                                        Case Keys.F10   'File Marking
                                            MarkingFileControl.SelectNextBlockControl()
                                            If m_UC.m_Machine.Connected = True Then

                                                ' F10 launches marking at once when the CU status
                                                ' code reports ready to mark; any other status falls
                                                ' back to the Mark Once menu command.
                                                If m_UC.m_CUStatus.strCodeMessage = "ReadyToMark" Or m_UC.m_CUStatus.strCodeMessage = "StatusReadyToMark" Then
                                                    LaunchMarking()
                                                Else
                                                    mnuMarkOnce.PerformClick()
                                                End If

                                            End If
                                        Case Keys.F11
                                        Case Keys.F12
                                            mnuBlockActivation.PerformClick()
                                        Case Keys.PageUp
                                            ' PageUp and PageDown validate the current control
                                            ' before moving, so the entry being left is checked
                                            ' before the selection changes.
                                            MarkingFileControl.ControlValidation()
                                            MarkingFileControl.SelectPrevious()
                                        Case Keys.PageDown
                                            MarkingFileControl.ControlValidation()
                                            MarkingFileControl.SelectNext()
                                    End Select
                                Case CUGeneration.UC4G
                                    Select Case e.KeyCode
                                        Case Keys.Home
                                            ' Home jumps to the parameters tab, but only outside
                                            ' preview.
                                            If mnuPreview.Checked = False Then
                                                DataTabControl.SelectedIndex = 0
                                            End If
                                        Case Keys.F1
                                            btnShortcuts.PerformClick()
                                        Case Keys.F2
                                            ' F2 toggles preview and is ignored while the machine
                                            ' is in autonomous mode. The block control is selected
                                            ' first only when entering preview, that is, while
                                            ' btnPreview is not yet checked.
                                            If m_UC.m_Machine.AutonomousModeActive = False Then
                                                If btnPreview.Checked = False Then
                                                    CurrentMarkingFileControl.SelectNextBlockControl()
                                                End If
                                                mnuPreview.PerformClick()
                                            End If
                                        Case Keys.F3
                                        Case Keys.F4    'Simulation
                                            CurrentMarkingFileControl.SelectNextBlockControl()
                                            If m_UC.m_Machine.Connected = True Then

                                                If m_UC.m_Machine.AutonomousModeActive = False Then
                                                    mnuSimulateBlock.PerformClick()
                                                End If
                                            End If
                                        Case Keys.F5
                                            If m_ApplicationParameters.AdminMode Then
                                                CurrentMarkingFileControl.SelectNextBlockControl()
                                                mnuAddBlock.PerformClick()
                                            End If
                                        Case Keys.F6
                                        Case Keys.F7
                                            If m_ApplicationParameters.AdminMode Then
                                                CurrentMarkingFileControl.SelectNextBlockControl()
                                                mnuRepeatBlock.PerformClick()
                                            End If
                                        Case Keys.Delete
                                            If m_ApplicationParameters.AdminMode Then
                                                CurrentMarkingFileControl.SelectNextBlockControl()
                                                mnuDeleteBlock.PerformClick()
                                            End If
                                        Case Keys.F8
                                            If m_ApplicationParameters.AdminMode Then
                                                ' F8 flips ShowChrono in the shared parameters and
                                                ' notifies listeners through ShowChronoChange.
                                                m_ApplicationParameters.ShowChrono = Not m_ApplicationParameters.ShowChrono
                                                RaiseEvent ShowChronoChange()
                                            End If
                                        Case Keys.F9    'File Simulation
                                            ' The connection and autonomous-mode checks apply only
                                            ' while mnuSimulation is enabled. When it is disabled,
                                            ' the click on mnuSimulateMarkingFile is still made
                                            ' without them.
                                            If mnuSimulation.Enabled Then
                                                CurrentMarkingFileControl.SelectNextBlockControl()
                                                If m_UC.m_Machine.Connected = False OrElse m_UC.m_Machine.AutonomousModeActive = True Then
                                                    Exit Sub
                                                End If
                                            End If
                                            mnuSimulateMarkingFile.PerformClick()

                                        Case Keys.F10
                                            ' Unlike the older generations, UC4G F10 also requires
                                            ' mnuStandard to be enabled and the machine to be out
                                            ' of autonomous mode; the status choice between
                                            ' launching and Mark Once is the same.
                                            If mnuStandard.Enabled Then
                                                CurrentMarkingFileControl.SelectNextBlockControl()
                                                If m_UC.m_Machine.Connected = True Then

                                                    If m_UC.m_Machine.AutonomousModeActive = False Then
                                                        If m_UC.m_CUStatus.strCodeMessage = "ReadyToMark" Or m_UC.m_CUStatus.strCodeMessage = "StatusReadyToMark" Then
                                                            LaunchMarking()
                                                        Else
                                                            mnuMarkOnce.PerformClick()
                                                        End If
                                                    End If
                                                End If
                                            End If
                                        Case Keys.F11
                                            If m_ApplicationParameters.AdminMode Then
                                                mnuSave.PerformClick()
                                            End If
                                        Case Keys.F12
                                        Case Keys.PageUp
                                            CurrentMarkingFileControl.ControlValidation()
                                            CurrentMarkingFileControl.SelectPrevious()
                                        Case Keys.PageDown
                                            CurrentMarkingFileControl.ControlValidation()
                                            CurrentMarkingFileControl.SelectNext()
                                        Case Keys.Space
                                        Case Keys.End
                                        Case Keys.Insert
                                    End Select
                            End Select
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    '''  Mouse events from DataTabControl
    ''' </summary>
    Private Sub DataTabControl_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ' A right click shows mnuTabContext at the click coordinates; other buttons do nothing.
        Dim objPoint As Point
        If e.Button = MouseButtons.Right Then
            objPoint.X = e.X
            objPoint.Y = e.Y
            mnuTabContext.Show(Me, objPoint)
        End If
    End Sub

    Private Sub DataTabControl_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataTabControl.DoubleClick
        ' A double-click closes the selected file only when mouse shortcuts on tabs are on, a file
        ' tab rather than the parameters tab is selected, and the tab control is enabled.
        If m_ApplicationParameters.UseMouseSkillsOnTab = True AndAlso DataTabControl.SelectedIndex <> 0 AndAlso DataTabControl.Enabled Then
            mnuClose.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' New files are numbered from 1, the chrono stays stopped until marking starts it, and the
    ''' automatic reinit option shows its saved value (the production by marking files reads the check).
    ''' </summary>
    Private Sub CCUControl_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' From load onward, EventRaisedCUMarking receives the unit's marking notifications.
        AddHandler m_UC.CUMarking, AddressOf EventRaisedCUMarking
        tmrChrono.Stop()
        iNewFileNumber = 1
        mnuAutomaticallyReinitSelection.Checked = m_ApplicationParameters.ProductionMode.bReinitMarkingFilesSelection
    End Sub

    'Shortcuts
    ''' <summary>
    '''  Keyboard events from CCUControl - Key released
    ''' </summary>
    Public Sub CCUControl_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' Releasing a modifier restores the main hints. For UC1G to UC3G, CurrentShortCutKey is
        ' reset to Space, a neutral value that lets KeyDown show the Shift or Alt hints again on
        ' the next press. UC4G reacts only to releasing Alt.
        Select Case m_UC.m_Machine.CUGeneration
            Case CUGeneration.UC1G, CUGeneration.UC2G, CUGeneration.UC3G
                Select Case e.KeyCode
                    Case Keys.ShiftKey, Keys.ControlKey, Keys.Menu
                        CurrentShortCutKey = Keys.Space
                        MainShortcuts()
                End Select
            Case CUGeneration.UC4G
                Select Case e.KeyCode
                    Case Keys.Menu
                        MainShortcuts()
                End Select
        End Select
    End Sub

    ''' <summary>
    '''  Keyboard events from CCUControl - Key pressed
    ''' </summary>
    Public Sub CCUControl_KeyDown(ByVal sender As Object, ByRef e As System.Windows.Forms.KeyEventArgs)
        ' In graphics mode every key goes to the visualization and is marked handled, so none of
        ' the shortcut logic below runs.
        If Not MarkingFileControl Is Nothing AndAlso MarkingFileControl.GraphicsMode = True Then
            MarkingFileControl.FileGraphics.Visualization_KeyDown(sender, e)
            e.Handled = True

            Exit Sub
        End If

        Select Case m_UC.m_Machine.CUGeneration
            Case CUGeneration.UC1G, CUGeneration.UC2G, CUGeneration.UC3G
                Select Case e.KeyCode
                    Case Keys.ControlKey
                        ' CurrentShortCutKey guards against key repeat: holding Shift raises
                        ' KeyDown many times, but ShiftShortcuts runs only on the first press.
                        ' Ctrl records the key without calling a hint routine.
                        If CurrentShortCutKey <> Keys.ControlKey Then
                            CurrentShortCutKey = Keys.ControlKey
                        End If
                    Case Keys.ShiftKey
                        If CurrentShortCutKey <> Keys.ShiftKey Then
                            CurrentShortCutKey = Keys.ShiftKey
                            ShiftShortcuts()
                        End If
                    Case Keys.Menu
                        If CurrentShortCutKey <> Keys.Alt Then
                            CurrentShortCutKey = Keys.Alt
                            AltShortcuts()
                        End If
                    Case Keys.Enter
                        ' While connected, Enter launches marking when the status is ready, paused
                        ' or interrupted, so the same key both starts and resumes. The rule is the
                        ' same for both generation groups.
                        If CUProperties.Connected = True Then
                            Select Case CUStatus
                                Case "ReadyToMark", "StatusReadyToMark", "PauseFromMarking", "MarkingInterruptionSignal"
                                    LaunchMarking()
                            End Select
                        End If
                End Select
            Case CUGeneration.UC4G
                Select Case e.KeyCode
                    Case Keys.Enter
                        If CUProperties.Connected = True Then
                            Select Case CUStatus
                                Case "ReadyToMark", "StatusReadyToMark", "PauseFromMarking", "MarkingInterruptionSignal"
                                    LaunchMarking()
                            End Select
                        End If
                End Select
        End Select
    End Sub

    Private Sub CCUControl_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.DoubleClick
        ' Double-clicking the control creates a new file only when mouse shortcuts and admin mode
        ' are both on and the tab control is enabled.
        If m_ApplicationParameters.UseMouseSkillsOnTab = True AndAlso m_ApplicationParameters.AdminMode = True AndAlso DataTabControl.Enabled = True Then
            mnuNew.PerformClick()
        End If

    End Sub
    Private Sub tlbMain_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs)

    End Sub

    Private Sub GetAvailableLanguages()

        Select Case m_UC.m_Machine.CUGeneration
            Case CUGeneration.UC1G, CUGeneration.UC2G, CUGeneration.UC4G
            Case CUGeneration.UC3G
                Dim iIndex As Integer
                For iIndex = 0 To 3

                Next

                ' For UC3G the language menu item at ActualUC4GLanguageIndex is checked; the other
                ' generations leave the language menu untouched.
                mnuLng(m_UC.m_Machine.ActualUC4GLanguageIndex).Checked = True
        End Select
    End Sub

    ''' <summary>
    ''' Maps a language label to a culture name. Labels must match exactly, including the two spaces
    ''' before the dash. Any unknown label falls back to en, so a label of XX - Other returns en.
    ''' Some codes differ from the label prefix: CZ gives cs, CN gives zh-CN, BR gives pt-BR and TU
    ''' gives tr.
    ''' </summary>
    Private Function GetCulture(ByVal strLanguage As String) As String
        Select Case strLanguage
            Case "FR  - Français"
                Return "fr"
            ' English and American both map to the neutral en culture.
            Case "EN  - English", "US  - American"
                Return "en"
            Case "IT  - Italiano"
                Return "it"
            Case "ES  - Español"
                Return "es"
            Case "DE  - Deutsch"
                Return "de"
            Case "DA  - Dansk"
                Return "da"
            Case "FI  - Suomen"
                Return "fi"
            Case "JA  - 日本語"
                Return "ja"
            Case "KO  - 한국어"
                Return "ko"
            Case "RU  - Русский"
                Return "ru"
            Case "PL  - Polska"
                Return "pl"
            Case "CZ  - Čeština"
                Return "cs"
            Case "CN  - 中文"
                Return "zh-CN"
            Case "HUN  - Magyar"
                Return "hu"
            Case "RO  - Român"
                Return "ro"

            Case "SV  - Svenska"
                Return "sv"

            Case "BR  - Brasileira"
                Return "pt-BR"

            Case "TU  - Türkçe"
                Return "tr"

            Case "NL  - Nederlandse"
                Return "nl-NL"

            Case Else
                Return "en"
        End Select
    End Function

#End Region

End Class
