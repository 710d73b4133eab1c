' Menu commands and tab-control events of the CCUControl user control, applied to the marking file
' shown on the selected tab. These cover simplified simulation, marking data input settings,
' preferences, logo editing, file conversion, block copy/cut/paste, file parameters, stylus
' positioning, the chrono label, drag-and-drop opening and tab switching. The handlers share
' iSelectedFile, which is -1 when no file is selected and otherwise indexes colTbFilesBlocks and
' the other per-file collections. They also share CurrentMarkingFileControl, which
' SelectedIndexChanged rebuilds through CreateMarkingFileControl. Handlers that change a file's
' data finish by calling FileModified.
Option Strict Off
Option Explicit On

Imports NorteDor.CGlobalize
Imports MarkingFile.MarkingFile
Imports BlocksUC5G.BlocksUC5G
Imports TFx.TFModules.Dongle
Imports TFDatabase.Collections
Imports System.IO
Imports System.Reflection.Assembly
Imports CommonStructure
Imports CommonStructure.Counters
Imports System.Drawing.Printing
Imports UserAccessManagement.UserAccessManagement
Imports UserAccessManagement
Imports TFMarkingParameters
Imports TFExternalData.ExternalData
Imports TFFileConversion

Partial Public Class CCUControl
    Inherits System.Windows.Forms.UserControl

#Region "Declarations"

    ''' <summary>
    ''' Set to the newly selected tab on every tab change; DeleteMarkingFileControl stores the
    ''' disposed control's file status in this page's Tag.
    ''' </summary>
    Private ActualSelectedTabPage As System.Windows.Forms.TabPage

    ''' <summary>
    ''' Number of tmrChrono ticks so far; only incremented and displayed in this part of the class.
    ''' </summary>
    Private ChronoTick As Integer
    'Copy and Paste variables 
    Private CopyMode As CopyStruct
    ''' <summary>
    ''' Snapshot of one block row's values, taken by copy or cut and handed to PasteBlock;
    ''' CopyMode.mode decides whether it may still be pasted.
    ''' </summary>
    Private objCopy() As Object

#End Region

#Region "Navigation items Handling"     '-----------------------------------------------------

#Region "File Marking / Simulation  "

    ''' <summary>
    ''' Does nothing without a selected file; otherwise runs a one-pass simplified file simulation.
    ''' </summary>
    Private Sub mnuSimplifiedSimulateFile_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuSimplifiedSimulateFile.Click
        If iSelectedFile = -1 Then Exit Sub

        Cursor.Current = Cursors.WaitCursor


        ' Total and Actual are both set to 1 so the run counts as a single item, the first of one.
        MarkingParameters.Total = 1
        MarkingParameters.Actual = 1
        ' The cursor set to wait above is not restored in this handler.
        StandardMarking(CommonStructure.SimulationEnum.FileSimplified, False)
    End Sub

    Private Sub mnuMarkingDataInput_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuMarkingDataInput.Click
        ' The progress-window setting is saved here, forced to True while the dialog is open and
        ' put back at the end of the handler.
        Dim b As Boolean = m_ApplicationParameters.ShowMarkingProgressWindow
        m_ApplicationParameters.ShowMarkingProgressWindow = True

        Dim frm As New frmMarkingDataInput(m_ApplicationParameters, m_UC.m_Machine.Serie, Me)
        ' The dialog result is ignored: the settings below are reloaded whether the user confirmed
        ' or cancelled.
        If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then

        End If
        ' Each GetValue call reads one named value from keyMarkingDataInput, and the second
        ' argument is the fallback; ControlScreenValues supplies those fallbacks, except
        ' ConfirmationFieldManualMarking, which falls back to a literal False.
        Dim Defaultvalue As New CommonStructure.RegEdit.ControlScreenValues
        With Defaultvalue
            'COM page
            m_ApplicationParameters.MarkingDataInput.strCOMPort = RegEdit.keyMarkingDataInput.GetValue("COMPort", .DV_COMPORT)
            m_ApplicationParameters.MarkingDataInput.strBauds = RegEdit.keyMarkingDataInput.GetValue("Bauds", .DV_BAUDS)
            m_ApplicationParameters.MarkingDataInput.iParity = RegEdit.keyMarkingDataInput.GetValue("Parity", .DV_PARITY)
            m_ApplicationParameters.MarkingDataInput.iDataBits = RegEdit.keyMarkingDataInput.GetValue("DataBits", .DV_DATABITS)
            m_ApplicationParameters.MarkingDataInput.iStopBits = RegEdit.keyMarkingDataInput.GetValue("StopBits", .DV_STOPBITS)

            'Display page
            m_ApplicationParameters.MarkingDataInput.bConfirmationFieldManualMarking = RegEdit.keyMarkingDataInput.GetValue("ConfirmationFieldManualMarking", False)
            m_ApplicationParameters.MarkingDataInput.iLogFrequency = RegEdit.keyMarkingDataInput.GetValue("LogFrequency", .DV_LOGFREQUENCY)
            m_ApplicationParameters.MarkingDataInput.iDuplicate = RegEdit.keyMarkingDataInput.GetValue("Duplicate", .DV_DUPLICATE)

            'Database page
            m_ApplicationParameters.MarkingDataInput.bDatabaseActivated = RegEdit.keyMarkingDataInput.GetValue("DatabaseActivated", .DV_DATABASEACTIVATED)
            m_ApplicationParameters.MarkingDataInput.strDatabasePath = RegEdit.keyMarkingDataInput.GetValue("DatabasePath", .DV_DATABASEPATH)
            m_ApplicationParameters.MarkingDataInput.strDatabaseTable = RegEdit.keyMarkingDataInput.GetValue("DatabaseTable", .DV_DATABASETABLE)
            m_ApplicationParameters.MarkingDataInput.strDatabaseSeekField = RegEdit.keyMarkingDataInput.GetValue("DatabaseSeekField", .DV_DATABASESEEKFIELD)
            m_ApplicationParameters.MarkingDataInput.strDatabaseMarkingDataField = RegEdit.keyMarkingDataInput.GetValue("DatabaseMarkingDataField", .DV_DATABASEMARKINGDATAFIELD)

            'Other Page
            m_ApplicationParameters.MarkingDataInput.strTitle = RegEdit.keyMarkingDataInput.GetValue("Title", .DV_TITLE)
            m_ApplicationParameters.MarkingDataInput.strLogoPath = RegEdit.keyMarkingDataInput.GetValue("LogoPath", .DV_LOGOPATH)
            m_ApplicationParameters.MarkingDataInput.strLastMarkingFileUsed = RegEdit.keyMarkingDataInput.GetValue("LastMarkingFileUsed", .DV_LASTMARKINGFILEUSED)
        End With


        ' Restores the caller's original progress-window setting saved before the dialog.
        m_ApplicationParameters.ShowMarkingProgressWindow = b
    End Sub

    ''' <summary>
    ''' Toggles pause on the current file's control and flags the file as changed.
    ''' </summary>
    Private Sub mnuPause_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuPause.Click
        CurrentMarkingFileControl.ChangePause()
        FileModified()
    End Sub

#End Region

#Region "Menu Preferences"

    ''' <summary>
    ''' Only the opening folder, saving folder and tab-navigation choice are copied back, and only
    ''' when the dialog returns OK.
    ''' </summary>
    Private Sub mnuPreferences_Click(ByVal sender As Object, ByVal e As EventArgs)

        Dim FormPreference As New frmPreferences(m_ApplicationParameters)

        If FormPreference.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            m_ApplicationParameters.OpeningFolder = FormPreference.OpenDirectory
            m_ApplicationParameters.SavingFolder = FormPreference.SaveDirectory
            m_ApplicationParameters.UseMouseSkillsOnTab = FormPreference.UseTabNavigation
        End If

    End Sub

#End Region

#Region "Menu Logo"

    Private Sub mnuLogoEditor_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuLogoEditor.Click
        Dim FrmEditLogo As New ZenvaRix.frmEditLogo(False)
        FrmEditLogo.ShowDialog()
    End Sub

#End Region

#Region "Menu Tools"

    Private Sub mnuConvertFiles_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuOldMarkingFileConversion.Click
        ' The converter starts from the current saving folder; it is disposed explicitly because a
        ' form shown with ShowDialog is not disposed when closed.
        Dim OldMarkingFileConversion As New UCConfiguration.frm200ToRENRENIA(m_ApplicationParameters.SavingFolder)
        OldMarkingFileConversion.ShowDialog(Me)
        OldMarkingFileConversion.Dispose()
    End Sub

#End Region

#End Region

#Region "Navigation items Enabling-Disabling"   '->On File Status Change'-----------------------------------------------------------


    ''' <summary>
    ''' Copy is allowed only in admin mode with a file selected; the row index comes from the
    ''' graphic view's status in graphics mode and from the list view's status otherwise.
    ''' </summary>
    Private Sub mnuBlockCopy_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuCopyBlock.Click
        If m_ApplicationParameters.AdminMode = True Then
            If iSelectedFile = -1 Then Exit Sub
            CopyMode.mode = Mode.Copy
            CopyMode.rowSelected = IIf(CurrentMarkingFileControl.GraphicsMode = True, CurrentMarkingFileControl.FileGraphics.FileStatus.iBlockPosition, CurrentMarkingFileControl.FileStatus.iBlockPosition)
            ' ItemArray yields an array of the row's values, so later edits to that row do not
            ' change what gets pasted.
            objCopy = colTbFilesBlocks(iSelectedFile).Rows(CopyMode.rowSelected).ItemArray
        End If
    End Sub

    ''' <summary>
    ''' Same capture as copy, but the block is then deleted; the values must be taken before
    ''' DeleteBlock because the row no longer exists afterwards.
    ''' </summary>
    Private Sub mnuBlockCut_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuCutBlock.Click
        If m_ApplicationParameters.AdminMode = True Then
            If iSelectedFile = -1 Then Exit Sub
            CopyMode.mode = Mode.Cut
            CopyMode.rowSelected = IIf(CurrentMarkingFileControl.GraphicsMode = True, CurrentMarkingFileControl.FileGraphics.FileStatus.iBlockPosition, CurrentMarkingFileControl.FileStatus.iBlockPosition)
            objCopy = colTbFilesBlocks(iSelectedFile).Rows(CopyMode.rowSelected).ItemArray

            CurrentMarkingFileControl.DeleteBlock()
            FileModified()

        End If
    End Sub

    ''' <summary>
    ''' Pastes the saved block with the flag False; the insert-paste handler below differs only by
    ''' passing True.
    ''' </summary>
    Private Sub mnuBlockPaste_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuPasteBlock.Click
        If m_ApplicationParameters.AdminMode = True Then
            If iSelectedFile = -1 Then Exit Sub
            If CopyMode.mode = Mode.Copy Or CopyMode.mode = Mode.Cut Then
                CurrentMarkingFileControl.PasteBlock(objCopy, False)
                ' A cut block can be pasted once, after which the mode returns to None; copied
                ' data stays pasteable any number of times.
                If CopyMode.mode = Mode.Cut Then CopyMode.mode = Mode.None
                FileModified()
            End If
        End If
    End Sub

    Private Sub mnuBlockInsertPaste_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuPasteInsertBlock.Click
        If m_ApplicationParameters.AdminMode = True Then
            If iSelectedFile = -1 Then Exit Sub
            If CopyMode.mode = Mode.Copy Or CopyMode.mode = Mode.Cut Then
                CurrentMarkingFileControl.PasteBlock(objCopy, True)
                If CopyMode.mode = Mode.Cut Then CopyMode.mode = Mode.None
                FileModified()
            End If
        End If
    End Sub

    Private Sub mnuQuit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuQuit.Click
        ParentForm.Close()
    End Sub
    ''' <summary>
    ''' The dialog edits the selected file's information row, variables and counters tables
    ''' directly.
    ''' </summary>
    Private Sub mnuFileParameters_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuMarkingFileProperties.Click
        If iSelectedFile = -1 Then Exit Sub
        Dim frmFileParameters As New MarkingFile.frmUC5GFileParameters(m_UC, m_ApplicationParameters, colDtrFilesInformations(iSelectedFile), colTbFilesVariables(iSelectedFile), colTbFilesCounters(iSelectedFile))
        frmFileParameters.ShowDialog(Me)
        ' These steps run whatever the dialog result: the database profile is reloaded from the
        ' form, block speed is refreshed and the file is flagged as changed.
        m_UC.LoadDatabaseInformations(frmFileParameters.DatabaseProfile)
        CurrentMarkingFileControl.RefreshCurrentBlockFileSpeed()
        FileModified()

    End Sub

    ''' <summary>
    ''' Lets an admin drive the stylus to the selected block's position and write the resulting
    ''' coordinates back into that block; it needs a connected machine that is not in autonomous
    ''' mode.
    ''' </summary>
    Private Sub mnuStylusMovement_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuCoordinatesSetting.Click
        If Not m_UC.m_Machine.Connected OrElse m_UC.m_Machine.AutonomousModeActive Then Exit Sub
        If m_ApplicationParameters.AdminMode = False Then Exit Sub


        ' The next block control is selected before the block position is read below.
        CurrentMarkingFileControl.SelectNextBlockControl()


        'valori passati alla form
        Dim XCoord As Single
        Dim YCoord As Single
        Dim ZCoord As Single = 0
        Dim Angle As Single
        Dim ymove As Single
        Dim zMove As Single
        Dim strBlockType As String
        ' Default rotation for the dialog; only a DMC block replaces it with its stored
        ' DMCROTATION.
        Dim strRotation As String = Trigo.COUNTERCLOCKWISE(RENRENIAWritingMode.Compact)
        Dim bDMC As Boolean = False
        Dim bZ As Boolean = False

        ' From here on, reads and writes use the graphic view's block position when graphics mode
        ' is on. The block type below is read with that same position.
        If CurrentMarkingFileControl.GraphicsMode Then CurrentMarkingFileControl.FileStatus = CurrentMarkingFileControl.FileGraphics.FileStatus

        strBlockType = colTbFilesBlocks(iSelectedFile).Rows(CurrentMarkingFileControl.FileStatus.iBlockPosition)("BLOCKTYPE")

        ' Linear, 2D code and figure blocks supply X, Y and ANGLE; circular blocks add RADIUS
        ' through ymove; any other block type leaves without prompting.
        Select Case strBlockType
            Case BLOCKTYPE.LINEAR(RENRENIAWritingMode.HumanReadable), BLOCKTYPE.CODE2D(RENRENIAWritingMode.HumanReadable), BLOCKTYPE.FIGURE(RENRENIAWritingMode.HumanReadable)
                XCoord = colTbFilesBlocks(iSelectedFile).Rows(CurrentMarkingFileControl.FileStatus.iBlockPosition)("X")
                YCoord = colTbFilesBlocks(iSelectedFile).Rows(CurrentMarkingFileControl.FileStatus.iBlockPosition)("Y")
                Angle = colTbFilesBlocks(iSelectedFile).Rows(CurrentMarkingFileControl.FileStatus.iBlockPosition)("ANGLE")
            Case BLOCKTYPE.CIRCULAR(RENRENIAWritingMode.HumanReadable)
                XCoord = colTbFilesBlocks(iSelectedFile).Rows(CurrentMarkingFileControl.FileStatus.iBlockPosition)("X")
                YCoord = colTbFilesBlocks(iSelectedFile).Rows(CurrentMarkingFileControl.FileStatus.iBlockPosition)("Y")
                Angle = colTbFilesBlocks(iSelectedFile).Rows(CurrentMarkingFileControl.FileStatus.iBlockPosition)("ANGLE")
                ymove = colTbFilesBlocks(iSelectedFile).Rows(CurrentMarkingFileControl.FileStatus.iBlockPosition)("RADIUS")
            ' A Z-axis block is handled only when the machine names a Z axis; bDMC also becomes
            ' True when a DMC is named, so its DMCANGLE gets written back too.
            Case BLOCKTYPE.ZAXIS(RENRENIAWritingMode.HumanReadable)
                If m_UC.m_Machine.AxeZName = "" Then Exit Sub
                bZ = True
                bDMC = m_UC.m_Machine.DMCName <> ""
                ZCoord = colTbFilesBlocks(iSelectedFile).Rows(CurrentMarkingFileControl.FileStatus.iBlockPosition)("ZMOVE")
            ' A DMC block is handled only when the machine names a DMC, and uses DMCANGLE instead
            ' of ANGLE.
            Case BLOCKTYPE.DMC(RENRENIAWritingMode.HumanReadable)
                If m_UC.m_Machine.DMCName = "" Then Exit Sub
                bDMC = True
                XCoord = colTbFilesBlocks(iSelectedFile).Rows(CurrentMarkingFileControl.FileStatus.iBlockPosition)("X")
                YCoord = colTbFilesBlocks(iSelectedFile).Rows(CurrentMarkingFileControl.FileStatus.iBlockPosition)("Y")
                Angle = colTbFilesBlocks(iSelectedFile).Rows(CurrentMarkingFileControl.FileStatus.iBlockPosition)("DMCANGLE")
                strRotation = colTbFilesBlocks(iSelectedFile).Rows(CurrentMarkingFileControl.FileStatus.iBlockPosition)("DMCROTATION")
            Case Else
                Exit Sub
        End Select

        ' Asks for confirmation first; for a circular block an extra warning follows before the
        ' dialog opens.
        If MsgBox(Globalizer.GetString("MoveStylusAsking"), MsgBoxStyle.YesNo, Globalizer.GetString("F3")) = MsgBoxResult.Yes Then
            If strBlockType = BLOCKTYPE.CIRCULAR(RENRENIAWritingMode.HumanReadable) Then MsgBox(Globalizer.GetString("StylusMovementCircularBlockWarning"), MsgBoxStyle.Information, Globalizer.GetString("Warning"))

            ' The unit string "mm" selects the metric dialog, and any other value selects the inch
            ' dialog; both take the same arguments.
            If m_UC.m_Machine.Units = "mm" Then
                Dim StylusMovementFrame As New MarkingFile.frmUC5GStylusMovement(m_UC, strBlockType, XCoord, YCoord, ZCoord, Angle, ymove, strRotation, m_UC.m_Machine.DMCName <> "", m_UC.m_Machine.AxeZName <> "")

                If StylusMovementFrame.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    ' On OK, X and Y are always written from the dialog, DMCANGLE only when bDMC
                    ' is set and ZMOVE only when bZ is set; other columns are left unchanged.
                    colTbFilesBlocks(iSelectedFile).Rows(CurrentMarkingFileControl.FileStatus.iBlockPosition)("X") = StylusMovementFrame.OldXCoord
                    colTbFilesBlocks(iSelectedFile).Rows(CurrentMarkingFileControl.FileStatus.iBlockPosition)("Y") = StylusMovementFrame.OldYCoord
                    If bDMC = True Then colTbFilesBlocks(iSelectedFile).Rows(CurrentMarkingFileControl.FileStatus.iBlockPosition)("DMCANGLE") = StylusMovementFrame.DMCAngle
                    If bZ Then colTbFilesBlocks(iSelectedFile).Rows(CurrentMarkingFileControl.FileStatus.iBlockPosition)("ZMOVE") = StylusMovementFrame.ZPosition
                    CurrentMarkingFileControl.RefreshFileDisplay(CurrentMarkingFileControl.FileStatus.iBlockPosition)

                    ' Clicking preview twice switches it off and back on, so an open preview is
                    ' redrawn with the new coordinates.
                    If btnPreview.Checked Then
                        mnuPreview.PerformClick()
                        mnuPreview.PerformClick()
                    End If

                    FileModified()

                End If
                ' Disposed here because a form shown with ShowDialog is not disposed on closing.
                StylusMovementFrame.Dispose()

            Else
                ' Inch version of the branch above, with the same write-back rules.
                Dim StylusMovementFrame As New MarkingFile.frmUC5GStylusMovementInches(m_UC, strBlockType, XCoord, YCoord, ZCoord, Angle, ymove, strRotation, m_UC.m_Machine.DMCName <> "", m_UC.m_Machine.AxeZName <> "")

                If StylusMovementFrame.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    colTbFilesBlocks(iSelectedFile).Rows(CurrentMarkingFileControl.FileStatus.iBlockPosition)("X") = StylusMovementFrame.OldXCoord
                    colTbFilesBlocks(iSelectedFile).Rows(CurrentMarkingFileControl.FileStatus.iBlockPosition)("Y") = StylusMovementFrame.OldYCoord
                    If bDMC = True Then colTbFilesBlocks(iSelectedFile).Rows(CurrentMarkingFileControl.FileStatus.iBlockPosition)("DMCANGLE") = StylusMovementFrame.DMCAngle
                    If bZ Then colTbFilesBlocks(iSelectedFile).Rows(CurrentMarkingFileControl.FileStatus.iBlockPosition)("ZMOVE") = StylusMovementFrame.ZPosition
                    CurrentMarkingFileControl.RefreshFileDisplay(CurrentMarkingFileControl.FileStatus.iBlockPosition)

                    If btnPreview.Checked Then
                        mnuPreview.PerformClick()
                        mnuPreview.PerformClick()
                    End If

                    FileModified()

                End If
                StylusMovementFrame.Dispose()
            End If
        End If

    End Sub

  

#End Region


#Region "CHRONO Starting-Editing-Stopping"    'Chrono Handling -------------------------------------------------------------------'

    ''' <summary>
    ''' Each tick adds one and, when the label is visible, shows the scaled count; for example 20
    ''' ticks give 20/10/1.0634 ≈ 1.881, shown as "1.881 s".
    ''' </summary>
    Private Sub tmrChrono_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrChrono.Tick
        ChronoTick += 1
        If tsslChrono.Visible Then tsslChrono.Text = Format(ChronoTick / 10 / 1.0634, "#.###") & " s"
    End Sub
#End Region

#Region "Blinking buttons control "

    Private Sub tmrBlink_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrBlink.Tick

    End Sub
#End Region



#Region "Drag & Drop file opening control"

    ''' <summary>
    ''' The drop is accepted only if every dragged path ends with ".renrenia" (a case-sensitive
    ''' test); the first other path sets the effect to None and ends the check.
    ''' </summary>
    Private Sub DataTabControl_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles DataTabControl.DragEnter
        'test if object dragged is a file
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            For Each sFiles As String In e.Data.GetData(DataFormats.FileDrop)
                'Test if the file is a .renrenia file
                If sFiles.EndsWith(".renrenia") Then
                    e.Effect = DragDropEffects.All
                Else
                    ' Ceci ne devrait pas arriver vu le filtre mais on sait jamais
                    e.Effect = DragDropEffects.None
                    Exit For
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Each dropped path is opened in turn; this handler does not check extensions again and relies
    ''' on the effect chosen in DragEnter.
    ''' </summary>
    Private Sub DataTabControl_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles DataTabControl.DragDrop
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            For Each sFile As String In e.Data.GetData(DataFormats.FileDrop)
                OpenSpecificStartFile(sFile)
            Next
        End If
    End Sub

#End Region

#Region "Changing file page"

    ''' <summary>
    ''' Tab 0 holds no file, and tab k shows file k-1; for example selecting tab 3 makes
    ''' iSelectedFile 2 and rebuilds the marking-file control for it.
    ''' </summary>
    Private Sub DataTabControl_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataTabControl.SelectedIndexChanged
        If m_UC Is Nothing Then Exit Sub
        ActualSelectedTabPage = DataTabControl.SelectedTab
        If iSelectedFile <> -1 Then
            ' Leaving a file for tab 0 clears the selection, updates menu access, reports an empty
            ' path with FilePathChange, resets shortcuts and stops before any control is built.
            If DataTabControl.SelectedIndex = 0 Then
                If m_UC.m_Machine.Connected = True AndAlso m_UC.m_Machine.AutonomousModeActive = False Then
                End If
                iSelectedFile = -1
                MenuAccess()
                RaiseEvent FilePathChange("", False)

                MainShortcuts()
                Exit Sub
            End If

        Else
            If DataTabControl.SelectedIndex <> 0 Then
                If m_UC.m_Machine.Connected = True Then
                End If
            End If
        End If

        ' Reached on every tab change except a move from a file tab to tab 0.
        iSelectedFile = DataTabControl.SelectedIndex - 1
        MainShortcuts()
        Cursor.Current = Cursors.WaitCursor
        CreateMarkingFileControl()
        ' The preview button and menu item are synced with the new control's graphics mode.
        btnPreview.Checked = CurrentMarkingFileControl.GraphicsMode
        mnuPreview.Checked = CurrentMarkingFileControl.GraphicsMode

        Cursor.Current = Cursors.Arrow
    End Sub
#End Region


#Region "MarkingFileControl management functions"
    ''' <summary>
    ''' Saves the control's file status in the Tag of the tab page recorded by the last tab change,
    ''' then disposes the control; setting it to Nothing makes a second call do nothing.
    ''' </summary>
    Public Sub DeleteMarkingFileControl()
        If MarkingFileControl Is Nothing = False Then
            ActualSelectedTabPage.Tag = MarkingFileControl.FileStatus
            MarkingFileControl.Dispose()
            MarkingFileControl = Nothing
        End If
    End Sub
#End Region

End Class
