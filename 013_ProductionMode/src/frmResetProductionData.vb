' Resets the production-mode settings for each data source the user ticks, in two places: the
' registry and the configuration object passed to the constructor. For every checked box, the
' click handler deletes that source's subkey under keyProduction and recreates it empty. It then
' stores the new key in the matching shared key variable and writes fixed default values into the
' configuration fields. The sources are handled one after another in a fixed order: Access, Excel,
' ASCII, Barcode, Inputs, Manual, FolderScanning. Cancel closes the dialog without touching either
' store.
Imports CommonStructure
Imports CommonStructure.RegEdit
Imports NorteDor

Public Class frmResetProductionData
    ''' <summary>
    ''' Source of translated interface strings, used only when the form loads.
    ''' </summary>
    Dim Globalizer As New CGlobalize
    ''' <summary>
    ''' Configuration object that btnOk_Click overwrites with defaults; it is set once, in the
    ''' constructor.
    ''' </summary>
    Dim m_ProductionModeConfig As CommonStructure.ProductionModeConfiguration

    ''' <summary>
    ''' The configuration is stored after InitializeComponent, so controls exist before anything
    ''' else runs.
    ''' </summary>
    Public Sub New(ByRef pProductionModeConfig As CommonStructure.ProductionModeConfiguration)
        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        m_ProductionModeConfig = pProductionModeConfig
    End Sub

    ''' <summary>
    ''' Applies the interface language before the dialog is shown.
    ''' </summary>
    Private Sub frmResetProductionData_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetInterfaceLanguage()
    End Sub

    Private Sub SetInterfaceLanguage()
        Globalizer.Globalize(Me)
        ' Set after Globalize(Me), so this key's string is the title the user sees.
        Me.Text = Globalizer.GetString("mnuResetConfigurationData")
    End Sub

    ''' <summary>
    ''' Each checkbox block is independent. If a registry call throws, the blocks before it are
    ''' already reset, the later ones are untouched and the dialog stays open.
    ''' </summary>
    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Dim regValues As New CommonStructure.RegEdit.ProductionValues
        ' The subkey must exist: DeleteSubKey with one argument throws ArgumentException when it
        ' is missing, and InvalidOperationException when it still has child subkeys.
        If chkDeleteAccessData.Checked = True Then
            'Delete all production mode configuration data by CRegedit functions
            keyProduction.DeleteSubKey("Access")
            ' Reassigned so that later writes through keyProductionAccess reach the new empty key
            ' and not the handle of the deleted one.
            keyProductionAccess = keyProduction.CreateSubKey("Access")
            m_ProductionModeConfig.MyAccessConnection = Nothing
            m_ProductionModeConfig.strAccessDatabasePath = ""
            m_ProductionModeConfig.strAccessTableName = ""
            m_ProductionModeConfig.strAccessTables = Nothing
            m_ProductionModeConfig.strAccessFields = Nothing
            ' Defaults used across these blocks: field indexes -1, character ranges and batch
            ' counters 0, current row 1, and duplicate-checking configuration 2.
            m_ProductionModeConfig.iAccessMaskFieldIndex = -1
            m_ProductionModeConfig.iAccessRetrieveFirstChar = 0
            m_ProductionModeConfig.iAccessRetrieveLastChar = 0
            m_ProductionModeConfig.iAccessCurrentRow = 1
            m_ProductionModeConfig.iAccessBatchFieldIndex = -1
            m_ProductionModeConfig.strAccessSemiAutomatedTable = ""
            m_ProductionModeConfig.iAccessPOFieldIndex = -1
            m_ProductionModeConfig.iAccessPOIntegratedBatchFieldIndex = -1
            m_ProductionModeConfig.iAccessPODuplicateFieldIndex = -1
            m_ProductionModeConfig.iAccessPOProductionConfiguration = 0
            m_ProductionModeConfig.strAccessFreeSelectionRecords = ""
            m_ProductionModeConfig.iAccessFreeSelectionIntegratedBatchFieldIndex = -1
            m_ProductionModeConfig.iAccessFreeSelectionDuplicateFieldIndex = -1
            m_ProductionModeConfig.iAccessFreeSelectionProductionConfiguration = 0
            m_ProductionModeConfig.iAccessDuplicateCheckingProductionConfiguration = 2
            m_ProductionModeConfig.iAccessInputedBatchCurrentValue = 0
            m_ProductionModeConfig.iAccessInputedBatch = 0
            m_ProductionModeConfig.iAccessIntegratedBatchCurrentValue = 0
            m_ProductionModeConfig.iAccessDateTimeFieldIndex = -1
            m_ProductionModeConfig.iAccessMarkingFilenameFieldIndex = -1
            m_ProductionModeConfig.iAccessMarkingNumberFieldIndex = -1
        End If

        ' Same scheme as the Access block, applied to the Excel subkey and the Excel fields.
        If chkDeleteExcelData.Checked = True Then
            'Delete all production mode configuration data by CRegedit functions
            keyProduction.DeleteSubKey("Excel")
            keyProductionExcel = keyProduction.CreateSubKey("Excel")
            m_ProductionModeConfig.strExcelFilePath = ""
            m_ProductionModeConfig.strExcelTableName = ""
            m_ProductionModeConfig.iExcelMaskFieldIndex = -1
            m_ProductionModeConfig.iExcelRetrieveFirstChar = 0
            m_ProductionModeConfig.iExcelRetrieveLastChar = 0
            m_ProductionModeConfig.iExcelCurrentRow = 1
            m_ProductionModeConfig.iExcelBatchFieldIndex = -1
            m_ProductionModeConfig.strExcelSemiAutomatedTable = ""
            m_ProductionModeConfig.iExcelPOFieldIndex = -1
            m_ProductionModeConfig.iExcelPOIntegratedBatchFieldIndex = -1
            m_ProductionModeConfig.iExcelPODuplicateFieldIndex = -1
            m_ProductionModeConfig.iExcelPOProductionConfiguration = 0
            m_ProductionModeConfig.strExcelFreeSelectionRecords = ""
            m_ProductionModeConfig.iExcelFreeSelectionIntegratedBatchFieldIndex = -1
            m_ProductionModeConfig.iExcelFreeSelectionDuplicateFieldIndex = -1
            m_ProductionModeConfig.iExcelFreeSelectionProductionConfiguration = 0
            m_ProductionModeConfig.iExcelDuplicateCheckingProductionConfiguration = 2
            m_ProductionModeConfig.iExcelInputedBatchCurrentValue = 0
            m_ProductionModeConfig.iExcelInputedBatch = 0
            m_ProductionModeConfig.iExcelIntegratedBatchCurrentValue = 0
            m_ProductionModeConfig.iExcelDateTimeFieldIndex = -1
            m_ProductionModeConfig.iExcelMarkingFilenameFieldIndex = -1
            m_ProductionModeConfig.iExcelMarkingNumberFieldIndex = -1
        End If

        ' ASCII keeps a shorter field set and also restores the separator to ";" with a header row
        ' expected.
        If chkDeleteASCIIData.Checked = True Then
            'Delete all production mode configuration data by CRegedit functions
            keyProduction.DeleteSubKey("ASCII")
            keyProductionASCII = keyProduction.CreateSubKey("ASCII")
            m_ProductionModeConfig.strASCIIFilePath = ""
            m_ProductionModeConfig.iASCIIMaskFieldIndex = -1
            m_ProductionModeConfig.cASCIISeparator = ";"
            m_ProductionModeConfig.bASCIIHeader = True
            m_ProductionModeConfig.iASCIIRetrieveFirstChar = 0
            m_ProductionModeConfig.iASCIIRetrieveLastChar = 0
            m_ProductionModeConfig.iASCIICurrentRow = 1
            m_ProductionModeConfig.iASCIIBatchFieldIndex = -1
            m_ProductionModeConfig.strASCIIFreeSelectionRecords = ""
            m_ProductionModeConfig.iASCIIFreeSelectionIntegratedBatchFieldIndex = -1
            m_ProductionModeConfig.iASCIIFreeSelectionProductionConfiguration = 0
            m_ProductionModeConfig.iASCIIInputedBatchCurrentValue = 0
            m_ProductionModeConfig.iASCIIInputedBatch = 0
            m_ProductionModeConfig.iASCIIIntegratedBatchCurrentValue = 0
        End If

        ' Serial defaults restored here are COM port 2, 19200 bauds, parity 0, 8 data bits and 1
        ' stop bit, with the whole text retrieved.
        If chkDeleteBarcodeData.Checked Then
            'Delete all production mode configuration data by CRegedit functions
            keyProduction.DeleteSubKey("Barcode")
            keyProductionBarcode = keyProduction.CreateSubKey("Barcode")
            m_ProductionModeConfig.iBarcodeCOMPort = 2
            m_ProductionModeConfig.iBarcodeBauds = 19200
            m_ProductionModeConfig.iBarcodeParity = 0
            m_ProductionModeConfig.iBarcodeDataBits = 8
            m_ProductionModeConfig.iBarcodeStopBits = 1
            m_ProductionModeConfig.iBarcodeRetrieveFirstChar = 0
            m_ProductionModeConfig.iBarcodeRetrieveLastChar = 0
            m_ProductionModeConfig.bBarcodeBatchAtRight = True
            m_ProductionModeConfig.iBarcodeBatchNumberCharacters = 1
            m_ProductionModeConfig.iBarcodeInputedBatchCurrentValue = 0
            m_ProductionModeConfig.iBarcodeInputedBatch = 0
            m_ProductionModeConfig.iBarcodeIntegratedBatchCurrentValue = 0
            m_ProductionModeConfig.bBarcodeRetrieveAllText = True
        End If

        ' DeleteSubKeyTree is used because Inputs holds an Associations child key, which would
        ' make DeleteSubKey throw.
        If chkDeleteInputsData.Checked Then
            'Delete all production mode configuration data by CRegedit functions
            keyProduction.DeleteSubKeyTree("Inputs")
            keyProductionInputs = keyProduction.CreateSubKey("Inputs")
            ' The child key is recreated too, so code that later opens Inputs\Associations finds
            ' it.
            keyProductionInputsAssociations = keyProductionInputs.CreateSubKey("Associations")
            ' With first input 0 and last input 3 there are 4 coding inputs, so the array below
            ' gets 2^4 = 16 entries, each "*****".
            m_ProductionModeConfig.iFirstCodingInput = 0
            m_ProductionModeConfig.iLastCodingInput = 3
            m_ProductionModeConfig.iInputsInputedBatchCurrentValue = 0
            m_ProductionModeConfig.iInputsInputedBatch = 0
            ' As the start builds it with no registry values: "*****" (no file) for each of the
            ' 2^(Last - First + 1) codes of the coding inputs.
            m_ProductionModeConfig.strInputsAssociations = Enumerable.Repeat("*****", CInt(Math.Pow(2, m_ProductionModeConfig.iLastCodingInput - m_ProductionModeConfig.iFirstCodingInput + 1))).ToArray()
        End If

        ' Manual holds a MarkingFiles child key, so the whole tree is removed and both levels are
        ' recreated.
        If chkDeleteManualData.Checked = True Then
            'Delete all production mode configuration data by CRegedit functions
            keyProduction.DeleteSubKeyTree("Manual")
            keyProductionManual = keyProduction.CreateSubKey("Manual")
            keyproductionManualMarkingFiles = keyProductionManual.CreateSubKey("MarkingFiles")
            m_ProductionModeConfig.iManualInputedBatchCurrentValue = 0
            m_ProductionModeConfig.iManualInputedBatch = 0
            m_ProductionModeConfig.bReinitMarkingFilesSelection = 0
            ' Clearing the marking file list leaves no file preselected for manual production.
            m_ProductionModeConfig.strMarkingFilesPathList = Nothing
        End If

        ' FolderScanning is also deleted as a tree before being recreated as one empty key.
        If chkDeleteFolderScanningData.Checked = True Then
            'Delete all production mode configuration data by CRegedit functions
            keyProduction.DeleteSubKeyTree("FolderScanning")
            keyProductionByFolderScanning = keyProduction.CreateSubKey("FolderScanning")
            m_ProductionModeConfig.strFolderScanningASCIIData = Nothing
            m_ProductionModeConfig.strFolderScanningWorkingFilePath = ""
            m_ProductionModeConfig.strFolderPath = ""
            m_ProductionModeConfig.iFolderSelectionOrder = ProductionByFolderSelectionOrderEnum.AZ
            m_ProductionModeConfig.cFolderASCIISeparator = ";"
            m_ProductionModeConfig.bFolderASCIICR = False
            m_ProductionModeConfig.bFolderASCIIHeader = False
            ' The marking file name is read from field index 1 by default, while the integrated
            ' batch field is cleared to -1.
            m_ProductionModeConfig.iFolderASCIIMarkingFileNameFieldIndex = 1
            m_ProductionModeConfig.iFolderASCIIIntegratedBatchFieldIndex = -1
            m_ProductionModeConfig.bFolderDeleteFileAfterProcessing = True
        End If
        ' OK is reported even when no box was checked, in which case nothing was changed.
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Closes with Cancel; no registry key or configuration field is modified.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub
End Class
