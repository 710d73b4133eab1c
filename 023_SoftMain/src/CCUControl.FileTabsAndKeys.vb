' Builds and hooks up the marking-file editor for each file tab, and turns keyboard and mouse
' input on the tab control and user control into menu actions, block commands and marking
' launches. CreateMarkingFileControl makes one MarkingFile control per tab page, stores it in the
' page Tag and subscribes this control to its events. FileModified then marks the tab title when
' that editor reports a change. The key handlers split on modifiers and on the CU generation.
' CCUControl_KeyDown and CCUControl_KeyUp share CurrentShortCutKey so that a held modifier fires
' its shortcut display only once. GetCulture maps language menu labels to culture codes.
Imports System.IO
Imports CommonStructure.General_Constants
Imports TorroZa.Tcb
Imports MarkingFile
Imports VirtualCU
Imports CommonStructure
Imports TCP
Imports USBStruct
Imports System.Runtime.InteropServices
Imports System.ComponentModel
Imports UCTranslation.FilePermission
Imports System.Text

Partial Public Class CCUControl
    Inherits System.Windows.Forms.UserControl

#Region " Windows Form Designer generated code "

    'Réalise la création d'un nouveau fichier à marquer
    Public Sub CreateMarkingFileControl()
        Try
            If ActualSelectedTabPage.Tag Is Nothing Then
                FileStatus.bMarking = False
                ' The file opens read-only exactly when its information row has "Opened" equal to
                ' "YES"; any other value leaves it editable.
                FileStatus.bReadOnly = colDtrFilesInformations.Item(iSelectedFile).Item("Opened") = "YES"
                FileStatus.iBlockPosition = 0
                FileStatus.bModified = False
                FileStatus.Graphics.bActivated = False
                FileStatus.Graphics.byteZoom = 1
                FileStatus.Graphics.bDisplayBlocksNumbers = False
                FileStatus.Graphics.bDisplayGrid = True
                FileStatus.Graphics.bDisplayBlocksNumbers = False

                ' The editor receives the shared FileStatus plus the variable and counter tables
                ' stored at index iSelectedFile, so all collections must already hold an entry for
                ' that index.
                MarkingFileControl = New MarkingFile.MarkingFile(m_UC, m_ApplicationParameters, FileStatus, colTbFilesVariables.Item(iSelectedFile), colTbFilesCounters.Item(iSelectedFile))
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

                ' With SaveOnlyOnModifications the modified flag is raised only when the editor
                ' fires FileModified; otherwise the file is flagged as modified straight away.
                If m_ApplicationParameters.SaveOnlyOnModifications Then
                    AddHandler MarkingFileControl.FileModified, AddressOf FileModified
                Else
                    ' The status is read from the editor, changed and assigned back, so the
                    ' editor's own FileStatus carries bModified and not only this control's field.
                    FileStatus = MarkingFileControl.FileStatus
                    FileStatus.bModified = True
                    MarkingFileControl.FileStatus = FileStatus
                End If

                ' The XDC increment and label printing handler is subscribed only for these two
                ' exact SpecName values.
                If (m_ApplicationParameters.SpecName = "ZODIAC") OrElse (m_ApplicationParameters.SpecName = "ZODIAC ESPAGNE YT479710") Then
                    AddHandler MarkingFileControl.ZODIAC_IncrementXDCPrintLabel, AddressOf IncrementXDCAndPrintLabels
                End If

                MarkingFileControl.Dock = DockStyle.Fill
                MarkingFileControl.Visible = True

                Try
                    ' The editor is placed on the currently selected tab page; if adding fails,
                    ' the message is shown and setup continues without the editor on the page.
                    DataTabControl.TabPages.Item(DataTabControl.SelectedIndex).Controls.Add(MarkingFileControl)
                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try

                'load data in the file detail grid and in the marking file grid
                If m_ApplicationParameters.AdminMode Then
                    'load the file content without the save file
                    MarkingFileControl.LoadData(colTbFilesBlocks.Item(iSelectedFile), colDtrFilesInformations.Item(iSelectedFile), Nothing)
                Else
                    'load the file content with the save file
                    MarkingFileControl.LoadData(colTbFilesBlocks.Item(iSelectedFile), colDtrFilesInformations.Item(iSelectedFile), colTbFilesBlocksSave.Item(iSelectedFile))
                End If
                'update the database information in the tooltip
                m_UC.LoadDatabaseInformations(colDtrFilesInformations.Item(iSelectedFile).Item("DatabaseProfile"))
                ' The new editor starts in the grid view; CCUControl_KeyDown sends keys to the
                ' graphics visualization only while GraphicsMode is True.
                MarkingFileControl.GraphicsMode = False

                Me.ActualSelectedTabPage.Tag = MarkingFileControl
            End If

            ' Menu access is refreshed on every call, including when an existing editor is reused.
            MenuAccess()

            ' A trailing backslash is added once so the path joins directly with the file name in
            ' the event below; for example, "Files" becomes "Files\" and the event carries
            ' "Files\A.<extension>" for file name "A".
            If Not colDtrFilesInformations.Item(iSelectedFile).Item("FilePath").EndsWith("\") Then
                colDtrFilesInformations.Item(iSelectedFile).Item("FilePath") = colDtrFilesInformations.Item(iSelectedFile).Item("FilePath") + "\"
            End If

            'raise the event
            RaiseEvent FilePathChange(colDtrFilesInformations.Item(iSelectedFile).Item("FilePath") & colDtrFilesInformations.Item(iSelectedFile).Item("FileName") & "." & m_UC.m_Machine.FileExtension, False)

        Catch ex As Exception
            ' Any failure during setup is shown in a message box rather than propagated to the
            ' caller.
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Handler for the editor's FileModified event, subscribed only when SaveOnlyOnModifications is
    ''' set; it acts on CurrentMarkingFileControl and does nothing when that is Nothing.
    ''' </summary>
    Private Sub FileModified()
        If Not CurrentMarkingFileControl Is Nothing Then
            ' The flag is written back into the editor's status so the editor and this control
            ' agree that the file has unsaved changes.
            FileStatus = CurrentMarkingFileControl.FileStatus
            FileStatus.bModified = True
            CurrentMarkingFileControl.FileStatus = FileStatus
            ' The EndsWith test keeps the marker single, so repeated modifications turn "Name"
            ' into "Name *" and never "Name * *".
            If Not DataTabControl.TabPages.Item(DataTabControl.SelectedIndex).Text.EndsWith("*") Then
                DataTabControl.TabPages.Item(DataTabControl.SelectedIndex).Text &= " *"
            End If

        End If
    End Sub

    'Find the shortcut when insertion through DUT of a scanner
    Private Sub DataTabControl_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles DataTabControl.KeyUp
        ' Releasing a modifier re-shows the main shortcuts only outside preview mode.
        If Not mnuPreview.Checked Then
            Select Case e.KeyCode
                ' Resetting bShortcutsDisplayed lets the next press of a modifier display its
                ' shortcuts again.
                Case Keys.Alt, Keys.ControlKey, Keys.Menu
                    'prevent from launching several times the shortcuts when the key is depressed
                    bShortcutsDisplayed = False
                    Call MainShortcuts()

                Case Else
            End Select
        End If
    End Sub

    Private Sub DataTabControl_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DataTabControl.KeyDown
        Try
            With e
                ' With Ctrl held, the shortcut helper matching the tab (parameters on tab 0, file
                ' editor on the others) runs first, and then the key itself is acted on.
                If .Control Then
                    If Not mnuPreview.Checked Then
                        If DataTabControl.SelectedIndex = 0 Then
                            'shortcuts on application variables
                            CtrlShortcutsParametersTab()

                        Else
                            'Shortcuts on file variables
                            CtrlShortcutsMarkingFile()

                        End If
                    End If

                    Select Case e.KeyCode

                        ' Clipboard keys are matched here and left without action.
                        Case Keys.C, Keys.X, Keys.V, Keys.Insert

                        Case Keys.PageDown
                            ' Ctrl+PageDown moves one tab to the left but stops at index 1, so it
                            ' never goes back to tab 0; for example, index 3 becomes 2, while
                            ' index 1 stays 1.
                            If DataTabControl.SelectedIndex > 1 Then
                                'shift of -1
                                DataTabControl.SelectedIndex -= 1
                            End If

                        Case Keys.PageUp
                            ' Ctrl+PageUp moves one tab to the right until the last page, whose
                            ' index is Count - 1.
                            If DataTabControl.SelectedIndex < DataTabControl.TabPages.Count - 1 Then
                                'shift of +1
                                DataTabControl.SelectedIndex += 1
                            End If

                        Case Keys.P
                            ' Ctrl+P pauses only in admin mode and only on the virtual CU
                            ' generation.
                            If m_ApplicationParameters.AdminMode Then
                                If m_UC.m_Machine.CUGeneration = CUGeneration.vVirtual Then
                                    mnuPause.PerformClick()
                                End If
                            End If

                        Case Keys.S
                            ' Ctrl+S needs admin mode and an open file (iSelectedFile is -1 when
                            ' none is selected); the Save button shows as checked only while the
                            ' save menu click runs.
                            If m_ApplicationParameters.AdminMode AndAlso iSelectedFile <> -1 Then
                                btnSave.Checked = True
                                mnuSave.PerformClick()
                                btnSave.Checked = False
                            End If

                        Case Keys.O
                            mnuOpen.PerformClick()

                        ' Ctrl+N opens a new file only in admin mode, while Ctrl+O and Ctrl+Q
                        ' carry no such condition.
                        Case Keys.N
                            If m_ApplicationParameters.AdminMode Then
                                mnuNew.PerformClick()
                            End If

                        Case Keys.L

                        Case Keys.Q
                            mnuQuit.PerformClick()

                        Case Keys.W
                            ' Ctrl+W closes the current file only when a file is selected.
                            If iSelectedFile <> -1 Then
                                mnuClose.PerformClick()
                            End If

                        Case Keys.D
                            'Debug file
                            If m_UC.m_Machine.Connected AndAlso m_ApplicationParameters.OldT500WVersion >= 2.1 Then
                                If m_UC.m_CommunicationPort.ConfigureDebugFile() Then
                                Else
                                End If
                            End If

                    End Select

                Else
                    'The alt key is pressed
                    If .Alt Then
                        If DataTabControl.SelectedIndex > 0 AndAlso MarkingFileControl.ControlFocused = "DataTextBox" Then
                            'Interdit le raccourci des constantes du Variable Insert dans l'entete 
                        End If

                    ' Shift-modified keys are ignored by this handler.
                    ElseIf .Shift Then

                        Return

                    Else
                        ' Keys without a modifier act only when a file is selected; the command
                        ' set depends on the CU generation.
                        If iSelectedFile <> -1 Then

                            Select Case m_UC.m_Machine.CUGeneration
                                ' For UC5G and UC4G the block commands go to MarkingFileControl,
                                ' the editor last created, while the virtual branch uses
                                ' CurrentMarkingFileControl.
                                Case CUGeneration.UC5G, CUGeneration.UC4G
                                    Select Case e.KeyCode
                                        Case Keys.F3
                                            ' Each function key first calls SelectNextBlockControl
                                            ' before it acts; commands that reach the machine then
                                            ' return early when it is not connected.
                                            MarkingFileControl.SelectNextBlockControl()
                                            If Not m_UC.m_Machine.Connected Then Exit Sub
                                            MarkingFileControl.AdjustmentWizard()

                                        Case Keys.F4
                                            MarkingFileControl.SelectNextBlockControl()
                                            If Not m_UC.m_Machine.Connected Then Exit Sub
                                            ' The selected file is recorded as the loaded file
                                            ' before the simulation starts.
                                            iCurrentLoadedFile = iSelectedFile
                                            For index As Integer = 0 To MarkingFileControl.tbBlockSimulation.Rows.Count - 1
                                                ' Every simulation row except the current block is
                                                ' switched OFF, and the current row keeps its state;
                                                ' for example, with 4 rows and iBlockPosition 2,
                                                ' rows 0, 1 and 3 become "OFF".
                                                If index <> MarkingFileControl.FileStatus.iBlockPosition Then
                                                    MarkingFileControl.tbBlockSimulation.Rows.Item(index)("STATE") = "OFF"
                                                End If
                                            Next
                                            MarkingFileControl.Simulation()


                                        Case Keys.F5
                                            MarkingFileControl.SelectNextBlockControl()
                                            mnuAddBlock.PerformClick()

                                        Case Keys.F6
                                            MarkingFileControl.SelectNextBlockControl()
                                            mnuDeleteBlock.PerformClick()

                                        Case Keys.F7
                                            MarkingFileControl.SelectNextBlockControl()
                                            mnuRepeatBlock.PerformClick()

                                        Case Keys.F8
                                            MarkingFileControl.SelectNextBlockControl()
                                            mnuInsertBlock.PerformClick()

                                        Case Keys.F9
                                            MarkingFileControl.SelectNextBlockControl()
                                            If Not m_UC.m_Machine.Connected Then Exit Sub
                                            MarkingFileControl.MarkBlock()

                                        Case Keys.F10
                                            MarkingFileControl.SelectNextBlockControl()
                                            If Not m_UC.m_Machine.Connected Then Exit Sub
                                            ' If the CU already reports ready to mark, marking is
                                            ' launched directly; in any other state the mark-once
                                            ' menu command runs instead.
                                            If m_UC.m_CUStatus.strCodeMessage = "ReadyToMark" Or m_UC.m_CUStatus.strCodeMessage = "StatusReadyToMark" Then
                                                LaunchMarking()
                                            Else
                                                mnuMarkOnce.PerformClick()
                                            End If

                                        Case Keys.F11

                                        Case Keys.F12
                                            mnuBlockActivation.PerformClick()

                                        Case Keys.PageUp

                                            ' Block navigation validates the current input before
                                            ' it moves the selection, so the edit is applied
                                            ' before the selected block changes.
                                            MarkingFileControl.ControlValidation()
                                            MarkingFileControl.SelectPrevious()

                                        Case Keys.PageDown

                                            MarkingFileControl.ControlValidation()
                                            MarkingFileControl.SelectNext()

                                    End Select
                                Case CUGeneration.vVirtual

                                    Select Case e.KeyCode

                                        Case Keys.F1
                                            'Preview
                                            If Not mnuPreview.Checked Then
                                                ' F1 returns to tab 0 only when preview is off.
                                                DataTabControl.SelectedIndex = 0
                                            End If

                                        Case Keys.F2

                                            ' The preview toggle is blocked while autonomous mode
                                            ' is active; before entering preview the block
                                            ' selection is committed with SelectNextBlockControl.
                                            If Not m_UC.m_Machine.AutonomousModeActive Then
                                                'Full screen
                                                If Not btnPreview.Checked Then
                                                    CurrentMarkingFileControl.SelectNextBlockControl()
                                                End If
                                                mnuPreview.PerformClick()
                                            End If

                                        Case Keys.F3

                                        Case Keys.F4
                                            'Simulation
                                            CurrentMarkingFileControl.SelectNextBlockControl()
                                            ' Block simulation requires a connected machine that
                                            ' is not in autonomous mode.
                                            If Not m_UC.m_Machine.Connected OrElse m_UC.m_Machine.AutonomousModeActive Then
                                                Exit Sub
                                            End If
                                            mnuSimulateBlock.PerformClick()

                                        Case Keys.F5
                                            'Add
                                            If m_ApplicationParameters.AdminMode Then
                                                CurrentMarkingFileControl.SelectNextBlockControl()
                                                mnuAddBlock.PerformClick()
                                            End If

                                        Case Keys.Delete
                                            'Delete
                                            If m_ApplicationParameters.AdminMode Then
                                                CurrentMarkingFileControl.SelectNextBlockControl()
                                                mnuDeleteBlock.PerformClick()
                                            End If

                                        Case Keys.F7
                                            'Repeat
                                            If m_ApplicationParameters.AdminMode Then
                                                CurrentMarkingFileControl.SelectNextBlockControl()
                                                mnuRepeatBlock.PerformClick()
                                            End If

                                        Case Keys.F8
                                            'Chrono
                                            If m_ApplicationParameters.AdminMode Then
                                                ' F8 flips the chrono display setting and raises
                                                ' ShowChronoChange so listeners can show or hide it.
                                                m_ApplicationParameters.ShowChrono = Not m_ApplicationParameters.ShowChrono
                                                RaiseEvent ShowChronoChange()
                                            End If

                                        Case Keys.Space

                                        Case Keys.Insert
                                            'Add option 
                                            If m_ApplicationParameters.AdminMode Then
                                                ' Insert adds a block only when the focused control
                                                ' is not "DataTextBox"; with the data text box
                                                ' focused, nothing happens.
                                                If Not (CurrentMarkingFileControl.ControlFocused = "DataTextBox" AndAlso CurrentMarkingFileControl.ControlFocused <> "Details") Then
                                                    CurrentMarkingFileControl.SelectNextBlockControl()
                                                    mnuInsertBlock.PerformClick()
                                                End If
                                            End If

                                        Case Keys.F9
                                            ' When mnuSimulation is enabled, the block selection
                                            ' is committed and the key returns early if the
                                            ' machine is offline or autonomous; when it is
                                            ' disabled those steps are skipped and the
                                            ' simulate-file menu click still runs.
                                            If mnuSimulation.Enabled Then
                                                CurrentMarkingFileControl.SelectNextBlockControl()
                                                If Not m_UC.m_Machine.Connected OrElse m_UC.m_Machine.AutonomousModeActive Then
                                                    Exit Sub
                                                End If
                                            End If
                                            mnuSimulateMarkingFile.PerformClick()

                                        Case Keys.F10
                                            ' Marking with F10 requires mnuStandard to be enabled;
                                            ' otherwise a localized dongle message is shown,
                                            ' titled with the localized "F10" string.
                                            If mnuStandard.Enabled Then
                                                CurrentMarkingFileControl.SelectNextBlockControl()
                                                If Not m_UC.m_Machine.Connected OrElse m_UC.m_Machine.AutonomousModeActive Then
                                                    Exit Sub
                                                End If
                                                ' If the CU is ready to mark, marking is launched
                                                ' directly; otherwise mark-once runs.
                                                If m_UC.m_CUStatus.strCodeMessage = "ReadyToMark" Or m_UC.m_CUStatus.strCodeMessage = "StatusReadyToMark" Then
                                                    LaunchMarking()
                                                Else
                                                    mnuMarkOnce.PerformClick()
                                                End If
                                            Else
                                                MsgBox(Globalizer.GetString("DongleNotPresent"), MsgBoxStyle.Information, Globalizer.GetString("F10"))
                                            End If

                                        Case Keys.F11
                                            'Save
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


                                    End Select

                            End Select

                        End If
                    End If

                End If
            End With
        Catch ex As Exception
            ' Any exception from a shortcut action is shown in a message box, so one failing
            ' action does not escape the key handler.
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub DataTabControl_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ' A right click opens the tab context menu at the mouse coordinates from the event,
        ' positioned relative to this user control.
        If e.Button = System.Windows.Forms.MouseButtons.Right Then
            Dim mp As Point
            mp.X = e.X
            mp.Y = e.Y
            Me.mnuTabContext.Show(Me, mp)

        End If
    End Sub

    Private Sub DataTabControl_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataTabControl.DoubleClick

        ' Double-clicking a tab closes the current file only when mouse skills on tabs are
        ' enabled, the parameters tab (index 0) is not selected and the tab control is enabled.
        If m_ApplicationParameters.UseMouseSkillsOnTab AndAlso DataTabControl.SelectedIndex <> 0 AndAlso DataTabControl.Enabled Then
            mnuClose.PerformClick()
        End If

    End Sub
    'EVENTS RELATIVES AU UC
    Private Sub CCUControl_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Ajout d'un eventHandler sur le marquage du CU
        AddHandler m_UC.CUMarking, AddressOf EventRaisedCUMarking
        'initialisation du chrono de référence
        tmrChrono.Stop()
        ' Default names for new files are numbered from 1.
        iNewFileNumber = 1
        ' The menu check mirrors the production setting for re-initialising marking file selection
        ' at load.
        mnuAutomaticallyReinitSelection.Checked = m_ApplicationParameters.ProductionMode.bReinitMarkingFilesSelection
    End Sub


    ' Keyboard events (detection of the key code and analysing them)
    Public Sub CCUControl_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' On UC5G and UC4G, releasing Shift, Ctrl or Alt resets CurrentShortCutKey to Space, a
        ' value no modifier uses, so the next modifier press passes the "<>" test in
        ' CCUControl_KeyDown and shows its shortcuts again.
        Select Case m_UC.m_Machine.CUGeneration
            Case CUGeneration.UC5G, CUGeneration.UC4G

                Select Case e.KeyCode
                    Case Keys.ShiftKey, Keys.ControlKey, Keys.Menu
                        CurrentShortCutKey = Keys.Space
                        Call MainShortcuts()
                End Select


            ' On the virtual generation only releasing Alt (Keys.Menu) re-shows the main
            ' shortcuts, and CurrentShortCutKey is left unchanged.
            Case CUGeneration.vVirtual
                Select Case e.KeyCode
                    Case Keys.Menu
                        'prevent from launching several times the shortcuts when the key is depressed
                        Call MainShortcuts()
                End Select


        End Select

    End Sub

    ''' <summary>
    ''' The key arguments are passed ByRef, and e.Handled is set when the graphics view takes the
    ''' key.
    ''' </summary>
    Public Sub CCUControl_KeyDown(ByVal sender As Object, ByRef e As System.Windows.Forms.KeyEventArgs)

        If Not MarkingFileControl Is Nothing Then
            ' While the editor shows graphics, every key goes to the visualization handler, and
            ' the modifier and Enter handling below is skipped.
            If MarkingFileControl.GraphicsMode Then
                MarkingFileControl.FileGraphics.Visualization_KeyDown(sender, e)
                e.Handled = True
                Exit Sub
            End If
        End If

        Select Case m_UC.m_Machine.CUGeneration
            Case CUGeneration.UC5G, CUGeneration.UC4G
                Select Case e.KeyCode
                    Case Keys.ControlKey
                        ' Ctrl is only recorded, with no shortcut display, so that
                        ' CurrentShortCutKey no longer equals Shift or Alt.
                        If CurrentShortCutKey <> Keys.ControlKey Then
                            CurrentShortCutKey = Keys.ControlKey
                        End If
                    Case Keys.ShiftKey
                        ' Comparing with CurrentShortCutKey makes auto-repeat of a held Shift call
                        ' ShiftShortcuts only on the first KeyDown, until a KeyUp resets the
                        ' value.
                        If CurrentShortCutKey <> Keys.ShiftKey Then
                            CurrentShortCutKey = Keys.ShiftKey
                            Call ShiftShortcuts()
                        End If
                    Case Keys.Menu
                        ' Alt arrives as Keys.Menu but is stored as Keys.Alt, so the comparison is
                        ' against Keys.Alt; the display runs once per press, like Shift.
                        If CurrentShortCutKey <> Keys.Alt Then
                            CurrentShortCutKey = Keys.Alt
                            Call AltShortcuts()
                        End If

                    Case Keys.Enter
                        ' Enter launches marking only when the CU is connected and its status is
                        ' ready, paused or interrupted; every other state ignores it.
                        Select Case CUProperties.Connected
                            Case True
                                Select Case CUStatus
                                    Case "ReadyToMark", "StatusReadyToMark", "PauseFromMarking", "MarkingInterruptionSignal" 'This is the status within the acquitement process
                                        LaunchMarking()
                                    Case Else
                                End Select
                            Case Else
                        End Select

                    Case Else
                End Select

            Case CUGeneration.vVirtual

                Select Case e.KeyCode
                    ' Keys.Enter and Keys.Return have the same value in Windows Forms, so this
                    ' case matches the single Enter key code.
                    Case Keys.Enter, Keys.Return
                        Select Case CUProperties.Connected
                            Case True
                                Select Case CUStatus
                                    Case "ReadyToMark", "StatusReadyToMark", "PauseFromMarking", "MarkingInterruptionSignal" 'This is the status within the acquitement process
                                        LaunchMarking()
                                    Case Else
                                End Select
                            Case Else
                        End Select
                End Select

        End Select

    End Sub

    Private Sub CCUControl_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.DoubleClick
        ' Double-clicking the control area creates a new file only with mouse skills on tabs,
        ' admin mode and an enabled tab control.
        If m_ApplicationParameters.UseMouseSkillsOnTab AndAlso m_ApplicationParameters.AdminMode AndAlso DataTabControl.Enabled Then
            mnuNew.PerformClick()
        End If

    End Sub

    Private Sub tlbMain_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs)

    End Sub

    Private Sub GetAvailableLanguages()
        ' On UC4G the menu entry at the machine's current UC4G language index is checked; the UC5G
        ' and virtual branches do nothing.
        Select Case m_UC.m_Machine.CUGeneration
            Case CUGeneration.UC5G

            Case CUGeneration.UC4G
                'Get languages on UC4G
                For index As Integer = 0 To 3

                Next

                'Check the current language
                mnuLng(m_UC.m_Machine.ActualUC4GLanguageIndex).Checked = True

            Case CUGeneration.vVirtual

        End Select

    End Sub

    ''' <summary>
    ''' Maps a language label to a culture name by exact string match, including the spacing between
    ''' code and name; for example, "CN  - 中文" gives "zh-CN", and any label not listed gives "en".
    ''' </summary>
    Private Function GetCulture(ByVal strLanguage As String) As String
        Select Case strLanguage
            Case "FR  - Français"
                Return "fr"
            ' English and American labels both map to the neutral "en" culture.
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

            ' Unknown or empty labels fall back to English.
            Case Else
                Return "en"
        End Select
    End Function

#End Region
End Class
