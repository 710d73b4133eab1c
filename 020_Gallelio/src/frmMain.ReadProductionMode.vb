' Loads every production-mode setting from the registry into a new ProductionModeConfiguration
' held by m_ApplicationParameters, then opens the data sources those settings point to. Settings
' are grouped by source (Access, Excel, ASCII file, serial barcode reader, keyboard inputs, manual
' file list, folder scanning), and each value has a default used when the registry value is
' absent. One hard-coded spec name overrides several defaults and, for some values, ignores the
' registry entirely. After all values are read, an existing Access or Excel file gets an open
' OleDb connection with its table and field lists, a missing one is reported and cleared, and an
' ASCII file's first line supplies the field names. The input associations array is sized from the
' coding input range, so those two values must be read first.
Imports System.IO
Imports System.Data.OleDb
Imports MarkingFile
Imports System.Runtime.InteropServices

Imports CommonStructure
Imports ProductionMode
Imports ParametersConfiguration
Imports NorteDor
Imports Database

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Production mode"

    ''' <summary>
    ''' Fills the whole production configuration in one pass and has side effects beyond reading: it
    ''' may open OleDb connections, show message boxes and read a text file.
    ''' m_ApplicationParameters.SpecName must already be set, because several values below depend on
    ''' comparing it with one hard-coded spec name.
    ''' </summary>
    Private Sub ReadProductionModeConfiguration()

        ' Each call replaces the configuration object, so every field is rebuilt from the
        ' registry. Fields not assigned below keep whatever ProductionModeConfiguration gives them
        ' on construction. Selection mode just above is forced to Bobine for the hard-coded spec
        ' name and ignores the registry in that case.
        m_ApplicationParameters.ProductionMode = New ProductionModeConfiguration

        ' Selection mode
        m_ApplicationParameters.ProductionMode.iSelectionMode = CInt(IIf(m_ApplicationParameters.SpecName = "WELVEDEX YT605661", _
                                        SelectionModeEnum.Bobine, RegEdit.keyProduction.GetValue("SelectionMode", CType(SelectionModeEnum.None, Integer))))
        ' Marking files folder
        m_ApplicationParameters.ProductionMode.strMarkingFilesFolder = RegEdit.keyProduction.GetValue("MarkingFilesFolder", "C:\")

        ' Unlike selection mode, the spec name only changes the default here. A value stored in
        ' the registry still wins. Without a stored value, the default is True for the hard-coded
        ' spec name and False otherwise.
        m_ApplicationParameters.ProductionMode.bAutomaticallyLaunchOpenedMarkingFile = CType(RegEdit.keyProduction.GetValue("AutomaticallyLaunchOpenedMarkingFile", _
                                                                                                                            IIf(m_ApplicationParameters.SpecName = "WELVEDEX YT605661", _
                                                                                                                            True, False)), Boolean)
        ' Defaults to False when the value is missing, like most of the Boolean display and
        ' validation flags read below.
        m_ApplicationParameters.ProductionMode.bAutomaticallySaveMarkingFileOnClosing = CType(RegEdit.keyProduction.GetValue("AutomaticallySaveMarkingFileOnClosing", False), Boolean)

        ' The spec name only picks the default: 60 for the hard-coded spec name, 1 otherwise. A
        ' stored IntervalBetweenAttempts value is used as-is in both cases.
        m_ApplicationParameters.ProductionMode.iIntervalBetweenTwoReadingAttempts = CType(RegEdit.keyProduction.GetValue("IntervalBetweenAttempts", _
                                                                                          IIf(m_ApplicationParameters.SpecName = "WELVEDEX YT605661", _
                                                                                          60, 1!)), Integer)

        ' Validation box in automated production mode
        m_ApplicationParameters.ProductionMode.bDisplayValidationBoxInAutomatedProduction = CType(RegEdit.keyProduction.GetValue("ValidationBoxAutomatedProduction", False), Boolean)

        ' Validation box in semi automated production mode
        m_ApplicationParameters.ProductionMode.bDisplayValidationBoxInSemiAutomatedProduction = CType(RegEdit.keyProduction.GetValue("ValidationBoxSemiAutomatedProduction", False), Boolean)

        ' Show marking file name
        m_ApplicationParameters.ProductionMode.bShowMarkingFileName = CType(RegEdit.keyProduction.GetValue("ShowMarkingFileName", False), Boolean)

        ' Show number of markings
        m_ApplicationParameters.ProductionMode.bShowNumberOfMarkings = CType(RegEdit.keyProduction.GetValue("ShowNumberOfMarkings", False), Boolean)

        ' Allow to modify the number of markings
        m_ApplicationParameters.ProductionMode.bAllowModificationOnNumberOfMarkings = CType(RegEdit.keyProduction.GetValue("AllowModifyNumberOfMarkings", False), Boolean)

        ' Last Inputed Batch
        m_ApplicationParameters.ProductionMode.iLastInputedBatch = CType(RegEdit.keyProduction.GetValue("LastInputedBatch", -1), Integer)

        ' Access
        m_ApplicationParameters.ProductionMode.strAccessDatabasePath = CType(RegEdit.keyProductionAccess.GetValue("DatabasePath", ""), String)
        ' The table name is used at the end of this method to fetch the field list, but only when
        ' the database file exists and this name is not empty.
        m_ApplicationParameters.ProductionMode.strAccessTableName = CType(RegEdit.keyProductionAccess.GetValue("TableName", ""), String)
        ' The mask field index goes through CStr, so the field holds the text form of the stored
        ' number. The missing-value default -1 becomes "-1", the same text written back when the
        ' database is missing.
        m_ApplicationParameters.ProductionMode.iAccessMaskFieldIndex = CStr(RegEdit.keyProductionAccess.GetValue("MaskFieldIndex", -1))
        ' First and last character positions default to 0. Together they decide the retrieve-all
        ' flag on the next line.
        m_ApplicationParameters.ProductionMode.iAccessRetrieveFirstChar = CType(RegEdit.keyProductionAccess.GetValue("RetrieveFirstChar", 0), Integer)
        m_ApplicationParameters.ProductionMode.iAccessRetrieveLastChar = CType(RegEdit.keyProductionAccess.GetValue("RetrieveLastChar", 0), Integer)
        ' Derived, not stored: true only when both positions are 0. For example, first 0 and last
        ' 5 gives False, so only part of the text is meant to be taken. Excel, ASCII and barcode
        ' use the same rule.
        m_ApplicationParameters.ProductionMode.bAccessRetrieveAllText = (m_ApplicationParameters.ProductionMode.iAccessRetrieveFirstChar = 0 AndAlso m_ApplicationParameters.ProductionMode.iAccessRetrieveLastChar = 0)
        ' The current row defaults to 1. The field indexes that follow default to -1 when their
        ' value is missing.
        m_ApplicationParameters.ProductionMode.iAccessCurrentRow = CType(RegEdit.keyProductionAccess.GetValue("CurrentRow", 1), Integer)
        m_ApplicationParameters.ProductionMode.iAccessBatchFieldIndex = CType(RegEdit.keyProductionAccess.GetValue("BatchFieldIndex", -1), Integer)
        m_ApplicationParameters.ProductionMode.strAccessSemiAutomatedTable = CType(RegEdit.keyProductionAccess.GetValue("SemiAutomatedTable", ""), String)
        m_ApplicationParameters.ProductionMode.iAccessPOFieldIndex = CType(RegEdit.keyProductionAccess.GetValue("POFieldIndex", -1), Integer)
        m_ApplicationParameters.ProductionMode.iAccessPOIntegratedBatchFieldIndex = CType(RegEdit.keyProductionAccess.GetValue("POIntegratedBatchFieldIndex", -1), Integer)
        m_ApplicationParameters.ProductionMode.iAccessPODuplicateFieldIndex = CType(RegEdit.keyProductionAccess.GetValue("PODuplicateFieldIndex", -1), Integer)
        m_ApplicationParameters.ProductionMode.iAccessPOProductionConfiguration = CType(RegEdit.keyProductionAccess.GetValue("POProductionConfig", 0), Integer)
        m_ApplicationParameters.ProductionMode.strAccessFreeSelectionRecords = CType(RegEdit.keyProductionAccess.GetValue("FreeSelectionRecords", ""), String)
        m_ApplicationParameters.ProductionMode.iAccessFreeSelectionIntegratedBatchFieldIndex = CType(RegEdit.keyProductionAccess.GetValue("FreeSelectionIntegratedBatchFieldIndex", -1), Integer)
        m_ApplicationParameters.ProductionMode.iAccessFreeSelectionDuplicateFieldIndex = CType(RegEdit.keyProductionAccess.GetValue("FreeSelectionDuplicateFieldIndex", -1), Integer)
        m_ApplicationParameters.ProductionMode.iAccessFreeSelectionProductionConfiguration = CType(RegEdit.keyProductionAccess.GetValue("FreeSelectionProductionConfig", 0), Integer)
        ' The duplicate-checking configuration defaults to 2. The PO and free-selection
        ' configurations above default to 0.
        m_ApplicationParameters.ProductionMode.iAccessDuplicateCheckingProductionConfiguration = CType(RegEdit.keyProductionAccess.GetValue("DuplicateCheckingProductionConfig", 2), Integer)
        m_ApplicationParameters.ProductionMode.iAccessInputedBatchCurrentValue = CType(RegEdit.keyProductionAccess.GetValue("InputedBatchCurrentValue", 0), Integer)
        m_ApplicationParameters.ProductionMode.iAccessInputedBatch = CType(RegEdit.keyProductionAccess.GetValue("InputedBatch", 0), Integer)
        m_ApplicationParameters.ProductionMode.iAccessIntegratedBatchCurrentValue = CType(RegEdit.keyProductionAccess.GetValue("IntegratedBatchCurrentValue", 0), Integer)
        m_ApplicationParameters.ProductionMode.iAccessDateTimeFieldIndex = CType(RegEdit.keyProductionAccess.GetValue("HistoryDateTimeFieldIndex", -1), Integer)
        m_ApplicationParameters.ProductionMode.iAccessMarkingFilenameFieldIndex = CType(RegEdit.keyProductionAccess.GetValue("HistoryMarkingFilenameFieldIndex", -1), Integer)
        m_ApplicationParameters.ProductionMode.iAccessMarkingNumberFieldIndex = CType(RegEdit.keyProductionAccess.GetValue("HistoryMarkingNumberFieldIndex", -1), Integer)

        ' Excel
        m_ApplicationParameters.ProductionMode.strExcelFilePath = CType(RegEdit.keyProductionExcel.GetValue("FilePath", ""), String)
        ' The Excel sheet is stored under SheetName without a suffix. The "$" Jet needs to address
        ' a worksheet is added only when the field list is fetched at the end of the method.
        m_ApplicationParameters.ProductionMode.strExcelTableName = CType(RegEdit.keyProductionExcel.GetValue("SheetName", ""), String)
        ' Converted to text exactly like the Access mask index, with "-1" as the missing-value
        ' result.
        m_ApplicationParameters.ProductionMode.iExcelMaskFieldIndex = CStr(RegEdit.keyProductionExcel.GetValue("MaskFieldIndex", -1))
        m_ApplicationParameters.ProductionMode.iExcelRetrieveFirstChar = CType(RegEdit.keyProductionExcel.GetValue("RetrieveFirstChar", 0), Integer)
        ' This reads the value named RetriveLastChar, which differs from the Access, ASCII and
        ' barcode sections. Existing Excel settings are stored under this exact name, so renaming
        ' it here would make them read as the default 0.
        m_ApplicationParameters.ProductionMode.iExcelRetrieveLastChar = CType(RegEdit.keyProductionExcel.GetValue("RetriveLastChar", 0), Integer)
        m_ApplicationParameters.ProductionMode.bExcelRetrieveAllText = (m_ApplicationParameters.ProductionMode.iExcelRetrieveFirstChar = 0 AndAlso m_ApplicationParameters.ProductionMode.iExcelRetrieveLastChar = 0)
        m_ApplicationParameters.ProductionMode.iExcelCurrentRow = CType(RegEdit.keyProductionExcel.GetValue("CurrentRow", 1), Integer)
        m_ApplicationParameters.ProductionMode.iExcelBatchFieldIndex = CType(RegEdit.keyProductionExcel.GetValue("BatchFieldIndex", -1), Integer)
        m_ApplicationParameters.ProductionMode.strExcelSemiAutomatedTable = CType(RegEdit.keyProductionExcel.GetValue("SemiAutomatedSheet", ""), String)
        m_ApplicationParameters.ProductionMode.iExcelPOFieldIndex = CType(RegEdit.keyProductionExcel.GetValue("POFieldIndex", -1), Integer)
        m_ApplicationParameters.ProductionMode.iExcelPOIntegratedBatchFieldIndex = CType(RegEdit.keyProductionExcel.GetValue("POIntegratedBatchFieldIndex", -1), Integer)
        m_ApplicationParameters.ProductionMode.iExcelPODuplicateFieldIndex = CType(RegEdit.keyProductionExcel.GetValue("PODuplicateFieldIndex", -1), Integer)
        m_ApplicationParameters.ProductionMode.iExcelPOProductionConfiguration = CType(RegEdit.keyProductionExcel.GetValue("POProductionConfig", 0), Integer)
        m_ApplicationParameters.ProductionMode.strExcelFreeSelectionRecords = CType(RegEdit.keyProductionExcel.GetValue("FreeSelectionRecords", ""), String)
        m_ApplicationParameters.ProductionMode.iExcelFreeSelectionIntegratedBatchFieldIndex = CType(RegEdit.keyProductionExcel.GetValue("FreeSelectionIntegratedBatchFieldIndex", -1), Integer)
        m_ApplicationParameters.ProductionMode.iExcelFreeSelectionDuplicateFieldIndex = CType(RegEdit.keyProductionExcel.GetValue("FreeSelectionDuplicateFieldIndex", -1), Integer)
        m_ApplicationParameters.ProductionMode.iExcelFreeSelectionProductionConfiguration = CType(RegEdit.keyProductionExcel.GetValue("FreeSelectionProductionConfig", 0), Integer)
        ' Defaults to 2, mirroring the Access duplicate-checking default.
        m_ApplicationParameters.ProductionMode.iExcelDuplicateCheckingProductionConfiguration = CType(RegEdit.keyProductionExcel.GetValue("DuplicateCheckingProductionConfig", 2), Integer)
        m_ApplicationParameters.ProductionMode.iExcelInputedBatchCurrentValue = CType(RegEdit.keyProductionExcel.GetValue("InputedBatchCurrentValue", 0), Integer)
        m_ApplicationParameters.ProductionMode.iExcelInputedBatch = CType(RegEdit.keyProductionExcel.GetValue("InputedBatch", 0), Integer)
        m_ApplicationParameters.ProductionMode.iExcelIntegratedBatchCurrentValue = CType(RegEdit.keyProductionExcel.GetValue("IntegratedBatchCurrentValue", 0), Integer)
        m_ApplicationParameters.ProductionMode.iExcelDateTimeFieldIndex = CType(RegEdit.keyProductionExcel.GetValue("HistoryDateTimeFieldIndex", -1), Integer)
        m_ApplicationParameters.ProductionMode.iExcelMarkingFilenameFieldIndex = CType(RegEdit.keyProductionExcel.GetValue("HistoryMarkingFilenameFieldIndex", -1), Integer)
        ' The history field indexes for date/time, marking filename and marking number all default
        ' to -1, as in the Access section.
        m_ApplicationParameters.ProductionMode.iExcelMarkingNumberFieldIndex = CType(RegEdit.keyProductionExcel.GetValue("HistoryMarkingNumberFieldIndex", -1), Integer)

        ' ASCII
        m_ApplicationParameters.ProductionMode.strASCIIFilePath = CType(IIf(m_ApplicationParameters.SpecName = "WELVEDEX YT605661", "", RegEdit.keyProductionASCII.GetValue("FilePath", "")), String)
        ' The hard-coded spec name forces mask index 0, which becomes "0" after CStr. Other specs
        ' read the registry, with "-1" when the value is missing.
        m_ApplicationParameters.ProductionMode.iASCIIMaskFieldIndex = CStr(IIf(m_ApplicationParameters.SpecName = "WELVEDEX YT605661", 0, RegEdit.keyProductionASCII.GetValue("MaskFieldIndex", -1)))
        ' The separator defaults to a semicolon. It is used later to split the ASCII file's first
        ' line into field names.
        m_ApplicationParameters.ProductionMode.cASCIISeparator = CType(RegEdit.keyProductionASCII.GetValue("FieldSeparator", ";"c), Char)
        ' Forced to False for the hard-coded spec name. Otherwise the default is True, meaning the
        ' first line is taken as real column names instead of being replaced by generated ones.
        m_ApplicationParameters.ProductionMode.bASCIIHeader = CType(IIf(m_ApplicationParameters.SpecName = "WELVEDEX YT605661", False, RegEdit.keyProductionASCII.GetValue("Header", True)), Boolean)
        m_ApplicationParameters.ProductionMode.iASCIIRetrieveFirstChar = CType(RegEdit.keyProductionASCII.GetValue("RetrieveFirstChar", 0), Integer)
        m_ApplicationParameters.ProductionMode.iASCIIRetrieveLastChar = CType(RegEdit.keyProductionASCII.GetValue("RetrieveLastChar", 0), Integer)
        m_ApplicationParameters.ProductionMode.bASCIIRetrieveAllText = (m_ApplicationParameters.ProductionMode.iASCIIRetrieveFirstChar = 0 AndAlso m_ApplicationParameters.ProductionMode.iASCIIRetrieveLastChar = 0)
        m_ApplicationParameters.ProductionMode.iASCIICurrentRow = CType(RegEdit.keyProductionASCII.GetValue("CurrentRow", 1), Integer)
        m_ApplicationParameters.ProductionMode.iASCIIBatchFieldIndex = CType(RegEdit.keyProductionASCII.GetValue("BatchFieldIndex", -1), Integer)
        m_ApplicationParameters.ProductionMode.strASCIIFreeSelectionRecords = CType(RegEdit.keyProductionASCII.GetValue("FreeSelectionRecords", ""), String)
        m_ApplicationParameters.ProductionMode.iASCIIFreeSelectionIntegratedBatchFieldIndex = CType(RegEdit.keyProductionASCII.GetValue("FreeSelectionIntegratedBatchFieldIndex", -1), Integer)
        m_ApplicationParameters.ProductionMode.iASCIIFreeSelectionProductionConfiguration = CType(RegEdit.keyProductionASCII.GetValue("FreeSelectionProductionConfig", 0), Integer)
        m_ApplicationParameters.ProductionMode.iASCIIInputedBatchCurrentValue = CType(RegEdit.keyProductionASCII.GetValue("InputedBatchCurrentValue", 0), Integer)
        m_ApplicationParameters.ProductionMode.iASCIIInputedBatch = CType(RegEdit.keyProductionASCII.GetValue("InputedBatch", 0), Integer)
        ' The ASCII section has no PO or duplicate-checking values, unlike Access and Excel. It
        ' keeps only the free-selection and batch counters.
        m_ApplicationParameters.ProductionMode.iASCIIIntegratedBatchCurrentValue = CType(RegEdit.keyProductionASCII.GetValue("IntegratedBatchCurrentValue", 0), Integer)

        ' Barcode reader
        ' GLX-529
        m_ApplicationParameters.ProductionMode.iBarcodeCOMPort = CType(RegEdit.keyProductionBarcode.GetValue("Port", 2), Integer)
        ' With the defaults, the serial link is COM port 2 at 19200 baud with no parity, 8 data
        ' bits and 1 stop bit.
        m_ApplicationParameters.ProductionMode.iBarcodeBauds = CType(RegEdit.keyProductionBarcode.GetValue("BaudRate", 19200), Integer)
        ' Parity is stored as the integer value of System.IO.Ports.Parity, so the default is the
        ' numeric value of Parity.None.
        m_ApplicationParameters.ProductionMode.iBarcodeParity = CType(RegEdit.keyProductionBarcode.GetValue("Parity", CType(System.IO.Ports.Parity.None, Integer)), Integer)
        m_ApplicationParameters.ProductionMode.iBarcodeDataBits = CType(RegEdit.keyProductionBarcode.GetValue("DataBits", 8), Integer)
        m_ApplicationParameters.ProductionMode.iBarcodeStopBits = CType(RegEdit.keyProductionBarcode.GetValue("StopBits", 1), Integer)

        ' The barcode substring positions follow the same 0 and 0 rule for the retrieve-all flag
        ' as the other sources.
        m_ApplicationParameters.ProductionMode.iBarcodeRetrieveFirstChar = CType(RegEdit.keyProductionBarcode.GetValue("RetrieveFirstChar", 0), Integer)
        m_ApplicationParameters.ProductionMode.iBarcodeRetrieveLastChar = CType(RegEdit.keyProductionBarcode.GetValue("RetrieveLastChar", 0), Integer)
        m_ApplicationParameters.ProductionMode.bBarcodeRetrieveAllText = (m_ApplicationParameters.ProductionMode.iBarcodeRetrieveFirstChar = 0 AndAlso m_ApplicationParameters.ProductionMode.iBarcodeRetrieveLastChar = 0)

        ' The batch position defaults to the right. By default the batch number is 1 character
        ' long.
        m_ApplicationParameters.ProductionMode.bBarcodeBatchAtRight = CType(RegEdit.keyProductionBarcode.GetValue("BatchAtRight", True), Boolean)
        m_ApplicationParameters.ProductionMode.iBarcodeBatchNumberCharacters = CType(RegEdit.keyProductionBarcode.GetValue("BatchNumberCharacters", 1), Integer)
        m_ApplicationParameters.ProductionMode.iBarcodeInputedBatchCurrentValue = CType(RegEdit.keyProductionBarcode.GetValue("InputedBatchCurrentValue", 0), Integer)
        m_ApplicationParameters.ProductionMode.iBarcodeInputedBatch = CType(RegEdit.keyProductionBarcode.GetValue("InputedBatch", 0), Integer)
        m_ApplicationParameters.ProductionMode.iBarcodeIntegratedBatchCurrentValue = CType(RegEdit.keyProductionBarcode.GetValue("IntegratedBatchCurrentValue", 0), Integer)

        ' Keyboards Inputs
        m_ApplicationParameters.ProductionMode.iFirstCodingInput = CType(RegEdit.keyProductionInputs.GetValue("FirstCodingInput", 0), Integer)
        ' With the defaults, inputs 0 to 3 give 4 coding inputs, which produces 16 association
        ' entries in the loop below.
        m_ApplicationParameters.ProductionMode.iLastCodingInput = CType(RegEdit.keyProductionInputs.GetValue("LastCodingInput", 3), Integer)
        m_ApplicationParameters.ProductionMode.iInputsInputedBatchCurrentValue = CType(RegEdit.keyProductionInputs.GetValue("InputedBatchCurrentValue", 0), Integer)
        m_ApplicationParameters.ProductionMode.iInputsInputedBatch = CType(RegEdit.keyProductionInputs.GetValue("InputedBatch", 0), Integer)

        ' The inputed batch is read in barcode reader and inputs screens. So the reading operations are done only one time.
        m_ApplicationParameters.ProductionMode.iManualInputedBatchCurrentValue = CType(RegEdit.keyProductionManual.GetValue("InputedBatchCurrentValue", 0), Integer)
        ' Both manual batch values default to 0.
        m_ApplicationParameters.ProductionMode.iManualInputedBatch = CType(RegEdit.keyProductionManual.GetValue("InputedBatch", 0), Integer)
        ' Whether the manual marking-file selection is reset defaults to False.
        m_ApplicationParameters.ProductionMode.bReinitMarkingFilesSelection = CType(RegEdit.keyProductionManual.GetValue("ReinitMarkingFilesSelection", False), Boolean)

        ' Production by folder scanning
        m_ApplicationParameters.ProductionMode.strFolderPath = CType(RegEdit.keyProductionByFolderScanning.GetValue("FolderPath", ""), String)
        ' Folder scanning defaults to selection order 0. When DeleteFileAfterMarking is missing,
        ' each file is deleted after processing.
        m_ApplicationParameters.ProductionMode.iFolderSelectionOrder = CType(RegEdit.keyProductionByFolderScanning.GetValue("SelectionOrder", 0), Integer)
        m_ApplicationParameters.ProductionMode.bFolderDeleteFileAfterProcessing = CType(RegEdit.keyProductionByFolderScanning.GetValue("DeleteFileAfterMarking", True), Boolean)
        ' Folder-scanning ASCII files have their own separator and header flags, separate from the
        ' ASCII production source. The defaults are a semicolon, no CR and no header.
        m_ApplicationParameters.ProductionMode.cFolderASCIISeparator = CType(RegEdit.keyProductionByFolderScanning.GetValue("ASCIISeparator", ";"c), Char)
        m_ApplicationParameters.ProductionMode.bFolderASCIICR = CType(RegEdit.keyProductionByFolderScanning.GetValue("ASCIICR", False), Boolean)
        m_ApplicationParameters.ProductionMode.bFolderASCIIHeader = CType(RegEdit.keyProductionByFolderScanning.GetValue("ASCIIHeader", False), Boolean)
        ' The marking file name column defaults to index 1. The integrated batch column defaults
        ' to -1.
        m_ApplicationParameters.ProductionMode.iFolderASCIIMarkingFileNameFieldIndex = CType(RegEdit.keyProductionByFolderScanning.GetValue("ASCIIMarkingFileNameFieldIndex", 1), Integer)
        m_ApplicationParameters.ProductionMode.iFolderASCIIIntegratedBatchFieldIndex = CType(RegEdit.keyProductionByFolderScanning.GetValue("ASCIIIntegratedBatchFieldIndex", -1), Integer)

        ' Inputs associations
        With m_ApplicationParameters.ProductionMode
            ' Starts with one element so index 0 exists even if the loop below runs only once.
            ReDim .strInputsAssociations(0)
            ' One entry for each combination of the coding inputs: 2^(last-first+1) entries.
            ' Defaults 0 and 3 give 2^4 - 1 = 15, so indexes 0 to 15. If last equals first - 1 the
            ' exponent is 0 and only index 0 is read. Math.Pow returns a Double, hence the CInt.
            For r As Integer = 0 To CInt(Math.Pow(2, .iLastCodingInput - .iFirstCodingInput + 1) - 1)
                If r <> 0 Then
                    ' Index 0 is already allocated, so growing starts at r = 1. Preserve keeps the
                    ' entries already read.
                    ReDim Preserve .strInputsAssociations(r)
                End If
                ' Each association is stored under its index as the value name ("0", "1", ...).
                ' "*****" is used when the value is missing.
                .strInputsAssociations(r) = CType(RegEdit.keyProductionInputsAssociations.GetValue(r.ToString, "*****"), String)
            Next
        End With

        ' Manual selection
        m_ApplicationParameters.ProductionMode.strMarkingFilesPathList = Nothing
        ' The loop runs once per value under the manual marking-files key, but reads names
        ' MarkingFile1, MarkingFile2 and so on. A value under a different name still counts but
        ' yields "" at its position. With no values the list stays Nothing.
        For u As Integer = 0 To RegEdit.keyproductionManualMarkingFiles.ValueCount - 1
            ' ReDim Preserve on a Nothing array creates it. Afterwards each pass grows the array
            ' by one element and keeps earlier paths.
            ReDim Preserve m_ApplicationParameters.ProductionMode.strMarkingFilesPathList(u)
            m_ApplicationParameters.ProductionMode.strMarkingFilesPathList(u) = CType(RegEdit.keyproductionManualMarkingFiles.GetValue("MarkingFile" & (u + 1).ToString, ""), String)
        Next

        ' Connecting to the production database
        If m_ApplicationParameters.ProductionMode.strAccessDatabasePath <> "" Then
            ' An empty path skips this block entirely. A non-empty path that does not exist is
            ' reported and cleared in the Else branch.
            If File.Exists(m_ApplicationParameters.ProductionMode.strAccessDatabasePath) Then
                With m_ApplicationParameters.ProductionMode
                    ' Jet 4.0 OLE DB connection to the database file as user admin with an empty
                    ' password. The connection is kept on the configuration object for later use
                    ' rather than being closed here.
                    .MyAccessConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & m_ApplicationParameters.ProductionMode.strAccessDatabasePath & ";User Id=admin;Password=;")
                    ' Open is not wrapped in error handling here. A file that exists but cannot be
                    ' opened raises an exception out of this method, and the table and field lists
                    ' are not filled.
                    .MyAccessConnection.Open()
                    .strAccessTables = DatabaseFunctions.GetAllTables(.MyAccessConnection, 0)
                    ' Field names are fetched only when a table was configured. Otherwise
                    ' strAccessFields keeps its initial value.
                    If .strAccessTableName <> "" Then
                        .strAccessFields = DatabaseFunctions.GetFields(.MyAccessConnection, .strAccessTableName)
                    End If
                End With
            Else
                ' The missing path is shown as the message box title. Clearing the path, table and
                ' mask index below makes the Access source look unconfigured to code that reads
                ' this configuration.
                MsgBox(Globalizer.GetString("AccessDatabaseProductionNotExist"), MsgBoxStyle.Critical, m_ApplicationParameters.ProductionMode.strAccessDatabasePath)
                m_ApplicationParameters.ProductionMode.strAccessDatabasePath = ""
                m_ApplicationParameters.ProductionMode.strAccessTableName = ""
                ' Reset to "-1", the same text the registry default produces.
                m_ApplicationParameters.ProductionMode.iAccessMaskFieldIndex = CStr(-1)
            End If
        End If

        If m_ApplicationParameters.ProductionMode.strExcelFilePath <> "" Then
            If File.Exists(m_ApplicationParameters.ProductionMode.strExcelFilePath) Then
                With m_ApplicationParameters.ProductionMode
                    ' The same Jet 4.0 provider opens the workbook through the "Excel 8.0"
                    ' extended property. Each worksheet then appears as a table.
                    .MyExcelConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & m_ApplicationParameters.ProductionMode.strExcelFilePath & ";Extended Properties=""Excel 8.0;""")
                    .MyExcelConnection.Open()
                    .strExcelTables = DatabaseFunctions.GetAllTables(.MyExcelConnection, 0)
                    If .strExcelTableName <> "" Then
                        ' Jet exposes a worksheet as its name followed by "$", so a sheet stored
                        ' as Data is queried as Data$.
                        .strExcelFields = DatabaseFunctions.GetFields(.MyExcelConnection, .strExcelTableName & "$")
                    End If
                End With
            Else
                ' As with Access, a missing workbook is reported with its path as the title. The
                ' path, sheet and mask index are then cleared.
                MsgBox(Globalizer.GetString("ExcelFileProductionNotExist"), MsgBoxStyle.Critical, m_ApplicationParameters.ProductionMode.strExcelFilePath)
                m_ApplicationParameters.ProductionMode.strExcelFilePath = ""
                m_ApplicationParameters.ProductionMode.strExcelTableName = ""
                m_ApplicationParameters.ProductionMode.iExcelMaskFieldIndex = CStr(-1)
            End If
        End If

        If m_ApplicationParameters.ProductionMode.strASCIIFilePath <> "" Then
            ' A configured path that does not exist is ignored silently here. Unlike Access and
            ' Excel, no message is shown and the path is not cleared.
            If File.Exists(m_ApplicationParameters.ProductionMode.strASCIIFilePath) Then
                Dim asciiFile As StreamReader
                asciiFile = New StreamReader(m_ApplicationParameters.ProductionMode.strASCIIFilePath)

                Dim asciiString As String
                ' Only the first line is read, because it is needed for the column names and the
                ' column count.
                asciiString = asciiFile.ReadLine
                ' In Visual Basic, a Nothing string compares equal to vbNullString. An empty file,
                ' where ReadLine returns Nothing, and an empty first line both skip the split, and
                ' strASCIIFields keeps its initial value.
                If asciiString <> vbNullString Then
                    m_ApplicationParameters.ProductionMode.strASCIIFields = asciiString.Split(m_ApplicationParameters.ProductionMode.cASCIISeparator)
                End If
                ' The reader is closed right after the first line, so the file is not held open
                ' during production.
                asciiFile.Close()

                ' Without a header the first line is data, so its values are replaced by generated
                ' names. The column count is kept. For example, "12;AB;7" becomes Field0, Field1,
                ' Field2. The IsNot Nothing check covers the empty-first-line case.
                If m_ApplicationParameters.ProductionMode.bASCIIHeader = False AndAlso m_ApplicationParameters.ProductionMode.strASCIIFields IsNot Nothing Then
                    For i As Integer = 0 To m_ApplicationParameters.ProductionMode.strASCIIFields.GetUpperBound(0)
                        m_ApplicationParameters.ProductionMode.strASCIIFields(i) = "Field" & i.ToString
                    Next
                End If
            End If
        End If
    End Sub

#End Region

End Class
