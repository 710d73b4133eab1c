' Runs semi-automated production from a free selection of records in an Access table, an Excel
' sheet or a delimited ASCII file, and from a list of marking files picked by the operator.
' ProductionByFreeSelection walks the selected record indexes, derives a marking-file name from
' one field, opens that file, sets the batch count, marks it and saves the record list with a "*"
' appended to each finished record. Several menu handlers edit the shared ProductionMode settings
' and save them in the registry: the record list, the integrated-batch field, the duplicate field
' and the reinit flag. The marking-files handler does the same job for a path list, where a
' trailing "|" marks a finished file. Every marking path opens a file, calls StandardMarking and
' then CloseProductionMarkingFile in that order.
Imports System.Threading.Thread
Imports System.Net.Sockets
Imports System.Text
Imports System.IO
Imports System.Data.SqlTypes
Imports System.Math
Imports System.Enum
Imports CommonStructure
Imports ProductionMode
Imports System.Runtime.InteropServices

Partial Public Class CCUControl
    Inherits System.Windows.Forms.UserControl

    'for production

    Private Sub ProductionByFreeSelection(ByVal bEnteredBatch As Boolean, ByVal bIntegratedBatch As Boolean, ByVal bDuplicate As Boolean)
        Dim ProductionMode As ProductionModeConfiguration = m_ApplicationParameters.ProductionMode
        Dim i, j, k, m, iCharCount As Integer
        Dim myData As DataTable
        Dim myCommand As OleDb.OleDbCommand
        Dim myAdapter As New OleDb.OleDbDataAdapter()
        Dim strFileName As String
        Dim strRecords() As String
        Dim AdminPasswordAskingForm As frmAdminPasswordAsking
        Dim BatchForm As frmBatch
        Dim SR As StreamReader
        Dim strReadLine As String
        Dim strASCIIData() As String

        SetProductionFlags(False, True, True)
        ' Starts the marking counter at 1. Each record sets it to 1 again before marking.
        MarkingParameters.Actual = 1

        Select Case ProductionMode.iSelectionMode
            Case SelectionModeEnum.Access  'Production via Free selection in an Access marking file
                myData = New DataTable
                ' Loads the whole Access table. The selection list holds row positions in this
                ' table, so it is read in full rather than filtered.
                myCommand = New OleDb.OleDbCommand("SELECT * FROM " & ProductionMode.strAccessTableName, ProductionMode.MyAccessConnection)
                myCommand.CommandTimeout = 30
                myAdapter.SelectCommand = myCommand
                ' AddWithKey also loads the primary-key schema. Passthrough keeps the source
                ' column names as they are when no table mapping exists.
                myAdapter.MissingSchemaAction = MissingSchemaAction.AddWithKey
                myAdapter.MissingMappingAction = MissingMappingAction.Passthrough
                myData.BeginLoadData()
                myAdapter.Fill(myData)
                myData.EndLoadData()
                ' The selection is a comma list of zero-based row indexes, and a trailing "*"
                ' means the row is already marked. For example, "0,2*,5" marks rows 0 and 5 and
                ' skips row 2.
                strRecords = ProductionMode.strAccessFreeSelectionRecords.Split(CChar(","))
                i = 0
                While i <= strRecords.GetUpperBound(0)
                    If strRecords(i).IndexOf("*") = -1 Then

                        ' Rebuilds the record's field array from one slot, growing it to the
                        ' column count. DBNull values become "" so that the filename and batch
                        ' code below get strings.
                        ProductionMode.strFreeSelectionData = New Object(0) {}
                        For j = 0 To myData.Columns.Count - 1
                            ReDim Preserve ProductionMode.strFreeSelectionData(j)
                            If myData.Rows(CInt(strRecords(i))).ItemArray(j) IsNot DBNull.Value Then
                                ProductionMode.strFreeSelectionData(j) = myData.Rows(CInt(strRecords(i))).ItemArray(j)
                            Else
                                ProductionMode.strFreeSelectionData(j) = ""
                            End If
                        Next
                        ' When the duplicate field holds a value, the configured policy decides
                        ' what happens. Ignore skips the record. The validation setting asks
                        ' Yes/No, and the password setting asks Yes/No and then the admin
                        ' password. A skipped record is not starred, so it stays pending.
                        If bDuplicate Then
                            If ProductionMode.strFreeSelectionData(ProductionMode.iAccessFreeSelectionDuplicateFieldIndex) IsNot DBNull.Value AndAlso ProductionMode.strFreeSelectionData(ProductionMode.iAccessFreeSelectionDuplicateFieldIndex) <> "" Then
                                Select Case ProductionMode.iAccessDuplicateCheckingProductionConfiguration
                                    Case ProductionWithDuplicateCheckingConfigurationEnum.Ignore
                                        ' Advances the index here because Continue While jumps
                                        ' past the increment at the bottom of the loop.
                                        i = i + 1
                                        Continue While
                                    Case ProductionWithDuplicateCheckingConfigurationEnum.AllowMarkingWithValidationRequest 'Ask if user wishes to mark
                                        If MsgBox(Globalizer.GetString("DuplicateFieldEmptyMarkAnyway"), MsgBoxStyle.YesNo, ProductionMode.strFreeSelectionData(ProductionMode.iAccessFreeSelectionDuplicateFieldIndex)) = MsgBoxResult.No Then
                                            i = i + 1
                                            Continue While
                                        End If
                                    Case ProductionWithDuplicateCheckingConfigurationEnum.AllowMarkingWithPasswordInput 'Ask if user wishes to mark must know admin pass
                                        If MsgBox(Globalizer.GetString("DuplicateFieldEmptyMarkAnywayPassword"), MsgBoxStyle.YesNo, ProductionMode.strFreeSelectionData(ProductionMode.iAccessFreeSelectionDuplicateFieldIndex)) = MsgBoxResult.No Then
                                            i = i + 1
                                            Continue While
                                        Else
                                            AdminPasswordAskingForm = New frmAdminPasswordAsking(m_ApplicationParameters.AdminPass, "")
                                            If AdminPasswordAskingForm.ShowDialog() = DialogResult.Cancel Then
                                                i = i + 1
                                                Continue While
                                            End If
                                        End If
                                End Select
                            End If
                        End If
                        ' Builds the marking-file name from the configured mask field. Either the
                        ' whole text or the range from the first to the last character set in the
                        ' settings is used.
                        strFileName = GetProductionMarkingFileName(ProductionMode.strFreeSelectionData(ProductionMode.iAccessMaskFieldIndex), _
                                                                        ProductionMode.bAccessRetrieveAllText, ProductionMode.iAccessRetrieveFirstChar, _
                                                                        ProductionMode.iAccessRetrieveLastChar)
                        ' A missing marking file ends the whole run. The remaining records stay
                        ' pending and the end-of-selection action below does not run.
                        If IO.File.Exists(ProductionMode.strMarkingFilesFolder & "\" & strFileName) Then
                            OpenSpecificStartFile(ProductionMode.strMarkingFilesFolder & "\" & strFileName)
                        Else
                            MsgBox(ProductionMode.strMarkingFilesFolder & "\" & strFileName, MsgBoxStyle.Information, Globalizer.GetString("MarkingFileDoesNotExist"))
                            Exit Sub
                        End If
                        ' The batch size becomes MarkingParameters.Total. Cancelling the batch
                        ' form closes the opened file and ends the run. The integrated batch
                        ' converts the record's field with CInt, so the field must hold a number.
                        If bEnteredBatch Then
                            BatchForm = New frmBatch
                            If BatchForm.ShowDialog() <> DialogResult.OK Then
                                CloseProductionMarkingFile()
                                Exit Sub ' to bypass standard marking for production by access
                            Else
                                MarkingParameters.Total = BatchForm.NumberOfMarkings
                            End If
                        ElseIf bIntegratedBatch Then
                            MarkingParameters.Total = CInt(ProductionMode.strFreeSelectionData(ProductionMode.iAccessFreeSelectionIntegratedBatchFieldIndex))
                        Else
                            MarkingParameters.Total = 1
                        End If
                        MarkingParameters.Actual = 1
                        If m_ApplicationParameters.ProductionMode.bDisplayValidationBoxInSemiAutomatedProduction Then
                            ' Refusing the validation box ends the run and leaves this record
                            ' unstarred.
                            If Not ValidationBox(strFileName, MarkingParameters.Total) Then
                                Exit Sub
                            End If
                        End If
                        ' Marks the opened file and then closes it. The status check afterwards
                        ' decides whether the record counts as done.
                        StandardMarking(SimulationEnum.No, True)
                        CloseProductionMarkingFile()
                        ' Only the status "MarkingComplete" counts as done. Any other status ends
                        ' the run with this record still pending.
                        If m_UC.m_CUStatus.strCodeMessage <> "MarkingComplete" Then
                            Exit Sub
                        End If
                        ' Stars the finished record and rebuilds the comma list in the same order,
                        ' then saves it at once. After "0,2*,5" finishes row 0, the registry holds
                        ' "0*,2*,5", so a later run resumes from row 5.
                        strRecords(i) = strRecords(i) & "*"
                        ProductionMode.strAccessFreeSelectionRecords = ""
                        For j = 0 To strRecords.GetUpperBound(0)
                            ProductionMode.strAccessFreeSelectionRecords = ProductionMode.strAccessFreeSelectionRecords & strRecords(j)
                            If j <> strRecords.GetUpperBound(0) Then
                                ProductionMode.strAccessFreeSelectionRecords = ProductionMode.strAccessFreeSelectionRecords & ","
                            End If
                        Next
                        RegEdit.keyProductionAccess.SetValue("FreeSelectionRecords", ProductionMode.strAccessFreeSelectionRecords)
                        RefreshProductionMenu()
                    End If
                    i = i + 1
                End While
                ' Runs only after every listed record was handled. The configuration either
                ' reopens the record selection box or clears all stars, by raising the click of
                ' the matching menu item in this class.
                Select Case ProductionMode.iAccessFreeSelectionProductionConfiguration
                    Case ProductionByFreeSelectionConfigurationEnum.DisplayRecordsSelectionBox
                        Me.mnuSelectionRecords.PerformClick()
                    Case ProductionByFreeSelectionConfigurationEnum.AutomaticReinitializationOfSelection
                        Me.mnuReinitSelection.PerformClick()
                End Select
            Case SelectionModeEnum.Excel 'Production via Free selection in an Excel marking file
                myData = New DataTable
                ' OLE DB addresses an Excel worksheet as a bracketed name ending in "$".
                myCommand = New OleDb.OleDbCommand("SELECT * FROM [" & ProductionMode.strExcelTableName & "$]", ProductionMode.MyExcelConnection)
                myCommand.CommandTimeout = 30
                myAdapter.SelectCommand = myCommand
                myAdapter.MissingSchemaAction = MissingSchemaAction.AddWithKey
                myAdapter.MissingMappingAction = MissingMappingAction.Passthrough
                myData.BeginLoadData()
                myAdapter.Fill(myData)
                myData.EndLoadData()
                ' Same row-index list with "*" for finished rows as the Access branch, kept in its
                ' own registry value.
                strRecords = ProductionMode.strExcelFreeSelectionRecords.Split(CChar(","))
                k = 0
                While k <= strRecords.GetUpperBound(0)
                    If strRecords(k).IndexOf("*") = -1 Then

                        ProductionMode.strFreeSelectionData = New Object(0) {}
                        For m = 0 To myData.Columns.Count - 1
                            ReDim Preserve ProductionMode.strFreeSelectionData(m)
                            If myData.Rows(CInt(strRecords(k))).ItemArray(m) IsNot DBNull.Value Then
                                ProductionMode.strFreeSelectionData(m) = myData.Rows(CInt(strRecords(k))).ItemArray(m)
                            Else
                                ProductionMode.strFreeSelectionData(m) = ""
                            End If
                        Next
                        If bDuplicate Then
                            ' Compares the duplicate field directly with "". Nulls were already
                            ' replaced by "" above.
                            If ProductionMode.strFreeSelectionData(ProductionMode.iExcelFreeSelectionDuplicateFieldIndex) <> "" Then
                                Select Case ProductionMode.iExcelDuplicateCheckingProductionConfiguration
                                    Case ProductionWithDuplicateCheckingConfigurationEnum.Ignore
                                        k = k + 1
                                        Continue While
                                    Case ProductionWithDuplicateCheckingConfigurationEnum.AllowMarkingWithValidationRequest 'Ask if user wishes to mark
                                        If MsgBox(Globalizer.GetString("DuplicateFieldEmptyMarkAnyway"), MsgBoxStyle.YesNo, ProductionMode.strFreeSelectionData(ProductionMode.iExcelFreeSelectionDuplicateFieldIndex)) = MsgBoxResult.No Then
                                            k = k + 1
                                            Continue While
                                        End If
                                    Case ProductionWithDuplicateCheckingConfigurationEnum.AllowMarkingWithPasswordInput 'Ask if user wishes to mark must know admin pass
                                        If MsgBox(Globalizer.GetString("DuplicateFieldEmptyMarkAnywayPassword"), MsgBoxStyle.YesNo, ProductionMode.strFreeSelectionData(ProductionMode.iExcelFreeSelectionDuplicateFieldIndex)) = MsgBoxResult.No Then
                                            k = k + 1
                                            Continue While
                                        Else
                                            AdminPasswordAskingForm = New frmAdminPasswordAsking(m_ApplicationParameters.AdminPass, "")
                                            If AdminPasswordAskingForm.ShowDialog() = DialogResult.Cancel Then
                                                k = k + 1
                                                Continue While
                                            End If
                                        End If
                                End Select
                            End If
                        End If
                        ' Uses the Excel-specific mask field and character range to build the
                        ' marking-file name.
                        strFileName = GetProductionMarkingFileName(ProductionMode.strFreeSelectionData(ProductionMode.iExcelMaskFieldIndex), _
                                                                    ProductionMode.bExcelRetrieveAllText, ProductionMode.iExcelRetrieveFirstChar, _
                                                                    ProductionMode.iExcelRetrieveLastChar)
                        If IO.File.Exists(ProductionMode.strMarkingFilesFolder & "\" & strFileName) Then
                            OpenSpecificStartFile(ProductionMode.strMarkingFilesFolder & "\" & strFileName)
                        Else
                            MsgBox(ProductionMode.strMarkingFilesFolder & "\" & strFileName, MsgBoxStyle.Information, Globalizer.GetString("MarkingFileDoesNotExist"))
                            Exit Sub
                        End If
                        If bEnteredBatch Then
                            BatchForm = New frmBatch
                            If BatchForm.ShowDialog() <> DialogResult.OK Then
                                CloseProductionMarkingFile()
                                Exit Sub ' to bypass standard marking for production by access
                            Else
                                MarkingParameters.Total = BatchForm.NumberOfMarkings
                            End If
                        ElseIf bIntegratedBatch Then
                            MarkingParameters.Total = CInt(ProductionMode.strFreeSelectionData(ProductionMode.iExcelFreeSelectionIntegratedBatchFieldIndex))
                        Else
                            MarkingParameters.Total = 1
                        End If
                        MarkingParameters.Actual = 1
                        If m_ApplicationParameters.ProductionMode.bDisplayValidationBoxInSemiAutomatedProduction Then
                            If Not ValidationBox(strFileName, MarkingParameters.Total) Then
                                Exit Sub
                            End If
                        End If
                        StandardMarking(SimulationEnum.No, True)
                        CloseProductionMarkingFile()
                        If m_UC.m_CUStatus.strCodeMessage <> "MarkingComplete" Then
                            Exit Sub
                        End If
                        ' Stars the finished row and saves the rebuilt list under the Excel
                        ' registry key.
                        strRecords(k) = strRecords(k) & "*"
                        ProductionMode.strExcelFreeSelectionRecords = ""
                        For m = 0 To strRecords.GetUpperBound(0)
                            ProductionMode.strExcelFreeSelectionRecords = ProductionMode.strExcelFreeSelectionRecords & strRecords(m)
                            If m <> strRecords.GetUpperBound(0) Then
                                ProductionMode.strExcelFreeSelectionRecords = ProductionMode.strExcelFreeSelectionRecords & ","
                            End If
                        Next
                        ' Saving after each record keeps the registry in step with the marks even
                        ' if a later record stops the run.
                        RegEdit.keyProductionExcel.SetValue("FreeSelectionRecords", ProductionMode.strExcelFreeSelectionRecords)
                        RefreshProductionMenu()
                    End If
                    k = k + 1
                End While
                Select Case ProductionMode.iExcelFreeSelectionProductionConfiguration
                    Case ProductionByFreeSelectionConfigurationEnum.DisplayRecordsSelectionBox
                        Me.mnuSelectionRecords.PerformClick()
                    Case ProductionByFreeSelectionConfigurationEnum.AutomaticReinitializationOfSelection
                        Me.mnuReinitSelection.PerformClick()
                End Select
            Case SelectionModeEnum.ASCII 'Production via Free selection in an ASCII marking file
                iCharCount = 0
                strReadLine = Nothing
                ' Reads the whole ASCII file into memory, one array entry per line. When the
                ' header option is set, the first line is dropped, so index 0 is the first data
                ' line.
                SR = New StreamReader(ProductionMode.strASCIIFilePath)
                strReadLine = SR.ReadLine
                If Not strReadLine Is Nothing AndAlso ProductionMode.bASCIIHeader Then
                    strReadLine = SR.ReadLine
                End If
                While Not strReadLine Is Nothing
                    ' Grows the line array by one slot for each line read.
                    ReDim Preserve strASCIIData(iCharCount)
                    strASCIIData(iCharCount) = strReadLine
                    iCharCount = iCharCount + 1
                    strReadLine = SR.ReadLine
                End While
                SR.Close()

                ' Record indexes here count data lines after the optional header, not raw file
                ' lines.
                strRecords = ProductionMode.strASCIIFreeSelectionRecords.Split(CChar(","))
                m = 0
                While m <= strRecords.GetUpperBound(0)
                    If strRecords(m).IndexOf("*") = -1 Then

                        ' Splits the chosen line on the configured separator character. For
                        ' example, with ";" the line "A;12;X" gives the fields "A", "12" and "X",
                        ' and the mask and batch field indexes pick from these.
                        ProductionMode.strFreeSelectionData = strASCIIData(CInt(strRecords(m))).Split(ProductionMode.cASCIISeparator)
                        strFileName = GetProductionMarkingFileName(ProductionMode.strFreeSelectionData(ProductionMode.iASCIIMaskFieldIndex), _
                                                                        ProductionMode.bASCIIRetrieveAllText, ProductionMode.iASCIIRetrieveFirstChar, _
                                                                        ProductionMode.iASCIIRetrieveLastChar)
                        If IO.File.Exists(ProductionMode.strMarkingFilesFolder & "\" & strFileName) Then
                            OpenSpecificStartFile(ProductionMode.strMarkingFilesFolder & "\" & strFileName)
                        Else
                            MsgBox(ProductionMode.strMarkingFilesFolder & "\" & strFileName, MsgBoxStyle.Information, Globalizer.GetString("MarkingFileDoesNotExist"))
                            Exit Sub
                        End If
                        If bEnteredBatch Then
                            BatchForm = New frmBatch
                            If BatchForm.ShowDialog() <> DialogResult.OK Then
                                CloseProductionMarkingFile()
                                Exit Sub ' to bypass standard marking for production by access
                            Else
                                MarkingParameters.Total = BatchForm.NumberOfMarkings
                            End If
                        ElseIf bIntegratedBatch Then
                            ' The integrated batch count comes from the configured field of the
                            ' split line and must convert with CInt.
                            MarkingParameters.Total = CInt(ProductionMode.strFreeSelectionData(ProductionMode.iASCIIFreeSelectionIntegratedBatchFieldIndex))
                        Else
                            MarkingParameters.Total = 1
                        End If
                        MarkingParameters.Actual = 1
                        If m_ApplicationParameters.ProductionMode.bDisplayValidationBoxInSemiAutomatedProduction Then
                            If Not ValidationBox(strFileName, MarkingParameters.Total) Then
                                Exit Sub
                            End If
                        End If
                        StandardMarking(SimulationEnum.No, True)
                        CloseProductionMarkingFile()
                        If m_UC.m_CUStatus.strCodeMessage <> "MarkingComplete" Then
                            Exit Sub
                        End If
                        ' Stars the finished line index and saves the rebuilt list under the ASCII
                        ' registry key. The inner loop reuses k as its counter.
                        strRecords(m) = strRecords(m) & "*"
                        ProductionMode.strASCIIFreeSelectionRecords = ""
                        For k = 0 To strRecords.GetUpperBound(0)
                            ProductionMode.strASCIIFreeSelectionRecords = ProductionMode.strASCIIFreeSelectionRecords & strRecords(k)
                            If k <> strRecords.GetUpperBound(0) Then
                                ProductionMode.strASCIIFreeSelectionRecords = ProductionMode.strASCIIFreeSelectionRecords & ","
                            End If
                        Next
                        RegEdit.keyProductionASCII.SetValue("FreeSelectionRecords", ProductionMode.strASCIIFreeSelectionRecords)
                        RefreshProductionMenu()
                    End If
                    m = m + 1
                End While
                ' Same end-of-selection choice as the database branches, read from the ASCII
                ' setting.
                Select Case ProductionMode.iASCIIFreeSelectionProductionConfiguration
                    Case ProductionByFreeSelectionConfigurationEnum.DisplayRecordsSelectionBox
                        Me.mnuSelectionRecords.PerformClick()
                    Case ProductionByFreeSelectionConfigurationEnum.AutomaticReinitializationOfSelection
                        Me.mnuReinitSelection.PerformClick()
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Lets the operator edit the record list for the current selection mode. On OK, the mode's
    ''' list and its registry value are replaced with the form's Records string, which may carry "*"
    ''' marks.
    ''' </summary>
    Private Sub mnuSelectionRecords_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSelectionRecords.Click
        Dim RecordsSelectionForm As New frmRecordsSelection(Me.m_ApplicationParameters.ProductionMode)

        If RecordsSelectionForm.ShowDialog = DialogResult.OK Then
            Select Case m_ApplicationParameters.ProductionMode.iSelectionMode
                Case SelectionModeEnum.Access
                    m_ApplicationParameters.ProductionMode.strAccessFreeSelectionRecords = RecordsSelectionForm.Records
                    RegEdit.keyProductionAccess.SetValue("FreeSelectionRecords", RecordsSelectionForm.Records)
                Case SelectionModeEnum.Excel
                    m_ApplicationParameters.ProductionMode.strExcelFreeSelectionRecords = RecordsSelectionForm.Records
                    RegEdit.keyProductionExcel.SetValue("FreeSelectionRecords", RecordsSelectionForm.Records)
                Case SelectionModeEnum.ASCII
                    m_ApplicationParameters.ProductionMode.strASCIIFreeSelectionRecords = RecordsSelectionForm.Records
                    RegEdit.keyProductionASCII.SetValue("FreeSelectionRecords", RecordsSelectionForm.Records)
            End Select
            RefreshProductionMenu()
        End If
    End Sub

    ''' <summary>
    ''' Stores which field holds the integrated batch count for the current mode, both in
    ''' ProductionMode and in the registry. ProductionByFreeSelection reads this field when
    ''' bIntegratedBatch is set.
    ''' </summary>
    Private Sub mnuSelectionFreeSelectionIntegratedBatch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSelectionFreeSelectionIntegratedBatch.Click
        Dim FieldSelectionForm As New frmFieldSelection(Me.m_ApplicationParameters.ProductionMode, Me.mnuSelectionFreeSelectionIntegratedBatch.Text, True)

        If FieldSelectionForm.ShowDialog = DialogResult.OK Then
            Select Case m_ApplicationParameters.ProductionMode.iSelectionMode
                Case SelectionModeEnum.Access
                    m_ApplicationParameters.ProductionMode.iAccessFreeSelectionIntegratedBatchFieldIndex = FieldSelectionForm.FieldIndex
                    RegEdit.keyProductionAccess.SetValue("FreeSelectionIntegratedBatchFieldIndex", FieldSelectionForm.FieldIndex)
                Case SelectionModeEnum.Excel
                    m_ApplicationParameters.ProductionMode.iExcelFreeSelectionIntegratedBatchFieldIndex = FieldSelectionForm.FieldIndex
                    RegEdit.keyProductionExcel.SetValue("FreeSelectionIntegratedBatchFieldIndex", FieldSelectionForm.FieldIndex)
                Case SelectionModeEnum.ASCII
                    m_ApplicationParameters.ProductionMode.iASCIIFreeSelectionIntegratedBatchFieldIndex = FieldSelectionForm.FieldIndex
                    RegEdit.keyProductionASCII.SetValue("FreeSelectionIntegratedBatchFieldIndex", FieldSelectionForm.FieldIndex)
            End Select
            RefreshProductionMenu()
        End If
    End Sub

    ''' <summary>
    ''' Stores the duplicate field index for Access or Excel. In ASCII mode no case matches, so
    ''' nothing is stored and only the menu is refreshed.
    ''' </summary>
    Private Sub mnuSelectionFreeSelectionDuplicate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSelectionFreeSelectionDuplicate.Click
        Dim FieldSelectionForm As New frmFieldSelection(Me.m_ApplicationParameters.ProductionMode, Me.mnuSelectionFreeSelectionDuplicate.Text, True)

        If FieldSelectionForm.ShowDialog = DialogResult.OK Then
            Select Case m_ApplicationParameters.ProductionMode.iSelectionMode
                Case SelectionModeEnum.Access
                    m_ApplicationParameters.ProductionMode.iAccessFreeSelectionDuplicateFieldIndex = FieldSelectionForm.FieldIndex
                    RegEdit.keyProductionAccess.SetValue("FreeSelectionDuplicateFieldIndex", FieldSelectionForm.FieldIndex)
                Case SelectionModeEnum.Excel
                    m_ApplicationParameters.ProductionMode.iExcelFreeSelectionDuplicateFieldIndex = FieldSelectionForm.FieldIndex
                    RegEdit.keyProductionExcel.SetValue("FreeSelectionDuplicateFieldIndex", FieldSelectionForm.FieldIndex)
            End Select
            RefreshProductionMenu()
        End If
    End Sub

    ''' <summary>
    ''' Removes every "*" from the current mode's list so that all records are pending again. For
    ''' example, "0*,2*,5" becomes "0,2,5". ProductionByFreeSelection also reaches this code through
    ''' PerformClick when automatic reinit is configured.
    ''' </summary>
    Private Sub mnuReinitSelection_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuReinitSelection.Click
        With m_ApplicationParameters.ProductionMode
            Select Case .iSelectionMode
                Case SelectionModeEnum.Access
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

    ''' <summary>
    ''' Marks each listed file once, in list order. A path ending in "|" has already been marked and
    ''' is skipped. With automatic reinit on, the list restarts from the top after the last file, so
    ''' the loop ends only on a stop, a refused validation, the operator turning reinit off, or a
    ''' restarted pass that marks no file.
    ''' </summary>
    Private Sub mnuProductionMarkingFiles_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuProductionMarkingFiles.Click
        Dim i, j As Integer

        ' Sets up the production flags with the third argument False, where free selection passes
        ' True.
        SetProductionFlags(False, True, False)
        If m_ApplicationParameters.ProductionMode.strMarkingFilesPathList IsNot Nothing Then
            Dim bMarked As Boolean
            Dim bRestarted As Boolean = False
            Do
                bMarked = False
                ' One pass over the path list. Entries ending in "|" are skipped without opening
                ' the file.
                For i = 0 To m_ApplicationParameters.ProductionMode.strMarkingFilesPathList.GetUpperBound(0)
                    If Not m_ApplicationParameters.ProductionMode.strMarkingFilesPathList(i).EndsWith("|") Then
                        ' A missing file only shows a message. The entry stays unmarked and the
                        ' pass moves on to the next path.
                        If IO.File.Exists(m_ApplicationParameters.ProductionMode.strMarkingFilesPathList(i)) Then
                            OpenSpecificStartFile(m_ApplicationParameters.ProductionMode.strMarkingFilesPathList(i))
                            ' Sets the wait cursor after opening, while a single marking is
                            ' prepared and run.
                            Cursor.Current = Cursors.WaitCursor
                            MarkingParameters.Total = 1
                            MarkingParameters.Actual = 1
                            If m_ApplicationParameters.ProductionMode.bDisplayValidationBoxInSemiAutomatedProduction Then
                                If Not ValidationBox(m_ApplicationParameters.ProductionMode.strMarkingFilesPathList(i), MarkingParameters.Total) Then
                                    Exit Sub
                                End If
                            End If
                            StandardMarking(SimulationEnum.No, True)
                            CloseProductionMarkingFile()
                            ' A stop acknowledged by the controller ends the whole loop before the
                            ' "|" is added, so this file stays pending. Any other status counts
                            ' the file as done.
                            If CUStatus = "MarkingStopAcquited" Then
                                Exit Do
                            End If
                            ' Saves the finished path with "|" under a one-based registry name.
                            ' For example, index 0 is stored as "MarkingFile1".
                            m_ApplicationParameters.ProductionMode.strMarkingFilesPathList(i) = m_ApplicationParameters.ProductionMode.strMarkingFilesPathList(i) & "|"
                            RegEdit.keyproductionManualMarkingFiles.SetValue("MarkingFile" & CStr(i + 1), m_ApplicationParameters.ProductionMode.strMarkingFilesPathList(i))
                            bMarked = True
                        Else
                            MsgBox(Globalizer.GetString("MarkingFileDoesNotExistAnymore"), MsgBoxStyle.Information, m_ApplicationParameters.ProductionMode.strMarkingFilesPathList(i))
                        End If
                    End If
                    ' The end-of-list action runs on the last index whether or not that entry was
                    ' marked. It reads the menu item's Checked state rather than the stored flag.
                    If i = m_ApplicationParameters.ProductionMode.strMarkingFilesPathList.GetUpperBound(0) Then
                        If Not mnuAutomaticallyReinitSelection.Checked Then
                            MsgBox(Globalizer.GetString("EndOfMarkingFilesSelection"), MsgBoxStyle.Information, Globalizer.GetString("mnuProduction"))
                        Else
                            For j = 0 To m_ApplicationParameters.ProductionMode.strMarkingFilesPathList.GetUpperBound(0)
                                ' Trim("|"c) removes pipes at both ends of each path, then saves
                                ' every entry, so the next pass sees the whole list as pending.
                                m_ApplicationParameters.ProductionMode.strMarkingFilesPathList(j) = m_ApplicationParameters.ProductionMode.strMarkingFilesPathList(j).Trim("|"c)
                                RegEdit.keyproductionManualMarkingFiles.SetValue("MarkingFile" & CStr(j + 1), m_ApplicationParameters.ProductionMode.strMarkingFilesPathList(j))
                            Next
                            ' A pass that marked something always restarts. A pass that marked
                            ' nothing restarts only once. For example, if every file is missing,
                            ' the first pass restarts with bRestarted set, and the second pass
                            ' falls through to Exit Do.
                            If bMarked OrElse Not bRestarted Then
                                bRestarted = True
                                Continue Do
                            End If
                        End If
                    End If
                Next
                Exit Do
            Loop
        End If
    End Sub

    ''' <summary>
    ''' After the marking-files form closes with OK, the production item is enabled only when the
    ''' list exists, is not empty, its first path is not "", and the machine is connected.
    ''' </summary>
    Private Sub mnuSelectionMarkingFiles_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSelectionMarkingFiles.Click
        Dim MarkingFilesSelectionForm As New frmMarkingFilesSelection(Me.m_ApplicationParameters.ProductionMode)

        If MarkingFilesSelectionForm.ShowDialog = DialogResult.OK Then
            WriteProductionByMarkingFilesIni()
            mnuProductionMarkingFiles.Enabled = (m_ApplicationParameters.ProductionMode.strMarkingFilesPathList IsNot Nothing AndAlso m_ApplicationParameters.ProductionMode.strMarkingFilesPathList.Length <> 0 AndAlso m_ApplicationParameters.ProductionMode.strMarkingFilesPathList(0) <> "" AndAlso m_UC.m_Machine.Connected)
        End If
    End Sub

    ''' <summary>
    ''' Closes the file opened for production through SaveBeforeClosing(True), then recomputes
    ''' iSelectedFile from the selected tab index minus one and refreshes the menus. Every marking
    ''' path calls this after StandardMarking.
    ''' </summary>
    Private Sub CloseProductionMarkingFile()
        SaveBeforeClosing(True)
        iSelectedFile = DataTabControl.SelectedIndex - 1
        MenuAccess()
    End Sub

    Private Sub WriteProductionByMarkingFilesIni()

    End Sub

    ''' <summary>
    ''' Toggles the automatic reinit check mark, copies it into ProductionMode and saves it in the
    ''' registry. The marking-files loop reads the check mark itself each time it reaches the end of
    ''' the list, so toggling it during a run takes effect at the next list end.
    ''' </summary>
    Private Sub mnuAutomaticallyReinitSelection_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAutomaticallyReinitSelection.Click
        mnuAutomaticallyReinitSelection.Checked = Not mnuAutomaticallyReinitSelection.Checked
        m_ApplicationParameters.ProductionMode.bReinitMarkingFilesSelection = mnuAutomaticallyReinitSelection.Checked
        RegEdit.keyProductionManual.SetValue("ReinitMarkingFilesSelection", m_ApplicationParameters.ProductionMode.bReinitMarkingFilesSelection)
    End Sub
End Class
