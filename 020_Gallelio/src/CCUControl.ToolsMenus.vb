' Runs the control's menu and toolbar commands, mostly by opening modal dialogs built from
' m_ApplicationParameters and the connected machine m_UC.m_Machine. The marking data input handler
' holds ShowMarkingProgressWindow at True while its dialog runs, then reloads every marking data
' input setting from the registry and puts the flag back. The stylus movement handler reads the
' selected block's row from colTbFilesBlocks(iSelectedFile) according to its block type and lets
' the user move the stylus in a metric or inch dialog. If the user accepts, it writes the new
' values back to that row, then refreshes the file display and preview and marks the file
' modified.
Imports CommonStructure

''' <summary>
''' Marking data input, plugins, about and stylus movement menu handlers, as 023's CCUControl has
''' them (CCUControl.ToolsAndFileTabs.vb and CCUControl.ToolbarAndMenuBar.vb there), and the
''' shortcuts button.
''' </summary>
Partial Public Class CCUControl
    Inherits System.Windows.Forms.UserControl

#Region " Marking menu "

    Private Sub mnuMarkingDataInput_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuMarkingDataInput.Click
        ' Keeps the caller's flag so it can be restored at the end; the dialog is created and
        ' shown while the flag is forced to True.
        Dim b As Boolean = m_ApplicationParameters.ShowMarkingProgressWindow
        m_ApplicationParameters.ShowMarkingProgressWindow = True

        Dim frm As New frmMarkingDataInput(m_ApplicationParameters, m_UC.m_Machine.Serie, Me)
        ' The dialog result is not acted on, so the settings below are reloaded whether the user
        ' pressed OK or cancelled.
        If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then

        End If
        ' The DV_ fields of this instance supply the second argument of each GetValue call below,
        ' used as the value when the registry does not return one.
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


        ' Restores the value saved at the start, so the forced True lasts only for this handler.
        m_ApplicationParameters.ShowMarkingProgressWindow = b
    End Sub

#End Region

#Region " Plugins menu "

    Private Sub mnuLogoEditor_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuLogoEditor.Click
        ' The editor is built with False and disposed as soon as its modal dialog closes.
        Dim FrmEditLogo As New ZenvaRix.frmEditLogo(False)
        FrmEditLogo.ShowDialog()
        FrmEditLogo.Dispose()
    End Sub

    Private Sub mnuConvertFiles_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuOldMarkingFileConversion.Click
        ' The converter works from the application's saving folder and is shown with this control
        ' as owner.
        Dim OldMarkingFileConversion As New UCConfiguration.frm200ToRENRENIA(m_ApplicationParameters.SavingFolder)
        OldMarkingFileConversion.ShowDialog(Me)
        OldMarkingFileConversion.Dispose()
    End Sub

    Private Sub mnuPO3Viewer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPO3Viewer.Click
        ' The viewer is opened with an empty string as its only argument.
        Dim fv As New ValsaRia.frmPO3Viewer("")
        fv.ShowDialog()
    End Sub

#End Region

#Region " Help menu "

    Private Sub mnuAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAbout.Click
        ' The menu item's own text is passed to the about dialog.
        Dim frmAbout As New frmAbout(Me.m_ApplicationParameters, mnuAbout.Text)
        frmAbout.ShowDialog()
    End Sub

#End Region

#Region " Block menu "

    Private Sub mnuStylusMovement_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuCoordinatesSetting.Click
        ' Nothing happens unless the machine is connected, is not in autonomous mode and admin
        ' mode is on; these checks come before any selection change or table read.
        If Not m_UC.m_Machine.Connected OrElse m_UC.m_Machine.AutonomousModeActive Then Exit Sub
        If m_ApplicationParameters.AdminMode = False Then Exit Sub


        ' Runs before the block position is read, so the row used below is the one selected after
        ' this call.
        CurrentMarkingFileControl.SelectNextBlockControl()


        'valori passati alla form
        Dim XCoord As Single
        Dim YCoord As Single
        ' Only a Z-axis block sets ZCoord, and only a DMC block replaces the default compact
        ' counterclockwise rotation, so other types pass 0 and that default to the dialog.
        Dim ZCoord As Single = 0
        Dim Angle As Single
        Dim ymove As Single
        Dim zMove As Single
        Dim strBlockType As String
        Dim strRotation As String = Trigo.COUNTERCLOCKWISE(RENRENIAWritingMode.Compact)
        Dim bDMC As Boolean = False
        Dim bZ As Boolean = False

        ' From here on, reads and writes use the graphic view's block position when graphics mode
        ' is on. The block type below is read with that same position.
        If CurrentMarkingFileControl.GraphicsMode Then CurrentMarkingFileControl.FileStatus = CurrentMarkingFileControl.FileGraphics.FileStatus

        ' The row index is iBlockPosition of FileStatus, taken from the graphics view when
        ' graphics mode is on.
        strBlockType = colTbFilesBlocks(iSelectedFile).Rows(CurrentMarkingFileControl.FileStatus.iBlockPosition)("BLOCKTYPE")

        ' For example, a circular block passes its RADIUS as ymove, while linear, 2D code and
        ' figure blocks leave ymove at 0. Any other block type leaves without prompting.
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
            Case BLOCKTYPE.ZAXIS(RENRENIAWritingMode.HumanReadable)
                ' A Z-axis block needs a named Z axis. If the machine also has a DMC, bDMC is set
                ' so DMCANGLE is written back as well.
                If m_UC.m_Machine.AxeZName = "" Then Exit Sub
                bZ = True
                bDMC = m_UC.m_Machine.DMCName <> ""
                ZCoord = colTbFilesBlocks(iSelectedFile).Rows(CurrentMarkingFileControl.FileStatus.iBlockPosition)("ZMOVE")
            Case BLOCKTYPE.DMC(RENRENIAWritingMode.HumanReadable)
                ' A DMC block needs a named DMC, and it uses DMCANGLE and DMCROTATION instead of
                ' ANGLE.
                If m_UC.m_Machine.DMCName = "" Then Exit Sub
                bDMC = True
                XCoord = colTbFilesBlocks(iSelectedFile).Rows(CurrentMarkingFileControl.FileStatus.iBlockPosition)("X")
                YCoord = colTbFilesBlocks(iSelectedFile).Rows(CurrentMarkingFileControl.FileStatus.iBlockPosition)("Y")
                Angle = colTbFilesBlocks(iSelectedFile).Rows(CurrentMarkingFileControl.FileStatus.iBlockPosition)("DMCANGLE")
                strRotation = colTbFilesBlocks(iSelectedFile).Rows(CurrentMarkingFileControl.FileStatus.iBlockPosition)("DMCROTATION")
            Case Else
                Exit Sub
        End Select

        ' Nothing is changed unless the user answers Yes; circular blocks get an extra
        ' informational warning before the dialog opens.
        If MsgBox(Globalizer.GetString("MoveStylusAsking"), MsgBoxStyle.YesNo, Globalizer.GetString("F3")) = MsgBoxResult.Yes Then
            If strBlockType = BLOCKTYPE.CIRCULAR(RENRENIAWritingMode.HumanReadable) Then MsgBox(Globalizer.GetString("StylusMovementCircularBlockWarning"), MsgBoxStyle.Information, Globalizer.GetString("Warning"))

            ' The Units string must be exactly "mm" to get the metric dialog; any other value,
            ' including an empty one, selects the inches dialog.
            If m_UC.m_Machine.Units = "mm" Then
                Dim StylusMovementFrame As New MarkingFile.frmUC5GStylusMovement(m_UC, strBlockType, XCoord, YCoord, ZCoord, Angle, ymove, strRotation, m_UC.m_Machine.DMCName <> "", m_UC.m_Machine.AxeZName <> "")

                ' X and Y are written back for every accepted block type, DMCANGLE only when bDMC
                ' is set and ZMOVE only when bZ is set.
                If StylusMovementFrame.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    colTbFilesBlocks(iSelectedFile).Rows(CurrentMarkingFileControl.FileStatus.iBlockPosition)("X") = StylusMovementFrame.OldXCoord
                    colTbFilesBlocks(iSelectedFile).Rows(CurrentMarkingFileControl.FileStatus.iBlockPosition)("Y") = StylusMovementFrame.OldYCoord
                    If bDMC = True Then colTbFilesBlocks(iSelectedFile).Rows(CurrentMarkingFileControl.FileStatus.iBlockPosition)("DMCANGLE") = StylusMovementFrame.DMCAngle
                    If bZ Then colTbFilesBlocks(iSelectedFile).Rows(CurrentMarkingFileControl.FileStatus.iBlockPosition)("ZMOVE") = StylusMovementFrame.ZPosition
                    ' Redraws the file at the same block position so the edited row is shown.
                    CurrentMarkingFileControl.RefreshFileDisplay(CurrentMarkingFileControl.FileStatus.iBlockPosition)

                    ' The preview menu handler is run twice, and only while the preview button is
                    ' checked, so a handler that toggles preview ends in its starting state after
                    ' rebuilding from the edited row.
                    If btnPreview.Checked Then
                        mnuPreview.PerformClick()
                        mnuPreview.PerformClick()
                    End If

                    ' Called only after an accepted dialog, so a cancelled move leaves the file
                    ' unmarked.
                    FileModified()

                End If
                ' Disposed whether or not the dialog returned OK.
                StylusMovementFrame.Dispose()

            Else
                ' Gets the same arguments as the metric dialog, and the write-back below matches
                ' the metric branch step for step.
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

#Region " Toolbar "

    Private Sub btnShortcuts_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShortcuts.Click
        ' Shown modeless with Show, so this handler returns at once and the form is not disposed
        ' here.
        Dim frmTemp As New frmShortcuts(m_ApplicationParameters)
        frmTemp.Show()
    End Sub

#End Region

End Class
