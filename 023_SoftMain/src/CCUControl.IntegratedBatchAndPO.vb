' Runs automated and purchase-order production: each handler derives a marking file name from a
' data source, opens that file with OpenSpecificStartFile, sets the marking count in
' MarkingParameters.Total, optionally asks ValidationBox for confirmation, marks with
' StandardMarking and then calls CloseProductionMarkingFile. The integrated batch handler loops
' while the waiting dialog returns OK and branches on the configured selection mode, while the PO
' handlers walk the files returned by the PO input dialog. Row positions, batch field indexes and
' barcode batch settings live in m_ApplicationParameters.ProductionMode and are written to the
' RegEdit production keys whenever the menus here change them. A run stops when a marking file is
' missing, a dialog is declined, or the control unit status code after marking is anything other
' than "MarkingComplete".
Imports CommonStructure
Imports Database
Imports ProductionMode
Imports VB = Microsoft.VisualBasic
Imports System.Text
Imports MarkingFile
Imports System.IO
Imports System.Drawing.Printing
Imports NorteDor
Imports TFDongle
Imports ParametersConfiguration.ccConfigParam
Imports Communication
Imports Communication.CommMngr
Imports UCTranslation
Imports VirtualCU


Partial Public Class CCUControl
    Inherits System.Windows.Forms.UserControl

    ' Main data contained in CU instance

#Region "Global variables parameters"


#End Region


#Region " Windows Form Designer generated code "


#End Region



    ''' <summary>
    ''' Integrated batch production: the number of markings for each record comes from a batch field
    ''' of that record, or from digits inside a scanned barcode. Each pass of a loop marks one
    ''' record's file, and the loop repeats while the waiting dialog is confirmed.
    ''' </summary>
    Private Sub mnuProductionIntegratedBatch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuProductionIntegratedBatch.Click

        SetProductionFlags(True, False, False)

        Dim frmResume As ProductionMode.frmResumeProduction
        Dim strMarkingFile As String

        ' The waiting dialog is created once and shown again on every pass. It fills the data
        ' table, the ASCII fields or the barcode that the current mode reads from.
        Dim frmProduction As New frmWaitingData(m_ApplicationParameters)

        ' Actual is set to 1 once, before any loop. Total is recomputed for every record from its
        ' batch value.
        MarkingParameters.Actual = 1
        strMarkingFile = ""

        Select Case m_ApplicationParameters.ProductionMode.iSelectionMode

            Case SelectionModeEnum.Access

                Dim AccessParameters As ProductionModeConfiguration

                ' A canceled waiting dialog ends the loop normally. A missing marking file uses
                ' Exit Sub instead, which leaves the whole handler.
                While frmProduction.ShowDialog = Windows.Forms.DialogResult.OK

                    AccessParameters = m_ApplicationParameters.ProductionMode

NextAccessRecord:
                    ' iAccessCurrentRow is 1-based, so row 1 reads Rows(0). The mask field of that
                    ' row is cut into a file name by GetProductionMarkingFileName, using the
                    ' retrieve-all flag and the first and last character settings. The row must
                    ' lie inside dtMarkingDataTable.
                    strMarkingFile = GetProductionMarkingFileName(AccessParameters.dtMarkingDataTable.Rows(AccessParameters.iAccessCurrentRow - 1).ItemArray.GetValue(CType(AccessParameters.iAccessMaskFieldIndex, Integer)), AccessParameters.bAccessRetrieveAllText, AccessParameters.iAccessRetrieveFirstChar, AccessParameters.iAccessRetrieveLastChar)

                    ' The full path is the marking files folder, a backslash and the derived name.
                    ' It is checked before opening, so only an existing file reaches
                    ' OpenSpecificStartFile.
                    If File.Exists(AccessParameters.strMarkingFilesFolder & "\" & strMarkingFile) Then
                        OpenSpecificStartFile(AccessParameters.strMarkingFilesFolder & "\" & strMarkingFile)

                    Else

                        MsgBox(AccessParameters.strMarkingFilesFolder & "\" & strMarkingFile, MsgBoxStyle.Information, Globalizer.GetString("MarkingFileDoesNotExist"))
                        Exit Sub
                    End If

                    ' A batch counter of 0 means no partial batch is pending, so the whole batch
                    ' value of the row is used. Any other value means an earlier run stopped
                    ' partway through the row, and the operator chooses how to resume.
                    If AccessParameters.iAccessIntegratedBatchCurrentValue = 0 Then

                        ' The batch field value is an Object taken from ItemArray. It is converted
                        ' implicitly to the type of Total, so a non-numeric cell fails at run
                        ' time.
                        MarkingParameters.Total = AccessParameters.dtMarkingDataTable.Rows(AccessParameters.iAccessCurrentRow - 1).ItemArray.GetValue(AccessParameters.iAccessBatchFieldIndex)
                    Else

                        ' Passing True shows the resume dialog with the options used by the
                        ' table-based modes, including going to the next record. The barcode
                        ' branch passes False.
                        frmResume = New frmResumeProduction(True)
                        frmResume.ShowDialog()

                        Select Case frmResume.ResumeMode
                            Case CommonStructure.ResumeProductionEnum.StopProduction
                                CloseProductionMarkingFile()
                                Exit While
                            Case CommonStructure.ResumeProductionEnum.CurrentPosition
                                ' The remaining count is the batch value minus the markings
                                ' already counted. Example: a batch field of 100 with a stored
                                ' counter of 40 gives Total = 60.
                                MarkingParameters.Total = AccessParameters.dtMarkingDataTable.Rows(AccessParameters.iAccessCurrentRow - 1).ItemArray.GetValue(AccessParameters.iAccessBatchFieldIndex) - AccessParameters.iAccessIntegratedBatchCurrentValue

                            Case CommonStructure.ResumeProductionEnum.FirstElement
                                MarkingParameters.Total = AccessParameters.dtMarkingDataTable.Rows(AccessParameters.iAccessCurrentRow - 1).ItemArray.GetValue(AccessParameters.iAccessBatchFieldIndex)

                            ' Skips the unfinished row. The row number and a zeroed counter are
                            ' written to the Access key, and the marking file already opened for
                            ' the skipped row is closed.
                            Case CommonStructure.ResumeProductionEnum.GoToNextRecord
                                ' Increment current row
                                AccessParameters.iAccessCurrentRow = AccessParameters.iAccessCurrentRow + 1
                                RegEdit.keyProductionAccess.SetValue("CurrentRow", AccessParameters.iAccessCurrentRow)

                                ' Reset batch counter
                                AccessParameters.iAccessIntegratedBatchCurrentValue = 0
                                RegEdit.keyProductionAccess.SetValue("IntegratedBatchCurrentValue", AccessParameters.iAccessIntegratedBatchCurrentValue)

                                CloseProductionMarkingFile()
                                ' Jumping back recomputes the file name from the advanced row.
                                ' Because the counter is now 0, the next record takes its full
                                ' batch value without showing the resume dialog again.
                                GoTo NextAccessRecord
                        End Select
                    End If

                    ' ValidationBox gets the file name and the computed total. A refusal ends the
                    ' loop without marking, and the file opened above is left to whatever the
                    ' caller does next.
                    If m_ApplicationParameters.ProductionMode.bDisplayValidationBoxInAutomatedProduction AndAlso Not ValidationBox(strMarkingFile, MarkingParameters.Total) Then Exit While

                    ' StandardMarking runs the actual marking. Its outcome is read afterwards from
                    ' m_UC.m_CUStatus.strCodeMessage.
                    StandardMarking(False, True)

                    CloseProductionMarkingFile()

                    ' Only a status of "MarkingComplete" lets production continue to the next
                    ' waiting dialog. Any other code, such as an error or an interruption, stops
                    ' the loop after the file has been closed.
                    If m_UC.m_CUStatus.strCodeMessage <> "MarkingComplete" Then
                        Exit While
                    End If

                    ' Clears the local reference so that the next pass re-reads ProductionMode
                    ' after the waiting dialog has updated it.
                    AccessParameters = Nothing

                End While

            ' The Excel branch mirrors the Access branch step for step, using the Excel row,
            ' field, counter and registry-key settings.
            Case SelectionModeEnum.Excel

                Dim ExcelParameters As ProductionModeConfiguration

                While frmProduction.ShowDialog = Windows.Forms.DialogResult.OK

                    ExcelParameters = m_ApplicationParameters.ProductionMode

NextExcelRecord:
                    ' The Excel row number is also 1-based against dtMarkingDataTable, which holds
                    ' the sheet data loaded for this mode.
                    strMarkingFile = GetProductionMarkingFileName(ExcelParameters.dtMarkingDataTable.Rows(ExcelParameters.iExcelCurrentRow - 1).ItemArray.GetValue(CType(ExcelParameters.iExcelMaskFieldIndex, Integer)), ExcelParameters.bExcelRetrieveAllText, ExcelParameters.iExcelRetrieveFirstChar, ExcelParameters.iExcelRetrieveLastChar)

                    If File.Exists(ExcelParameters.strMarkingFilesFolder & "\" & strMarkingFile) Then
                        OpenSpecificStartFile(ExcelParameters.strMarkingFilesFolder & "\" & strMarkingFile)

                    Else

                        MsgBox(ExcelParameters.strMarkingFilesFolder & "\" & strMarkingFile, MsgBoxStyle.Information, Globalizer.GetString("MarkingFileDoesNotExist"))
                        Exit Sub
                    End If

                    If ExcelParameters.iExcelIntegratedBatchCurrentValue = 0 Then
                        MarkingParameters.Total = ExcelParameters.dtMarkingDataTable.Rows(ExcelParameters.iExcelCurrentRow - 1).ItemArray.GetValue(ExcelParameters.iExcelBatchFieldIndex)
                    Else

                        frmResume = New frmResumeProduction(True)
                        frmResume.ShowDialog()

                        Select Case frmResume.ResumeMode
                            Case CommonStructure.ResumeProductionEnum.StopProduction
                                CloseProductionMarkingFile()
                                Exit While
                            Case CommonStructure.ResumeProductionEnum.CurrentPosition
                                ' Same subtraction as for Access. The Excel batch cell minus the
                                ' Excel counter gives the markings still to do in this row.
                                MarkingParameters.Total = ExcelParameters.dtMarkingDataTable.Rows(ExcelParameters.iExcelCurrentRow - 1).ItemArray.GetValue(ExcelParameters.iExcelBatchFieldIndex) - ExcelParameters.iExcelIntegratedBatchCurrentValue

                            Case CommonStructure.ResumeProductionEnum.FirstElement
                                MarkingParameters.Total = ExcelParameters.dtMarkingDataTable.Rows(ExcelParameters.iExcelCurrentRow - 1).ItemArray.GetValue(ExcelParameters.iExcelBatchFieldIndex)

                            Case CommonStructure.ResumeProductionEnum.GoToNextRecord
                                ' Increment current row
                                ExcelParameters.iExcelCurrentRow = ExcelParameters.iExcelCurrentRow + 1
                                RegEdit.keyProductionExcel.SetValue("CurrentRow", ExcelParameters.iExcelCurrentRow)

                                ' Reset batch counter
                                ExcelParameters.iExcelIntegratedBatchCurrentValue = 0
                                RegEdit.keyProductionExcel.SetValue("IntegratedBatchCurrentValue", ExcelParameters.iExcelIntegratedBatchCurrentValue)

                                CloseProductionMarkingFile()
                                ' Restarts from the advanced Excel row with a zero counter, so the
                                ' full batch value of the new row is used.
                                GoTo NextExcelRecord
                        End Select
                    End If

                    If m_ApplicationParameters.ProductionMode.bDisplayValidationBoxInAutomatedProduction AndAlso Not ValidationBox(strMarkingFile, MarkingParameters.Total) Then Exit While

                    StandardMarking(False, True)

                    CloseProductionMarkingFile()

                    If m_UC.m_CUStatus.strCodeMessage <> "MarkingComplete" Then
                        Exit While
                    End If

                    ExcelParameters = Nothing

                End While

            ' In ASCII mode the current record is the string array strASCIIData rather than a
            ' table row. The mask and batch values are picked from it by field index.
            Case SelectionModeEnum.ASCII

                Dim ASCIIParameters As ProductionModeConfiguration

                While frmProduction.ShowDialog = Windows.Forms.DialogResult.OK

                    ASCIIParameters = m_ApplicationParameters.ProductionMode

NextASCIIRecord:
                    strMarkingFile = GetProductionMarkingFileName(ASCIIParameters.strASCIIData(CType(ASCIIParameters.iASCIIMaskFieldIndex, Integer)), ASCIIParameters.bASCIIRetrieveAllText, ASCIIParameters.iASCIIRetrieveFirstChar, ASCIIParameters.iASCIIRetrieveLastChar)

                    If File.Exists(ASCIIParameters.strMarkingFilesFolder & "\" & strMarkingFile) Then
                        OpenSpecificStartFile(ASCIIParameters.strMarkingFilesFolder & "\" & strMarkingFile)

                    Else

                        MsgBox(ASCIIParameters.strMarkingFilesFolder & "\" & strMarkingFile, MsgBoxStyle.Information, Globalizer.GetString("MarkingFileDoesNotExist"))
                        Exit Sub
                    End If

                    If ASCIIParameters.iASCIIIntegratedBatchCurrentValue = 0 Then
                        ' The batch field is a string that is converted implicitly to a number. A
                        ' value such as "25" gives Total = 25, and a non-numeric field raises an
                        ' exception.
                        MarkingParameters.Total = ASCIIParameters.strASCIIData(ASCIIParameters.iASCIIBatchFieldIndex)
                    Else

                        frmResume = New frmResumeProduction(True)
                        frmResume.ShowDialog()

                        Select Case frmResume.ResumeMode
                            Case CommonStructure.ResumeProductionEnum.StopProduction
                                CloseProductionMarkingFile()
                                Exit While

                            Case CommonStructure.ResumeProductionEnum.CurrentPosition
                                ' The string batch field is converted to a number before the
                                ' counter is subtracted. For example, "30" with a counter of 12
                                ' gives Total = 18.
                                MarkingParameters.Total = ASCIIParameters.strASCIIData(ASCIIParameters.iASCIIBatchFieldIndex) - ASCIIParameters.iASCIIIntegratedBatchCurrentValue

                            Case CommonStructure.ResumeProductionEnum.FirstElement
                                MarkingParameters.Total = CType(ASCIIParameters.strASCIIData(ASCIIParameters.iASCIIBatchFieldIndex), Integer)

                            Case CommonStructure.ResumeProductionEnum.GoToNextRecord
                                ' Increment current row
                                ASCIIParameters.iASCIICurrentRow = ASCIIParameters.iASCIICurrentRow + 1
                                RegEdit.keyProductionASCII.SetValue("CurrentRow", ASCIIParameters.iASCIICurrentRow)

                                ' Reset batch counter
                                ASCIIParameters.iASCIIIntegratedBatchCurrentValue = 0
                                RegEdit.keyProductionASCII.SetValue("IntegratedBatchCurrentValue", ASCIIParameters.iASCIIIntegratedBatchCurrentValue)

                                CloseProductionMarkingFile()
                                ' The waiting form, shown again, reads the advanced row into
                                ' strASCIIData, and the file name is built from it.
                                Continue While
                        End Select
                    End If

                    If m_ApplicationParameters.ProductionMode.bDisplayValidationBoxInAutomatedProduction AndAlso Not ValidationBox(strMarkingFile, MarkingParameters.Total) Then Exit While

                    StandardMarking(False, True)

                    CloseProductionMarkingFile()

                    If m_UC.m_CUStatus.strCodeMessage <> "MarkingComplete" Then
                        Exit While
                    End If

                    ASCIIParameters = Nothing

                End While

            ' In barcode mode the scanned barcode supplies both the marking file name and, through
            ' a fixed number of characters at one end, the batch count.
            Case SelectionModeEnum.Barcode

                Dim BarcodeParameters As ProductionModeConfiguration
                Dim sCtrlBatchBarcode As String
                Dim iCtrlBarcode As Integer

                While frmProduction.ShowDialog = Windows.Forms.DialogResult.OK

                    BarcodeParameters = m_ApplicationParameters.ProductionMode

                    ' The file name is derived from the barcode text that the waiting dialog
                    ' returned, trimmed by the barcode retrieve settings.
                    strMarkingFile = GetProductionMarkingFileName(frmProduction.Barcode, BarcodeParameters.bBarcodeRetrieveAllText, BarcodeParameters.iBarcodeRetrieveFirstChar, BarcodeParameters.iBarcodeRetrieveLastChar)

                    If File.Exists(m_ApplicationParameters.ProductionMode.strMarkingFilesFolder & "\" & strMarkingFile) Then
                        OpenSpecificStartFile(m_ApplicationParameters.ProductionMode.strMarkingFilesFolder & "\" & strMarkingFile)

                    Else

                        MsgBox(m_ApplicationParameters.ProductionMode.strMarkingFilesFolder & "\" & strMarkingFile, MsgBoxStyle.Information, Globalizer.GetString("MarkingFileDoesNotExist"))
                        Exit Sub
                    End If

                    ' Get Batch Value from barcode
                    If m_ApplicationParameters.ProductionMode.bBarcodeBatchAtRight Then
                        ' Takes the last N characters of the barcode. Example: "ABC0025" with N =
                        ' 4 starts at 7 - 4 + 1 = 4 and gives "0025".
                        sCtrlBatchBarcode = Mid(frmProduction.Barcode, frmProduction.Barcode.Length - m_ApplicationParameters.ProductionMode.iBarcodeBatchNumberCharacters + 1)
                    Else
                        ' Takes the first N characters instead. Example: "0025ABC" with N = 4
                        ' gives "0025".
                        sCtrlBatchBarcode = Mid(frmProduction.Barcode, 1, m_ApplicationParameters.ProductionMode.iBarcodeBatchNumberCharacters)
                    End If

                    ' A non-numeric slice falls back to a batch of 1. For example, "ABC0" marks
                    ' once, while "0025" marks 25 times.
                    iCtrlBarcode = If(IsNumeric(sCtrlBatchBarcode), CType(sCtrlBatchBarcode, Integer), 1)

                    If BarcodeParameters.iBarcodeIntegratedBatchCurrentValue = 0 Then
                        MarkingParameters.Total = iCtrlBarcode
                    Else
                        ' The barcode resume dialog is built with False, and only current
                        ' position, first element and stop are handled below. Any other choice
                        ' keeps the Total already stored in MarkingParameters.
                        frmResume = New frmResumeProduction(False)
                        frmResume.ShowDialog()

                        Select Case frmResume.ResumeMode
                            Case CommonStructure.ResumeProductionEnum.CurrentPosition
                                ' The remaining count is the barcode batch minus the stored
                                ' barcode counter. Example: a batch of 25 with a counter of 10
                                ' gives Total = 15.
                                MarkingParameters.Total = iCtrlBarcode - BarcodeParameters.iBarcodeIntegratedBatchCurrentValue
                            Case CommonStructure.ResumeProductionEnum.FirstElement
                                MarkingParameters.Total = iCtrlBarcode
                            ' Stopping here closes the file and leaves the whole handler, not just
                            ' the loop.
                            Case CommonStructure.ResumeProductionEnum.StopProduction
                                CloseProductionMarkingFile()
                                Exit Sub
                        End Select
                    End If

                    If m_ApplicationParameters.ProductionMode.bDisplayValidationBoxInAutomatedProduction AndAlso Not ValidationBox(strMarkingFile, MarkingParameters.Total) Then Exit While

                    StandardMarking(False, True)

                    CloseProductionMarkingFile()

                    If m_UC.m_CUStatus.strCodeMessage <> "MarkingComplete" Then
                        Exit While
                    End If

                    BarcodeParameters = Nothing

                End While


            ' Folder scanning has no resume step. Every confirmed record is marked with its full
            ' batch value.
            Case SelectionModeEnum.FolderScanning

                While frmProduction.ShowDialog = Windows.Forms.DialogResult.OK

                    Dim FolderScanningParameters As ProductionModeConfiguration

                    FolderScanningParameters = m_ApplicationParameters.ProductionMode

                    ' Folder scanning takes the file name straight from the scanned data field and
                    ' appends ".renrenia". The name-trimming settings used by the other modes do not
                    ' apply.
                    strMarkingFile = FolderScanningParameters.strFolderScanningASCIIData(FolderScanningParameters.iFolderASCIIMarkingFileNameFieldIndex) & ".renrenia"

                    If File.Exists(FolderScanningParameters.strMarkingFilesFolder & "\" & strMarkingFile) Then
                        OpenSpecificStartFile(FolderScanningParameters.strMarkingFilesFolder & "\" & strMarkingFile)

                    Else

                        MsgBox(FolderScanningParameters.strMarkingFilesFolder & "\" & strMarkingFile, MsgBoxStyle.Information, Globalizer.GetString("MarkingFileDoesNotExist"))
                        Exit Sub
                    End If

                    ' The batch field is a string taken from the scanned data and converted
                    ' implicitly when it is assigned to Total.
                    MarkingParameters.Total = FolderScanningParameters.strFolderScanningASCIIData(FolderScanningParameters.iFolderASCIIIntegratedBatchFieldIndex)

                    If m_ApplicationParameters.ProductionMode.bDisplayValidationBoxInAutomatedProduction AndAlso Not ValidationBox(strMarkingFile, MarkingParameters.Total) Then Exit While

                    StandardMarking(False, True)

                    CloseProductionMarkingFile()

                    If m_UC.m_CUStatus.strCodeMessage <> "MarkingComplete" Then
                        Exit While
                    End If

                    FolderScanningParameters = Nothing

                End While

        End Select
    End Sub

    ''' <summary>
    ''' Lets the operator pick which field of the record holds the batch count. Only the Access,
    ''' Excel and ASCII modes store a choice; in other modes, a confirmed selection only refreshes
    ''' the menu.
    ''' </summary>
    Private Sub mnuSelectionBatchField_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSelectionIntegratedBatchField.Click

        ' Select and store corresponding field index
        Dim frmForm As New frmFieldSelection(m_ApplicationParameters.ProductionMode, mnuSelectionIntegratedBatchField.Text, False)
        Dim frmResult As DialogResult

        frmResult = frmForm.ShowDialog()

        If frmResult = Windows.Forms.DialogResult.OK Then

            Select Case m_ApplicationParameters.ProductionMode.iSelectionMode

                Case SelectionModeEnum.Access

                    ' Each mode keeps its own batch field index, both in memory and as
                    ' BatchFieldIndex under that mode's registry key. Changing one mode leaves the
                    ' others unchanged.
                    m_ApplicationParameters.ProductionMode.iAccessBatchFieldIndex = frmForm.FieldIndex
                    RegEdit.keyProductionAccess.SetValue("BatchFieldIndex", frmForm.FieldIndex)

                Case SelectionModeEnum.Excel

                    m_ApplicationParameters.ProductionMode.iExcelBatchFieldIndex = frmForm.FieldIndex
                    RegEdit.keyProductionExcel.SetValue("BatchFieldIndex", frmForm.FieldIndex)

                Case SelectionModeEnum.ASCII

                    m_ApplicationParameters.ProductionMode.iASCIIBatchFieldIndex = frmForm.FieldIndex
                    RegEdit.keyProductionASCII.SetValue("BatchFieldIndex", frmForm.FieldIndex)

            End Select

            ' Called after any confirmed selection, whichever mode is active, so the production
            ' menu reflects the new settings.
            RefreshProductionMenu()

        End If

    End Sub

    ''' <summary>
    ''' Configures where the batch digits sit in a barcode: which end, and how many characters. The
    ''' barcode branch of integrated batch production reads both values.
    ''' </summary>
    Private Sub mnuSelectionBatchCharacters_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSelectionBatchCharacters.Click
        Dim frmForm As New frmBatchCharactersSelection(m_ApplicationParameters.ProductionMode)
        Dim frmResult As DialogResult

        frmResult = frmForm.ShowDialog()

        If frmResult = Windows.Forms.DialogResult.OK Then

            ' Both values are stored only when the dialog is confirmed. Canceling keeps the
            ' previous side and character count.
            m_ApplicationParameters.ProductionMode.bBarcodeBatchAtRight = frmForm.AtRightBarcode
            m_ApplicationParameters.ProductionMode.iBarcodeBatchNumberCharacters = frmForm.NumberOfCharacters

            RegEdit.keyProductionBarcode.SetValue("BatchAtRight", m_ApplicationParameters.ProductionMode.bBarcodeBatchAtRight)
            RegEdit.keyProductionBarcode.SetValue("BatchNumberCharacters", m_ApplicationParameters.ProductionMode.iBarcodeBatchNumberCharacters)

        End If

    End Sub

    ''' <summary>
    ''' After a Yes/No confirmation that shows the menu text, sets the current record of the active
    ''' table mode back to row 1, which is index 0 of the data. Barcode and folder scanning have no
    ''' row to reset.
    ''' </summary>
    Private Sub mnuCurrentRecordStartTable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCurrentRecordStartTable.Click
        If MsgBox(mnuCurrentRecordStartTable.Text, MsgBoxStyle.YesNo, "") = MsgBoxResult.Yes Then
            Select Case m_ApplicationParameters.ProductionMode.iSelectionMode
                Case SelectionModeEnum.Access
                    m_ApplicationParameters.ProductionMode.iAccessCurrentRow = 1
                    RegEdit.keyProductionAccess.SetValue("CurrentRow", 1)

                Case SelectionModeEnum.Excel
                    m_ApplicationParameters.ProductionMode.iExcelCurrentRow = 1
                    RegEdit.keyProductionExcel.SetValue("CurrentRow", 1)

                Case SelectionModeEnum.ASCII
                    m_ApplicationParameters.ProductionMode.iASCIICurrentRow = 1
                    RegEdit.keyProductionASCII.SetValue("CurrentRow", 1)

            End Select
        End If
    End Sub

    ''' <summary>
    ''' Purchase-order production marks one piece per file: Total and Actual are both fixed at 1 for
    ''' every file listed by the PO input dialog.
    ''' </summary>
    Private Sub mnuProductionPO_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuProductionPO.Click

        Dim strMarkingFile As String

        SetProductionFlags(False, True, False)

        Dim frmPOInput As New frmPOInput(m_ApplicationParameters.ProductionMode)

        MarkingParameters.Total = 1
        MarkingParameters.Actual = 1

        strMarkingFile = ""
        Select Case m_ApplicationParameters.ProductionMode.iSelectionMode

            Case CommonStructure.SelectionModeEnum.Access

                Dim AccessParameters As ProductionModeConfiguration = m_ApplicationParameters.ProductionMode

                ' PO input runs only while the PO table of the mode is empty (Nothing). The table
                ' is set back to Nothing inside the loop once every row has been consumed.
                If AccessParameters.dtAccessPODatatable Is Nothing Then

                    While frmPOInput.ShowDialog = Windows.Forms.DialogResult.OK

                        ' MarkingFiles is walked from index 0 to its upper bound. Each entry is
                        ' turned into a file name with the retrieve settings of the active mode.
                        For iCount As Integer = 0 To frmPOInput.MarkingFiles.GetUpperBound(0)

                            strMarkingFile = GetProductionMarkingFileName(frmPOInput.MarkingFiles(iCount), AccessParameters.bAccessRetrieveAllText, AccessParameters.iAccessRetrieveFirstChar, AccessParameters.iAccessRetrieveLastChar)

                            If File.Exists(AccessParameters.strMarkingFilesFolder & "\" & strMarkingFile) Then
                                OpenSpecificStartFile(AccessParameters.strMarkingFilesFolder & "\" & strMarkingFile)
                            Else

                                MsgBox(AccessParameters.strMarkingFilesFolder & "\" & strMarkingFile, MsgBoxStyle.Information, Globalizer.GetString("MarkingFileDoesNotExist"))
                                Exit Sub
                            End If

                            ' In PO modes the semi-automated validation flag applies, not the
                            ' automated one used by integrated batch production.
                            If m_ApplicationParameters.ProductionMode.bDisplayValidationBoxInSemiAutomatedProduction AndAlso Not ValidationBox(strMarkingFile, MarkingParameters.Total) Then Exit Sub

                            StandardMarking(False, True)

                            CloseProductionMarkingFile()

                            ' After each mark the first row is removed, so the row at index 0 is
                            ' always the next pending PO line. Example: a 3-row table has 2 rows
                            ' left after the first file.
                            AccessParameters.dtMarkingDataTable.Rows.RemoveAt(0)

                            ' Keeps the PO table pointing at the marking data while rows remain
                            ' and sets it to Nothing when the table is empty. This state decides
                            ' whether the next run shows the PO input dialog.
                            AccessParameters.dtAccessPODatatable = IIf(AccessParameters.dtMarkingDataTable.Rows.Count > 0, _
                                                                       AccessParameters.dtMarkingDataTable, Nothing)

                            If m_UC.m_CUStatus.strCodeMessage <> "MarkingComplete" Then
                                Exit Sub
                            End If
                        Next

                        ' A PO configuration of 0 means one batch of PO files per run. Any other
                        ' value shows the PO input dialog again for another batch.
                        If AccessParameters.iAccessPOProductionConfiguration = 0 Then
                            Exit Sub
                        End If

                    End While
                End If

                AccessParameters = Nothing

            ' The Excel branch repeats the Access PO flow, using the Excel retrieve settings, the
            ' Excel PO table and the Excel PO configuration.
            Case CommonStructure.SelectionModeEnum.Excel

                Dim ExcelParameters As ProductionModeConfiguration = m_ApplicationParameters.ProductionMode

                If ExcelParameters.dtExcelPODataTable Is Nothing Then

                    While frmPOInput.ShowDialog = Windows.Forms.DialogResult.OK

                        For iCount As Integer = 0 To frmPOInput.MarkingFiles.GetUpperBound(0)

                            strMarkingFile = GetProductionMarkingFileName(frmPOInput.MarkingFiles(iCount), ExcelParameters.bExcelRetrieveAllText, ExcelParameters.iExcelRetrieveFirstChar, ExcelParameters.iExcelRetrieveLastChar)

                            If File.Exists(ExcelParameters.strMarkingFilesFolder & "\" & strMarkingFile) Then
                                OpenSpecificStartFile(ExcelParameters.strMarkingFilesFolder & "\" & strMarkingFile)
                            Else

                                MsgBox(ExcelParameters.strMarkingFilesFolder & "\" & strMarkingFile, MsgBoxStyle.Information, Globalizer.GetString("MarkingFileDoesNotExist"))
                                Exit Sub
                            End If

                            If m_ApplicationParameters.ProductionMode.bDisplayValidationBoxInSemiAutomatedProduction AndAlso Not ValidationBox(strMarkingFile, MarkingParameters.Total) Then Exit Sub

                            StandardMarking(False, True)

                            CloseProductionMarkingFile()

                            ExcelParameters.dtMarkingDataTable.Rows.RemoveAt(0)

                            ExcelParameters.dtExcelPODataTable = IIf(ExcelParameters.dtMarkingDataTable.Rows.Count > 0, _
                                                                       ExcelParameters.dtMarkingDataTable, Nothing)
                            If m_UC.m_CUStatus.strCodeMessage <> "MarkingComplete" Then
                                Exit Sub
                            End If
                        Next

                        If ExcelParameters.iExcelPOProductionConfiguration = 0 Then
                            Exit Sub
                        End If

                    End While
                End If

                ExcelParameters = Nothing

        End Select


    End Sub

    ''' <summary>
    ''' PO production where the operator types the number of markings for each file in a batch
    ''' dialog, instead of reading it from data.
    ''' </summary>
    Private Sub mnuProductionPOEnteredBatch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuProductionPOEnteredBatch.Click
        Dim strMarkingFile As String
        Dim frmBatch As ProductionMode.frmBatch

        SetProductionFlags(False, True, False)

        Dim frmPOInput As New frmPOInput(m_ApplicationParameters.ProductionMode)

        ' One batch dialog instance is created here and shown again for each file in the PO list.
        frmBatch = New frmBatch
        MarkingParameters.Actual = 1
        strMarkingFile = ""

        While frmPOInput.ShowDialog = Windows.Forms.DialogResult.OK

            For iCount As Integer = 0 To frmPOInput.MarkingFiles.GetUpperBound(0)

                Dim CurrentProductionMode As ProductionModeConfiguration = m_ApplicationParameters.ProductionMode

                ' Access mode uses the Access retrieve settings. Every other mode uses the Excel
                ' settings.
                If CurrentProductionMode.iSelectionMode = SelectionModeEnum.Access Then


                    strMarkingFile = GetProductionMarkingFileName(frmPOInput.MarkingFiles(iCount), CurrentProductionMode.bAccessRetrieveAllText, CurrentProductionMode.iAccessRetrieveFirstChar, CurrentProductionMode.iAccessRetrieveLastChar)

                Else

                    strMarkingFile = GetProductionMarkingFileName(frmPOInput.MarkingFiles(iCount), CurrentProductionMode.bExcelRetrieveAllText, CurrentProductionMode.iExcelRetrieveFirstChar, CurrentProductionMode.iExcelRetrieveLastChar)
                End If

                If File.Exists(CurrentProductionMode.strMarkingFilesFolder & "\" & strMarkingFile) Then
                    OpenSpecificStartFile(CurrentProductionMode.strMarkingFilesFolder & "\" & strMarkingFile)
                Else

                    MsgBox(CurrentProductionMode.strMarkingFilesFolder & "\" & strMarkingFile, MsgBoxStyle.Information, Globalizer.GetString("MarkingFileDoesNotExist"))
                    Exit Sub
                End If

                ' Canceling the batch dialog closes the marking file that was just opened and ends
                ' production.
                If Not frmBatch.ShowDialog = DialogResult.OK Then
                    CloseProductionMarkingFile()
                    Exit Sub
                End If

                ' NumberOfMarkings from the batch dialog becomes the marking count for this file
                ' only.
                MarkingParameters.Total = frmBatch.NumberOfMarkings

                If m_ApplicationParameters.ProductionMode.bDisplayValidationBoxInSemiAutomatedProduction AndAlso Not ValidationBox(strMarkingFile, MarkingParameters.Total) Then Exit Sub

                StandardMarking(False, True)

                CloseProductionMarkingFile()

                ' The first row of the marking data is consumed after every file, whatever the
                ' outcome, before the status check below.
                CurrentProductionMode.dtMarkingDataTable.Rows.RemoveAt(0)

                If m_UC.m_CUStatus.strCodeMessage <> "MarkingComplete" Then
                    Exit Sub
                End If

                CurrentProductionMode = Nothing
            Next

            ' Whether another PO batch is requested is decided by the Access PO configuration,
            ' checked after each full pass over the files.
            If m_ApplicationParameters.ProductionMode.iAccessPOProductionConfiguration = 0 Then
                Exit Sub
            End If

        End While

    End Sub

    ''' <summary>
    ''' PO production where the marking count for each file comes from the PO input dialog itself.
    ''' IntegratedBatches runs in parallel with MarkingFiles.
    ''' </summary>
    Private Sub mnuProductionPOIntegratedBatch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuProductionPOIntegratedBatch.Click
        Dim strMarkingFile As String

        SetProductionFlags(False, True, False)

        Dim frmPOInput As New frmPOInput(m_ApplicationParameters.ProductionMode)

        MarkingParameters.Actual = 1
        strMarkingFile = ""

        While frmPOInput.ShowDialog = Windows.Forms.DialogResult.OK

            For iCount As Integer = 0 To frmPOInput.MarkingFiles.GetUpperBound(0)

                Dim CurrentProductionMode As ProductionModeConfiguration = m_ApplicationParameters.ProductionMode

                If CurrentProductionMode.iSelectionMode = SelectionModeEnum.Access Then


                    strMarkingFile = GetProductionMarkingFileName(frmPOInput.MarkingFiles(iCount), CurrentProductionMode.bAccessRetrieveAllText, CurrentProductionMode.iAccessRetrieveFirstChar, CurrentProductionMode.iAccessRetrieveLastChar)

                Else

                    strMarkingFile = GetProductionMarkingFileName(frmPOInput.MarkingFiles(iCount), CurrentProductionMode.bExcelRetrieveAllText, CurrentProductionMode.iExcelRetrieveFirstChar, CurrentProductionMode.iExcelRetrieveLastChar)
                End If

                If File.Exists(CurrentProductionMode.strMarkingFilesFolder & "\" & strMarkingFile) Then
                    OpenSpecificStartFile(CurrentProductionMode.strMarkingFilesFolder & "\" & strMarkingFile)
                Else

                    MsgBox(CurrentProductionMode.strMarkingFilesFolder & "\" & strMarkingFile, MsgBoxStyle.Information, Globalizer.GetString("MarkingFileDoesNotExist"))
                    Exit Sub
                End If

                ' The same index iCount selects the batch count for the file at that position.
                ' Example: a second file with a batch of 8 is marked with Total = 8.
                MarkingParameters.Total = frmPOInput.IntegratedBatches(iCount)

                If m_ApplicationParameters.ProductionMode.bDisplayValidationBoxInSemiAutomatedProduction AndAlso Not ValidationBox(strMarkingFile, MarkingParameters.Total) Then Exit Sub

                StandardMarking(False, True)

                CloseProductionMarkingFile()

                ' As in the other PO handlers, index 0 of the marking data is removed after each
                ' file so the table shrinks in step with the file list.
                CurrentProductionMode.dtMarkingDataTable.Rows.RemoveAt(0)

                If m_UC.m_CUStatus.strCodeMessage <> "MarkingComplete" Then
                    Exit Sub
                End If

                CurrentProductionMode = Nothing
            Next

            ' A zero Access PO configuration ends the handler after one PO batch. Otherwise the PO
            ' input dialog is shown again.
            If m_ApplicationParameters.ProductionMode.iAccessPOProductionConfiguration = 0 Then
                Exit Sub
            End If

        End While

    End Sub

End Class
