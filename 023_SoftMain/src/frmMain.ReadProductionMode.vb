' Loads the production-mode settings from a set of registry subkeys into a new
' ProductionModeConfiguration held by m_ApplicationParameters. The settings are grouped by source:
' general, Access, Excel, ASCII, barcode, coding inputs, manual and folder scanning. It then
' builds the coding-input association table, whose size depends on the input range just read, and
' then the list of manual marking files. Last, it checks the stored Access, Excel and ASCII file
' paths. For each file that exists it opens a connection or reads the first line, and for each
' missing file it shows a message and clears the settings tied to that path.
' m_ApplicationParameters.SpecName must be set before the call, because several defaults and
' overrides depend on it.
#Region "Imports"

Imports System.IO
Imports System.Reflection
Imports System.Drawing.Printing
Imports System.Runtime.CompilerServices
Imports System.Text

Imports Microsoft.Win32
Imports System.IO.Ports

#End Region

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Methods"

#Region "Configuration"

    ''' <summary>
    ''' Rebuilds the whole production configuration from the registry each time it runs. Any values
    ''' held in memory but not yet written back are lost. For the hard-coded spec name, several
    ''' ASCII settings are forced so that the ASCII file block at the end is skipped.
    ''' </summary>
    Private Sub ReadProductionModeConfiguration()

        ' Holds the number of values under the manual marking-files key. That count sets how many
        ' MarkingFileN names are read.
        Dim iValueCount As Integer
        Dim oProductionKeyValues As CommonStructure.RegEdit.ProductionValues = New CommonStructure.RegEdit.ProductionValues

        ' From and To are only loop counters, for the association table and the marking-file list.
        Dim From As Integer
        Dim [To] As Integer

        ' A new instance resets every field, including connections, table lists and arrays, before
        ' the registry values are copied in. Fields that no line sets keep the constructor's
        ' defaults.
        m_ApplicationParameters.ProductionMode = New CommonStructure.ProductionModeConfiguration()

        With oProductionKeyValues
            ' IIf evaluates both arguments, so the registry is read even when the spec-name branch
            ' wins. The forced ASCII selection applies only when SpecName matches the string
            ' exactly. Otherwise the stored value is used, or 5 if none is stored.
            m_ApplicationParameters.ProductionMode.iSelectionMode = IIf(m_ApplicationParameters.SpecName = "WELVEDEX YT605661", CommonStructure.SelectionModeEnum.ASCII, CommonStructure.RegEdit.keyProduction.GetValue("SelectionMode", 5))
            ' In each GetValue call, the second argument is the fallback used when no value of
            ' that name is stored. The result is converted implicitly to the field's type.
            m_ApplicationParameters.ProductionMode.strMarkingFilesFolder = CommonStructure.RegEdit.keyProduction.GetValue("MarkingFilesFolder", "C:\")
            ' The default, not the stored value, depends on the spec name. If a value already
            ' exists in the registry, it wins even for the special spec.
            m_ApplicationParameters.ProductionMode.bAutomaticallyLaunchOpenedMarkingFile = CommonStructure.RegEdit.keyProduction.GetValue("AutomaticallyLaunchOpenedMarkingFile", IIf(m_ApplicationParameters.SpecName = "WELVEDEX YT605661", True, False))
            m_ApplicationParameters.ProductionMode.bAutomaticallySaveMarkingFileOnClosing = CommonStructure.RegEdit.keyProduction.GetValue("AutomaticallySaveMarkingFileOnClosing", False)
            ' The fallback is 60 for the special spec name and 1.0 otherwise. IIf returns Object,
            ' so the chosen number is converted when it is assigned to the interval field.
            m_ApplicationParameters.ProductionMode.iIntervalBetweenTwoReadingAttempts = CommonStructure.RegEdit.keyProduction.GetValue("IntervalBetweenAttempts", IIf(m_ApplicationParameters.SpecName = "WELVEDEX YT605661", 60, 1.0F))
            m_ApplicationParameters.ProductionMode.bDisplayValidationBoxInAutomatedProduction = CommonStructure.RegEdit.keyProduction.GetValue("ValidationBoxAutomatedProduction", False)
            m_ApplicationParameters.ProductionMode.bDisplayValidationBoxInSemiAutomatedProduction = CommonStructure.RegEdit.keyProduction.GetValue("ValidationBoxSemiAutomatedProduction", False)
            m_ApplicationParameters.ProductionMode.bShowMarkingFileName = CommonStructure.RegEdit.keyProduction.GetValue("ShowMarkingFileName", False)
            m_ApplicationParameters.ProductionMode.bShowNumberOfMarkings = CommonStructure.RegEdit.keyProduction.GetValue("ShowNumberOfMarkings", False)
            m_ApplicationParameters.ProductionMode.bAllowModificationOnNumberOfMarkings = CommonStructure.RegEdit.keyProduction.GetValue("AllowModifyNumberOfMarkings", False)
            ' A fallback of -1 gives a value that no batch counter produced.
            m_ApplicationParameters.ProductionMode.iLastInputedBatch = CommonStructure.RegEdit.keyProduction.GetValue("LastInputedBatch", -1)

            ' The Access settings come from their own subkey. An empty path, the fallback, makes
            ' the file check further down skip Access entirely.
            m_ApplicationParameters.ProductionMode.strAccessDatabasePath = CommonStructure.RegEdit.keyProductionAccess.GetValue("DatabasePath", "")
            m_ApplicationParameters.ProductionMode.strAccessTableName = CommonStructure.RegEdit.keyProductionAccess.GetValue("TableName", "")
            ' Field-index fallbacks of -1 mark a column as unassigned. The same convention holds
            ' for the Excel, ASCII and folder index fields below.
            m_ApplicationParameters.ProductionMode.iAccessMaskFieldIndex = CommonStructure.RegEdit.keyProductionAccess.GetValue("MaskFieldIndex", -1)
            m_ApplicationParameters.ProductionMode.iAccessRetrieveFirstChar = CommonStructure.RegEdit.keyProductionAccess.GetValue("RetrieveFirstChar", 0)
            m_ApplicationParameters.ProductionMode.iAccessRetrieveLastChar = CommonStructure.RegEdit.keyProductionAccess.GetValue("RetrieveLastChar", 0)
            ' Retrieve-all is derived, not stored: it is True only when both the first and last
            ' character settings are 0. For example, first=0 and last=0 gives True, while first=2
            ' and last=0 gives False. The Excel, ASCII and barcode flags follow the same rule.
            m_ApplicationParameters.ProductionMode.bAccessRetrieveAllText = Not ((m_ApplicationParameters.ProductionMode.iAccessRetrieveFirstChar <> 0) OrElse (m_ApplicationParameters.ProductionMode.iAccessRetrieveLastChar <> 0))
            ' The row counter falls back to 1, not 0.
            m_ApplicationParameters.ProductionMode.iAccessCurrentRow = CommonStructure.RegEdit.keyProductionAccess.GetValue("CurrentRow", 1)
            m_ApplicationParameters.ProductionMode.iAccessBatchFieldIndex = CommonStructure.RegEdit.keyProductionAccess.GetValue("BatchFieldIndex", -1)
            m_ApplicationParameters.ProductionMode.strAccessSemiAutomatedTable = CommonStructure.RegEdit.keyProductionAccess.GetValue("SemiAutomatedTable", "")
            m_ApplicationParameters.ProductionMode.iAccessPOFieldIndex = CommonStructure.RegEdit.keyProductionAccess.GetValue("POFieldIndex", -1)
            m_ApplicationParameters.ProductionMode.iAccessPOIntegratedBatchFieldIndex = CommonStructure.RegEdit.keyProductionAccess.GetValue("POIntegratedBatchFieldIndex", -1)
            m_ApplicationParameters.ProductionMode.iAccessPODuplicateFieldIndex = CommonStructure.RegEdit.keyProductionAccess.GetValue("PODuplicateFieldIndex", -1)
            m_ApplicationParameters.ProductionMode.iAccessPOProductionConfiguration = CommonStructure.RegEdit.keyProductionAccess.GetValue("POProductionConfig", 0)
            m_ApplicationParameters.ProductionMode.strAccessFreeSelectionRecords = CommonStructure.RegEdit.keyProductionAccess.GetValue("FreeSelectionRecords", "")
            m_ApplicationParameters.ProductionMode.iAccessFreeSelectionIntegratedBatchFieldIndex = CommonStructure.RegEdit.keyProductionAccess.GetValue("FreeSelectionIntegratedBatchFieldIndex", -1)
            m_ApplicationParameters.ProductionMode.iAccessFreeSelectionDuplicateFieldIndex = CommonStructure.RegEdit.keyProductionAccess.GetValue("FreeSelectionDuplicateFieldIndex", -1)
            m_ApplicationParameters.ProductionMode.iAccessFreeSelectionProductionConfiguration = CommonStructure.RegEdit.keyProductionAccess.GetValue("FreeSelectionProductionConfig", 0)
            ' Duplicate checking falls back to 2, while the other production-configuration values
            ' fall back to 0. This holds for both Access and Excel.
            m_ApplicationParameters.ProductionMode.iAccessDuplicateCheckingProductionConfiguration = CommonStructure.RegEdit.keyProductionAccess.GetValue("DuplicateCheckingProductionConfig", 2)
            m_ApplicationParameters.ProductionMode.iAccessInputedBatchCurrentValue = CommonStructure.RegEdit.keyProductionAccess.GetValue("InputedBatchCurrentValue", 0)
            m_ApplicationParameters.ProductionMode.iAccessInputedBatch = CommonStructure.RegEdit.keyProductionAccess.GetValue("InputedBatch", 0)
            m_ApplicationParameters.ProductionMode.iAccessIntegratedBatchCurrentValue = CommonStructure.RegEdit.keyProductionAccess.GetValue("IntegratedBatchCurrentValue", 0)
            m_ApplicationParameters.ProductionMode.iAccessDateTimeFieldIndex = CommonStructure.RegEdit.keyProductionAccess.GetValue("HistoryDateTimeFieldIndex", -1)
            m_ApplicationParameters.ProductionMode.iAccessMarkingFilenameFieldIndex = CommonStructure.RegEdit.keyProductionAccess.GetValue("HistoryMarkingFilenameFieldIndex", -1)
            m_ApplicationParameters.ProductionMode.iAccessMarkingNumberFieldIndex = CommonStructure.RegEdit.keyProductionAccess.GetValue("HistoryMarkingNumberFieldIndex", -1)

            ' The Excel block mirrors the Access block but reads a separate subkey. The table name
            ' is stored under SheetName.
            m_ApplicationParameters.ProductionMode.strExcelFilePath = CommonStructure.RegEdit.keyProductionExcel.GetValue("FilePath", "")
            m_ApplicationParameters.ProductionMode.strExcelTableName = CommonStructure.RegEdit.keyProductionExcel.GetValue("SheetName", "")
            m_ApplicationParameters.ProductionMode.iExcelMaskFieldIndex = CommonStructure.RegEdit.keyProductionExcel.GetValue("MaskFieldIndex", -1)
            m_ApplicationParameters.ProductionMode.iExcelRetrieveFirstChar = CommonStructure.RegEdit.keyProductionExcel.GetValue("RetrieveFirstChar", 0)
            ' This value name is spelled RetriveLastChar, unlike the RetrieveLastChar name used by
            ' Access, ASCII and barcode. Changing the name here would stop existing stored values
            ' from being read.
            m_ApplicationParameters.ProductionMode.iExcelRetrieveLastChar = CommonStructure.RegEdit.keyProductionExcel.GetValue("RetriveLastChar", 0)
            m_ApplicationParameters.ProductionMode.bExcelRetrieveAllText = Not ((m_ApplicationParameters.ProductionMode.iExcelRetrieveFirstChar <> 0) OrElse (m_ApplicationParameters.ProductionMode.iExcelRetrieveLastChar <> 0))
            m_ApplicationParameters.ProductionMode.iExcelCurrentRow = CommonStructure.RegEdit.keyProductionExcel.GetValue("CurrentRow", 1)
            m_ApplicationParameters.ProductionMode.iExcelBatchFieldIndex = CommonStructure.RegEdit.keyProductionExcel.GetValue("BatchFieldIndex", -1)
            ' The semi-automated table is stored under SemiAutomatedSheet for Excel, but under
            ' SemiAutomatedTable for Access.
            m_ApplicationParameters.ProductionMode.strExcelSemiAutomatedTable = CommonStructure.RegEdit.keyProductionExcel.GetValue("SemiAutomatedSheet", "")
            m_ApplicationParameters.ProductionMode.iExcelPOFieldIndex = CommonStructure.RegEdit.keyProductionExcel.GetValue("POFieldIndex", -1)
            m_ApplicationParameters.ProductionMode.iExcelPOIntegratedBatchFieldIndex = CommonStructure.RegEdit.keyProductionExcel.GetValue("POIntegratedBatchFieldIndex", -1)
            m_ApplicationParameters.ProductionMode.iExcelPODuplicateFieldIndex = CommonStructure.RegEdit.keyProductionExcel.GetValue("PODuplicateFieldIndex", -1)
            m_ApplicationParameters.ProductionMode.iExcelPOProductionConfiguration = CommonStructure.RegEdit.keyProductionExcel.GetValue("POProductionConfig", 0)
            m_ApplicationParameters.ProductionMode.strExcelFreeSelectionRecords = CommonStructure.RegEdit.keyProductionExcel.GetValue("FreeSelectionRecords", "")
            m_ApplicationParameters.ProductionMode.iExcelFreeSelectionIntegratedBatchFieldIndex = CommonStructure.RegEdit.keyProductionExcel.GetValue("FreeSelectionIntegratedBatchFieldIndex", -1)
            m_ApplicationParameters.ProductionMode.iExcelFreeSelectionDuplicateFieldIndex = CommonStructure.RegEdit.keyProductionExcel.GetValue("FreeSelectionDuplicateFieldIndex", -1)
            m_ApplicationParameters.ProductionMode.iExcelFreeSelectionProductionConfiguration = CommonStructure.RegEdit.keyProductionExcel.GetValue("FreeSelectionProductionConfig", 0)
            m_ApplicationParameters.ProductionMode.iExcelDuplicateCheckingProductionConfiguration = CommonStructure.RegEdit.keyProductionExcel.GetValue("DuplicateCheckingProductionConfig", 2)
            m_ApplicationParameters.ProductionMode.iExcelInputedBatchCurrentValue = CommonStructure.RegEdit.keyProductionExcel.GetValue("InputedBatchCurrentValue", 0)
            m_ApplicationParameters.ProductionMode.iExcelInputedBatch = CommonStructure.RegEdit.keyProductionExcel.GetValue("InputedBatch", 0)
            m_ApplicationParameters.ProductionMode.iExcelIntegratedBatchCurrentValue = CommonStructure.RegEdit.keyProductionExcel.GetValue("IntegratedBatchCurrentValue", 0)
            m_ApplicationParameters.ProductionMode.iExcelDateTimeFieldIndex = CommonStructure.RegEdit.keyProductionExcel.GetValue("HistoryDateTimeFieldIndex", -1)
            m_ApplicationParameters.ProductionMode.iExcelMarkingFilenameFieldIndex = CommonStructure.RegEdit.keyProductionExcel.GetValue("HistoryMarkingFilenameFieldIndex", -1)
            m_ApplicationParameters.ProductionMode.iExcelMarkingNumberFieldIndex = CommonStructure.RegEdit.keyProductionExcel.GetValue("HistoryMarkingNumberFieldIndex", -1)

            ' For the special spec name the ASCII path is forced to empty, which disables the
            ' ASCII file check further down.
            m_ApplicationParameters.ProductionMode.strASCIIFilePath = IIf(m_ApplicationParameters.SpecName = "WELVEDEX YT605661", "", CommonStructure.RegEdit.keyProductionASCII.GetValue("FilePath", ""))
            ' The mask field index is forced to 0 for the special spec, instead of the unassigned
            ' -1 fallback.
            m_ApplicationParameters.ProductionMode.iASCIIMaskFieldIndex = IIf(m_ApplicationParameters.SpecName = "WELVEDEX YT605661", 0, CommonStructure.RegEdit.keyProductionASCII.GetValue("MaskFieldIndex", -1))
            ' The separator is stored as a single Char and falls back to a semicolon. The first
            ' line of the ASCII file is split on it further down.
            m_ApplicationParameters.ProductionMode.cASCIISeparator = CommonStructure.RegEdit.keyProductionASCII.GetValue("FieldSeparator", CChar(";"))
            ' The special spec forces headerless files. Other specs fall back to True, meaning the
            ' first line holds column names.
            m_ApplicationParameters.ProductionMode.bASCIIHeader = IIf(m_ApplicationParameters.SpecName = "WELVEDEX YT605661", False, CommonStructure.RegEdit.keyProductionASCII.GetValue("Header", True))
            m_ApplicationParameters.ProductionMode.iASCIIRetrieveFirstChar = CommonStructure.RegEdit.keyProductionASCII.GetValue("RetrieveFirstChar", 0)
            m_ApplicationParameters.ProductionMode.iASCIIRetrieveLastChar = CommonStructure.RegEdit.keyProductionASCII.GetValue("RetrieveLastChar", 0)
            m_ApplicationParameters.ProductionMode.bASCIIRetrieveAllText = Not ((m_ApplicationParameters.ProductionMode.iASCIIRetrieveFirstChar <> 0) OrElse (m_ApplicationParameters.ProductionMode.iASCIIRetrieveLastChar <> 0))
            m_ApplicationParameters.ProductionMode.iASCIICurrentRow = CommonStructure.RegEdit.keyProductionASCII.GetValue("CurrentRow", 1)
            m_ApplicationParameters.ProductionMode.iASCIIBatchFieldIndex = CommonStructure.RegEdit.keyProductionASCII.GetValue("BatchFieldIndex", -1)
            m_ApplicationParameters.ProductionMode.strASCIIFreeSelectionRecords = CommonStructure.RegEdit.keyProductionASCII.GetValue("FreeSelectionRecords", "")
            m_ApplicationParameters.ProductionMode.iASCIIFreeSelectionIntegratedBatchFieldIndex = CommonStructure.RegEdit.keyProductionASCII.GetValue("FreeSelectionIntegratedBatchFieldIndex", -1)
            m_ApplicationParameters.ProductionMode.iASCIIFreeSelectionProductionConfiguration = CommonStructure.RegEdit.keyProductionASCII.GetValue("FreeSelectionProductionConfig", 0)
            m_ApplicationParameters.ProductionMode.iASCIIInputedBatchCurrentValue = CommonStructure.RegEdit.keyProductionASCII.GetValue("InputedBatchCurrentValue", 0)
            m_ApplicationParameters.ProductionMode.iASCIIInputedBatch = CommonStructure.RegEdit.keyProductionASCII.GetValue("InputedBatch", 0)
            m_ApplicationParameters.ProductionMode.iASCIIIntegratedBatchCurrentValue = CommonStructure.RegEdit.keyProductionASCII.GetValue("IntegratedBatchCurrentValue", 0)
            ' The barcode serial settings fall back to port 2, 19200 baud, parity 0, 8 data bits
            ' and 1 stop bit. These are read only and are not checked here.
            m_ApplicationParameters.ProductionMode.iBarcodeCOMPort = CommonStructure.RegEdit.keyProductionBarcode.GetValue("Port", 2)
            m_ApplicationParameters.ProductionMode.iBarcodeBauds = CommonStructure.RegEdit.keyProductionBarcode.GetValue("BaudRate", 19200)
            m_ApplicationParameters.ProductionMode.iBarcodeParity = CommonStructure.RegEdit.keyProductionBarcode.GetValue("Parity", 0)
            m_ApplicationParameters.ProductionMode.iBarcodeDataBits = CommonStructure.RegEdit.keyProductionBarcode.GetValue("DataBits", 8)
            m_ApplicationParameters.ProductionMode.iBarcodeStopBits = CommonStructure.RegEdit.keyProductionBarcode.GetValue("StopBits", 1)
            m_ApplicationParameters.ProductionMode.iBarcodeRetrieveFirstChar = CommonStructure.RegEdit.keyProductionBarcode.GetValue("RetrieveFirstChar", 0)
            m_ApplicationParameters.ProductionMode.iBarcodeRetrieveLastChar = CommonStructure.RegEdit.keyProductionBarcode.GetValue("RetrieveLastChar", 0)
            m_ApplicationParameters.ProductionMode.bBarcodeRetrieveAllText = Not ((m_ApplicationParameters.ProductionMode.iBarcodeRetrieveFirstChar <> 0) OrElse (m_ApplicationParameters.ProductionMode.iBarcodeRetrieveLastChar <> 0))
            ' BatchAtRight falls back to True, and the batch number character count falls back to
            ' 1.
            m_ApplicationParameters.ProductionMode.bBarcodeBatchAtRight = CommonStructure.RegEdit.keyProductionBarcode.GetValue("BatchAtRight", True)
            m_ApplicationParameters.ProductionMode.iBarcodeBatchNumberCharacters = CommonStructure.RegEdit.keyProductionBarcode.GetValue("BatchNumberCharacters", 1)
            m_ApplicationParameters.ProductionMode.iBarcodeInputedBatchCurrentValue = CommonStructure.RegEdit.keyProductionBarcode.GetValue("InputedBatchCurrentValue", 0)
            m_ApplicationParameters.ProductionMode.iBarcodeInputedBatch = CommonStructure.RegEdit.keyProductionBarcode.GetValue("InputedBatch", 0)
            m_ApplicationParameters.ProductionMode.iBarcodeIntegratedBatchCurrentValue = CommonStructure.RegEdit.keyProductionBarcode.GetValue("IntegratedBatchCurrentValue", 0)

            ' First and last coding input fall back to 0 and 3. Their difference sets the size of
            ' the association table built below.
            m_ApplicationParameters.ProductionMode.iFirstCodingInput = CommonStructure.RegEdit.keyProductionInputs.GetValue("FirstCodingInput", 0)
            m_ApplicationParameters.ProductionMode.iLastCodingInput = CommonStructure.RegEdit.keyProductionInputs.GetValue("LastCodingInput", 3)
            m_ApplicationParameters.ProductionMode.iInputsInputedBatchCurrentValue = CommonStructure.RegEdit.keyProductionInputs.GetValue("InputedBatchCurrentValue", 0)
            m_ApplicationParameters.ProductionMode.iInputsInputedBatch = CommonStructure.RegEdit.keyProductionInputs.GetValue("InputedBatch", 0)

            m_ApplicationParameters.ProductionMode.iManualInputedBatchCurrentValue = CommonStructure.RegEdit.keyProductionManual.GetValue("InputedBatchCurrentValue", 0)
            m_ApplicationParameters.ProductionMode.iManualInputedBatch = CommonStructure.RegEdit.keyProductionManual.GetValue("InputedBatch", 0)
            ' This flag is read from the manual subkey, next to the manual batch counters.
            m_ApplicationParameters.ProductionMode.bReinitMarkingFilesSelection = CommonStructure.RegEdit.keyProductionManual.GetValue("ReinitMarkingFilesSelection", False)

            m_ApplicationParameters.ProductionMode.strFolderPath = CommonStructure.RegEdit.keyProductionByFolderScanning.GetValue("FolderPath", "")
            m_ApplicationParameters.ProductionMode.iFolderSelectionOrder = CommonStructure.RegEdit.keyProductionByFolderScanning.GetValue("SelectionOrder", 0)
            ' DeleteFileAfterMarking falls back to True, so folder scanning removes processed
            ' files unless the registry says otherwise.
            m_ApplicationParameters.ProductionMode.bFolderDeleteFileAfterProcessing = CommonStructure.RegEdit.keyProductionByFolderScanning.GetValue("DeleteFileAfterMarking", True)
            ' The folder-scanning separator is separate from the ASCII-source separator, but has
            ' the same semicolon fallback.
            m_ApplicationParameters.ProductionMode.cFolderASCIISeparator = CommonStructure.RegEdit.keyProductionByFolderScanning.GetValue("ASCIISeparator", CType(";", Char))
            m_ApplicationParameters.ProductionMode.bFolderASCIICR = CommonStructure.RegEdit.keyProductionByFolderScanning.GetValue("ASCIICR", False)
            m_ApplicationParameters.ProductionMode.bFolderASCIIHeader = CommonStructure.RegEdit.keyProductionByFolderScanning.GetValue("ASCIIHeader", False)
            ' The marking-file-name column falls back to index 1, while the integrated-batch
            ' column falls back to -1 (unassigned).
            m_ApplicationParameters.ProductionMode.iFolderASCIIMarkingFileNameFieldIndex = CommonStructure.RegEdit.keyProductionByFolderScanning.GetValue("ASCIIMarkingFileNameFieldIndex", 1)
            m_ApplicationParameters.ProductionMode.iFolderASCIIIntegratedBatchFieldIndex = CommonStructure.RegEdit.keyProductionByFolderScanning.GetValue("ASCIIIntegratedBatchFieldIndex", -1)

        End With

        With m_ApplicationParameters.ProductionMode
            ' Sizing the array to one slot first means index 0 can be written without growing the
            ' array. That is why the loop skips ReDim for From = 0.
            ReDim .strInputsAssociations(0)

            ' There is one entry for every combination of the coding inputs: 2^(number of inputs)
            ' entries. With the defaults 0 and 3 there are 4 inputs, so the loop runs 0 to 2^4-1 =
            ' 15, giving 16 entries. The ^ operator yields a Double, so CInt is needed for the
            ' loop bound.
            For From = 0 To CInt(2 ^ (.iLastCodingInput - .iFirstCodingInput + 1) - 1)
                If From <> 0 Then
                    ' ReDim Preserve grows the array by one slot per pass and keeps the entries
                    ' already read.
                    ReDim Preserve .strInputsAssociations(From)
                End If
                ' Each entry is read under the value name made from its index ("0", "1", …). The
                ' fallback "*****" marks combinations with no stored association.
                .strInputsAssociations(From) = CommonStructure.RegEdit.keyProductionInputsAssociations.GetValue(From.ToString, "*****")
            Next

        End With
        ' The list starts as Nothing. If the key holds no values, the loop below does not run and
        ' the list stays Nothing rather than becoming an empty array.
        m_ApplicationParameters.ProductionMode.strMarkingFilesPathList = Nothing
        iValueCount = CommonStructure.RegEdit.keyproductionManualMarkingFiles.ValueCount

        ' The loop reads as many names as the key holds values, named MarkingFile1, MarkingFile2,
        ' and so on. The array index is 0-based while the names are 1-based, so slot 0 holds
        ' MarkingFile1.
        For [To] = 0 To iValueCount - 1
            ReDim Preserve m_ApplicationParameters.ProductionMode.strMarkingFilesPathList([To])
            ' If a name in the sequence is absent, its slot gets an empty string. The loop still
            ' uses the total value count, not the names actually found.
            m_ApplicationParameters.ProductionMode.strMarkingFilesPathList([To]) = CommonStructure.RegEdit.keyproductionManualMarkingFiles.GetValue("MarkingFile" + ([To] + 1).ToString(), "")
        Next

        ' An empty path means Access is not configured, so no check or message happens.
        If m_ApplicationParameters.ProductionMode.strAccessDatabasePath <> "" Then
            If System.IO.File.Exists(m_ApplicationParameters.ProductionMode.strAccessDatabasePath) = True Then
                With m_ApplicationParameters.ProductionMode
                    ' Opens the database with the Jet 4.0 OLE DB provider and the default admin
                    ' user with an empty password. The connection is stored in the configuration
                    ' and left open for later use.
                    .MyAccessConnection = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + m_ApplicationParameters.ProductionMode.strAccessDatabasePath + ";User Id=admin;Password=;")
                    .MyAccessConnection.Open()

                    ' The table list is loaded for every existing database. The field list is
                    ' loaded only once a table name is configured.
                    .strAccessTables = CommonStructure.DatabaseFunctions.GetAllTables(.MyAccessConnection, 0)

                    If .strAccessTableName <> "" Then
                        .strAccessFields = CommonStructure.DatabaseFunctions.GetFields(.MyAccessConnection, .strAccessTableName)
                    End If
                End With
            Else
                ' The caption shows the missing path. The path, table name and mask index are then
                ' cleared, so the rest of the program sees Access as unconfigured. The other
                ' Access indices read above are kept.
                MsgBox(Globalizer.GetString("AccessDatabaseProductionNotExist"), MsgBoxStyle.Critical, m_ApplicationParameters.ProductionMode.strAccessDatabasePath)
                m_ApplicationParameters.ProductionMode.strAccessDatabasePath = ""
                m_ApplicationParameters.ProductionMode.strAccessTableName = ""
                m_ApplicationParameters.ProductionMode.iAccessMaskFieldIndex = -1
            End If
        End If

        ' Same checks as for Access, applied to the Excel workbook.
        If m_ApplicationParameters.ProductionMode.strExcelFilePath <> "" Then
            If System.IO.File.Exists(m_ApplicationParameters.ProductionMode.strExcelFilePath) = True Then
                With m_ApplicationParameters.ProductionMode
                    ' Opens the workbook through Jet with the Excel 8.0 extended property. As with
                    ' Access, the connection stays open in the configuration.
                    .MyExcelConnection = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + m_ApplicationParameters.ProductionMode.strExcelFilePath + ";Extended Properties=""Excel 8.0;""")
                    .MyExcelConnection.Open()

                    .strExcelTables = CommonStructure.DatabaseFunctions.GetAllTables(.MyExcelConnection, 0)

                    If .strExcelTableName <> "" Then
                        ' Jet exposes worksheets as tables whose names end in "$". The suffix is
                        ' added here because the stored sheet name does not include it.
                        .strExcelFields = CommonStructure.DatabaseFunctions.GetFields(.MyExcelConnection, .strExcelTableName + "$")
                    End If
                End With
            Else
                ' If the workbook is missing, its path, sheet name and mask index are cleared
                ' after the message, as in the Access branch.
                MsgBox(Globalizer.GetString("ExcelFileProductionNotExist"), MsgBoxStyle.Critical, m_ApplicationParameters.ProductionMode.strExcelFilePath)
                m_ApplicationParameters.ProductionMode.strExcelFilePath = ""
                m_ApplicationParameters.ProductionMode.strExcelTableName = ""
                m_ApplicationParameters.ProductionMode.iExcelMaskFieldIndex = -1
            End If
        End If

        ' For the special spec name the path was forced to empty above, so this whole block is
        ' skipped.
        If m_ApplicationParameters.ProductionMode.strASCIIFilePath <> "" Then
            If System.IO.File.Exists(m_ApplicationParameters.ProductionMode.strASCIIFilePath) = True Then
                Dim oStreamReader As StreamReader
                Dim oLine As String
                Dim iField As Integer
                oStreamReader = New StreamReader(m_ApplicationParameters.ProductionMode.strASCIIFilePath)
                ' Only the first line is read. It is used to get the column names, or the column
                ' count when there is no header.
                oLine = oStreamReader.ReadLine

                ' In VB, comparing a String with Nothing treats Nothing as an empty string. So
                ' both an empty file and an empty first line skip the split.
                If oLine <> Nothing Then
                    ' Splitting on the separator gives one name per column. For example,
                    ' "Code;Batch;Date" gives three names.
                    m_ApplicationParameters.ProductionMode.strASCIIFields = oLine.Split(New Char() {m_ApplicationParameters.ProductionMode.cASCIISeparator})
                End If

                ' The reader is closed straight after the first line, so the file is not held open
                ' during production.
                oStreamReader.Close()
                ' Without a header, the first line holds data, so only its column count is kept.
                ' "a;b;c" becomes Field0, Field1 and Field2.
                If m_ApplicationParameters.ProductionMode.bASCIIHeader = False Then
                    For iField = 0 To m_ApplicationParameters.ProductionMode.strASCIIFields.GetUpperBound(0)
                        m_ApplicationParameters.ProductionMode.strASCIIFields(iField) = "Field" + iField.ToString
                    Next
                End If
            Else
                ' If the ASCII file is missing, its path is cleared and the separator, header flag
                ' and mask index go back to their registry fallbacks: semicolon, True and -1.
                MsgBox(Globalizer.GetString("ASCIIFileProductionNotExist"), MsgBoxStyle.Critical, m_ApplicationParameters.ProductionMode.strASCIIFilePath)
                m_ApplicationParameters.ProductionMode.strASCIIFilePath = ""
                m_ApplicationParameters.ProductionMode.cASCIISeparator = ";"
                m_ApplicationParameters.ProductionMode.bASCIIHeader = True
                m_ApplicationParameters.ProductionMode.iASCIIMaskFieldIndex = -1
            End If
        End If
    End Sub

#End Region

#End Region

End Class
