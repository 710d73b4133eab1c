' Defines production-mode setting names as string constants, grouped by data source and by
' purpose. The groups cover primary options, the Access, Excel and ASCII sources, a BC-prefixed
' serial group, marking file selection and log files. The three file sources use parallel key
' sets, each with field name and batch indexes, a current row and three text-retrieval keys, so
' most settings for one source have a matching key in the others. The sets are not complete
' mirrors: ASCII lacks the PO and duplicate keys, and a few values differ in spelling from their
' counterparts.
Option Strict On
Option Explicit On

Public Class TProductionMode

    'Primary data
    Public Const ProductionModeProfile As String = "ProductionModeProfile"
    ''' <summary>
    ''' The primary keys carry no source prefix, and each value equals its member name.
    ''' </summary>
    Public Const SelectionMode As String = "SelectionMode"
    Public Const MarkingFilesFolder As String = "MarkingFilesFolder"
    Public Const AutomaticallyLaunchOpenedMarkingFile As String = "AutomaticallyLaunchOpenedMarkingFile"
    Public Const AutomaticallySaveMarkingFileOnClosing As String = "AutomaticallySaveMarkingFileOnClosing"
    Public Const IntervalBetweenTwoAttempts As String = "IntervalBetweenTwoAttempts"
    Public Const ValidationBoxAutomatedProduction As String = "ValidationBoxAutomatedProduction"
    Public Const ValidationBoxSemiAutomatedProduction As String = "ValidationBoxSemiAutomatedProduction"
    Public Const ShowMarkingFileName As String = "ShowMarkingFileName"
    Public Const ShowNumberOfMarkings As String = "ShowNumberOfMarkings"
    Public Const AllowModifyNumberOfMarkings As String = "AllowModifyNumberOfMarkings"

    'Config Access
    Public Const AccessDatabasePath As String = "AccessDatabasePath"
    Public Const AccessTableName As String = "AccessTableName"
    Public Const AccessFieldNameIndex As String = "AccessFieldNameIndex"

    ''' <summary>
    ''' Each source has three retrieval keys, for all text, first character and last character, and
    ''' the ASCII and BC sets follow the same trio.
    ''' </summary>
    Public Const AccessRetrieveAllText As String = "AccessRetrieveAllText"
    Public Const AccessRetrieveFirstChar As String = "AccessRetrieveFirstChar"
    Public Const AccessRetrieveLastChar As String = "AccessRetrieveLastChar"
    Public Const AccessCurrentRow As String = "AccessCurrentRow"

    'Common against Input methods
    Public Const AccessBatchFieldIndex As String = "AccessBatchFieldIndex"

    'Access Semi-automated
    Public Const AccessSemiAutomatedTable As String = "AccessSemiAutomatedTable"
    ''' <summary>
    ''' There are three PO index kinds (plain, integrated batch and duplicate) plus a production
    ''' config key. Excel has the same four, and ASCII has none.
    ''' </summary>
    Public Const AccessPOFieldIndex As String = "AccessPOFieldIndex"
    Public Const AccessPOIntegratedBatchFieldIndex As String = "AccessPOIntegratedBatchFieldIndex"
    Public Const AccessPODuplicateFieldIndex As String = "AccessPODuplicateFieldIndex"
    Public Const AccessPOProductionConfig As String = "AccessPOProductionConfig"

    'Access Free Selection
    Public Const AccessFreeSelectionRecords As String = "AcessFreeSelectionRecords"
    Public Const AccessFreeSelectionIntegratedBatchFieldIndex As String = "AccessFreeSelectionIntegratedBatchFieldIndex"
    Public Const AccessFreeSelectionDuplicateFieldIndex As String = "AccessFreeSelectionDuplicateFieldIndex"
    Public Const AccessFreeSelectionProductionConfig As String = "AccessFreeSelectionProductionConfig"

    'Access Duplicate Checking(5)
    Public Const AccessDuplicateCheckingProductionConfig As String = "AccessDuplicateCheckingProductionConfig"

    'Config Excel
    Public Const ExcelDatabasePath As String = "ExcelDatabasePath"
    Public Const ExcelTableName As String = "ExcelTableName"

    Public Const ExcelFieldNameIndex As String = "ExcelFieldNameIndex"

    Public Const ExcelRetrieveAllText As String = "ExcelRetrieveAllText"
    Public Const ExcelRetrieveFirstChar As String = "ExcelRetrieveFirstChar"
    ''' <summary>
    ''' Spelled "Retrive" in both name and value, unlike its Access and ASCII counterparts, so a key
    ''' built from a shared suffix would not match it.
    ''' </summary>
    Public Const ExcelRetriveLastChar As String = "ExcelRetriveLastChar"

    Public Const ExcelCurrentRow As String = "ExcelCurrentRow"
    Public Const ExcelBatchFieldIndex As String = "ExcelBatchFieldIndex"
    Public Const ExcelSemiAutomatedTable As String = "ExcelSemiAutomatedTable"
    Public Const ExcelPOFieldIndex As String = "ExcelPOFieldIndex"
    Public Const ExcelPOIntegratedBatchFieldIndex As String = "ExcelPOIntegratedBatchFieldIndex"
    Public Const ExcelPODuplicateFieldIndex As String = "ExcelPODuplicateFieldIndex"
    Public Const ExcelPOProductionConfig As String = "ExcelPOProductionConfig"

    'Excel Free Selection
    Public Const ExcelFreeSelectionRecords As String = "ExcelFreeSelectionRecords"
    Public Const ExcelFreeSelectionIntegratedBatchFieldIndex As String = "ExcelFreeSelectionIntegratedBatchFieldIndex"
    Public Const ExcelFreeSelectionDuplicateFieldIndex As String = "ExcelFreeSelectionDuplicateFieldIndex"
    Public Const ExcelFreeSelectionProductionConfig As String = "ExcelFreeSelectionProductionConfig"

    'Excel Duplicate Checking
    Public Const ExcelDuplicateCheckingProductionConfig As String = "ExcelDuplicateCheckingProductionConfig"

    'Config ASCII
    Public Const ASCIIFilePath As String = "ASCIIFilePath"
    Public Const ASCIIFieldSeparator As String = "ASCIIFieldSeparator"
    Public Const ASCIIHeader As String = "ASCIIHeader"

    Public Const ASCIIFieldNameIndex As String = "ASCIIFieldNameIndex"

    Public Const ASCIIRetrieveAllText As String = "ASCIIRetrieveAllText"
    Public Const ASCIIRetrieveFirstChar As String = "ASCIIRetrieveFirstChar"
    Public Const ASCIIRetrieveLastChar As String = "ASCIIRetrieveLastChar"

    Public Const ASCIICurrentRow As String = "ASCIICurrentRow"
    Public Const ASCIIBatchFieldIndex As String = "ASCIIBatchFieldIndex"

    'ASCII Free Selection
    Public Const ASCIIFreeSelectionRecords As String = "ASCIIFreeSelectionRecords"
    ''' <summary>
    ''' ASCII free selection has no duplicate field index key, unlike Access and Excel.
    ''' </summary>
    Public Const ASCIIFreeSelectionIntegratedBatchFieldIndex As String = "ASCIIFreeSelectionIntegratedBatchFieldIndex"
    Public Const ASCIIFreeSelectionProductionConfig As String = "ASCIIFreeSelectionProductionConfig"

    'Config BC
    Public Const BCPort As String = "BCPort"
    Public Const BCBaudRate As String = "BCBaudRate"
    Public Const BCParity As String = "BCParity"
    Public Const BCDataBits As String = "BCDataBits"
    Public Const BCStopBits As String = "BCStopBits"

    'Text Retrieval
    Public Const BCRetrieveAllText As String = "BCRetrieveAllText"
    Public Const BCRetrieveFirstChar As String = "BCRetrieveFirstChar"
    Public Const BCRetrieveLastChar As String = "BCRetrieveLastChar"

    Public Const BCBatchAtRight As String = "BCBatchAtRight"
    Public Const BCBatchNumberCharacters As String = "BCBatchNumberCharacters"

    'Marking File Selection
    Public Const FirstCodingInput As String = "FirstCodingInput"
    Public Const LastCodingInput As String = "LastCodingInput"
    Public Const ReinitMarkingFilesSelection As String = "ReinitMarkingFilesSelection"

    ' Tracking Data Config
    Public Const LogFileType As String = "LogFileType"
    Public Const LogFileSaveDateHour As String = "LogFileSaveDateHour"
    Public Const LogFileSaveMarkedFile As String = "LogFileSaveMarkedFile"
    Public Const LogFileSaveNumbeOfMarkingsPerCycle As String = "LogFileSaveNumbeOfMarkingsPerCycle"
    Public Const LogFileSaveCurrentMarkingNumber As String = "LogFileSaveCurrentMarkingNumber"
    Public Const LogFileSaveBlocksContent As String = "LogFileSaveBlocksContent"

    'Other Tracking Data
    Public Const ASCIILogFileFolder As String = "ASCIILogFileFolder"
    Public Const ASCIILogFileFrequency As String = "ASCIILogFileFrequency"
    Public Const ASCIILogFileName As String = "ASCIILogFileName"
    Public Const ASCIILogFileHeader As String = "ASCIILogFileHeader"
    Public Const ASCIILogFileFieldSeparator As String = "ASCIILogFileFieldSeparator"
    Public Const ASCIILogFileFieldLength As String = "ASCIILogFileFieldLength"
    Public Const ExcelLogFileFolder As String = "ExcelLogFileFolder"
    Public Const ExcelLogFileFrequency As String = "ExcelLogFileFrequency"
    Public Const ExcelLogFileName As String = "ExcelLogFileName"
    Public Const ExcelLogFileHeader As String = "ExcelLogFileHeader"

End Class 'TProductionMode
