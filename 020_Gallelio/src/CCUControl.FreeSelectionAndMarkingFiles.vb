' Menu handlers for semi-automated production: choosing selection fields and tables, clearing
' free-selection markers, and marking a list of files one after another. Each setting is kept in
' two places: the production-mode parameters for whichever data source is active (Access, Excel or
' ASCII), and the registry key for that source. Most handlers then call RefreshProductionMenu so
' the menu matches the new state. The marking run opens each file, marks it, closes it and appends
' "|" to its stored path, so a later run skips files already done. The automatic-reinit toggle
' decides whether the run starts over from the first file when it reaches the end.
Imports System.Data.SqlClient
Imports System.IO
Imports System.Management

Imports UCTranslation.Uc
Imports UCTranslation.Global
Imports TFZodiac.CZodiac
Imports UCEx5G.Ex5G
Imports CommonStructure
Imports CommonStructure.RegEdit
Imports MarkingDataStructure
Imports Database.CDataBase
Imports Database.ODBCModule
Imports DatabaseStructure
Imports Communication.Com
Imports UsersManagement.CUsersManagement
Imports ConnectionWizard.CConnectionWizard
Imports TFTemplateLibrary.CTemplateLibraryStruct
Imports UCConfiguration.CodingConfigurationDefinition
Imports VisualControlStructure.StructCoding
Imports DynamicIdent.DynamicIdentDefinition
Imports MarkingDefinition.CodingMode
Imports UserDefinition.CLogIn
Imports MDIChildForm.IO
Imports TFMarkingAlign.CMarkingAlign
Imports CommonGraphicStructure.CGraphicStructure
Imports NorteDor.CGlobalize
Imports ProductionMode.ProductionModeDefinition
Imports ProductionMode.Production
Imports SerialNumberCoding.CEditSerialNumberCoding.SENDDATA
Imports TFFont.CFont
Imports ABC.CRedundancyControl
Imports MarkingParameters.CMarkingParameters
Imports TFSecurityGateWay.CSecurity
Imports MarkeysDefinition.Markeys
Imports TraceabilityModule.RTFDATA
Imports TraceabilityModule.CTraceability
Imports Transber.CRegeneration
Imports Patterns.PatternsBloc
Imports TFCustomControls.CUserCustomLayout

Partial Public Class CCUControl
    Inherits System.Windows.Forms.UserControl

#Region "private vars"

#End Region

    ''' <summary>
    ''' Shows the field-selection dialog and, on OK, stores the chosen field index for the active
    ''' source in both the parameters and that source's registry key. Any other selection mode
    ''' stores nothing, but the menu is still refreshed.
    ''' </summary>
    Private Sub mnuSelectionFreeSelectionIntegratedBatch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSelectionFreeSelectionIntegratedBatch.Click
        Dim fSelection As New ProductionMode.frmFieldSelection(m_ApplicationParameters.ProductionMode, mnuSelectionFreeSelectionIntegratedBatch.Text, True)

        If fSelection.ShowDialog = DialogResult.OK Then
            Select Case m_ApplicationParameters.ProductionMode.iSelectionMode
                Case SelectionModeEnum.Access
                    m_ApplicationParameters.ProductionMode.iAccessFreeSelectionIntegratedBatchFieldIndex = fSelection.FieldIndex
                    RegEdit.keyProductionAccess.SetValue("FreeSelectionIntegratedBatchFieldIndex", fSelection.FieldIndex)
                Case SelectionModeEnum.Excel
                    m_ApplicationParameters.ProductionMode.iExcelFreeSelectionIntegratedBatchFieldIndex = fSelection.FieldIndex
                    RegEdit.keyProductionExcel.SetValue("FreeSelectionIntegratedBatchFieldIndex", fSelection.FieldIndex)
                Case SelectionModeEnum.ASCII
                    m_ApplicationParameters.ProductionMode.iASCIIFreeSelectionIntegratedBatchFieldIndex = fSelection.FieldIndex
                    RegEdit.keyProductionASCII.SetValue("FreeSelectionIntegratedBatchFieldIndex", fSelection.FieldIndex)
            End Select
            RefreshProductionMenu()
        End If
    End Sub

    ''' <summary>
    ''' Same flow as the integrated-batch handler, but only the Access and Excel modes store a
    ''' value. In ASCII mode the dialog result is dropped and only the menu refresh runs.
    ''' </summary>
    Private Sub mnuSelectionFreeSelectionDuplicate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSelectionFreeSelectionDuplicate.Click
        Dim fSelection As New ProductionMode.frmFieldSelection(m_ApplicationParameters.ProductionMode, mnuSelectionFreeSelectionDuplicate.Text, True)

        If fSelection.ShowDialog = DialogResult.OK Then
            Select Case m_ApplicationParameters.ProductionMode.iSelectionMode
                Case SelectionModeEnum.Access
                    m_ApplicationParameters.ProductionMode.iAccessFreeSelectionDuplicateFieldIndex = fSelection.FieldIndex
                    RegEdit.keyProductionAccess.SetValue("FreeSelectionDuplicateFieldIndex", fSelection.FieldIndex)
                Case SelectionModeEnum.Excel
                    m_ApplicationParameters.ProductionMode.iExcelFreeSelectionDuplicateFieldIndex = fSelection.FieldIndex
                    RegEdit.keyProductionExcel.SetValue("FreeSelectionDuplicateFieldIndex", fSelection.FieldIndex)
            End Select
            RefreshProductionMenu()
        End If
    End Sub

    Private Sub mnuReinitSelection_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuReinitSelection.Click
        With m_ApplicationParameters.ProductionMode
            Select Case .iSelectionMode
                Case SelectionModeEnum.Access
                    ' Removes every "*" from the stored record string (for example "a*b*" becomes
                    ' "ab") and saves the result, so a later read of the registry gets the cleared
                    ' value.
                    .strAccessFreeSelectionRecords = .strAccessFreeSelectionRecords.Replace("*", "")
                    RegEdit.keyProductionAccess.SetValue("FreeSelectionRecords", .strAccessFreeSelectionRecords)
                Case SelectionModeEnum.Excel
                    .strExcelFreeSelectionRecords = .strExcelFreeSelectionRecords.Replace("*", "")
                    RegEdit.keyProductionExcel.SetValue("FreeSelectionRecords", .strExcelFreeSelectionRecords)
                Case SelectionModeEnum.ASCII
                    .strASCIIFreeSelectionRecords = .strASCIIFreeSelectionRecords.Replace("*", "")
                    RegEdit.keyProductionASCII.SetValue("FreeSelectionRecords", .strASCIIFreeSelectionRecords)
            End Select
        End With

        RefreshProductionMenu()
    End Sub

    Private Sub mnuProductionMarkingFiles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuProductionMarkingFiles.Click
        ' This runs before the null check, so the flags are set even when no marking files are
        ' listed.
        SetProductionFlags(False, True, False)
        If m_ApplicationParameters.ProductionMode.strMarkingFilesPathList Is Nothing Then Exit Sub

        Dim bMarked As Boolean
        Dim bRestarted As Boolean = False
' GoTo target for a restarted pass. bMarked resets on each pass, while bRestarted keeps its value
' across passes.
RestartFromFirstFile:
        bMarked = False
        For i As Integer = 0 To m_ApplicationParameters.ProductionMode.strMarkingFilesPathList.GetUpperBound(0)

            ' A trailing "|" marks a file already done in an earlier pass or run, so the file is
            ' skipped.
            If m_ApplicationParameters.ProductionMode.strMarkingFilesPathList(i).EndsWith("|") = False Then

                ' A missing file gets a message box titled with its path. It stays unflagged, so
                ' it is tried again on the next pass or run.
                If System.IO.File.Exists(m_ApplicationParameters.ProductionMode.strMarkingFilesPathList(i)) Then

                    OpenSpecificStartFile(m_ApplicationParameters.ProductionMode.strMarkingFilesPathList(i))

                    Cursor.Current = Cursors.WaitCursor
                    ' Each file is treated as a single marking, so the counters are set to 1 of 1.
                    MarkingParameters.Total = 1
                    MarkingParameters.Actual = 1

                    If m_ApplicationParameters.ProductionMode.bDisplayValidationBoxInSemiAutomatedProduction Then
                        ' Refusing the validation box leaves the loop before the end-of-list
                        ' handling below. That skips the end message and any reinit, and the file
                        ' stays unflagged.
                        If Not ValidationBox(m_ApplicationParameters.ProductionMode.strMarkingFilesPathList(i), MarkingParameters.Total) Then
                            Exit For
                        End If
                    End If
                    StandardMarking(SimulationEnum.No, True)
                    CloseProductionMarkingFile()
                    ' A stop is checked only after the file has been saved and closed. The file is
                    ' not flagged, so it is marked again next time.
                    If CUStatus = "MarkingStopAcquited" Then
                        Exit For
                    End If

                    m_ApplicationParameters.ProductionMode.strMarkingFilesPathList(i) &= "|"
                    ' Registry value names are 1-based: entry 0 is saved as "MarkingFile1", entry
                    ' 1 as "MarkingFile2", and so on.
                    RegEdit.keyproductionManualMarkingFiles.SetValue("MarkingFile" & i + 1, m_ApplicationParameters.ProductionMode.strMarkingFilesPathList(i))
                    bMarked = True
                Else
                    MsgBox(Globalizer.GetString("MarkingFileDoesNotExistAnymore"), MsgBoxStyle.Information, m_ApplicationParameters.ProductionMode.strMarkingFilesPathList(i))

                End If
            End If

            ' The end-of-list handling sits inside the loop at the last index. It therefore runs
            ' even when the last entry was skipped or missing.
            If i = m_ApplicationParameters.ProductionMode.strMarkingFilesPathList.GetUpperBound(0) Then

                If mnuAutomaticallyReinitSelection.Checked = False Then
                    MsgBox(Globalizer.GetString("EndOfMarkingFilesSelection"), MsgBoxStyle.Information, Globalizer.GetString("mnuProduction"))
                Else
                    ' With automatic reinit on, all flags are cleared and saved, and the pass
                    ' restarts from the first file. It keeps cycling until a validation box is
                    ' refused, marking is stopped, or a restarted pass marks no file.
                    For j As Integer = 0 To m_ApplicationParameters.ProductionMode.strMarkingFilesPathList.GetUpperBound(0)
                        ' Trim removes "|" from both ends, which clears the done flag. The cleared
                        ' path is saved under the same 1-based name.
                        m_ApplicationParameters.ProductionMode.strMarkingFilesPathList(j) = m_ApplicationParameters.ProductionMode.strMarkingFilesPathList(j).Trim("|"c)
                        RegEdit.keyproductionManualMarkingFiles.SetValue("MarkingFile" & j + 1, m_ApplicationParameters.ProductionMode.strMarkingFilesPathList(j))
                    Next j
                    ' Example: if every listed file is missing, pass one marks nothing, but
                    ' bRestarted is False, so one restart happens. The second pass also marks
                    ' nothing with bRestarted now True, so the loop ends. The GoTo jumps out of
                    ' the For, and i starts again at 0.
                    If bMarked OrElse Not bRestarted Then
                        bRestarted = True
                        GoTo RestartFromFirstFile
                    End If
                End If

            End If

        Next i

    End Sub

    ''' <summary>
    ''' On OK, the marking-files menu is enabled only when four conditions all hold: the list
    ''' exists, it is not empty, its first entry is not empty, and the machine is connected.
    ''' </summary>
    Private Sub mnuSelectionMarkingFiles_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSelectionMarkingFiles.Click

        Dim fSelection As New ProductionMode.frmMarkingFilesSelection(m_ApplicationParameters.ProductionMode)

        If fSelection.ShowDialog = Windows.Forms.DialogResult.OK Then
            WriteProductionByMarkingFilesIni()
            mnuProductionMarkingFiles.Enabled = ((m_ApplicationParameters.ProductionMode.strMarkingFilesPathList IsNot Nothing) AndAlso (m_ApplicationParameters.ProductionMode.strMarkingFilesPathList.Length <> 0) AndAlso (m_ApplicationParameters.ProductionMode.strMarkingFilesPathList(0) <> "") AndAlso (m_UC.m_Machine.Connected = True))
        End If

    End Sub

    ''' <summary>
    ''' Saves the open file, records the tab control's selected index minus one in iSelectedFile,
    ''' then recomputes menu access.
    ''' </summary>
    Private Sub CloseProductionMarkingFile()
        SaveBeforeClosing(True)
        iSelectedFile = DataTabControl.SelectedIndex - 1
        MenuAccess()
    End Sub

    Private Sub WriteProductionByMarkingFilesIni()
    End Sub

    ''' <summary>
    ''' Flips the check mark and persists it. The marking run reads the menu's Checked state
    ''' directly, not the stored parameter.
    ''' </summary>
    Private Sub mnuAutomaticallyReinitSelection_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAutomaticallyReinitSelection.Click
        mnuAutomaticallyReinitSelection.Checked = Not mnuAutomaticallyReinitSelection.Checked
        m_ApplicationParameters.ProductionMode.bReinitMarkingFilesSelection = mnuAutomaticallyReinitSelection.Checked
        RegEdit.keyProductionManual.SetValue("ReinitMarkingFilesSelection", m_ApplicationParameters.ProductionMode.bReinitMarkingFilesSelection)
    End Sub

    ''' <summary>
    ''' On OK, stores the chosen table for the active source. The Excel value is written under the
    ''' registry name "SemiAutomatedSheet", while Access uses "SemiAutomatedTable". ASCII mode
    ''' stores nothing, and the menu is not refreshed.
    ''' </summary>
    Private Sub mnuSelectionOfTable_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSelectionOfTable.Click
        Dim fSelection As New ProductionMode.frmSemiAutomatedTableSelection(m_ApplicationParameters.ProductionMode)

        If fSelection.ShowDialog = DialogResult.OK Then
            Select Case m_ApplicationParameters.ProductionMode.iSelectionMode
                Case SelectionModeEnum.Access
                    m_ApplicationParameters.ProductionMode.strAccessSemiAutomatedTable = fSelection.SemiAutomatedTable
                    RegEdit.keyProductionAccess.SetValue("SemiAutomatedTable", fSelection.SemiAutomatedTable)
                Case SelectionModeEnum.Excel
                    m_ApplicationParameters.ProductionMode.strExcelSemiAutomatedTable = fSelection.SemiAutomatedTable
                    RegEdit.keyProductionExcel.SetValue("SemiAutomatedSheet", fSelection.SemiAutomatedTable)
            End Select

        End If
    End Sub

#Region "Configuration mode"

    ''' <summary>
    ''' The dialog result is ignored, and the production menu is not refreshed afterwards.
    ''' </summary>
    Private Sub mnuProductionConfiguration_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuProductionConfiguration.Click
        Dim fConfiguration As New ProductionMode.frmSemiAutomatedProductionConfiguration(m_ApplicationParameters.ProductionMode)
        fConfiguration.ShowDialog()
    End Sub

    ''' <summary>
    ''' The production menu is refreshed only when the history dialog closes with OK.
    ''' </summary>
    Private Sub mnuODBCHistory_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuODBCHistory.Click
        Dim form As New ProductionMode.frmODBCHistory(m_ApplicationParameters.ProductionMode)
        If form.ShowDialog = Windows.Forms.DialogResult.OK Then
            RefreshProductionMenu()
        End If
    End Sub

#End Region
End Class
