' Connects the CCUControl toolbar and menu bar to their actions. Most toolbar buttons call
' PerformClick on a matching menu item, so each action lives in the menu item's Click handler and
' both entry points behave the same way. Most menu items then pass the work to the parent frmMain,
' or to origin and marking routines in this class. The Marking region keeps the production toolbar
' items enabled only when their menu items are, and it holds helpers for the validation dialog and
' the shared production flags. The file region applies bulk edits from a dialog to rows of the
' current marking file's block table, then refreshes the display and preview, and shows the
' selected file converted in two writing modes.
Imports CommonStructure.Util
Imports UCTranslation
Imports System.IO
Imports CommonStructure
Imports ProductionMode

Partial Public Class CCUControl
    Inherits System.Windows.Forms.UserControl

#Region "Variables declarations"

#End Region

#Region "Controls"

#End Region

#Region "Toolbar"

    ''' <summary>
    ''' The toolbar button has no logic of its own; it raises mnuNew's Click so New runs through the
    ''' same handler whether it starts from the toolbar or the menu.
    ''' </summary>
    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        'Fichier---Nouveau
        mnuNew.PerformClick()
    End Sub

    Private Sub btnOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpen.Click
        'Fichier---Ouvrir
        mnuOpen.PerformClick()
    End Sub
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        'Fichier---Sauvegarder
        mnuSave.PerformClick()
    End Sub

    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        ' Preview is reached only through the menu item's handler, so any change to preview
        ' behaviour belongs there and not here.
        mnuPreview.PerformClick()
    End Sub

    Private Sub btnMarkOnce_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMarkOnce.Click
        'Marquage---Sur pièce
        mnuMarkOnce.PerformClick()
    End Sub

    Private Sub btnMarkNTimes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMarkNTimes.Click
        'Marquage---X fois
        mnuMarkNTimes.PerformClick()
    End Sub

    Private Sub btnMarkInfinite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMarkInfinite.Click
        'Marquage---Infini
        mnuMarkInfinite.PerformClick()
    End Sub

    Private Sub btnMarkingDataInput_Click(sender As Object, e As EventArgs) Handles btnMarkingDataInput.Click
        'Marquage---Data input
        mnuMarkingDataInput.PerformClick()
    End Sub

    Private Sub btnStartMarking_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStartMarking.Click
        ' Unlike most buttons in this region, start and stop call the marking routines directly
        ' instead of going through a menu item.
        LaunchMarking()
    End Sub

    Private Sub btnStopMarking_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStopMarking.Click
        StopMarking()
    End Sub

    Private Sub btnLogin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLogin.Click
        mnuLogin.PerformClick()
    End Sub

    Private Sub btnDatabase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDatabase.Click
        mnuDatabase.PerformClick()
    End Sub

    Private Sub btnLog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLog.Click
        mnuLog.PerformClick()
    End Sub

    Private Sub btnPreferences_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreferences.Click
        mnuPreferences.PerformClick()
    End Sub

    Private Sub btnXYOrigins_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnXYOrigins.Click
        ' The button and the menu item use different names (btnXYOrigins, mnuXYOrigin); a search
        ' for one name alone will not find the other.
        mnuXYOrigin.PerformClick()
    End Sub

    Private Sub btnDMCOrigin_Click(sender As Object, e As EventArgs) Handles btnDMCOrigin.Click
        mnuDMCOrigin.PerformClick()
    End Sub

    Private Sub btnZAxisOrigin_Click(sender As Object, e As EventArgs) Handles btnZAxisOrigin.Click
        mnuZAxisOrigin.PerformClick()
    End Sub

    ''' <summary>
    ''' Handles ButtonClick, not Click. On a split button this fires only for the main button part,
    ''' so opening its drop-down does not open the connection manager.
    ''' </summary>
    Private Sub btnConnectionConfig_ButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConnectionConfig.ButtonClick
        mnuConnections.PerformClick()
    End Sub
    Private Sub btnConnectionTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConnectionTest.Click
        mnuConnectionTest.PerformClick()
    End Sub

    Private Sub btnQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnQuit.Click
        ' Quit is routed through mnuQuit so that any exit handling in that handler also runs for
        ' the toolbar button.
        mnuQuit.PerformClick()
    End Sub

#End Region

#Region "MenuBar"

    Private Sub mnuLogin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuLogin.Click
        ' Every frmMain call in this region uses DirectCast on ParentForm, so the control must be
        ' hosted on frmMain; on any other form the cast throws InvalidCastException.
        DirectCast(Me.ParentForm, frmMain).Login()
        ' After login, the exchange folder scan starts automatically only when all three
        ' conditions hold: SpecName equals this exact literal, admin mode is off, and the machine
        ' reports Connected. The comparison is an exact string match, so any other spec name skips
        ' the scan.
        If m_ApplicationParameters.SpecName = "OBTANIX YT612906 / YT639173" AndAlso Not m_ApplicationParameters.AdminMode AndAlso m_UC.m_Machine.Connected Then
            ' The scan is started by clicking its button, which reuses that button's handler
            ' instead of calling the scan code directly.
            btnStartExchangeFolderScan.PerformClick()
        End If
    End Sub
    Private Sub mnuAdminPassword_Click(sender As Object, e As EventArgs) Handles mnuAdminPassword.Click
        DirectCast(Me.ParentForm, frmMain).AdminPasswordSetting()
    End Sub
    Private Sub mnuOperators_Click(sender As Object, e As EventArgs) Handles mnuOperators.Click
        DirectCast(Me.ParentForm, frmMain).OperatorsList()
    End Sub
    Private Sub mnuOperatorModeSetting_Click(sender As Object, e As EventArgs) Handles mnuOperatorModeSetting.Click
        DirectCast(Me.ParentForm, frmMain).OperatorModeSetting()
    End Sub
    Private Sub mnuV9SerialNumberTellerix_Click(sender As Object, e As EventArgs) Handles mnuV9SerialNumberTellerix.Click
        DirectCast(Me.ParentForm, frmMain).V9SerialNumberTellerix()
    End Sub
    Private Sub mnuDatabase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDatabase.Click
        DirectCast(Me.ParentForm, frmMain).DatabaseSetting()
    End Sub

    Private Sub mnuLog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuLog.Click
        DirectCast(Me.ParentForm, frmMain).LogSetting()
    End Sub

    Private Sub mnuPreferences_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPreferences.Click
        DirectCast(Me.ParentForm, frmMain).Preferences()
    End Sub

    Private Sub mnuConnections_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConnections.Click
        DirectCast(Me.ParentForm, frmMain).ManageConnections()
    End Sub
    Private Sub mnuVirtualMachine_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuVirtualMachine.Click
        DirectCast(Me.ParentForm, frmMain).AddVirtualCU()
    End Sub

    Private Sub mnuConnectionTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConnectionTest.Click
        DirectCast(Me.ParentForm, frmMain).TestConnection()
    End Sub

    Private Sub InformationsSystèmeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSystemInformations.Click
        DirectCast(Me.ParentForm, frmMain).GetSystemInformations()
    End Sub

    Private Sub mnuXYOrigin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuXYOrigin.Click
        ' Origin commands call local routines in this control rather than frmMain methods, unlike
        ' the settings items above.
        BackToOrigins()
    End Sub

    Private Sub mnuDMCOrigin_Click(sender As Object, e As EventArgs) Handles mnuDMCOrigin.Click
        BackToDMCOrigin()
    End Sub

    Private Sub mnuZAxisOrigin_Click(sender As Object, e As EventArgs) Handles mnuZAxisOrigin.Click
        BackToZOrigin()
    End Sub
    ''' <summary>
    ''' One handler serves all sixteen language menu items; the item that was clicked is identified
    ''' only through its Tag.
    ''' </summary>
    Private Sub LangageChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
        mnuFrancais.Click, mnuAnglais.Click, mnuAmericain.Click, mnuAllemand.Click, mnuEspagnol.Click, mnuItalien.Click, mnuDanois.Click, mnuRoumain.Click, mnuPolonais.Click, mnuTcheque.Click, mnuJaponais.Click, mnuChinois.Click, mnuCoreen.Click, mnuRusse.Click, mnuBresilien.Click, mnuTurc.Click
        ' sender is typed Object, so .tag is resolved late-bound at run time. Each language item's
        ' Tag must hold the value SetInterfaceLanguage expects, or the call fails or applies the
        ' wrong language.
        SetInterfaceLanguage(sender.tag)
    End Sub

    Private Sub mnuPO3Viewer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPO3Viewer.Click
        Dim fv As New ValsaRia.frmPO3Viewer("")
        ' Shown with ShowDialog, so the viewer is modal and this handler returns only after it
        ' closes.
        fv.ShowDialog()
    End Sub

    Private Sub mnuAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAbout.Click
        ' The About form gets the shared application parameters and the menu item's current text,
        ' which is the caption after any interface translation.
        Dim frmAbout As New frmAbout(Me.m_ApplicationParameters, mnuAbout.Text)
        frmAbout.ShowDialog()
    End Sub

#End Region

#Region "Marking"

    'Disables the productionView button in the toolbar ans the menuStrip simultaneously
    'when the menuStrip is disabled, the toolbar button follow
    Private Sub mnuUnitModeProduction_EnabledChanged(sender As Object, e As EventArgs) Handles mnuUnitModeProduction.EnabledChanged
        ' Both the toolbar button and the tbm item take their enabled state from the menu item, so
        ' the menu item is the single control to enable or disable.
        btnProductionOnce.Enabled = mnuUnitModeProduction.Enabled
        tbmUnitProduction.Enabled = mnuUnitModeProduction.Enabled
    End Sub

    Private Sub mnuBatchModeProduction_EnabledChanged(sender As Object, e As EventArgs) Handles mnuBatchModeProduction.EnabledChanged
        ' Batch mode works the same way as unit mode: disabling mnuBatchModeProduction also
        ' disables btnProductionNTimes and tbmBatchProduction.
        btnProductionNTimes.Enabled = mnuBatchModeProduction.Enabled
        tbmBatchProduction.Enabled = mnuBatchModeProduction.Enabled
    End Sub

    Private Sub btnProductionOnce_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProductionOnce.Click
        ' Because the button only clicks the menu item, and its enabled state follows the menu
        ' item through the handlers above, unit production cannot be started from the toolbar
        ' while the menu entry is disabled.
        mnuUnitModeProduction.PerformClick()
    End Sub
    Private Sub btnProductionNTimes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProductionNTimes.Click
        mnuBatchModeProduction.PerformClick()
    End Sub

    ''' <summary>
    ''' Shows the validation dialog for a production marking file together with a proposed count. OK
    ''' returns True and stores the count confirmed in the dialog. Any other result closes the
    ''' production marking file and returns False, so a caller should continue only on True.
    ''' </summary>
    Private Function ValidationBox(ByVal strMarkingFile As String, ByVal iNumberOfMarkings As Integer) As Boolean
        Dim frmValidationBox As New frmValidationBox(Me.m_ApplicationParameters.ProductionMode, strMarkingFile, iNumberOfMarkings)
        If frmValidationBox.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' Total takes the dialog's NumberOfMarkings, not iNumberOfMarkings, so a count the
            ' user edited in the dialog replaces the proposed one.
            Me.MarkingParameters.Total = frmValidationBox.NumberOfMarkings
            Return True
        Else
            ' Cancelling closes the production file here, so a caller must not use it after a
            ' False result.
            CloseProductionMarkingFile()
            Return False
        End If
    End Function

    ''' <summary>
    ''' Writes the three production flags into the ProductionMode object of the shared application
    ''' parameters, which frmValidationBox also receives.
    ''' </summary>
    Private Sub SetProductionFlags(ByVal bIntegratedBatch As Boolean, ByVal bSemiAutoProduction As Boolean, Optional ByVal bFreeSelection As Boolean = False)
        Me.m_ApplicationParameters.ProductionMode.bIntegratedBatch = bIntegratedBatch
        Me.m_ApplicationParameters.ProductionMode.bSemiAutoProduction = bSemiAutoProduction
        ' bFreeSelection is optional and defaults to False, so a call that leaves it out clears
        ' any free selection set by an earlier call.
        Me.m_ApplicationParameters.ProductionMode.bFreeSelection = bFreeSelection
    End Sub

#End Region

#Region "MenuBar_Fichier"

    ''' <summary>
    ''' Applies the edits chosen in the bulk-modification dialog to a set of blocks in the current
    ''' marking file. The rows are collected first as zero-based indices, then every ticked property
    ''' is written to each of those rows. Nothing changes unless the dialog returns OK.
    ''' </summary>
    Private Sub mnuBulkModifications_Click(sender As Object, e As EventArgs) Handles mnuBulkModifications.Click
        Dim frm As New MarkingFile.frmBulkModifications(m_UC.m_Machine)
        If frm.ShowDialog() = DialogResult.OK Then
            ' arBlocks holds zero-based row indices into tbBlock, while the dialog's Range uses
            ' one-based block numbers.
            Dim arBlocks As New ArrayList
            arBlocks.Clear()
            Select Case frm.ModificationsOn
                Case MarkingFile.frmBulkModifications.ModificationsOnEnum.All
                    ' All: every row index from 0 to Rows.Count - 1; an empty table adds nothing.
                    For i As Integer = 0 To CurrentMarkingFileControl.tbBlock.Rows.Count - 1
                        arBlocks.Add(i)
                    Next
                Case MarkingFile.frmBulkModifications.ModificationsOnEnum.Selected
                    ' Selected: only the block currently positioned in the file control.
                    arBlocks.Add(CurrentMarkingFileControl.FileStatus.iBlockPosition)
                Case MarkingFile.frmBulkModifications.ModificationsOnEnum.Range
                    ' Range accepts three forms: "a-b", a comma list, or a single number. An empty
                    ' Range adds no rows, so only the refresh steps below run.
                    If frm.Range <> String.Empty Then
                        If frm.Range.IndexOf("-") <> -1 Then
                            Dim strBlocks() = frm.Range.Split("-")
                            ' The bounds are clamped to 1..Rows.Count before the shift to
                            ' zero-based. Example with 10 rows: "3-5" gives indices 2, 3 and 4,
                            ' and "0-20" is clamped to 1-10 and gives 0 to 9. If the start is
                            ' above the end, the loop adds nothing.
                            If strBlocks(0) < 1 Then strBlocks(0) = 1
                            If strBlocks(1) > CurrentMarkingFileControl.tbBlock.Rows.Count Then strBlocks(1) = CurrentMarkingFileControl.tbBlock.Rows.Count
                            Dim iStart As Integer = strBlocks(0) - 1
                            Dim iEnd As Integer = strBlocks(1) - 1
                            For i As Integer = iStart To iEnd
                                arBlocks.Add(i)
                            Next
                        Else
                            If frm.Range.IndexOf(",") <> -1 Then
                                ' RemoveEmptyEntries drops empty pieces, so "2,,4," still yields 2
                                ' and 4.
                                Dim strBlocks() = frm.Range.Split(New Char() {","c}, StringSplitOptions.RemoveEmptyEntries)
                                For i As Integer = 0 To strBlocks.GetUpperBound(0)
                                    ' Numbers outside 1..Rows.Count are skipped rather than
                                    ' clamped. Example with 10 rows: "2,15,4" adds indices 1 and
                                    ' 3.
                                    If CType(strBlocks(i), Integer) > 0 AndAlso CType(strBlocks(i), Integer) <= CurrentMarkingFileControl.tbBlock.Rows.Count Then
                                        arBlocks.Add(CType(strBlocks(i), Integer) - 1)
                                    End If
                                Next
                            Else
                                ' A single number must also be within 1..Rows.Count. For example,
                                ' "7" adds index 6.
                                If CType(frm.Range, Integer) > 0 AndAlso CType(frm.Range, Integer) <= CurrentMarkingFileControl.tbBlock.Rows.Count Then
                                    arBlocks.Add(frm.Range - 1)
                                End If
                            End If
                        End If
                    End If
            End Select

            Dim iRowIndex As Integer
            ' A row listed twice, for example in "2,2", is edited twice, so offsets are added
            ' twice to that row.
            For Each iRowIndex In arBlocks
                'MODIFY THE WHOLE FILE BECAUSE THE OLD LABELS CAN BE RETAINED
                If frm.ModifyFont Then
                    ' Font is written only when its box is ticked; otherwise each block keeps its
                    ' font.
                    CurrentMarkingFileControl.tbBlock.Rows(iRowIndex).Item("FONT") = frm.Font
                End If
                If frm.ModifyHeight Then
                    ' Height, X, Y and Strength are replaced outright. Only the offset options
                    ' below add to the value already in the row.
                    CurrentMarkingFileControl.tbBlock.Rows(iRowIndex).Item("HEIGHT") = frm.Height
                End If
                If frm.ModifyXPosition Then
                    CurrentMarkingFileControl.tbBlock.Rows(iRowIndex).Item("X") = frm.XPosition
                End If
                If frm.ModifyYPosition Then
                    CurrentMarkingFileControl.tbBlock.Rows(iRowIndex).Item("Y") = frm.YPosition
                End If

                ' X offset has two paths. Line figures store their points in the LINES column, so
                ' each point is shifted there. Every other block shifts its single X column.
                If frm.ModifyXOffset Then
                    If CurrentMarkingFileControl.tbBlock.Rows(iRowIndex).Item("BLOCKTYPE") = BLOCKTYPE.FIGURE(CommonStructure.RENRENIAWritingMode.HumanReadable) AndAlso _
                        CurrentMarkingFileControl.tbBlock.Rows(iRowIndex).Item("FIGURETYPE") = "LINE" Then
                        ' LINES is a comma-separated list of alternating X,Y values, so even
                        ' indices are X coordinates and odd indices are Y coordinates.
                        Dim strPoints() As String = CurrentMarkingFileControl.tbBlock.Rows(iRowIndex).Item("LINES").ToString.Split(",")
                        Dim strNewPoints As String = ""
                        For i As Integer = 0 To strPoints.GetUpperBound(0)
                            If i Mod 2 = 0 Then
                                ' Each X coordinate is clamped to 0..CourseX. Example:
                                ' "10,20,30,40" with XOffset 5 and CourseX 32 becomes
                                ' "15,20,32,40".
                                If CSng(strPoints(i)) + frm.XOffset < 0 Then
                                    strNewPoints += "0"
                                ElseIf CSng(strPoints(i)) + frm.XOffset > m_UC.m_Machine.CourseX Then
                                    strNewPoints += m_UC.m_Machine.CourseX.ToString(System.Globalization.CultureInfo.InvariantCulture)
                                Else
                                    ' InvariantCulture writes a period as the decimal mark, so a
                                    ' value such as 12.5 cannot add an extra comma that would
                                    ' break the list.
                                    strNewPoints += (CSng(strPoints(i)) + frm.XOffset).ToString(System.Globalization.CultureInfo.InvariantCulture)
                                End If
                            Else
                                strNewPoints += strPoints(i)
                            End If
                            ' A comma goes between values but not after the last one, which keeps
                            ' the original list shape.
                            If i <> strPoints.GetUpperBound(0) Then
                                strNewPoints += ","
                            End If
                        Next
                        CurrentMarkingFileControl.tbBlock.Rows(iRowIndex).Item("LINES") = strNewPoints
                    Else

                        ' The X column is clamped to 0..CourseX. Example: X 95 with XOffset 10 and
                        ' CourseX 100 stores 100, and X 3 with XOffset -5 stores 0.
                        If (CurrentMarkingFileControl.tbBlock.Rows(iRowIndex).Item("X") + frm.XOffset) < 0 Then
                            CurrentMarkingFileControl.tbBlock.Rows(iRowIndex).Item("X") = 0
                        ElseIf (CurrentMarkingFileControl.tbBlock.Rows(iRowIndex).Item("X") + frm.XOffset) > m_UC.m_Machine.CourseX Then
                            CurrentMarkingFileControl.tbBlock.Rows(iRowIndex).Item("X") = m_UC.m_Machine.CourseX
                        Else
                            CurrentMarkingFileControl.tbBlock.Rows(iRowIndex).Item("X") += frm.XOffset
                        End If
                    End If
                End If

                ' Same as the X offset but on odd indices and Y, clamped to 0..CourseY.
                If frm.ModifyYOffset Then
                    If CurrentMarkingFileControl.tbBlock.Rows(iRowIndex).Item("BLOCKTYPE") = BLOCKTYPE.FIGURE(CommonStructure.RENRENIAWritingMode.HumanReadable) AndAlso _
                        CurrentMarkingFileControl.tbBlock.Rows(iRowIndex).Item("FIGURETYPE") = "LINE" Then
                        Dim strPoints() As String = CurrentMarkingFileControl.tbBlock.Rows(iRowIndex).Item("LINES").ToString.Split(",")
                        Dim strNewPoints As String = ""
                        For i As Integer = 0 To strPoints.GetUpperBound(0)
                            ' Odd indices are the Y coordinates; the X coordinates are copied
                            ' through unchanged.
                            If i Mod 2 <> 0 Then
                                If CSng(strPoints(i)) + frm.YOffset < 0 Then
                                    strNewPoints += "0"
                                ElseIf CSng(strPoints(i)) + frm.YOffset > m_UC.m_Machine.CourseY Then
                                    strNewPoints += m_UC.m_Machine.CourseY.ToString(System.Globalization.CultureInfo.InvariantCulture)
                                Else
                                    strNewPoints += (CSng(strPoints(i)) + frm.YOffset).ToString(System.Globalization.CultureInfo.InvariantCulture)
                                End If
                            Else
                                strNewPoints += strPoints(i)
                            End If
                            If i <> strPoints.GetUpperBound(0) Then
                                strNewPoints += ","
                            End If
                        Next
                        CurrentMarkingFileControl.tbBlock.Rows(iRowIndex).Item("LINES") = strNewPoints
                    Else
                        If (CurrentMarkingFileControl.tbBlock.Rows(iRowIndex).Item("Y") + frm.YOffset) < 0 Then
                            CurrentMarkingFileControl.tbBlock.Rows(iRowIndex).Item("Y") = 0
                        ElseIf (CurrentMarkingFileControl.tbBlock.Rows(iRowIndex).Item("Y") + frm.YOffset) > m_UC.m_Machine.CourseY Then
                            CurrentMarkingFileControl.tbBlock.Rows(iRowIndex).Item("Y") = m_UC.m_Machine.CourseY
                        Else
                            CurrentMarkingFileControl.tbBlock.Rows(iRowIndex).Item("Y") += frm.YOffset
                        End If
                    End If
                End If

                If frm.ModifyStrength Then
                    CurrentMarkingFileControl.tbBlock.Rows(iRowIndex).Item("STRENGTH") = frm.Strength
                End If

                ' The absolute Z offset affects only rows that have no Z sensor and use absolute Z
                ' moves. ZMOVE is then clamped to 0..AxeZCourse.
                If frm.ModifyZOffsetAbsolute Then
                    ' The flags are stored as text in either short or long form, so both "N" and
                    ' "NO", and both "Y" and "YES", are checked.
                    If CurrentMarkingFileControl.tbBlock.Rows(iRowIndex).Item("ZUSESENSOR") = "NO" OrElse CurrentMarkingFileControl.tbBlock.Rows(iRowIndex).Item("ZUSESENSOR") = "N" Then
                        If CurrentMarkingFileControl.tbBlock.Rows(iRowIndex).Item("ZABSOLUTEMOVE") = "Y" OrElse CurrentMarkingFileControl.tbBlock.Rows(iRowIndex).Item("ZABSOLUTEMOVE") = "YES" Then
                            If (CurrentMarkingFileControl.tbBlock.Rows(iRowIndex).Item("ZMOVE") + frm.ZOffsetAbsolute) < 0 Then
                                CurrentMarkingFileControl.tbBlock.Rows(iRowIndex).Item("ZMOVE") = 0
                            ElseIf (CurrentMarkingFileControl.tbBlock.Rows(iRowIndex).Item("ZMOVE") + frm.ZOffsetAbsolute) > m_UC.m_Machine.AxeZCourse Then
                                CurrentMarkingFileControl.tbBlock.Rows(iRowIndex).Item("ZMOVE") = m_UC.m_Machine.AxeZCourse
                            Else
                                CurrentMarkingFileControl.tbBlock.Rows(iRowIndex).Item("ZMOVE") += frm.ZOffsetAbsolute
                            End If
                        End If
                    End If
                End If

                ' The relative Z offset affects only rows that have no Z sensor and do not use
                ' absolute Z moves. Each row therefore takes at most one of the two Z offsets.
                If frm.ModifyZOffsetRelative Then
                    If CurrentMarkingFileControl.tbBlock.Rows(iRowIndex).Item("ZUSESENSOR") = "NO" OrElse CurrentMarkingFileControl.tbBlock.Rows(iRowIndex).Item("ZUSESENSOR") = "N" Then
                        If CurrentMarkingFileControl.tbBlock.Rows(iRowIndex).Item("ZABSOLUTEMOVE") = "N" OrElse CurrentMarkingFileControl.tbBlock.Rows(iRowIndex).Item("ZABSOLUTEMOVE") = "NO" Then
                            ' The result is compared only with AxeZCourse; when it is above,
                            ' AxeZCourse is stored instead of the sum.
                            If (CurrentMarkingFileControl.tbBlock.Rows(iRowIndex).Item("ZMOVE") + frm.ZOffsetRelative) > m_UC.m_Machine.AxeZCourse Then
                                CurrentMarkingFileControl.tbBlock.Rows(iRowIndex).Item("ZMOVE") = m_UC.m_Machine.AxeZCourse
                            Else
                                CurrentMarkingFileControl.tbBlock.Rows(iRowIndex).Item("ZMOVE") += frm.ZOffsetRelative
                            End If
                        End If
                    End If
                End If
            Next
            ' The display is refreshed at the first edited row, or at the current block when
            ' arBlocks is empty.
            CurrentMarkingFileControl.RefreshFileDisplay(If(arBlocks.Count > 0, CInt(arBlocks(0)), CurrentMarkingFileControl.FileStatus.iBlockPosition))
            ' The file is marked as modified even when no row was collected, because this step
            ' runs after any OK result.
            FileModified()
            ' The preview is rebuilt last, after the table edits and the file-modified step.
            Me.RefreshPreviewAfterModificationsOnBlock()
        End If
    End Sub
    'RENRENIA
    Private Sub mnuRENRENIA_Click(sender As Object, e As EventArgs) Handles mnuRENRENIA.Click
        ' The first conversion runs with whatever m_Mode currently holds. The second runs after
        ' m_Mode is switched to RENRENIA, so the viewer can show both listings side by side.
        Dim arrText As String() = m_UC.ConvertToTextFileFormat(
                                                                        colDtrFilesInformations(iSelectedFile),
                                                                        colTbFilesBlocks(iSelectedFile),
                                                                        colTbFilesCounters(iSelectedFile),
                                                                        colTbFilesVariables(iSelectedFile),
                                                                        "",
                                                                        True,
                                                                        False,
                                                                        -1)
        ' This switch must come after the first conversion, otherwise both listings would be in
        ' RENRENIA.
        m_UC.m_Mode = CommonStructure.RENRENIAWritingMode.Compact

        ' Same inputs as the first call: the information row, blocks, counters and variables of
        ' the file at iSelectedFile, with identical flags. Only m_Mode differs between the two
        ' listings.
        Dim renrenia_txt As String() = m_UC.ConvertToTextFileFormat(
                                                                        colDtrFilesInformations(iSelectedFile),
                                                                        colTbFilesBlocks(iSelectedFile),
                                                                        colTbFilesCounters(iSelectedFile),
                                                                        colTbFilesVariables(iSelectedFile),
                                                                        "",
                                                                        True,
                                                                        False,
                                                                        -1)

        ' m_Mode is set to HumanReadable unconditionally, not back to the value it held before the
        ' first call, so this handler always leaves it HumanReadable.
        m_UC.m_Mode = CommonStructure.RENRENIAWritingMode.HumanReadable


        ' The viewer receives both listings: first the one produced before the mode switch, then
        ' the Compact one.
        Dim frm As New TorroZa.frmRENRENIAViewer(arrText, _
                                                            renrenia_txt)

        ' The dialog result is not used; nothing from the viewer is written back to the file.
        If frm.ShowDialog() = DialogResult.OK Then
        End If

    End Sub
#End Region
End Class
