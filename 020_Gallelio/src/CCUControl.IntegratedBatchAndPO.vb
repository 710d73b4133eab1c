' Runs the production menu commands that mark parts from a marking file chosen for each record,
' with the number of markings (the batch) taken from a data field, a scanned barcode, an operator
' entry or a purchase-order list. Each run handler loops on a modal dialog and handles one file
' per pass: it builds a file name from the current data, opens that file from the marking files
' folder, sets MarkingParameters.Total, can ask for validation, calls StandardMarking and closes
' the file. A loop goes on only while the control unit status message reads "MarkingComplete"
' after each marking. The remaining handlers edit the shared ProductionMode settings that the run
' handlers read (batch field index, barcode batch characters, current row) and write each change
' to the matching registry key, so the next session starts from the same settings.
Imports CommonStructure

Partial Public Class CCUControl
    Inherits System.Windows.Forms.UserControl

#Region " Private Constants "

#End Region

#Region " Private Attributes "

#End Region

#Region " Private Properties "

#End Region

#Region " Public Attributes "

#End Region

#Region " Controls "

#End Region

#Region " Public Properties "

#End Region

#Region " Constructors "

#End Region

#Region " Private Methods "

    ''' <summary>
    ''' Integrated-batch production, where the batch count comes with the record itself. The branch
    ''' is chosen by the selection mode, and each branch repeats while the waiting dialog returns
    ''' OK. A branch leaves its loop on a stop request, a refused validation or an incomplete
    ''' marking, and a missing marking file ends the whole handler.
    ''' </summary>
    Private Sub mnuProductionIntegratedBatch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuProductionIntegratedBatch.Click
        Dim frmWaitData As ProductionMode.frmWaitingData
        Dim strFile As String
        Dim frmResume As ProductionMode.frmResumeProduction

        Me.SetProductionFlags(True, False, False)

        frmWaitData = New ProductionMode.frmWaitingData(m_ApplicationParameters)
        ' Actual is set to 1 once, before the first record; only Total is set again for each
        ' record below.
        MarkingParameters.Actual = 1
        strFile = ""
        Select Case m_ApplicationParameters.ProductionMode.iSelectionMode
            Case CommonStructure.SelectionModeEnum.Access
                While frmWaitData.ShowDialog = Windows.Forms.DialogResult.OK
                    With m_ApplicationParameters.ProductionMode
NextAccessRow:
                        ' The current row counter is 1-based, hence the -1: iAccessCurrentRow = 3
                        ' reads Rows(2). GetProductionMarkingFileName builds the file name from
                        ' the mask field's text, using the retrieve-all flag and the first and
                        ' last character settings.
                        strFile = Me.GetProductionMarkingFileName(CType(.dtMarkingDataTable.Rows(.iAccessCurrentRow - 1).ItemArray(.iAccessMaskFieldIndex), String), .bAccessRetrieveAllText, .iAccessRetrieveFirstChar, .iAccessRetrieveLastChar)
                        ' The file is looked for in the marking files folder. When it is missing,
                        ' the message shows the full path under a localized title, and Exit Sub
                        ' ends the handler rather than just the loop, so no file is left open.
                        If System.IO.File.Exists(.strMarkingFilesFolder & "\" & strFile) Then
                            Me.OpenSpecificStartFile(.strMarkingFilesFolder & "\" & strFile)
                        Else
                            MsgBox(.strMarkingFilesFolder & "\" & strFile, MsgBoxStyle.Information, Me.Globalizer.GetString("MarkingFileDoesNotExist"))
                            Exit Sub
                        End If
                        ' A nonzero current value means a batch on this row was interrupted
                        ' partway. Zero means a fresh start, so Total is the full value of the
                        ' batch field.
                        If .iAccessIntegratedBatchCurrentValue = 0 Then
                            Me.MarkingParameters.Total = CType(.dtMarkingDataTable.Rows(.iAccessCurrentRow - 1).ItemArray(.iAccessBatchFieldIndex), Integer)
                        Else
                            frmResume = New ProductionMode.frmResumeProduction(True)
                            frmResume.ShowDialog()
                            ' Worked example: batch field 50 with current value 20 gives Total 30
                            ' for CurrentPosition and 50 for FirstElement. A resume mode that
                            ' matches no case leaves Total at its previous value.
                            Select Case frmResume.ResumeMode
                                ' The file opened above is closed before the loop ends, since no
                                ' marking follows.
                                Case CommonStructure.ResumeProductionEnum.StopProduction
                                    Me.CloseProductionMarkingFile()
                                    Exit While
                                Case CommonStructure.ResumeProductionEnum.CurrentPosition
                                    Me.MarkingParameters.Total = CType(.dtMarkingDataTable.Rows(.iAccessCurrentRow - 1).ItemArray(.iAccessBatchFieldIndex) - .iAccessIntegratedBatchCurrentValue, Integer)
                                Case CommonStructure.ResumeProductionEnum.FirstElement
                                    Me.MarkingParameters.Total = CType(.dtMarkingDataTable.Rows(.iAccessCurrentRow - 1).ItemArray(.iAccessBatchFieldIndex), Integer)
                                Case CommonStructure.ResumeProductionEnum.GoToNextRecord
                                    ' GoToNextRecord advances the row, clears the interrupted
                                    ' count and saves both to the registry so a restart sees them.
                                    ' It closes the skipped row's file, then jumps back to the
                                    ' label to build the next row's file without showing the
                                    ' waiting dialog again.
                                    .iAccessCurrentRow += 1
                                    CommonStructure.RegEdit.keyProductionAccess.SetValue("CurrentRow", .iAccessCurrentRow)
                                    .iAccessIntegratedBatchCurrentValue = 0
                                    CommonStructure.RegEdit.keyProductionAccess.SetValue("IntegratedBatchCurrentValue", .iAccessIntegratedBatchCurrentValue)
                                    Me.CloseProductionMarkingFile()
                                    GoTo NextAccessRow
                            End Select
                        End If

                        ' Validation is asked only when the automated-production flag is set, and
                        ' a refusal ends the run before any marking.
                        If Me.m_ApplicationParameters.ProductionMode.bDisplayValidationBoxInAutomatedProduction AndAlso Not Me.ValidationBox(strFile, Me.MarkingParameters.Total) Then
                            Exit While
                        End If
                        ' Marks the open file Total times, then closes it. Any status message
                        ' other than "MarkingComplete" stops the run; otherwise the waiting dialog
                        ' is shown again for the next record.
                        Me.StandardMarking(0, True)
                        Me.CloseProductionMarkingFile()
                        If Me.m_UC.m_CUStatus.strCodeMessage <> "MarkingComplete" Then
                            Exit While
                        End If
                    End With
                End While
            ' Same flow as the Access branch, using the Excel row counter, Excel field indexes and
            ' the Excel registry key.
            Case CommonStructure.SelectionModeEnum.Excel
                While frmWaitData.ShowDialog = Windows.Forms.DialogResult.OK
                    With m_ApplicationParameters.ProductionMode
NextExcelRow:
                        strFile = Me.GetProductionMarkingFileName(CType(.dtMarkingDataTable.Rows(.iExcelCurrentRow - 1).ItemArray(.iExcelMaskFieldIndex), String), .bExcelRetrieveAllText, .iExcelRetrieveFirstChar, .iExcelRetrieveLastChar)
                        If System.IO.File.Exists((.strMarkingFilesFolder & "\" & strFile)) Then
                            Me.OpenSpecificStartFile((.strMarkingFilesFolder & "\" & strFile))
                        Else
                            MsgBox((.strMarkingFilesFolder & "\" & strFile), MsgBoxStyle.Information, Me.Globalizer.GetString("MarkingFileDoesNotExist"))
                            Exit Sub
                        End If
                        ' Zero means a fresh row; a nonzero value offers the resume choices below,
                        ' as for Access.
                        If .iExcelIntegratedBatchCurrentValue = 0 Then
                            Me.MarkingParameters.Total = CType(.dtMarkingDataTable.Rows(.iExcelCurrentRow - 1).ItemArray(.iExcelBatchFieldIndex), Integer)
                        Else
                            frmResume = New ProductionMode.frmResumeProduction(True)
                            frmResume.ShowDialog()
                            Select Case frmResume.ResumeMode
                                Case CommonStructure.ResumeProductionEnum.StopProduction
                                    Me.CloseProductionMarkingFile()
                                    Exit While
                                Case CommonStructure.ResumeProductionEnum.CurrentPosition
                                    Me.MarkingParameters.Total = CType(.dtMarkingDataTable.Rows(.iExcelCurrentRow - 1).ItemArray(.iExcelBatchFieldIndex) - .iExcelIntegratedBatchCurrentValue, Integer)
                                Case CommonStructure.ResumeProductionEnum.FirstElement
                                    Me.MarkingParameters.Total = CType(.dtMarkingDataTable.Rows(.iExcelCurrentRow - 1).ItemArray(.iExcelBatchFieldIndex), Integer)
                                Case CommonStructure.ResumeProductionEnum.GoToNextRecord
                                    ' Advances past the interrupted row, persists the new row and
                                    ' the cleared count, then re-enters at NextExcelRow.
                                    .iExcelCurrentRow += 1
                                    CommonStructure.RegEdit.keyProductionExcel.SetValue("CurrentRow", .iExcelCurrentRow)
                                    .iExcelIntegratedBatchCurrentValue = 0
                                    CommonStructure.RegEdit.keyProductionExcel.SetValue("IntegratedBatchCurrentValue", .iExcelIntegratedBatchCurrentValue)
                                    Me.CloseProductionMarkingFile()
                                    GoTo NextExcelRow
                            End Select
                        End If
                        If Me.m_ApplicationParameters.ProductionMode.bDisplayValidationBoxInAutomatedProduction AndAlso Not Me.ValidationBox(strFile, Me.MarkingParameters.Total) Then
                            Exit While
                        End If
                        Me.StandardMarking(0, True)
                        Me.CloseProductionMarkingFile()
                        If Me.m_UC.m_CUStatus.strCodeMessage <> "MarkingComplete" Then
                            Exit While
                        End If
                    End With
                End While
            ' ASCII data comes from the strASCIIData field array rather than a table row, so the
            ' row counter is not used to pick the mask or batch fields here.
            Case CommonStructure.SelectionModeEnum.ASCII
                While (frmWaitData.ShowDialog = Windows.Forms.DialogResult.OK)
                    With m_ApplicationParameters.ProductionMode
NextASCIIRow:
                        strFile = Me.GetProductionMarkingFileName(.strASCIIData(.iASCIIMaskFieldIndex), .bASCIIRetrieveAllText, .iASCIIRetrieveFirstChar, .iASCIIRetrieveLastChar)
                        If System.IO.File.Exists(.strMarkingFilesFolder & "\" & strFile) Then
                            Me.OpenSpecificStartFile(.strMarkingFilesFolder & "\" & strFile)
                        Else
                            MsgBox(.strMarkingFilesFolder & "\" & strFile, MsgBoxStyle.Information, Me.Globalizer.GetString("MarkingFileDoesNotExist"))
                            Exit Sub
                        End If
                        If .iASCIIIntegratedBatchCurrentValue = 0 Then
                            ' The batch field text is converted to Integer, e.g. "25" gives 25.
                            Me.MarkingParameters.Total = CType(.strASCIIData(.iASCIIBatchFieldIndex), Integer)
                        Else
                            frmResume = New ProductionMode.frmResumeProduction(True)
                            frmResume.ShowDialog()
                            Select Case frmResume.ResumeMode
                                Case CommonStructure.ResumeProductionEnum.StopProduction
                                    Me.CloseProductionMarkingFile()
                                    Exit While
                                Case CommonStructure.ResumeProductionEnum.CurrentPosition
                                    ' The field text minus the count already marked gives the
                                    ' remaining batch, e.g. "25" with 10 done gives 15.
                                    Me.MarkingParameters.Total = CType(.strASCIIData(.iASCIIBatchFieldIndex) - .iASCIIIntegratedBatchCurrentValue, Integer)
                                Case CommonStructure.ResumeProductionEnum.FirstElement
                                    Me.MarkingParameters.Total = CType(.strASCIIData(.iASCIIBatchFieldIndex), Integer)
                                Case CommonStructure.ResumeProductionEnum.GoToNextRecord
                                    ' The new row and the cleared count are persisted and the file
                                    ' is closed. Continue While then returns to the While test, so
                                    ' the waiting dialog is shown again before the next record is
                                    ' handled.
                                    .iASCIICurrentRow += 1
                                    CommonStructure.RegEdit.keyProductionASCII.SetValue("CurrentRow", .iASCIICurrentRow)
                                    .iASCIIIntegratedBatchCurrentValue = 0
                                    CommonStructure.RegEdit.keyProductionASCII.SetValue("IntegratedBatchCurrentValue", .iASCIIIntegratedBatchCurrentValue)
                                    Me.CloseProductionMarkingFile()
                                    Continue While
                            End Select
                        End If
                        If Me.m_ApplicationParameters.ProductionMode.bDisplayValidationBoxInAutomatedProduction AndAlso Not Me.ValidationBox(strFile, Me.MarkingParameters.Total) Then
                            Exit While
                        End If
                        Me.StandardMarking(0, True)
                        Me.CloseProductionMarkingFile()
                        If Me.m_UC.m_CUStatus.strCodeMessage <> "MarkingComplete" Then
                            Exit While
                        End If
                    End With
                End While
            ' In barcode mode both the file name and the batch come from the text scanned in the
            ' waiting dialog.
            Case CommonStructure.SelectionModeEnum.Barcode
                While frmWaitData.ShowDialog = Windows.Forms.DialogResult.OK
                    With m_ApplicationParameters.ProductionMode
                        Dim strIntegratedBatch As String
                        Dim iIntegratedBatch As Integer

                        ' The file name is cut from the barcode using the barcode retrieve-all
                        ' flag and character range.
                        strFile = Me.GetProductionMarkingFileName(frmWaitData.Barcode, .bBarcodeRetrieveAllText, .iBarcodeRetrieveFirstChar, .iBarcodeRetrieveLastChar)
                        If System.IO.File.Exists(m_ApplicationParameters.ProductionMode.strMarkingFilesFolder & "\" & strFile) Then
                            Me.OpenSpecificStartFile(m_ApplicationParameters.ProductionMode.strMarkingFilesFolder & "\" & strFile)
                        Else
                            MsgBox(m_ApplicationParameters.ProductionMode.strMarkingFilesFolder & "\" & strFile, MsgBoxStyle.Information, Me.Globalizer.GetString("MarkingFileDoesNotExist"))
                            Exit Sub
                        End If
                        'Calcul du batch intégré
                        If m_ApplicationParameters.ProductionMode.bBarcodeBatchAtRight Then
                            ' Batch digits at the right end: a barcode "ABC0012" with 4 batch
                            ' characters starts at 7 - 4 + 1 = 4, giving "0012".
                            strIntegratedBatch = Mid(frmWaitData.Barcode, frmWaitData.Barcode.Length - m_ApplicationParameters.ProductionMode.iBarcodeBatchNumberCharacters + 1)
                        Else
                            ' Batch digits at the left: Mid returns the first N characters, e.g.
                            ' "1200ABC" with 4 characters gives "1200".
                            strIntegratedBatch = Mid(frmWaitData.Barcode, 1, m_ApplicationParameters.ProductionMode.iBarcodeBatchNumberCharacters)
                        End If
                        ' A numeric batch text becomes the batch count, e.g. "0012" gives 12.
                        iIntegratedBatch = CType(IIf(IsNumeric(strIntegratedBatch), CType(strIntegratedBatch, Integer), 1), Integer)

                        If .iBarcodeIntegratedBatchCurrentValue = 0 Then
                            Me.MarkingParameters.Total = iIntegratedBatch
                        Else
                            ' This resume dialog is built with False and handles only
                            ' CurrentPosition, FirstElement and StopProduction, since a barcode
                            ' has no record position to advance. On stop, the handler closes the
                            ' file and exits directly.
                            frmResume = New ProductionMode.frmResumeProduction(False)
                            frmResume.ShowDialog()
                            Select Case frmResume.ResumeMode
                                Case CommonStructure.ResumeProductionEnum.CurrentPosition
                                    ' Worked example: batch 12 with 5 already marked gives Total
                                    ' 7.
                                    Me.MarkingParameters.Total = iIntegratedBatch - .iBarcodeIntegratedBatchCurrentValue
                                Case CommonStructure.ResumeProductionEnum.FirstElement
                                    Me.MarkingParameters.Total = iIntegratedBatch
                                Case CommonStructure.ResumeProductionEnum.StopProduction
                                    Me.CloseProductionMarkingFile()
                                    Exit Sub
                            End Select
                        End If
                        If Me.m_ApplicationParameters.ProductionMode.bDisplayValidationBoxInAutomatedProduction AndAlso Not Me.ValidationBox(strFile, Me.MarkingParameters.Total) Then
                            Exit While
                        End If
                        Me.StandardMarking(0, True)
                        Me.CloseProductionMarkingFile()
                        If Me.m_UC.m_CUStatus.strCodeMessage <> "MarkingComplete" Then
                            Exit While
                        End If
                    End With
                End While
            ' Folder-scanning mode reads the file name and the batch from
            ' strFolderScanningASCIIData.
            Case CommonStructure.SelectionModeEnum.FolderScanning       '1.2.1 
                While (frmWaitData.ShowDialog = Windows.Forms.DialogResult.OK)
                    'Ouvrir le fichier correspondant au data ascii
                    With m_ApplicationParameters.ProductionMode

                        ' Folder scanning takes the marking file name straight from its data field
                        ' and adds ".renrenia". No character range is applied, and no interrupted batch
                        ' is offered for resume.
                        strFile = .strFolderScanningASCIIData(.iFolderASCIIMarkingFileNameFieldIndex) + ".renrenia"

                        If System.IO.File.Exists(.strMarkingFilesFolder & "\" & strFile) Then
                            Me.OpenSpecificStartFile(.strMarkingFilesFolder & "\" & strFile)
                        Else
                            MsgBox(.strMarkingFilesFolder & "\" & strFile, MsgBoxStyle.Information, Me.Globalizer.GetString("MarkingFileDoesNotExist"))
                            Exit Sub
                        End If

                        ' The batch count is the integer value of the batch field text, e.g. "8"
                        ' gives Total 8.
                        Me.MarkingParameters.Total = CInt(.strFolderScanningASCIIData(.iFolderASCIIIntegratedBatchFieldIndex))

                        ' As in the other branches, a refused validation ends the run before
                        ' marking.
                        If Me.m_ApplicationParameters.ProductionMode.bDisplayValidationBoxInAutomatedProduction AndAlso Not Me.ValidationBox(strFile, Me.MarkingParameters.Total) Then
                            Exit While
                        End If

                        'Marquage
                        Me.StandardMarking(0, True)

                        'Fermer le fichier de marquage
                        Me.CloseProductionMarkingFile()
                        ' The waiting dialog is shown again only after a complete marking.
                        If Me.m_UC.m_CUStatus.strCodeMessage <> "MarkingComplete" Then
                            Exit While
                        End If
                    End With
                End While
        End Select
    End Sub

    ''' <summary>
    ''' Lets the user pick which data field holds the integrated batch count.
    ''' </summary>
    Private Sub mnuSelectionBatchField_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSelectionIntegratedBatchField.Click
        Dim frmSelection As New ProductionMode.frmFieldSelection(Me.m_ApplicationParameters.ProductionMode, Me.mnuSelectionIntegratedBatchField.Text, False)

        If frmSelection.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' Only Access, Excel and ASCII store the chosen index and persist it under their own
            ' registry key. Other modes store nothing, but the production menu is refreshed
            ' whenever the dialog returns OK.
            Select Case Me.m_ApplicationParameters.ProductionMode.iSelectionMode
                Case CommonStructure.SelectionModeEnum.Access
                    Me.m_ApplicationParameters.ProductionMode.iAccessBatchFieldIndex = frmSelection.FieldIndex
                    CommonStructure.RegEdit.keyProductionAccess.SetValue("BatchFieldIndex", frmSelection.FieldIndex)
                Case CommonStructure.SelectionModeEnum.Excel
                    Me.m_ApplicationParameters.ProductionMode.iExcelBatchFieldIndex = frmSelection.FieldIndex
                    CommonStructure.RegEdit.keyProductionExcel.SetValue("BatchFieldIndex", frmSelection.FieldIndex)
                Case CommonStructure.SelectionModeEnum.ASCII
                    Me.m_ApplicationParameters.ProductionMode.iASCIIBatchFieldIndex = frmSelection.FieldIndex
                    CommonStructure.RegEdit.keyProductionASCII.SetValue("BatchFieldIndex", frmSelection.FieldIndex)
            End Select
            Me.RefreshProductionMenu()
        End If
    End Sub
    ''' <summary>
    ''' Sets where the batch digits sit in a barcode and how many there are. The barcode branch of
    ''' the integrated-batch handler reads these with Mid.
    ''' </summary>
    Private Sub mnuSelectionBatchCharacters_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSelectionBatchCharacters.Click
        Dim frmBatchCharacters As New ProductionMode.frmBatchCharactersSelection(Me.m_ApplicationParameters.ProductionMode)

        If frmBatchCharacters.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' The side flag and the character count are stored in ProductionMode first, then
            ' persisted to the barcode registry key.
            Me.m_ApplicationParameters.ProductionMode.bBarcodeBatchAtRight = frmBatchCharacters.AtRightBarcode
            Me.m_ApplicationParameters.ProductionMode.iBarcodeBatchNumberCharacters = frmBatchCharacters.NumberOfCharacters
            CommonStructure.RegEdit.keyProductionBarcode.SetValue("BatchAtRight", Me.m_ApplicationParameters.ProductionMode.bBarcodeBatchAtRight)
            CommonStructure.RegEdit.keyProductionBarcode.SetValue("BatchNumberCharacters", Me.m_ApplicationParameters.ProductionMode.iBarcodeBatchNumberCharacters)
        End If

    End Sub

    ''' <summary>
    ''' Resets the current record of the data table to its first row, after a Yes/No confirmation
    ''' that uses the menu text as the prompt.
    ''' </summary>
    Private Sub mnuCurrentRecordStartTable_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuCurrentRecordStartTable.Click

        'Demander la confirmation
        If MsgBox(mnuCurrentRecordStartTable.Text, MsgBoxStyle.YesNo, "") = MsgBoxResult.Yes Then
            'Sélecter le code d'accès pour connaître la source de données
            Select Case Me.m_ApplicationParameters.ProductionMode.iSelectionMode
                Case CommonStructure.SelectionModeEnum.Access
                    ' Row 1 makes the next run read Rows(0), because the run handlers index
                    ' Rows(row - 1). Barcode and folder-scanning modes have no row counter and are
                    ' left unchanged.
                    Me.m_ApplicationParameters.ProductionMode.iAccessCurrentRow = 1  '1.2.1
                    CommonStructure.RegEdit.keyProductionAccess.SetValue("CurrentRow", 1)
                Case CommonStructure.SelectionModeEnum.Excel
                    Me.m_ApplicationParameters.ProductionMode.iExcelCurrentRow = 1  '1.2.1
                    CommonStructure.RegEdit.keyProductionExcel.SetValue("CurrentRow", 1)
                Case CommonStructure.SelectionModeEnum.ASCII
                    Me.m_ApplicationParameters.ProductionMode.iASCIICurrentRow = 1  '1.2.1
                    CommonStructure.RegEdit.keyProductionASCII.SetValue("CurrentRow", 1)
            End Select
        End If

    End Sub
    ''' <summary>
    ''' Purchase-order production with a fixed batch of one marking per file.
    ''' </summary>
    Private Sub mnuProductionPO_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuProductionPO.Click
        Dim intFile As Integer
        Dim strFile As String

        ' The integers 0, 1, 0 convert to False, True, False, the same flags the entered-batch
        ' handler passes.
        Me.SetProductionFlags(0, 1, 0)
        Dim frmPOInput As New ProductionMode.frmPOInput(Me.m_ApplicationParameters.ProductionMode)

        ' Total stays 1 for every file, since nothing below changes it.
        Me.MarkingParameters.Total = 1
        Me.MarkingParameters.Actual = 1
        strFile = ""
        Select Case Me.m_ApplicationParameters.ProductionMode.iSelectionMode
            Case CommonStructure.SelectionModeEnum.Access
                With Me.m_ApplicationParameters.ProductionMode
                    ' Runs only when no PO table is pending for Access; otherwise this branch does
                    ' nothing. Modes other than Access and Excel do nothing at all.
                    If .dtAccessPODatatable Is Nothing Then
                        While (frmPOInput.ShowDialog = Windows.Forms.DialogResult.OK)
                            ' Each file listed by the PO dialog is handled in order. A zero-length
                            ' list has an upper bound of -1, so no pass runs.
                            For intFile = 0 To frmPOInput.MarkingFiles.GetUpperBound(0)
                                strFile = Me.GetProductionMarkingFileName(frmPOInput.MarkingFiles(intFile), .bAccessRetrieveAllText, .iAccessRetrieveFirstChar, .iAccessRetrieveLastChar)
                                If System.IO.File.Exists(.strMarkingFilesFolder & "\" & strFile) Then
                                    Me.OpenSpecificStartFile(.strMarkingFilesFolder & "\" & strFile)
                                Else
                                    MsgBox(.strMarkingFilesFolder & "\" & strFile, MsgBoxStyle.Information, Me.Globalizer.GetString("MarkingFileDoesNotExist"))
                                    Exit Sub
                                End If

                                ' PO production checks the semi-automated validation flag rather
                                ' than the automated one.
                                If Me.m_ApplicationParameters.ProductionMode.bDisplayValidationBoxInSemiAutomatedProduction AndAlso Not Me.ValidationBox(strFile, Me.MarkingParameters.Total) Then
                                    Exit Sub
                                End If
                                Me.StandardMarking(0, True)
                                Me.CloseProductionMarkingFile()
                                ' Each marked file drops the first row of the marking table. The
                                ' PO table then refers to that table while rows remain and becomes
                                ' Nothing once it is empty: with 3 rows and 3 files, it is Nothing
                                ' after the third file.
                                .dtMarkingDataTable.Rows.RemoveAt(0)
                                .dtAccessPODatatable = CType(IIf((.dtMarkingDataTable.Rows.Count > 0), .dtMarkingDataTable, Nothing), System.Data.DataTable)
                                If Me.m_UC.m_CUStatus.strCodeMessage <> "MarkingComplete" Then
                                    Exit Sub
                                End If
                            Next
                            ' A configuration of 0 ends the run after one PO; any other value
                            ' shows the PO dialog again.
                            If (.iAccessPOProductionConfiguration = 0) Then Exit While
                        End While
                    End If
                End With
            ' Same flow as the Access branch, using the Excel retrieve settings, the Excel PO
            ' table and the Excel configuration.
            Case CommonStructure.SelectionModeEnum.Excel
                With Me.m_ApplicationParameters.ProductionMode
                    If (.dtExcelPODataTable Is Nothing) Then
                        While (frmPOInput.ShowDialog = Windows.Forms.DialogResult.OK)
                            For intFile = 0 To frmPOInput.MarkingFiles.GetUpperBound(0)
                                strFile = Me.GetProductionMarkingFileName(frmPOInput.MarkingFiles(intFile), .bExcelRetrieveAllText, .iExcelRetrieveFirstChar, .iExcelRetrieveLastChar)
                                'Ouvrir le fichier de marquage
                                If System.IO.File.Exists(.strMarkingFilesFolder & "\" & strFile) Then
                                    Me.OpenSpecificStartFile(.strMarkingFilesFolder & "\" & strFile)
                                Else
                                    MsgBox(.strMarkingFilesFolder & "\" & strFile, MsgBoxStyle.Information, Me.Globalizer.GetString("MarkingFileDoesNotExist"))
                                    Exit Sub
                                End If
                                If Me.m_ApplicationParameters.ProductionMode.bDisplayValidationBoxInSemiAutomatedProduction AndAlso Not Me.ValidationBox(strFile, Me.MarkingParameters.Total) Then
                                    Exit Sub
                                End If
                                Me.StandardMarking(0, True)
                                Me.CloseProductionMarkingFile()
                                .dtMarkingDataTable.Rows.RemoveAt(0)
                                .dtExcelPODataTable = CType(IIf((.dtMarkingDataTable.Rows.Count > 0), .dtMarkingDataTable, Nothing), System.Data.DataTable)
                                If Me.m_UC.m_CUStatus.strCodeMessage <> "MarkingComplete" Then Exit Sub
                            Next
                            If .iExcelPOProductionConfiguration = 0 Then Exit While
                        End While
                    End If
                End With
        End Select
    End Sub

    ''' <summary>
    ''' Purchase-order production where the operator types the batch count for each file. One
    ''' frmBatch instance is reused for every file.
    ''' </summary>
    Private Sub mnuProductionPOEnteredBatch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuProductionPOEnteredBatch.Click
        Dim intFile As Integer
        Dim strFile As String

        Me.SetProductionFlags(False, True, False)

        Dim frmPOInput As New ProductionMode.frmPOInput(Me.m_ApplicationParameters.ProductionMode)
        Dim frmInputBatch As New ProductionMode.frmBatch()

        Me.MarkingParameters.Actual = 1
        strFile = ""
        While (frmPOInput.ShowDialog = Windows.Forms.DialogResult.OK)
            For intFile = 0 To frmPOInput.MarkingFiles.GetUpperBound(0)
                With Me.m_ApplicationParameters.ProductionMode
                    ' The Access retrieve settings apply in Access mode; any other mode uses the
                    ' Excel settings.
                    If (.iSelectionMode = CommonStructure.SelectionModeEnum.Access) Then
                        strFile = Me.GetProductionMarkingFileName(frmPOInput.MarkingFiles(intFile), .bAccessRetrieveAllText, .iAccessRetrieveFirstChar, .iAccessRetrieveLastChar)
                    Else
                        strFile = Me.GetProductionMarkingFileName(frmPOInput.MarkingFiles(intFile), .bExcelRetrieveAllText, .iExcelRetrieveFirstChar, .iExcelRetrieveLastChar)
                    End If

                    'ouvrir le fichier de marquage
                    If System.IO.File.Exists(.strMarkingFilesFolder & "\" & strFile) Then
                        Me.OpenSpecificStartFile(.strMarkingFilesFolder & "\" & strFile)
                    Else
                        MsgBox(.strMarkingFilesFolder & "\" & strFile, MsgBoxStyle.Information, Me.Globalizer.GetString("MarkingFileDoesNotExist"))
                        Exit Sub
                    End If
                    ' The batch dialog is shown after the file is opened. Cancelling it closes
                    ' that file and ends the handler.
                    If frmInputBatch.ShowDialog = Windows.Forms.DialogResult.OK Then

                        ' The typed count becomes Total for this file only, e.g. 40 marks the file
                        ' 40 times.
                        Me.MarkingParameters.Total = frmInputBatch.NumberOfMarkings

                        If Me.m_ApplicationParameters.ProductionMode.bDisplayValidationBoxInSemiAutomatedProduction AndAlso Not Me.ValidationBox(strFile, Me.MarkingParameters.Total) Then
                            Exit Sub
                        End If
                        Me.StandardMarking(0, True)
                        Me.CloseProductionMarkingFile()
                        ' The first row of the marking table is dropped after each marked file.
                        .dtMarkingDataTable.Rows.RemoveAt(0)
                        If Me.m_UC.m_CUStatus.strCodeMessage <> "MarkingComplete" Then Exit Sub
                    Else
                        Me.CloseProductionMarkingFile()
                        Exit Sub
                    End If
                End With
            Next
            ' The repeat test reads iAccessPOProductionConfiguration: 0 ends after one PO;
            ' otherwise the PO dialog returns.
            If (Me.m_ApplicationParameters.ProductionMode.iAccessPOProductionConfiguration = 0) Then
                Exit While
            End If
        End While
    End Sub

    ''' <summary>
    ''' Purchase-order production where the PO dialog supplies a batch count alongside each marking
    ''' file.
    ''' </summary>
    Private Sub mnuProductionPOIntegratedBatch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuProductionPOIntegratedBatch.Click
        Dim intFile As Integer
        Dim strFile As String

        Me.SetProductionFlags(0, 1, 0)
        Dim frmPOInput As New ProductionMode.frmPOInput(Me.m_ApplicationParameters.ProductionMode)

        Me.MarkingParameters.Actual = 1
        strFile = ""
        While (frmPOInput.ShowDialog = Windows.Forms.DialogResult.OK)
            For intFile = 0 To frmPOInput.MarkingFiles.GetUpperBound(0)

                With Me.m_ApplicationParameters.ProductionMode
                    If (.iSelectionMode = CommonStructure.SelectionModeEnum.Access) Then
                        ' The file name uses the Access retrieve settings in Access mode and the
                        ' Excel settings otherwise.
                        strFile = Me.GetProductionMarkingFileName(frmPOInput.MarkingFiles(intFile), .bAccessRetrieveAllText, .iAccessRetrieveFirstChar, .iAccessRetrieveLastChar)
                    Else
                        strFile = Me.GetProductionMarkingFileName(frmPOInput.MarkingFiles(intFile), .bExcelRetrieveAllText, .iExcelRetrieveFirstChar, .iExcelRetrieveLastChar)
                    End If

                    'ouvrir le fichier de marquage
                    If System.IO.File.Exists(.strMarkingFilesFolder & "\" & strFile) Then
                        Me.OpenSpecificStartFile(.strMarkingFilesFolder & "\" & strFile)
                    Else
                        MsgBox(.strMarkingFilesFolder & "\" & strFile, MsgBoxStyle.Information, Me.Globalizer.GetString("MarkingFileDoesNotExist"))
                        Exit Sub
                    End If
                    ' IntegratedBatches is read at the same index as MarkingFiles, so
                    ' MarkingFiles(1) is marked IntegratedBatches(1) times.
                    Me.MarkingParameters.Total = frmPOInput.IntegratedBatches(intFile)

                    If Me.m_ApplicationParameters.ProductionMode.bDisplayValidationBoxInSemiAutomatedProduction AndAlso Not Me.ValidationBox(strFile, Me.MarkingParameters.Total) Then
                        Exit Sub
                    End If

                    'Marquage
                    Me.StandardMarking(0, True)

                    'Fermer le fichier de marquage et passer aux données suivantes
                    Me.CloseProductionMarkingFile()
                    ' The first row of the marking table is dropped after each file, keeping the
                    ' table in step with the files already marked.
                    .dtMarkingDataTable.Rows.RemoveAt(0)
                    If Me.m_UC.m_CUStatus.strCodeMessage <> "MarkingComplete" Then
                        Exit Sub
                    End If
                End With
            Next
            ' As in the entered-batch handler, 0 ends after one PO and any other value shows the
            ' PO dialog again.
            If Me.m_ApplicationParameters.ProductionMode.iAccessPOProductionConfiguration = 0 Then Exit While
        End While
    End Sub

#End Region
    
End Class
