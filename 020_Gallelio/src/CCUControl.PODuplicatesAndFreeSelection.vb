' Runs semi-automated production marking for records drawn from an Access table, an Excel sheet or
' a delimited text file, and lets the operator choose which fields and records drive it. A
' purchase-order run gets marking-file entries from a dialog and marks each one, consuming one row
' of the shared marking table per entry. A free-selection run loads the whole source and marks
' each record listed in a comma-separated index string, appending "*" to each finished entry and
' saving the string after every record. Each marking goes through the same steps in order: derive
' the file name, open it, size the batch, optionally validate, mark, close, then check the status
' message. The field-selection and record-selection handlers store the operator's choice in the
' in-memory production settings and in the matching key*.SetValue store, then refresh the
' production menu.
Imports System.Data
Imports System.Data.OleDb
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Text

Imports CommonStructure.MarkingConstants
Imports CommonStructure.ProductionModeConfiguration
Imports CommonStructure.RegEdit

Partial Public Class CCUControl
    Inherits UserControl

    ''' <summary>
    ''' Purchase-order production with duplicate checking. It repeatedly shows the PO input dialog,
    ''' and for every marking file returned it may ask how to treat a duplicate before marking it.
    ''' It keeps .dtMarkingDataTable in step with the files by removing its first row for each entry
    ''' that is handled or skipped.
    ''' </summary>
    Private Sub mnuProductionPODuplicates_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuProductionPODuplicates.Click
        SetProductionFlags(False, True, False)

        ' One dialog instance is built here and shown again on every pass of the Do loop below.
        Dim tfrmPOInput As New ProductionMode.frmPOInput(m_ApplicationParameters.ProductionMode)

        ' Every PO entry is marked exactly once, so the counters are fixed at 1 and are not reset
        ' per entry.
        MarkingParameters.Total = 1
        MarkingParameters.Actual = 1

        Dim strFileNameToBeMarked As String = ""

        ' Only the Access and Excel modes are handled here; in any other mode the handler does
        ' nothing after the counters are set.
        Select Case m_ApplicationParameters.ProductionMode.iSelectionMode

            Case CommonStructure.SelectionModeEnum.Access

                With m_ApplicationParameters.ProductionMode
                    If .dtAccessPODatatable Is Nothing Then

                        ' Each OK from the dialog starts another batch. Cancel, an Exit Do below,
                        ' or the AutomaticShutdown setting ends the run.
                        Do While tfrmPOInput.ShowDialog = DialogResult.OK

                            Dim iRow As Integer
                            ' Entry iRow pairs with the current first row of .dtMarkingDataTable.
                            ' For example, with 3 files and 3 rows, each entry removes row 0 once,
                            ' whether it is marked or skipped, so the next entry again meets its
                            ' own row at index 0.
                            For iRow = 0 To tfrmPOInput.MarkingFiles.GetUpperBound(0)
                                ' A flagged duplicate is settled here before any file is opened.
                                ' Every skip path removes the head row first to keep the pairing
                                ' described above.
                                If tfrmPOInput.Duplicate(iRow) Then
                                    Select Case .iAccessDuplicateCheckingProductionConfiguration
                                        ' Ignore drops the entry silently, without any prompt or
                                        ' marking.
                                        Case CommonStructure.ProductionWithDuplicateCheckingConfigurationEnum.Ignore
                                            .dtMarkingDataTable.Rows.RemoveAt(0)
                                            Continue For
                                        Case CommonStructure.ProductionWithDuplicateCheckingConfigurationEnum.AllowMarkingWithValidationRequest
                                            ' The box title is the menu text. Answering No drops
                                            ' the entry, and Yes falls through to marking.
                                            If MsgBox(Globalizer.GetString("DuplicateFieldEmptyMarkAnyway"), MsgBoxStyle.YesNo, mnuProductionPODuplicates.Text) = MsgBoxResult.No _
                                                Then .dtMarkingDataTable.Rows.RemoveAt(0) : Continue For
                                        Case CommonStructure.ProductionWithDuplicateCheckingConfigurationEnum.AllowMarkingWithPasswordInput
                                            If MsgBox(Globalizer.GetString("DuplicateFieldEmptyMarkAnyway"), MsgBoxStyle.YesNo, mnuProductionPODuplicates.Text) = MsgBoxResult.No _
                                                Then .dtMarkingDataTable.Rows.RemoveAt(0) : Continue For
                                            ' Password mode first asks the same Yes/No question,
                                            ' then requires the admin password form to return
                                            ' something other than Cancel before marking.
                                            Dim frmAdminPasswordAsking As New CommonStructure.frmAdminPasswordAsking(m_ApplicationParameters.AdminPass, "")
                                            If frmAdminPasswordAsking.ShowDialog = DialogResult.Cancel Then .dtMarkingDataTable.Rows.RemoveAt(0) : Continue For
                                    End Select
                                End If
                                ' The marking-file name comes from the entry text through the
                                ' Access retrieve settings (all text, or the first/last character
                                ' bounds).
                                strFileNameToBeMarked = GetProductionMarkingFileName(tfrmPOInput.MarkingFiles(iRow), .bAccessRetrieveAllText, .iAccessRetrieveFirstChar, .iAccessRetrieveLastChar)

                                ' The folder and the file name are joined with a single backslash.
                                If File.Exists(.strMarkingFilesFolder & "\" & strFileNameToBeMarked) Then
                                    Me.OpenSpecificStartFile(.strMarkingFilesFolder & "\" & strFileNameToBeMarked)
                                Else
                                    ' The full path is shown as the message body. Exit Do leaves
                                    ' both loops, so the current row stays at the head of the
                                    ' table and the dialog is not shown again.
                                    MsgBox(.strMarkingFilesFolder & "\" & strFileNameToBeMarked, MsgBoxStyle.Information, Globalizer.GetString("MarkingFileDoesNotExist"))
                                    Exit Do
                                End If

                                ' If the operator declines the validation box, the whole run
                                ' stops, not just this entry.
                                If m_ApplicationParameters.ProductionMode.bDisplayValidationBoxInSemiAutomatedProduction Then
                                    If Not ValidationBox(strFileNameToBeMarked, MarkingParameters.Total) Then Exit Do
                                End If

                                Me.StandardMarking(CommonStructure.SimulationEnum.No, True)

                                Me.CloseProductionMarkingFile()

                                ' The row is removed only after a marking attempt, so an entry is
                                ' consumed even if its status later stops the run.
                                .dtMarkingDataTable.Rows.RemoveAt(0)

                                .dtAccessPODatatable = CType(IIf(.dtMarkingDataTable.Rows.Count > 0, .dtMarkingDataTable, Nothing), DataTable)

                                ' Any status other than "MarkingComplete" ends the run, leaving
                                ' the remaining rows queued.
                                If Me.m_UC.m_CUStatus.strCodeMessage <> "MarkingComplete" Then Exit Do
                            Next
                            .dtAccessPODatatable = CType(IIf(.dtMarkingDataTable.Rows.Count > 0, .dtMarkingDataTable, Nothing), DataTable)
                            ' AutomaticShutdown ends after one batch. Any other setting loops back
                            ' to show the PO dialog again.
                            If .iAccessPOProductionConfiguration = CommonStructure.ProductionByPOConfigurationEnum.AutomaticShutdown Then Exit Do
                        Loop

                    End If

                End With

            ' Same flow as the Access branch, but it reads every setting from the Excel-prefixed
            ' fields and keeps .dtExcelPODataTable instead.
            Case CommonStructure.SelectionModeEnum.Excel

                With m_ApplicationParameters.ProductionMode
                    If .dtExcelPODataTable Is Nothing Then

                        Do While tfrmPOInput.ShowDialog() = DialogResult.OK

                            Dim iRow As Integer
                            For iRow = 0 To tfrmPOInput.MarkingFiles.GetUpperBound(0)
                                If tfrmPOInput.Duplicate(iRow) Then
                                    Select Case .iExcelDuplicateCheckingProductionConfiguration
                                        Case CommonStructure.ProductionWithDuplicateCheckingConfigurationEnum.Ignore
                                            .dtMarkingDataTable.Rows.RemoveAt(0)
                                            Continue For
                                        Case CommonStructure.ProductionWithDuplicateCheckingConfigurationEnum.AllowMarkingWithValidationRequest
                                            If MsgBox(Globalizer.GetString("DuplicateFieldEmptyMarkAnyway"), MsgBoxStyle.YesNo, mnuProductionPODuplicates.Text) = MsgBoxResult.No _
                                                Then .dtMarkingDataTable.Rows.RemoveAt(0) : Continue For
                                        Case CommonStructure.ProductionWithDuplicateCheckingConfigurationEnum.AllowMarkingWithPasswordInput
                                            If MsgBox(Globalizer.GetString("DuplicateFieldEmptyMarkAnyway"), MsgBoxStyle.YesNo, mnuProductionPODuplicates.Text) = MsgBoxResult.No _
                                                Then .dtMarkingDataTable.Rows.RemoveAt(0) : Continue For
                                            Dim frmAdminPasswordAsking As New CommonStructure.frmAdminPasswordAsking(m_ApplicationParameters.AdminPass, "")
                                            If frmAdminPasswordAsking.ShowDialog = DialogResult.Cancel Then .dtMarkingDataTable.Rows.RemoveAt(0) : Continue For
                                    End Select
                                End If

                                strFileNameToBeMarked = GetProductionMarkingFileName(tfrmPOInput.MarkingFiles(iRow), .bExcelRetrieveAllText, .iExcelRetrieveFirstChar, .iExcelRetrieveLastChar)

                                If File.Exists(.strMarkingFilesFolder & "\" & strFileNameToBeMarked) Then
                                    Me.OpenSpecificStartFile(.strMarkingFilesFolder & "\" & strFileNameToBeMarked)
                                Else
                                    MsgBox(.strMarkingFilesFolder & "\" & strFileNameToBeMarked, MsgBoxStyle.Information, Globalizer.GetString("MarkingFileDoesNotExist"))
                                    Exit Do
                                End If

                                If m_ApplicationParameters.ProductionMode.bDisplayValidationBoxInSemiAutomatedProduction Then
                                    If Not ValidationBox(strFileNameToBeMarked, MarkingParameters.Total) Then Exit Do
                                End If

                                Me.StandardMarking(CommonStructure.SimulationEnum.No, True)

                                Me.CloseProductionMarkingFile()

                                .dtMarkingDataTable.Rows.RemoveAt(0)

                                .dtExcelPODataTable = CType(IIf(.dtMarkingDataTable.Rows.Count > 0, .dtMarkingDataTable, Nothing), DataTable)

                                If Me.m_UC.m_CUStatus.strCodeMessage <> "MarkingComplete" Then Exit Do
                            Next
                            .dtExcelPODataTable = CType(IIf(.dtMarkingDataTable.Rows.Count > 0, .dtMarkingDataTable, Nothing), DataTable)
                            If .iExcelPOProductionConfiguration = CommonStructure.ProductionByPOConfigurationEnum.AutomaticShutdown Then Exit Do
                        Loop

                    End If

                End With

        End Select

    End Sub

    ''' <summary>
    ''' Stores the chosen PO field index for the current source, both in memory and under the value
    ''' name "POFieldIndex". In ASCII mode nothing is stored, but the menu is still refreshed.
    ''' </summary>
    Private Sub mnuSelectionPO_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSelectionPO.Click

        Dim frmFieldSelection As New ProductionMode.frmFieldSelection(m_ApplicationParameters.ProductionMode, mnuSelectionPO.Text, False)

        If frmFieldSelection.ShowDialog = DialogResult.OK Then
            Select Case m_ApplicationParameters.ProductionMode.iSelectionMode
                Case CommonStructure.SelectionModeEnum.Access
                    m_ApplicationParameters.ProductionMode.iAccessPOFieldIndex = frmFieldSelection.FieldIndex
                    keyProductionAccess.SetValue("POFieldIndex", frmFieldSelection.FieldIndex)
                Case CommonStructure.SelectionModeEnum.Excel
                    m_ApplicationParameters.ProductionMode.iExcelPOFieldIndex = frmFieldSelection.FieldIndex
                    keyProductionExcel.SetValue("POFieldIndex", frmFieldSelection.FieldIndex)
            End Select
            Me.RefreshProductionMenu()
        End If
    End Sub

    ''' <summary>
    ''' Same pattern as the PO field choice, for the field that carries an integrated batch count.
    ''' </summary>
    Private Sub mnuSelectionPOIntegratedBatch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSelectionPOIntegratedBatch.Click

        Dim frmFieldSelection As New ProductionMode.frmFieldSelection(m_ApplicationParameters.ProductionMode, mnuSelectionPOIntegratedBatch.Text, False)

        If frmFieldSelection.ShowDialog = DialogResult.OK Then
            Select Case m_ApplicationParameters.ProductionMode.iSelectionMode
                Case CommonStructure.SelectionModeEnum.Access
                    m_ApplicationParameters.ProductionMode.iAccessPOIntegratedBatchFieldIndex = frmFieldSelection.FieldIndex
                    keyProductionAccess.SetValue("POIntegratedBatchFieldIndex", frmFieldSelection.FieldIndex)
                Case CommonStructure.SelectionModeEnum.Excel
                    m_ApplicationParameters.ProductionMode.iExcelPOIntegratedBatchFieldIndex = frmFieldSelection.FieldIndex
                    keyProductionExcel.SetValue("POIntegratedBatchFieldIndex", frmFieldSelection.FieldIndex)
            End Select
            Me.RefreshProductionMenu()
        End If
    End Sub

    ''' <summary>
    ''' Same pattern again, for the field checked for duplicates during PO production.
    ''' </summary>
    Private Sub mnuSelectionPODuplicate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSelectionPODuplicate.Click

        Dim frmFieldSelection As New ProductionMode.frmFieldSelection(m_ApplicationParameters.ProductionMode, mnuSelectionPODuplicate.Text, False)

        If frmFieldSelection.ShowDialog = DialogResult.OK Then
            Select Case m_ApplicationParameters.ProductionMode.iSelectionMode
                Case CommonStructure.SelectionModeEnum.Access
                    m_ApplicationParameters.ProductionMode.iAccessPODuplicateFieldIndex = frmFieldSelection.FieldIndex
                    keyProductionAccess.SetValue("PODuplicateFieldIndex", frmFieldSelection.FieldIndex)
                Case CommonStructure.SelectionModeEnum.Excel
                    m_ApplicationParameters.ProductionMode.iExcelPODuplicateFieldIndex = frmFieldSelection.FieldIndex
                    keyProductionExcel.SetValue("PODuplicateFieldIndex", frmFieldSelection.FieldIndex)
            End Select
            Me.RefreshProductionMenu()
        End If
    End Sub

    ''' <summary>
    ''' The three flags of ProductionByFreeSelection are entered batch, integrated batch and
    ''' duplicate checking. Each free-selection menu item sets at most one of them.
    ''' </summary>
    Private Sub mnuProductionFreeSelection_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuProductionFreeSelection.Click
        Me.ProductionByFreeSelection(False, False, False)
    End Sub

    Private Sub mnuProductionFreeSelectionEnteredBatch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuProductionFreeSelectionEnteredBatch.Click
        Me.ProductionByFreeSelection(True, False, False)
    End Sub

    Private Sub mnuProductionFreeSelectionIntegratedBatch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuProductionFreeSelectionIntegratedBatch.Click
        Me.ProductionByFreeSelection(False, True, False)
    End Sub

    Private Sub mnuProductionFreeSelectionDuplicates_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuProductionFreeSelectionDuplicates.Click
        Me.ProductionByFreeSelection(False, False, True)
    End Sub

    ''' <summary>
    ''' Marks every not-yet-done record listed in the current source's free-selection string. The
    ''' source is loaded completely, each listed row is copied into .strFreeSelectionData, its
    ''' marking file is opened, and the batch size comes from a prompt, a record field, or the
    ''' default of 1. Each success is recorded by starring the entry and saving the string. Any Exit
    ''' Sub leaves the remaining entries unstarred for a later run and skips the end-of-selection
    ''' action.
    ''' </summary>
    Private Sub ProductionByFreeSelection(ByVal bEnteredBatch As Boolean, ByVal bIntegratedBatch As Boolean, ByVal bDuplicate As Boolean)

        SetProductionFlags(False, True, True)

        Dim tfrmBatch As ProductionMode.frmBatch

        Dim strFreeSelectionRecords() As String
        Dim myAccessCommand As OleDbCommand
        Dim myAccessAdapter As New OleDbDataAdapter

        Dim iRecord As Integer

        Dim strFileNameToBeMarked As String

        ' Total is set per record below; Actual is reset both here and again before every marking.
        MarkingParameters.Actual = 1

        With m_ApplicationParameters.ProductionMode

            Select Case .iSelectionMode
                Case CommonStructure.SelectionModeEnum.Access
                    ' The whole table is loaded into memory because records are addressed by row
                    ' position, not by a query key.
                    Dim dtAccessDatatable As New DataTable


                    myAccessCommand = New OleDbCommand("SELECT * FROM " & .strAccessTableName, .MyAccessConnection)
                    myAccessCommand.CommandTimeout = 30
                    myAccessAdapter.SelectCommand = myAccessCommand
                    ' AddWithKey also brings the primary-key schema into the table, and
                    ' Passthrough keeps the source column names for the unmapped columns.
                    myAccessAdapter.MissingSchemaAction = System.Data.MissingSchemaAction.AddWithKey
                    myAccessAdapter.MissingMappingAction = System.Data.MissingMappingAction.Passthrough
                    dtAccessDatatable.BeginLoadData()
                    myAccessAdapter.Fill(dtAccessDatatable)
                    dtAccessDatatable.EndLoadData()

                    ' The string holds zero-based row positions separated by commas. An entry that
                    ' contains "*" has already been marked; for example, "0,2*,5" processes rows 0
                    ' and 5 only.
                    strFreeSelectionRecords = .strAccessFreeSelectionRecords.Split(CChar(","))
                    For iRecord = 0 To strFreeSelectionRecords.GetUpperBound(0)
                        If strFreeSelectionRecords(iRecord).IndexOf("*") = -1 Then

                            ' The array is rebuilt for each record and grown column by column, so
                            ' it always ends with exactly one slot per table column.
                            ReDim .strFreeSelectionData(0)
                            For iField = 0 To dtAccessDatatable.Columns.Count - 1
                                ReDim Preserve .strFreeSelectionData(iField)
                                ' The number in the entry is used directly as an index into Rows,
                                ' so it counts positions in the filled table.
                                If dtAccessDatatable.Rows(CInt(strFreeSelectionRecords(iRecord))).ItemArray(iField) IsNot DBNull.Value Then
                                    .strFreeSelectionData(iField) = dtAccessDatatable.Rows(CInt(strFreeSelectionRecords(iRecord))).ItemArray(iField)
                                Else
                                    .strFreeSelectionData(iField) = ""
                                End If
                            Next

                            If bDuplicate Then
                                ' DBNull values were already replaced with "" above, so in
                                ' practice only an empty duplicate field lets a record pass
                                ' straight to marking.
                                If .strFreeSelectionData(.iAccessFreeSelectionDuplicateFieldIndex) IsNot DBNull.Value AndAlso .strFreeSelectionData(.iAccessFreeSelectionDuplicateFieldIndex) <> "" Then
                                    Select Case .iAccessDuplicateCheckingProductionConfiguration
                                        Case CommonStructure.ProductionWithDuplicateCheckingConfigurationEnum.Ignore
                                            ' A skipped record is not starred, so it stays in the
                                            ' selection string and will be offered again on the
                                            ' next run.
                                            Continue For
                                        Case CommonStructure.ProductionWithDuplicateCheckingConfigurationEnum.AllowMarkingWithValidationRequest
                                            If MsgBox(Globalizer.GetString("DuplicateFieldEmptyMarkAnyway"), MsgBoxStyle.YesNo, .strFreeSelectionData(.iAccessFreeSelectionDuplicateFieldIndex)) = MsgBoxResult.No _
                                                Then Continue For
                                        Case CommonStructure.ProductionWithDuplicateCheckingConfigurationEnum.AllowMarkingWithPasswordInput
                                            ' This prompt uses a different text key from the
                                            ' validation-request case; its title is the duplicate
                                            ' field's value.
                                            If MsgBox(Globalizer.GetString("DuplicateFieldEmptyMarkAnywayPassword"), MsgBoxStyle.YesNo, .strFreeSelectionData(.iAccessFreeSelectionDuplicateFieldIndex)) = MsgBoxResult.No _
                                                Then Continue For
                                            Dim frmAdminPasswordAsking As New CommonStructure.frmAdminPasswordAsking(m_ApplicationParameters.AdminPass, "")
                                            If frmAdminPasswordAsking.ShowDialog = DialogResult.Cancel Then Continue For
                                    End Select
                                End If
                            End If

                            ' The marking-file name comes from the mask field of the record,
                            ' through the Access retrieve settings.
                            strFileNameToBeMarked = GetProductionMarkingFileName(CType(.strFreeSelectionData(CInt(.iAccessMaskFieldIndex)), String), .bAccessRetrieveAllText, .iAccessRetrieveFirstChar, .iAccessRetrieveLastChar)

                            If File.Exists(.strMarkingFilesFolder & "\" & strFileNameToBeMarked) Then
                                Me.OpenSpecificStartFile(.strMarkingFilesFolder & "\" & strFileNameToBeMarked)
                            Else
                                MsgBox(.strMarkingFilesFolder & "\" & strFileNameToBeMarked, MsgBoxStyle.Information, Globalizer.GetString("MarkingFileDoesNotExist"))
                                Exit Sub
                            End If

                            If bEnteredBatch Then
                                tfrmBatch = New ProductionMode.frmBatch
                                ' Cancelling the batch prompt closes the file opened just above
                                ' and ends the run.
                                If tfrmBatch.ShowDialog <> DialogResult.OK Then
                                    Me.CloseProductionMarkingFile()
                                    Exit Sub
                                Else
                                    MarkingParameters.Total = tfrmBatch.NumberOfMarkings
                                End If
                            ElseIf bIntegratedBatch Then
                                ' The batch size is read from the record itself. A value that CInt
                                ' cannot convert raises an exception here.
                                MarkingParameters.Total = CInt(.strFreeSelectionData(.iAccessFreeSelectionIntegratedBatchFieldIndex))
                            Else
                                MarkingParameters.Total = 1
                            End If
                            MarkingParameters.Actual = 1


                            ' The validation box is shown the batch size, so the operator sees how
                            ' many markings will run.
                            If m_ApplicationParameters.ProductionMode.bDisplayValidationBoxInSemiAutomatedProduction Then
                                If Not ValidationBox(strFileNameToBeMarked, MarkingParameters.Total) Then
                                    Exit Sub
                                End If
                            End If

                            Me.StandardMarking(CommonStructure.SimulationEnum.No, True)

                            Me.CloseProductionMarkingFile()

                            ' An incomplete marking leaves this entry unstarred, so the same
                            ' record is retried on the next run.
                            If Me.m_UC.m_CUStatus.strCodeMessage <> "MarkingComplete" Then Exit Sub

                            strFreeSelectionRecords(iRecord) &= "*"


                            ' The string is rebuilt from the array with commas restored; for
                            ' example, after row 0 succeeds, "0,2*,5" becomes "0*,2*,5".
                            .strAccessFreeSelectionRecords = ""
                            For i = 0 To strFreeSelectionRecords.GetUpperBound(0)
                                .strAccessFreeSelectionRecords &= strFreeSelectionRecords(i)
                                If i <> strFreeSelectionRecords.GetUpperBound(0) Then .strAccessFreeSelectionRecords &= ","
                            Next
                            ' Saving after every record means progress survives even if a later
                            ' record stops the run.
                            keyProductionAccess.SetValue("FreeSelectionRecords", .strAccessFreeSelectionRecords)

                            Me.RefreshProductionMenu()
                        End If
                    Next


                    ' This is reached only when the loop finishes without an Exit Sub. It either
                    ' opens the records-selection dialog through its menu item or triggers the
                    ' reinitialisation item.
                    Select Case .iAccessFreeSelectionProductionConfiguration
                        Case CommonStructure.ProductionByFreeSelectionConfigurationEnum.DisplayRecordsSelectionBox
                            mnuSelectionRecords.PerformClick()
                        Case CommonStructure.ProductionByFreeSelectionConfigurationEnum.AutomaticReinitializationOfSelection
                            mnuReinitSelection.PerformClick()
                    End Select

                Case CommonStructure.SelectionModeEnum.Excel
                    Dim dtExcelDatatable As New DataTable

                    ' With the OLE DB Excel providers, a worksheet is addressed as [SheetName$],
                    ' so the configured sheet name is wrapped that way.
                    myAccessCommand = New OleDbCommand("SELECT * FROM [" & .strExcelTableName & "$]", .MyExcelConnection)
                    myAccessCommand.CommandTimeout = 30
                    myAccessAdapter.SelectCommand = myAccessCommand
                    myAccessAdapter.MissingSchemaAction = System.Data.MissingSchemaAction.AddWithKey
                    myAccessAdapter.MissingMappingAction = System.Data.MissingMappingAction.Passthrough
                    dtExcelDatatable.BeginLoadData()
                    myAccessAdapter.Fill(dtExcelDatatable)
                    dtExcelDatatable.EndLoadData()

                    ' Same indexing and "*" convention as the Access branch, using the Excel
                    ' selection string.
                    strFreeSelectionRecords = .strExcelFreeSelectionRecords.Split(CChar(","))
                    For iRecord = 0 To strFreeSelectionRecords.GetUpperBound(0)
                        If strFreeSelectionRecords(iRecord).IndexOf("*") = -1 Then

                            ReDim .strFreeSelectionData(0)
                            For iField = 0 To dtExcelDatatable.Columns.Count - 1
                                ReDim Preserve .strFreeSelectionData(iField)
                                If dtExcelDatatable.Rows(CInt(strFreeSelectionRecords(iRecord))).ItemArray(iField) IsNot DBNull.Value Then
                                    .strFreeSelectionData(iField) = dtExcelDatatable.Rows(CInt(strFreeSelectionRecords(iRecord))).ItemArray(iField)
                                Else
                                    .strFreeSelectionData(iField) = ""
                                End If
                            Next

                            If bDuplicate Then
                                ' Unlike the Access branch, only the empty-string test is made
                                ' here; nulls were already turned into "".
                                If .strFreeSelectionData(.iExcelFreeSelectionDuplicateFieldIndex) <> "" Then
                                    Select Case .iExcelDuplicateCheckingProductionConfiguration
                                        Case CommonStructure.ProductionWithDuplicateCheckingConfigurationEnum.Ignore
                                            Continue For
                                        Case CommonStructure.ProductionWithDuplicateCheckingConfigurationEnum.AllowMarkingWithValidationRequest
                                            If MsgBox(Globalizer.GetString("DuplicateFieldEmptyMarkAnyway"), MsgBoxStyle.YesNo, .strFreeSelectionData(.iExcelFreeSelectionDuplicateFieldIndex)) = MsgBoxResult.No _
                                                Then Continue For
                                        Case CommonStructure.ProductionWithDuplicateCheckingConfigurationEnum.AllowMarkingWithPasswordInput
                                            If MsgBox(Globalizer.GetString("DuplicateFieldEmptyMarkAnywayPassword"), MsgBoxStyle.YesNo, .strFreeSelectionData(.iExcelFreeSelectionDuplicateFieldIndex)) = MsgBoxResult.No _
                                                Then Continue For
                                            Dim frmAdminPasswordAsking As New CommonStructure.frmAdminPasswordAsking(m_ApplicationParameters.AdminPass, "")
                                            If frmAdminPasswordAsking.ShowDialog = DialogResult.Cancel Then Continue For
                                    End Select
                                End If
                            End If
                            strFileNameToBeMarked = GetProductionMarkingFileName(CType(.strFreeSelectionData(CInt(.iExcelMaskFieldIndex)), String), .bExcelRetrieveAllText, .iExcelRetrieveFirstChar, .iExcelRetrieveLastChar)

                            If File.Exists(.strMarkingFilesFolder & "\" & strFileNameToBeMarked) Then
                                Me.OpenSpecificStartFile(.strMarkingFilesFolder & "\" & strFileNameToBeMarked)
                            Else
                                MsgBox(.strMarkingFilesFolder & "\" & strFileNameToBeMarked, MsgBoxStyle.Information, Globalizer.GetString("MarkingFileDoesNotExist"))
                                Exit Sub
                            End If

                            If bEnteredBatch Then
                                tfrmBatch = New ProductionMode.frmBatch
                                If tfrmBatch.ShowDialog <> DialogResult.OK Then
                                    Me.CloseProductionMarkingFile()
                                    Exit Sub
                                Else
                                    MarkingParameters.Total = tfrmBatch.NumberOfMarkings
                                End If
                            ElseIf bIntegratedBatch Then
                                MarkingParameters.Total = CInt(.strFreeSelectionData(.iExcelFreeSelectionIntegratedBatchFieldIndex))
                            Else
                                MarkingParameters.Total = 1
                            End If
                            MarkingParameters.Actual = 1

                            If m_ApplicationParameters.ProductionMode.bDisplayValidationBoxInSemiAutomatedProduction Then
                                If Not ValidationBox(strFileNameToBeMarked, MarkingParameters.Total) Then
                                    Exit Sub
                                End If
                            End If

                            Me.StandardMarking(CommonStructure.SimulationEnum.No, True)

                            Me.CloseProductionMarkingFile()

                            ' The entry is starred only on "MarkingComplete"; any other status
                            ' ends the run with this record left pending.
                            If Me.m_UC.m_CUStatus.strCodeMessage <> "MarkingComplete" Then
                                Exit Sub
                            Else
                                strFreeSelectionRecords(iRecord) &= "*"
                            End If


                            .strExcelFreeSelectionRecords = ""
                            For i = 0 To strFreeSelectionRecords.GetUpperBound(0)
                                .strExcelFreeSelectionRecords &= strFreeSelectionRecords(i)
                                If i <> strFreeSelectionRecords.GetUpperBound(0) Then .strExcelFreeSelectionRecords &= ","
                            Next
                            keyProductionExcel.SetValue("FreeSelectionRecords", .strExcelFreeSelectionRecords)

                            Me.RefreshProductionMenu()

                        End If
                    Next
                    ' As in the Access branch, the end-of-selection action runs only after the
                    ' whole list has been processed.
                    Select Case .iExcelFreeSelectionProductionConfiguration
                        Case CommonStructure.ProductionByFreeSelectionConfigurationEnum.DisplayRecordsSelectionBox
                            Me.mnuSelectionRecords.PerformClick()
                        Case CommonStructure.ProductionByFreeSelectionConfigurationEnum.AutomaticReinitializationOfSelection
                            Me.mnuReinitSelection.PerformClick()
                    End Select


                ' The ASCII branch has no duplicate check, so bDuplicate has no effect for
                ' text-file sources.
                Case CommonStructure.SelectionModeEnum.ASCII

                    Dim iLine As Integer = 0
                    Dim strASCIIData() As String
                    Dim strLine As String = Nothing

                    ' The file is read completely up front so records can be picked by line
                    ' position.
                    Dim objStreamReader As New StreamReader(.strASCIIFilePath)
                    strLine = objStreamReader.ReadLine()
                    ' When a header is configured, the first line is discarded, so record 0 is the
                    ' first data line.
                    If strLine IsNot Nothing AndAlso .bASCIIHeader Then strLine = objStreamReader.ReadLine()
                    Do While strLine IsNot Nothing
                        ' The array grows by one slot per line read; for example, a header plus
                        ' two lines gives indices 0 and 1.
                        ReDim Preserve strASCIIData(iLine)
                        strASCIIData(iLine) = strLine
                        iLine += 1
                        strLine = objStreamReader.ReadLine()
                    Loop
                    objStreamReader.Close()


                    ' Record entries index the data lines collected above, using the same "*"
                    ' convention as the other sources.
                    strFreeSelectionRecords = .strASCIIFreeSelectionRecords.Split(CChar(","))
                    For iRecord = 0 To strFreeSelectionRecords.GetUpperBound(0)
                        If strFreeSelectionRecords(iRecord).IndexOf("*") = -1 Then
                            ' Fields come from splitting the chosen line on the configured
                            ' separator character. Field indices below refer to positions in this
                            ' split.
                            .strFreeSelectionData = strASCIIData(CInt(strFreeSelectionRecords(iRecord))).Split(.cASCIISeparator)

                            ' The mask field of the split line, passed through the ASCII retrieve
                            ' settings, gives the marking-file name.
                            strFileNameToBeMarked = GetProductionMarkingFileName(CType(.strFreeSelectionData(CInt(.iASCIIMaskFieldIndex)), String), .bASCIIRetrieveAllText, .iASCIIRetrieveFirstChar, .iASCIIRetrieveLastChar)

                            If File.Exists(.strMarkingFilesFolder & "\" & strFileNameToBeMarked) Then
                                Me.OpenSpecificStartFile(.strMarkingFilesFolder & "\" & strFileNameToBeMarked)
                            Else
                                MsgBox(.strMarkingFilesFolder & "\" & strFileNameToBeMarked, MsgBoxStyle.Information, Globalizer.GetString("MarkingFileDoesNotExist"))
                                Exit Sub
                            End If

                            ' Batch sizing follows the same three-way rule as the other sources,
                            ' with the integrated count taken from the ASCII field index.
                            If bEnteredBatch Then
                                tfrmBatch = New ProductionMode.frmBatch
                                If tfrmBatch.ShowDialog <> DialogResult.OK Then
                                    Me.CloseProductionMarkingFile()
                                    Exit Sub
                                Else
                                    MarkingParameters.Total = tfrmBatch.NumberOfMarkings
                                End If
                            ElseIf bIntegratedBatch Then
                                ' The integrated batch field must hold text that CInt can convert.
                                MarkingParameters.Total = CInt(.strFreeSelectionData(.iASCIIFreeSelectionIntegratedBatchFieldIndex))
                            Else
                                MarkingParameters.Total = 1
                            End If
                            MarkingParameters.Actual = 1


                            If m_ApplicationParameters.ProductionMode.bDisplayValidationBoxInSemiAutomatedProduction Then
                                If Not ValidationBox(strFileNameToBeMarked, MarkingParameters.Total) Then
                                    Exit Sub
                                End If
                            End If

                            Me.StandardMarking(CommonStructure.SimulationEnum.No, True)

                            Me.CloseProductionMarkingFile()

                            ' Only a "MarkingComplete" status lets the record be starred and
                            ' saved.
                            If Me.m_UC.m_CUStatus.strCodeMessage <> "MarkingComplete" Then Exit Sub

                            strFreeSelectionRecords(iRecord) &= "*"


                            .strASCIIFreeSelectionRecords = ""
                            For i = 0 To strFreeSelectionRecords.GetUpperBound(0)
                                .strASCIIFreeSelectionRecords &= strFreeSelectionRecords(i)
                                If i <> strFreeSelectionRecords.GetUpperBound(0) Then .strASCIIFreeSelectionRecords &= ","
                            Next
                            ' The progress string is saved under the ASCII key with the same value
                            ' name as the other sources.
                            keyProductionASCII.SetValue("FreeSelectionRecords", .strASCIIFreeSelectionRecords)

                            Me.RefreshProductionMenu()
                        End If
                    Next

                    ' The configured end action for ASCII runs only when every listed entry has
                    ' been processed.
                    Select Case .iASCIIFreeSelectionProductionConfiguration
                        Case CommonStructure.ProductionByFreeSelectionConfigurationEnum.DisplayRecordsSelectionBox
                            Me.mnuSelectionRecords.PerformClick()
                        Case CommonStructure.ProductionByFreeSelectionConfigurationEnum.AutomaticReinitializationOfSelection
                            Me.mnuReinitSelection.PerformClick()
                    End Select

                ' Any other selection mode performs no production.
                Case Else


            End Select

        End With


    End Sub


    ''' <summary>
    ''' Lets the operator pick the records for free-selection production. The Records string
    ''' returned by the dialog replaces the stored one completely, in memory and in the key store.
    ''' </summary>
    Private Sub mnuSelectionRecords_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSelectionRecords.Click

        Dim frmSelectionrecords As New ProductionMode.frmRecordsSelection(m_ApplicationParameters.ProductionMode)

        If frmSelectionrecords.ShowDialog = DialogResult.OK Then
            Select Case m_ApplicationParameters.ProductionMode.iSelectionMode
                Case CommonStructure.SelectionModeEnum.Access
                    ' Overwriting the string also replaces any "*" markers, so the starred
                    ' progress from earlier runs depends entirely on what the dialog returns.
                    m_ApplicationParameters.ProductionMode.strAccessFreeSelectionRecords = frmSelectionrecords.Records
                    keyProductionAccess.SetValue("FreeSelectionRecords", frmSelectionrecords.Records)
                Case CommonStructure.SelectionModeEnum.Excel
                    m_ApplicationParameters.ProductionMode.strExcelFreeSelectionRecords = frmSelectionrecords.Records
                    keyProductionExcel.SetValue("FreeSelectionRecords", frmSelectionrecords.Records)
                Case CommonStructure.SelectionModeEnum.ASCII
                    m_ApplicationParameters.ProductionMode.strASCIIFreeSelectionRecords = frmSelectionrecords.Records
                    keyProductionASCII.SetValue("FreeSelectionRecords", frmSelectionrecords.Records)
            End Select
            Me.RefreshProductionMenu()
        End If

    End Sub

End Class
