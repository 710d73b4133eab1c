' Runs production marking for purchase orders with duplicate checking, and lets the user choose
' which data-source fields hold the PO number, the integrated batch and the duplicate flag. The PO
' handler shows the PO input dialog, then walks its MarkingFiles array while consuming
' dtMarkingDataTable one head row per file, so the row order must match the file order. Access and
' Excel follow identical paths and differ only in which settings and PO table they read and write.
' The field-selection handlers save the chosen index both in ProductionMode and in the registry,
' then refresh the production menu. The free-selection entries all delegate to
' ProductionByFreeSelection with a different flag set.
Imports CommonStructure
Imports CommonStructure.RegEdit
Imports ProductionMode
Imports System.IO

Partial Public Class CCUControl
    Inherits System.Windows.Forms.UserControl

#Region "Variables"

#End Region

#Region "Controls"
#End Region

#Region "Production menu events"

    Private Sub mnuProductionPODuplicates_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuProductionPODuplicates.Click

        SetProductionFlags(False, True, False)

        Dim ProductionPOConfiguration As New ProductionMode.frmPOInput(m_ApplicationParameters.ProductionMode)

        ' Each marking file is handled as a single unit, and Total is what the optional validation
        ' box is given further down.
        MarkingParameters.Total = 1
        MarkingParameters.Actual = 1


        Dim iPO As Integer
        Dim strCurrentMarkingFileName As String = ""

        ' Selection modes other than Access and Excel match no case, so the handler then does
        ' nothing after building the dialog.
        Select Case m_ApplicationParameters.ProductionMode.iSelectionMode

            Case SelectionModeEnum.Access
                With m_ApplicationParameters.ProductionMode
                    ' A PO table left over from an earlier run is not Nothing, so the whole Access
                    ' flow is skipped until that table has been consumed.
                    If (.dtAccessPODatatable Is Nothing) Then
                        ' The dialog reopens after each batch for as long as it returns OK, unless
                        ' the single-order setting tested at the end of the loop body exits first.
                        While ProductionPOConfiguration.ShowDialog = Windows.Forms.DialogResult.OK ' As soon as a valid order is selected

                            'Starts to mark all the selected PO
                            For iPO = 0 To ProductionPOConfiguration.MarkingFiles.GetUpperBound(0)

                                ' Whenever a file is skipped, row 0 is still removed so the table
                                ' head stays aligned with iPO. Example with three files where the
                                ' second is a duplicate set to Ignore: iteration 0 marks and
                                ' removes a row, iteration 1 only removes one, iteration 2 marks
                                ' and removes the last one, leaving the table empty.
                                If ProductionPOConfiguration.Duplicate(iPO) Then
                                    Select Case .iAccessDuplicateCheckingProductionConfiguration
                                        Case ProductionWithDuplicateCheckingConfigurationEnum.Ignore
                                            .dtMarkingDataTable.Rows.RemoveAt(0)
                                            Continue For
                                        ' Answering Yes leaves the Select with no action, so
                                        ' execution drops through to the marking steps below; a
                                        ' setting that matches none of these cases also marks.
                                        Case ProductionWithDuplicateCheckingConfigurationEnum.AllowMarkingWithValidationRequest 'Warning Message and Mark Anyway
                                            If MsgBox(Globalizer.GetString("DuplicateFieldEmptyMarkAnyway"), MsgBoxStyle.YesNo, mnuProductionPODuplicates.Text) = MsgBoxResult.No Then
                                                .dtMarkingDataTable.Rows.RemoveAt(0)
                                                Continue For
                                            End If
                                        ' Marking goes ahead only when the user answers Yes and
                                        ' the admin password dialog then returns something other
                                        ' than Cancel.
                                        Case ProductionWithDuplicateCheckingConfigurationEnum.AllowMarkingWithPasswordInput 'Warning Message and Admin Password
                                            If MsgBox(Globalizer.GetString("DuplicateFieldEmptyMarkAnyway"), MsgBoxStyle.YesNo, mnuProductionPODuplicates.Text) = MsgBoxResult.No Then
                                                .dtMarkingDataTable.Rows.RemoveAt(0)
                                                Continue For
                                            Else
                                                Dim AskAdminPasseword As New CommonStructure.frmAdminPasswordAsking(m_ApplicationParameters.AdminPass, "")
                                                If AskAdminPasseword.ShowDialog = Windows.Forms.DialogResult.Cancel Then
                                                    .dtMarkingDataTable.Rows.RemoveAt(0)
                                                    Continue For
                                                End If
                                            End If
                                    End Select
                                End If
                                ' The file name comes from the PO value using the Access retrieval
                                ' settings: either the whole text or the span from the first to
                                ' the last character position.
                                strCurrentMarkingFileName = GetProductionMarkingFileName(ProductionPOConfiguration.MarkingFiles(iPO),
                                                                                         .bAccessRetrieveAllText,
                                                                                         .iAccessRetrieveFirstChar,
                                                                                         .iAccessRetrieveLastChar)
                                If File.Exists(.strMarkingFilesFolder & "\" & strCurrentMarkingFileName) Then

                                    OpenSpecificStartFile(.strMarkingFilesFolder & "\" & strCurrentMarkingFileName)
                                Else
                                    ' A missing file ends the whole handler, so later files are
                                    ' not marked and the current row stays at the head of
                                    ' dtMarkingDataTable.
                                    MsgBox(.strMarkingFilesFolder & "\" & strCurrentMarkingFileName, MsgBoxStyle.Information, Globalizer.GetString("MarkingFileDoesNotExist"))
                                    Exit Sub
                                End If

                                If m_ApplicationParameters.ProductionMode.bDisplayValidationBoxInSemiAutomatedProduction Then
                                    ' Declining validation also ends the handler before any
                                    ' marking is done, and the current row is not removed.
                                    If Not ValidationBox(strCurrentMarkingFileName, MarkingParameters.Total) Then
                                        Exit Sub
                                    End If
                                End If

                                StandardMarking(SimulationEnum.No, True)

                                ' The marking file is closed before its row is removed and before
                                ' the status is checked, so it is closed whether or not marking
                                ' finished.
                                CloseProductionMarkingFile()

                                .dtMarkingDataTable.Rows.RemoveAt(0)
                                ' The PO table points to the shared marking table while rows
                                ' remain and becomes Nothing once the last row is consumed, which
                                ' lets the next menu click start afresh.
                                .dtAccessPODatatable = IIf((.dtMarkingDataTable.Rows.Count > 0), .dtMarkingDataTable, Nothing)

                                'Checking if a markingFile marking stop before its end
                                If m_UC.m_CUStatus.strCodeMessage <> "MarkingComplete" Then
                                    Exit Sub
                                End If

                            Next
                            ' Recomputed after the loop so the state is also correct when the last
                            ' iterations were skipped duplicates.
                            .dtAccessPODatatable = IIf((.dtMarkingDataTable.Rows.Count > 0), .dtMarkingDataTable, Nothing)

                            ' A value of 0 means only one PO is taken per menu click; any other
                            ' value reopens the input dialog.
                            If .iAccessPOProductionConfiguration = 0 Then
                                Exit While
                            End If 'Exit from the While Loop if No Additional PO Number required
                        End While
                    End If
                End With


            ' Same flow as the Access branch, but it reads the Excel duplicate, retrieval and
            ' repeat settings and maintains dtExcelPODataTable, while dtMarkingDataTable is shared
            ' by both branches.
            Case SelectionModeEnum.Excel
                With m_ApplicationParameters.ProductionMode
                    If (.dtExcelPODataTable Is Nothing) Then
                        While ProductionPOConfiguration.ShowDialog() = Windows.Forms.DialogResult.OK ' As soon as a valid order is selected

                            'Starts to mark all the selected PO
                            For iPO = 0 To ProductionPOConfiguration.MarkingFiles.GetUpperBound(0)

                                If ProductionPOConfiguration.Duplicate(iPO) Then
                                    ' The duplicate policies behave as in the Access branch:
                                    ' Ignore skips silently, the other two ask for confirmation,
                                    ' and the last one also asks for the admin password.
                                    Select Case .iExcelDuplicateCheckingProductionConfiguration
                                        Case ProductionWithDuplicateCheckingConfigurationEnum.Ignore
                                            .dtMarkingDataTable.Rows.RemoveAt(0)
                                            Continue For
                                        Case ProductionWithDuplicateCheckingConfigurationEnum.AllowMarkingWithValidationRequest 'Warning Message and Mark Anyway
                                            If MsgBox(Globalizer.GetString("DuplicateFieldEmptyMarkAnyway"), MsgBoxStyle.YesNo, mnuProductionPODuplicates.Text) = MsgBoxResult.No Then
                                                .dtMarkingDataTable.Rows.RemoveAt(0)
                                                Continue For
                                            End If
                                        Case ProductionWithDuplicateCheckingConfigurationEnum.AllowMarkingWithPasswordInput 'Warning Message and Admin Password
                                            If MsgBox(Globalizer.GetString("DuplicateFieldEmptyMarkAnyway"), MsgBoxStyle.YesNo, mnuProductionPODuplicates.Text) = MsgBoxResult.No Then
                                                .dtMarkingDataTable.Rows.RemoveAt(0)
                                                Continue For
                                            Else
                                                Dim AskAdminPasseword As New CommonStructure.frmAdminPasswordAsking(m_ApplicationParameters.AdminPass, "")
                                                If AskAdminPasseword.ShowDialog = Windows.Forms.DialogResult.Cancel Then
                                                    .dtMarkingDataTable.Rows.RemoveAt(0)
                                                    Continue For
                                                End If
                                            End If
                                    End Select
                                End If


                                ' The file name is derived from the Excel retrieval settings:
                                ' either all of the text or a first-to-last character span.
                                strCurrentMarkingFileName = GetProductionMarkingFileName(ProductionPOConfiguration.MarkingFiles(iPO),
                                                                                         .bExcelRetrieveAllText,
                                                                                         .iExcelRetrieveFirstChar,
                                                                                         .iExcelRetrieveLastChar)
                                If File.Exists(.strMarkingFilesFolder & "\" & strCurrentMarkingFileName) Then
                                    OpenSpecificStartFile(.strMarkingFilesFolder & "\" & strCurrentMarkingFileName)
                                Else
                                    ' Stopping here leaves the current row unconsumed, so the
                                    ' remaining rows keep dtExcelPODataTable set only if an
                                    ' earlier iteration assigned it.
                                    MsgBox(.strMarkingFilesFolder & "\" & strCurrentMarkingFileName, MsgBoxStyle.Information, Globalizer.GetString("MarkingFileDoesNotExist"))
                                    Exit Sub
                                End If

                                If m_ApplicationParameters.ProductionMode.bDisplayValidationBoxInSemiAutomatedProduction Then
                                    If Not ValidationBox(strCurrentMarkingFileName, MarkingParameters.Total) Then
                                        Exit Sub
                                    End If
                                End If
                                StandardMarking(SimulationEnum.No, True)

                                CloseProductionMarkingFile()

                                .dtMarkingDataTable.Rows.RemoveAt(0)
                                ' This keeps the Excel PO table in step with the rows that are
                                ' left, and it becomes Nothing when the table is empty.
                                .dtExcelPODataTable = IIf((.dtMarkingDataTable.Rows.Count > 0), .dtMarkingDataTable, Nothing)

                                'Checking if a markingFile marking stop before its end
                                If m_UC.m_CUStatus.strCodeMessage <> "MarkingComplete" Then
                                    Exit Sub
                                End If


                            Next
                            .dtExcelPODataTable = IIf((.dtMarkingDataTable.Rows.Count > 0), .dtMarkingDataTable, Nothing)


                            ' A value of 0 ends production after a single PO; otherwise the input
                            ' dialog is shown again.
                            If .iExcelPOProductionConfiguration = 0 Then
                                Exit While
                            End If 'Exit from the While Loop if No Additional PO Number required
                        End While
                    End If
                End With
        End Select
    End Sub

    ''' <summary>
    ''' The third argument False is passed the same way to all three field-selection dialogs.
    ''' Cancelling changes nothing, and OK stores the index for the active data source only.
    ''' </summary>
    Private Sub mnuSelectionPO_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSelectionPO.Click
        Dim SelectionPONumberForm As New ProductionMode.frmFieldSelection(m_ApplicationParameters.ProductionMode, mnuSelectionPO.Text, False)
        If SelectionPONumberForm.ShowDialog = Windows.Forms.DialogResult.OK Then
            Select Case m_ApplicationParameters.ProductionMode.iSelectionMode
                Case SelectionModeEnum.Access
                    m_ApplicationParameters.ProductionMode.iAccessPOFieldIndex = SelectionPONumberForm.FieldIndex
                    ' Writing to the registry makes the choice persist across sessions; the
                    ' in-memory field above takes effect at once.
                    keyProductionAccess.SetValue("POFieldIndex", SelectionPONumberForm.FieldIndex)
                Case SelectionModeEnum.Excel
                    m_ApplicationParameters.ProductionMode.iExcelPOFieldIndex = SelectionPONumberForm.FieldIndex
                    keyProductionExcel.SetValue("POFieldIndex", SelectionPONumberForm.FieldIndex)
            End Select

            ' The menu is rebuilt after saving so that entries which depend on the chosen fields
            ' reflect the new index.
            RefreshProductionMenu()
        End If
    End Sub

    ''' <summary>
    ''' Same pattern as the PO field choice, applied to the integrated-batch field under its own
    ''' registry value name.
    ''' </summary>
    Private Sub mnuSelectionPOIntegratedBatch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSelectionPOIntegratedBatch.Click
        Dim SelectionPOIntegratedBatchForm As New ProductionMode.frmFieldSelection(m_ApplicationParameters.ProductionMode, mnuSelectionPOIntegratedBatch.Text, False)
        If SelectionPOIntegratedBatchForm.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Select Case m_ApplicationParameters.ProductionMode.iSelectionMode
                Case SelectionModeEnum.Access
                    m_ApplicationParameters.ProductionMode.iAccessPOIntegratedBatchFieldIndex = SelectionPOIntegratedBatchForm.FieldIndex
                    keyProductionAccess.SetValue("POIntegratedBatchFieldIndex", SelectionPOIntegratedBatchForm.FieldIndex)
                Case SelectionModeEnum.Excel
                    m_ApplicationParameters.ProductionMode.iExcelPOIntegratedBatchFieldIndex = SelectionPOIntegratedBatchForm.FieldIndex
                    keyProductionExcel.SetValue("POIntegratedBatchFieldIndex", SelectionPOIntegratedBatchForm.FieldIndex)
            End Select

            RefreshProductionMenu()
        End If
    End Sub

    ''' <summary>
    ''' Selects the field read for duplicate detection, stored per data source under
    ''' PODuplicateFieldIndex.
    ''' </summary>
    Private Sub mnuSelectionPODuplicate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSelectionPODuplicate.Click
        Dim SelectionPODuplicateForm As New ProductionMode.frmFieldSelection(m_ApplicationParameters.ProductionMode, mnuSelectionPODuplicate.Text, False)
        If SelectionPODuplicateForm.ShowDialog = Windows.Forms.DialogResult.OK Then
            Select Case m_ApplicationParameters.ProductionMode.iSelectionMode
                Case SelectionModeEnum.Access
                    m_ApplicationParameters.ProductionMode.iAccessPODuplicateFieldIndex = SelectionPODuplicateForm.FieldIndex
                    keyProductionAccess.SetValue("PODuplicateFieldIndex", SelectionPODuplicateForm.FieldIndex)
                Case SelectionModeEnum.Excel
                    m_ApplicationParameters.ProductionMode.iExcelPODuplicateFieldIndex = SelectionPODuplicateForm.FieldIndex
                    keyProductionExcel.SetValue("PODuplicateFieldIndex", SelectionPODuplicateForm.FieldIndex)
            End Select

            RefreshProductionMenu()
        End If
    End Sub

    ''' <summary>
    ''' The four free-selection entries pass a flag triple with at most one flag set: none here, the
    ''' first for entered batch, the second for integrated batch and the third for duplicates.
    ''' </summary>
    Private Sub mnuProductionFreeSelection_Click(sender As Object, e As System.EventArgs) Handles mnuProductionFreeSelection.Click
        ProductionByFreeSelection(False, False, False)
    End Sub

    Private Sub mnuProductionFreeSelectionEnteredBatch_Click(sender As Object, e As System.EventArgs) Handles mnuProductionFreeSelectionEnteredBatch.Click
        ProductionByFreeSelection(True, False, False)
    End Sub

    Private Sub mnuProductionFreeSelectionIntegratedBatch_Click(sender As Object, e As System.EventArgs) Handles mnuProductionFreeSelectionIntegratedBatch.Click
        ProductionByFreeSelection(False, True, False)
    End Sub

    ''' <summary>
    ''' Duplicate handling for free selection is left to ProductionByFreeSelection; this handler
    ''' only sets the third flag.
    ''' </summary>
    Private Sub mnuProductionFreeSelectionDuplicates_Click(sender As Object, e As System.EventArgs) Handles mnuProductionFreeSelectionDuplicates.Click
        ProductionByFreeSelection(False, False, True)
    End Sub

#End Region

End Class
