Imports System.Windows.Forms.Application
Imports CommonStructure

Partial Public Class frmSelectionModeConfiguration
    Inherits System.Windows.Forms.Form

#Region "Variables"

#End Region

#Region "Buttons"

    ''' <summary>
    ''' Save the Configuration and exit
    ''' </summary>
    Private Sub btnOk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOk.Click
        ' Save the values into the Registry.
        Dim newProductionValues As New RegEdit.ProductionValues

#Region "Db Access"
        ' Each section runs only when its tab is still in MainTab. Tabs not in the control are
        ' skipped, so their registry values stay as they were.
        If Me.MainTab.TabPages.Contains(Me.tabAccess) Then
            'Tab Access Config
            Dim bConfChanged As Boolean = False

            'Access Database
            If m_ProductionModeConfig.strAccessDatabasePath <> Me.txtAccessDatabase.Text Then
                bConfChanged = True
            End If
            m_ProductionModeConfig.strAccessDatabasePath = Me.txtAccessDatabase.Text

            'Access Table
            If Not Me.lstbAccessTables.SelectedItem Is Nothing Then
                If m_ProductionModeConfig.strAccessTableName <> Me.lstbAccessTables.SelectedItem Then
                    bConfChanged = True
                End If
                m_ProductionModeConfig.strAccessTableName = Me.lstbAccessTables.SelectedItem
            Else
                ' Clearing the table selection stores an empty name but does not set bConfChanged.
                ' Only a different selected table, or a different path, triggers the reset below.
                m_ProductionModeConfig.strAccessTableName = ""
            End If

            'Access Mask Field Index
            If Me.lstvAccess.SelectedItems.Count > 0 Then
                m_ProductionModeConfig.iAccessMaskFieldIndex = Me.lstvAccess.SelectedItems(0).Index
            Else
                ' -1 marks that no mask field is selected.
                m_ProductionModeConfig.iAccessMaskFieldIndex = -1
            End If

            'Access Retrieve text (first char and last char)
            m_ProductionModeConfig.bAccessRetrieveAllText = Me.rdbRetrieveAllAccess.Checked
            ' With "retrieve all", the range is stored as 0 and 0 whatever the spin boxes show.
            If Me.rdbRetrieveAllAccess.Checked Then
                m_ProductionModeConfig.iAccessRetrieveFirstChar = 0
                m_ProductionModeConfig.iAccessRetrieveLastChar = 0
            Else
                m_ProductionModeConfig.iAccessRetrieveFirstChar = Me.nudFirstCharAccess.Value
                m_ProductionModeConfig.iAccessRetrieveLastChar = Me.nudLastCharAccess.Value
            End If

            'Access Current row
            m_ProductionModeConfig.iAccessCurrentRow = Me.nudAccessCurrentRow.Value

            'Save values
            RegEdit.keyProductionAccess.SetValue("DatabasePath", m_ProductionModeConfig.strAccessDatabasePath)
            RegEdit.keyProductionAccess.SetValue("TableName", m_ProductionModeConfig.strAccessTableName)
            RegEdit.keyProductionAccess.SetValue("MaskFieldIndex", m_ProductionModeConfig.iAccessMaskFieldIndex)
            RegEdit.keyProductionAccess.SetValue("RetrieveFirstChar", m_ProductionModeConfig.iAccessRetrieveFirstChar)
            RegEdit.keyProductionAccess.SetValue("RetrieveLastChar", m_ProductionModeConfig.iAccessRetrieveLastChar)
            RegEdit.keyProductionAccess.SetValue("CurrentRow", m_ProductionModeConfig.iAccessCurrentRow)

            ' The reset runs only when the database path or the selected table changed. Changes to
            ' the mask field, the retrieve range or the current row keep the dependent settings.
            ' The batch, purchase order, duplicate, free selection and history indexes point at
            ' fields of the old table, so they go back to -1. The batch counters go back to 0.
            ' Each value is written both to m_ProductionModeConfig and to the registry so the two
            ' stay the same.
            If bConfChanged Then
                'Access Batch Field Index
                m_ProductionModeConfig.iAccessBatchFieldIndex = -1  'Auto-set field
                RegEdit.keyProductionAccess.SetValue("BatchFieldIndex", -1)

                'Semi Automated mode: Access Semi Automated Table Name
                m_ProductionModeConfig.strAccessSemiAutomatedTable = ""
                RegEdit.keyProductionAccess.SetValue("SemiAutomatedTable", "")

                'Free Selection Mode: Access Purchased order Field Index
                m_ProductionModeConfig.iAccessPOFieldIndex = -1
                RegEdit.keyProductionAccess.SetValue("POFieldIndex", -1)

                'Free Selection Mode: Access Integrated batch Purchased order Field Index
                m_ProductionModeConfig.iAccessPOIntegratedBatchFieldIndex = -1
                RegEdit.keyProductionAccess.SetValue("POIntegratedBatchFieldIndex", -1)

                'Free Selection Mode: Access Double protect Purshared order Field Index
                m_ProductionModeConfig.iAccessPODuplicateFieldIndex = -1
                RegEdit.keyProductionAccess.SetValue("PODuplicateFieldIndex", -1)

                'Free Selection Mode: Access Table Name
                m_ProductionModeConfig.strAccessFreeSelectionRecords = ""
                RegEdit.keyProductionAccess.SetValue("FreeSelectionRecords", "")

                'Free Selection Mode: Access Integrated batch Table Name
                m_ProductionModeConfig.iAccessFreeSelectionIntegratedBatchFieldIndex = -1
                RegEdit.keyProductionAccess.SetValue("FreeSelectionIntegratedBatchFieldIndex", -1)

                'Free Selection Mode: Access Double protect Table Name
                m_ProductionModeConfig.iAccessFreeSelectionDuplicateFieldIndex = -1
                RegEdit.keyProductionAccess.SetValue("FreeSelectionDuplicateFieldIndex", -1)

                'Inputed Batch Mode: Access Inputed Batch Current Value
                m_ProductionModeConfig.iAccessInputedBatchCurrentValue = 0
                RegEdit.keyProductionAccess.SetValue("InputedBatchCurrentValue", 0)

                'Inputed Batch Mode: Access Inputed Batch Number
                m_ProductionModeConfig.iAccessInputedBatch = 0
                RegEdit.keyProductionAccess.SetValue("InputedBatch", 0)

                'Auto sequence: Access Integrated Batch Current Value
                m_ProductionModeConfig.iAccessIntegratedBatchCurrentValue = 0
                RegEdit.keyProductionAccess.SetValue("IntegratedBatchCurrentValue", 0)

                'History: Access Date Time Field Index
                m_ProductionModeConfig.iAccessDateTimeFieldIndex = -1
                RegEdit.keyProductionAccess.SetValue("HistoryDateTimeFieldIndex", -1)

                'History: Access Marking Filename Field Index
                m_ProductionModeConfig.iAccessMarkingFilenameFieldIndex = -1
                RegEdit.keyProductionAccess.SetValue("HistoryMarkingFilenameFieldIndex", -1)

                'History: Access Marking Number Field Index
                m_ProductionModeConfig.iAccessMarkingNumberFieldIndex = -1
                RegEdit.keyProductionAccess.SetValue("HistoryMarkingNumberFieldIndex", -1)
            End If
        End If
#End Region

#Region "Db Excel"
        If Me.MainTab.TabPages.Contains(Me.tabExcel) Then
            'Tab Excel Config
            Dim bConfChanged As Boolean = False

            'File Excel
            If m_ProductionModeConfig.strExcelFilePath <> Me.txtExcelFile.Text Then
                bConfChanged = True
            End If
            m_ProductionModeConfig.strExcelFilePath = Me.txtExcelFile.Text

            'Excel Table
            If Not Me.lstbExcelTables.SelectedItem Is Nothing Then
                If m_ProductionModeConfig.strExcelTableName <> Me.lstbExcelTables.SelectedItem Then
                    bConfChanged = True
                End If
                m_ProductionModeConfig.strExcelTableName = Me.lstbExcelTables.SelectedItem
            Else
                m_ProductionModeConfig.strExcelTableName = ""
            End If

            'Excel Mask Field Index
            If Me.lstvExcel.SelectedItems.Count > 0 Then
                m_ProductionModeConfig.iExcelMaskFieldIndex = Me.lstvExcel.SelectedItems(0).Index
            Else
                m_ProductionModeConfig.iExcelMaskFieldIndex = -1
            End If

            'Excel Retrieve text (first char and last char)
            m_ProductionModeConfig.bExcelRetrieveAllText = Me.rdbRetrieveAllExcel.Checked
            If Me.rdbRetrieveAllExcel.Checked Then
                m_ProductionModeConfig.iExcelRetrieveFirstChar = 0
                m_ProductionModeConfig.iExcelRetrieveLastChar = 0
            Else
                m_ProductionModeConfig.iExcelRetrieveFirstChar = Me.nudFirstCharExcel.Value
                m_ProductionModeConfig.iExcelRetrieveLastChar = Me.nudLastCharExcel.Value
            End If

            'Excel Current row
            m_ProductionModeConfig.iExcelCurrentRow = Me.nudExcelCurrentRow.Value

            'Save values
            RegEdit.keyProductionExcel.SetValue("FilePath", m_ProductionModeConfig.strExcelFilePath)
            ' The Excel key names "SheetName" and "RetriveLastChar" differ from the Access and
            ' ASCII ones. Renaming a key leaves the value stored under the old name unread.
            RegEdit.keyProductionExcel.SetValue("SheetName", m_ProductionModeConfig.strExcelTableName)
            RegEdit.keyProductionExcel.SetValue("MaskFieldIndex", m_ProductionModeConfig.iExcelMaskFieldIndex)
            RegEdit.keyProductionExcel.SetValue("RetrieveFirstChar", m_ProductionModeConfig.iExcelRetrieveFirstChar)
            RegEdit.keyProductionExcel.SetValue("RetriveLastChar", m_ProductionModeConfig.iExcelRetrieveLastChar)
            RegEdit.keyProductionExcel.SetValue("CurrentRow", m_ProductionModeConfig.iExcelCurrentRow)

            ' Same rule as the Access tab: only a new file path or a different sheet clears the
            ' dependent indexes and counters.
            If bConfChanged Then
                'Excel Batch Field Index
                m_ProductionModeConfig.iExcelBatchFieldIndex = -1  'Auto-set field
                RegEdit.keyProductionExcel.SetValue("BatchFieldIndex", -1)

                'Semi Automated mode: Excel Table Semi Automated Table Name
                m_ProductionModeConfig.strExcelSemiAutomatedTable = ""
                RegEdit.keyProductionExcel.SetValue("SemiAutomatedSheet", "")

                'Free Selection Mode: Excel Purchased order Field Index
                m_ProductionModeConfig.iExcelPOFieldIndex = -1
                RegEdit.keyProductionExcel.SetValue("POFieldIndex", -1)

                'Free Selection Mode: Excel Integrated batch Purchased order Field Index
                m_ProductionModeConfig.iExcelPOIntegratedBatchFieldIndex = -1
                RegEdit.keyProductionExcel.SetValue("POIntegratedBatchFieldIndex", -1)

                'Free Selection Mode: Excel Double protect Purshared order Field Index
                m_ProductionModeConfig.iExcelPODuplicateFieldIndex = -1
                RegEdit.keyProductionExcel.SetValue("PODuplicateFieldIndex", -1)

                'Free Selection Mode: Excel Table Name
                m_ProductionModeConfig.strExcelFreeSelectionRecords = ""
                RegEdit.keyProductionExcel.SetValue("FreeSelectionRecords", "")

                'Free Selection Mode: Excel Integrated batch Table Name
                m_ProductionModeConfig.iExcelFreeSelectionIntegratedBatchFieldIndex = -1
                RegEdit.keyProductionExcel.SetValue("FreeSelectionIntegratedBatchFieldIndex", -1)

                'Free Selection Mode: Excel Double protect Table Name
                m_ProductionModeConfig.iExcelFreeSelectionDuplicateFieldIndex = -1
                RegEdit.keyProductionExcel.SetValue("FreeSelectionDuplicateFieldIndex", -1)

                'Inputed Batch Mode: Excel Inputed Batch Current Value
                m_ProductionModeConfig.iExcelInputedBatchCurrentValue = 0
                RegEdit.keyProductionExcel.SetValue("InputedBatchCurrentValue", 0)

                'Inputed Batch Mode: Excel Inputed Batch Number
                m_ProductionModeConfig.iExcelInputedBatch = 0
                RegEdit.keyProductionExcel.SetValue("InputedBatch", 0)

                'Auto sequence: Excel Integrated Batch Current Value
                m_ProductionModeConfig.iExcelIntegratedBatchCurrentValue = 0
                RegEdit.keyProductionExcel.SetValue("IntegratedBatchCurrentValue", 0)

                'History: Excel Date Time Field Index
                m_ProductionModeConfig.iExcelDateTimeFieldIndex = -1
                RegEdit.keyProductionExcel.SetValue("HistoryDateTimeFieldIndex", -1)

                'History: Excel Marking Filename Field Index
                m_ProductionModeConfig.iExcelMarkingFilenameFieldIndex = -1
                RegEdit.keyProductionExcel.SetValue("HistoryMarkingFilenameFieldIndex", -1)

                'History: Excel Marking Number Field Index
                m_ProductionModeConfig.iExcelMarkingNumberFieldIndex = -1
                RegEdit.keyProductionExcel.SetValue("HistoryMarkingNumberFieldIndex", -1)
            End If
        End If
#End Region

#Region "DB Ascii"
        If Me.MainTab.TabPages.Contains(Me.tabASCII) Then
            'Tab ASCII Config
            Dim bConfChanged As Boolean = False

            'ASCII File 
            If m_ProductionModeConfig.strASCIIFilePath <> Me.txtASCIIFile.Text Then
                bConfChanged = True
            End If
            m_ProductionModeConfig.strASCIIFilePath = Me.txtASCIIFile.Text

            'ASCII Separator
            m_ProductionModeConfig.cASCIISeparator = CChar(Me.txtASCIISeparator.Text)

            'ASCII Header
            If m_ProductionModeConfig.bASCIIHeader <> Me.chkHeaderASCIIFile.Checked Then
                bConfChanged = True
            End If
            m_ProductionModeConfig.bASCIIHeader = Me.chkHeaderASCIIFile.Checked

            'ASCII Mask Field Index
            If Me.lstvASCII.SelectedItems.Count > 0 Then
                m_ProductionModeConfig.iASCIIMaskFieldIndex = Me.lstvASCII.SelectedItems(0).Index
            Else
                m_ProductionModeConfig.iASCIIMaskFieldIndex = -1
            End If

            'ASCII Retrieve text (first char and last char)
            m_ProductionModeConfig.bASCIIRetrieveAllText = Me.rdbRetrieveAllASCII.Checked
            If Me.rdbRetrieveAllASCII.Checked Then
                m_ProductionModeConfig.iASCIIRetrieveFirstChar = 0
                m_ProductionModeConfig.iASCIIRetrieveLastChar = 0
            Else
                m_ProductionModeConfig.iASCIIRetrieveFirstChar = Me.nudFirstCharASCII.Value
                m_ProductionModeConfig.iASCIIRetrieveLastChar = Me.nudLastCharASCII.Value
            End If

            'ASCII Current Row
            m_ProductionModeConfig.iASCIICurrentRow = Me.nudASCIICurrentRow.Value

            'Save values
            RegEdit.keyProductionASCII.SetValue("FilePath", m_ProductionModeConfig.strASCIIFilePath)
            ' The separator is stored as a Char. RegistryKey.SetValue writes non-integer values as
            ' strings, so it lands as one character of text. For example, a separator text of "; "
            ' is stored as ";" because CChar keeps only the first character.
            RegEdit.keyProductionASCII.SetValue("FieldSeparator", m_ProductionModeConfig.cASCIISeparator)
            ' A Boolean is written as the text "True" or "False", not as a DWORD.
            RegEdit.keyProductionASCII.SetValue("Header", m_ProductionModeConfig.bASCIIHeader)
            RegEdit.keyProductionASCII.SetValue("MaskFieldIndex", m_ProductionModeConfig.iASCIIMaskFieldIndex)
            RegEdit.keyProductionASCII.SetValue("RetrieveFirstChar", m_ProductionModeConfig.iASCIIRetrieveFirstChar)
            RegEdit.keyProductionASCII.SetValue("RetrieveLastChar", m_ProductionModeConfig.iASCIIRetrieveLastChar)
            RegEdit.keyProductionASCII.SetValue("CurrentRow", m_ProductionModeConfig.iASCIICurrentRow)

            ' For the ASCII file, toggling the header flag also counts as a change, as well as a
            ' new path. Changing the separator does not. This reset covers fewer settings than
            ' Access and Excel. It also sets FreeSelectionProductionConfig to 0.
            If bConfChanged Then
                'ASCII Batch Field Index
                m_ProductionModeConfig.iASCIIBatchFieldIndex = -1  'Auto-set field
                RegEdit.keyProductionASCII.SetValue("BatchFieldIndex", -1)

                'Free Selection Mode: ASCII Table Name
                m_ProductionModeConfig.strASCIIFreeSelectionRecords = ""
                RegEdit.keyProductionASCII.SetValue("FreeSelectionRecords", "")

                'Free Selection Mode: ASCII Integrated batch Table Name
                m_ProductionModeConfig.iASCIIFreeSelectionIntegratedBatchFieldIndex = -1
                RegEdit.keyProductionASCII.SetValue("FreeSelectionIntegratedBatchFieldIndex", -1)

                'Free Selection Mode: ASCII Production configuration Field Index
                m_ProductionModeConfig.iASCIIFreeSelectionProductionConfiguration = 0
                RegEdit.keyProductionASCII.SetValue("FreeSelectionProductionConfig", 0)

                'Inputed Batch Mode: ASCII Inputed Batch Current Value
                m_ProductionModeConfig.iASCIIInputedBatchCurrentValue = 0
                RegEdit.keyProductionASCII.SetValue("InputedBatchCurrentValue", 0)

                'Inputed Batch Mode: ASCII Inputed Batch Number
                m_ProductionModeConfig.iASCIIInputedBatch = 0
                RegEdit.keyProductionASCII.SetValue("InputedBatch", 0)

                'Auto sequence: ASCII Integrated Batch Current Value
                m_ProductionModeConfig.iASCIIIntegratedBatchCurrentValue = 0
                RegEdit.keyProductionASCII.SetValue("IntegratedBatchCurrentValue", 0)
            End If
        End If
#End Region

#Region "Barcode"
        ' The COM port is stored as the combo index plus one. For example, index 0 is stored as 1
        ' and index 2 as 3. With nothing selected, SelectedIndex is -1 and 0 is stored. Parity is
        ' stored as its combo index. Baud rate, data bits and stop bits are stored as the selected
        ' item values.
        If Me.MainTab.TabPages.Contains(Me.tabBarcode) Then
            'Tab Barcode Config

            'Save new values
            m_ProductionModeConfig.iBarcodeCOMPort = Me.cmbPort.SelectedIndex + 1 'Index of combobox + 1 because index from combobox start at 0
            m_ProductionModeConfig.iBarcodeBauds = Me.cmbBaudRate.SelectedItem
            m_ProductionModeConfig.iBarcodeParity = Me.cmbParity.SelectedIndex
            m_ProductionModeConfig.iBarcodeDataBits = Me.cmbDataBit.SelectedItem
            m_ProductionModeConfig.iBarcodeStopBits = Me.cmbStopBit.SelectedItem

            ' Like the other tabs, "entire code" stores a range of 0 and 0 rather than the spin
            ' box values.
            If Me.rdbEntireCode.Checked Then
                m_ProductionModeConfig.bBarcodeRetrieveAllText = True
                m_ProductionModeConfig.iBarcodeRetrieveFirstChar = 0
                m_ProductionModeConfig.iBarcodeRetrieveLastChar = 0
            Else
                m_ProductionModeConfig.bBarcodeRetrieveAllText = False
                m_ProductionModeConfig.iBarcodeRetrieveFirstChar = Me.nudFirstCharBarcode.Value
                m_ProductionModeConfig.iBarcodeRetrieveLastChar = Me.nudLastCharBarcode.Value
            End If

            'Save values
            RegEdit.keyProductionBarcode.SetValue("Port", m_ProductionModeConfig.iBarcodeCOMPort)
            RegEdit.keyProductionBarcode.SetValue("BaudRate", m_ProductionModeConfig.iBarcodeBauds)
            RegEdit.keyProductionBarcode.SetValue("Parity", m_ProductionModeConfig.iBarcodeParity)
            RegEdit.keyProductionBarcode.SetValue("DataBits", m_ProductionModeConfig.iBarcodeDataBits)
            RegEdit.keyProductionBarcode.SetValue("StopBits", m_ProductionModeConfig.iBarcodeStopBits)
            RegEdit.keyProductionBarcode.SetValue("RetrieveFirstChar", m_ProductionModeConfig.iBarcodeRetrieveFirstChar)
            RegEdit.keyProductionBarcode.SetValue("RetrieveLastChar", m_ProductionModeConfig.iBarcodeRetrieveLastChar)
        End If
#End Region

#Region "Inputs"
        ' With no inputs, nothing on this tab is written. The previous coding range and
        ' associations stay in the registry unchanged.
        If Me.MainTab.TabPages.Contains(Me.tabInputs) Then
            'Tab Inputs Config

            'Save new values
            If Me.iNumberOfInputs > 0 Then
                m_ProductionModeConfig.iFirstCodingInput = Me.nudFirstCodingInput.Value
                m_ProductionModeConfig.iLastCodingInput = Me.nudLastCodingInput.Value

                'Save values
                RegEdit.keyProductionInputs.SetValue("FirstCodingInput", m_ProductionModeConfig.iFirstCodingInput)
                RegEdit.keyProductionInputs.SetValue("LastCodingInput", m_ProductionModeConfig.iLastCodingInput)

                'Delete all the old Inputs associations
                For Each ValueName As String In RegEdit.keyProductionInputsAssociations.GetValueNames
                    ' All old association values are removed first, because the new list can be
                    ' shorter. For example, if 8 values were saved before and 4 are saved now,
                    ' names "4" to "7" would otherwise remain. GetValueNames returns an array, so
                    ' deleting values inside the loop does not change what is being enumerated.
                    RegEdit.keyProductionInputsAssociations.DeleteValue(ValueName)
                Next

                'Save the Inputs associations
                ReDim m_ProductionModeConfig.strInputsAssociations(0)
                ' The array starts with one element and grows by one per row. With an empty list
                ' it still holds one unset element, and nothing is written to the registry.
                For i As Integer = 0 To Me.lstvInputsCodes.Items.Count - 1
                    If i <> 0 Then
                        ReDim Preserve m_ProductionModeConfig.strInputsAssociations(i)
                    End If
                    ' Each association takes the text of the second column of its row. It is saved
                    ' under the row index as the value name, "0", "1", and so on.
                    m_ProductionModeConfig.strInputsAssociations(i) = Me.lstvInputsCodes.Items.Item(i).SubItems.Item(1).Text
                    RegEdit.keyProductionInputsAssociations.SetValue(i.ToString, m_ProductionModeConfig.strInputsAssociations(i))
                Next
            End If
        End If

#End Region

#Region "Folder Scanning"
        If Me.MainTab.TabPages.Contains(Me.tabFolderScanning) Then
            'Tab Folder Scanning Config

            'Folder Scanning path
            m_ProductionModeConfig.strFolderPath = Me.txtFolderPath.Text
            RegEdit.keyProductionByFolderScanning.SetValue("FolderPath", m_ProductionModeConfig.strFolderPath)

            'Files selection order
            m_ProductionModeConfig.iFolderSelectionOrder = IIf(Me.rdbNewerToOlder.Checked, ProductionByFolderSelectionOrderEnum.NewerToOlder, IIf(Me.rdbOlderToNewer.Checked, ProductionByFolderSelectionOrderEnum.OlderToNewer, IIf(Me.rdbAZ.Checked, ProductionByFolderSelectionOrderEnum.AZ, ProductionByFolderSelectionOrderEnum.ZA)))
            ' The nested IIf falls back to ZA when none of the other three order buttons is
            ' checked. IIf evaluates every branch, which costs nothing here because each branch is
            ' a constant.
            RegEdit.keyProductionByFolderScanning.SetValue("SelectionOrder", m_ProductionModeConfig.iFolderSelectionOrder)

            'Separator
            m_ProductionModeConfig.cFolderASCIISeparator = CChar(Me.cmbFolderASCIISeparator.Text)
            ' Only the first character of the combo text is kept as the separator.
            RegEdit.keyProductionByFolderScanning.SetValue("ASCIISeparator", m_ProductionModeConfig.cFolderASCIISeparator)

            'CR LF
            m_ProductionModeConfig.bFolderASCIIHeader = Me.chkFolderASCIIHeader.Checked
            RegEdit.keyProductionByFolderScanning.SetValue("ASCIIHeader", m_ProductionModeConfig.bFolderASCIIHeader)
            m_ProductionModeConfig.bFolderASCIICR = Me.chkFolderASCIICR.Checked
            RegEdit.keyProductionByFolderScanning.SetValue("ASCIICR", m_ProductionModeConfig.bFolderASCIICR)

            'Marking file name field index
            m_ProductionModeConfig.iFolderASCIIMarkingFileNameFieldIndex = Me.nudFolderASCIIMarkingFileNameFieldIndex.Value - 1
            ' The spin box counts fields from 1, and the stored index counts from 0. For example,
            ' field 3 on screen is stored as 2.
            RegEdit.keyProductionByFolderScanning.SetValue("ASCIIMarkingFileNameFieldIndex", m_ProductionModeConfig.iFolderASCIIMarkingFileNameFieldIndex)

            'Integrated batch field index
            m_ProductionModeConfig.iFolderASCIIIntegratedBatchFieldIndex = IIf(Me.chkFolderASCIIIntegratedBatchIndex.Checked, Me.nudFolderASCIIIntegratedBatchFieldIndex.Value - 1, -1)
            ' When the integrated batch checkbox is off, -1 is stored whatever the spin box shows.
            ' When it is on, the spin box value minus one is stored, the same as for the marking
            ' file name index.
            RegEdit.keyProductionByFolderScanning.SetValue("ASCIIIntegratedBatchFieldIndex", m_ProductionModeConfig.iFolderASCIIIntegratedBatchFieldIndex)

            'Delete file after marking
            m_ProductionModeConfig.bFolderDeleteFileAfterProcessing = Me.chkDeleteFileProcessingCompleted.Checked
            ' The checkbox is written directly. It holds the same value just copied into
            ' bFolderDeleteFileAfterProcessing.
            RegEdit.keyProductionByFolderScanning.SetValue("DeleteFileAfterMarking", Me.chkDeleteFileProcessingCompleted.Checked)
        End If
#End Region

        ' OK is returned only after every visible tab has been written to the registry.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Cancel. Exit.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Cancel writes nothing. Registry values are written only in the OK handler.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

#End Region

End Class
