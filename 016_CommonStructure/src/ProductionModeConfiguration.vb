''' <summary>
''' Holds one set of production-mode settings for every data source. Column-index fields here
''' default to -1, which is outside any zero-based index.
''' </summary>
Public Class ProductionModeConfiguration
    Public iSelectionMode As Integer = 5
    Public bIntegratedBatch As Boolean = False
    Public bSemiAutoProduction As Boolean = False
    Public bFreeSelection As Boolean = False
    Public dtMarkingDataTable As DataTable
    Public strFreeSelectionData() As Object = Nothing
    Public strMarkingFilesFolder As String = "C:\"
    Public bAutomaticallyLaunchOpenedMarkingFile As Boolean = False
    Public bAutomaticallySaveMarkingFileOnClosing As Boolean = False
    Public iIntervalBetweenTwoReadingAttempts As Integer = 1
    Public bDisplayValidationBoxInAutomatedProduction As Boolean = False
    Public bDisplayValidationBoxInSemiAutomatedProduction As Boolean = False
    Public bShowMarkingFileName As Boolean = False
    Public bShowNumberOfMarkings As Boolean = False
    Public bAllowModificationOnNumberOfMarkings As Boolean = False
    Public iLastInputedBatch As Integer = -1 'Last batch inputed

    'Configuration ACCESS
    Public MyAccessConnection As OleDb.OleDbConnection = Nothing
    Public strAccessDatabasePath As String = "" 'chemin de la base de données 
    Public strAccessTableName As String = "" 'nom de la table
    Public strAccessTables() As String = Nothing 'Access tables list
    Public strAccessFields() As String = Nothing
    'Configuration des champs Masque 
    Public iAccessMaskFieldIndex As String = -1 ' Liste des champs masques
    Public bAccessRetrieveAllText As Boolean = True
    Public iAccessRetrieveFirstChar As Integer = 0
    Public iAccessRetrieveLastChar As Integer = 0
    ''' <summary>
    ''' Row indexes start at 1, not 0.
    ''' </summary>
    Public iAccessCurrentRow As Integer = 1 'current row index
    Public iAccessBatchFieldIndex As Integer = -1 ' champ contenant le numéro de lot
    Public strAccessSemiAutomatedTable As String = ""

    Public iAccessPOFieldIndex As Integer = -1 'Production order column index
    Public iAccessPOIntegratedBatchFieldIndex As Integer = -1 'Integrated batch column index 
    Public iAccessPODuplicateFieldIndex As Integer = -1 'Duplicate column index 
    Public iAccessPOProductionConfiguration As Integer = 0 'Production configuration column index 
    Public strAccessFreeSelectionRecords As String = Nothing 'Free selection fields

    Public iAccessFreeSelectionIntegratedBatchFieldIndex As Integer = -1 'Integrated batch in selection mode tab
    Public iAccessFreeSelectionDuplicateFieldIndex As Integer = -1 'Duplicate field
    Public iAccessFreeSelectionProductionConfiguration As Integer = 0 'Production configuration field index in Free selection mode
    Public iAccessDuplicateCheckingProductionConfiguration As Integer = 2 '2 = poconfig field 0 = selmode field
    Public iAccessInputedBatchCurrentValue As Integer = 1 'Current inputed batch
    Public iAccessInputedBatch As Integer = 1 'Current inputed batch
    Public iAccessIntegratedBatchCurrentValue As Integer = 1 'Integrated batch current value
    ''' <summary>
    ''' Production-order rows for the Access source; Nothing until filled.
    ''' </summary>
    Public dtAccessPODatatable As DataTable = Nothing
    Public iAccessDateTimeFieldIndex As Integer = -1  'Date/Time field index 
    Public iAccessMarkingFilenameFieldIndex As Integer = -1 'Marking file name field index
    Public iAccessMarkingNumberFieldIndex As Integer = -1  'Marking's number field index


    'Configuration EXCEL 
    Public MyExcelConnection As OleDb.OleDbConnection
    Public strExcelFilePath As String = "" 'chemin de la base de données 
    Public strExcelTableName As String = "" 'nom de la table
    Public strExcelTables() As String = Nothing 'Access tables list
    Public strExcelFields() As String = Nothing
    'Configuration des champs Masque 
    Public iExcelMaskFieldIndex As String = -1 ' Liste des champs masques
    Public bExcelRetrieveAllText As Boolean = True
    Public iExcelRetrieveFirstChar As Integer = 0
    Public iExcelRetrieveLastChar As Integer = 0
    Public iExcelCurrentRow As Integer = 1 'current row index
    Public iExcelBatchFieldIndex As Integer = -1 ' champ contenant le numéro de lot
    Public strExcelSemiAutomatedTable As String = ""
    Public iExcelPOFieldIndex As Integer = -1 'Production order column index
    Public iExcelPOIntegratedBatchFieldIndex As Integer = -1 'Integrated batch column index
    Public iExcelPODuplicateFieldIndex As Integer = -1 'Duplicate column index 
    Public iExcelPOProductionConfiguration As Integer = 0 'Production configuration column index 
    Public strExcelFreeSelectionRecords As String = "" 'Free selection fields

    Public iExcelFreeSelectionIntegratedBatchFieldIndex As Integer = -1 'Integrated batch in selection mode tab
    Public iExcelFreeSelectionDuplicateFieldIndex As Integer = -1 'Duplicate field
    Public iExcelFreeSelectionProductionConfiguration As Integer = 0 'Production configuration field index in Free selection mode
    Public iExcelDuplicateCheckingProductionConfiguration As Integer = 2 '2 = poconfig field 0 = selmode field
    Public iExcelInputedBatchCurrentValue As Integer = 1 'Current inputed batch
    Public iExcelInputedBatch As Integer = 1 'Current inputed batch
    Public iExcelIntegratedBatchCurrentValue As Integer = 1 'Integrated batch current value
    ''' <summary>
    ''' Production-order rows for the Excel source; Nothing until filled.
    ''' </summary>
    Public dtExcelPODataTable As DataTable = Nothing
    Public iExcelDateTimeFieldIndex As Integer = -1  'Date/Time field index 
    Public iExcelMarkingFilenameFieldIndex As Integer = -1 'Marking file name field index
    Public iExcelMarkingNumberFieldIndex As Integer = -1  'Marking's number field index

    ''' <summary>
    ''' One entry per line of the text file.
    ''' </summary>
    Public strASCIIData() As String = Nothing  'collection of data contained in "PO_TEMP.TXT" file
    Public strASCIIFilePath As String = "" 'modification afin de récupérer les données sous format ASCii depuis fichier texte
    Public iASCIIMaskFieldIndex As String = -1 'Mask field index
    ''' <summary>
    ''' A Char holds a single character, so a carriage-return separator has to be stored as vbCr,
    ''' not as the text "CR".
    ''' </summary>
    Public cASCIISeparator As Char = ";" ' (";", default) or ("CR" or (VbCr)
    ''' <summary>
    ''' When True, the first line is a header rather than data.
    ''' </summary>
    Public bASCIIHeader As Boolean = True 'header = true or false
    Public strASCIIFields() As String = Nothing
    ''' <summary>
    ''' When True the whole field is used; otherwise only the characters from first to last are
    ''' used.
    ''' </summary>
    Public bASCIIRetrieveAllText As Boolean = True
    Public iASCIIRetrieveFirstChar As Integer = 0
    Public iASCIIRetrieveLastChar As Integer = 0
    Public iASCIICurrentRow As Integer = 1 'Current row index
    Public iASCIIBatchFieldIndex As Integer = -1 'Batch field
    Public strASCIIFreeSelectionRecords As String = "" 'Free selection fields
    Public iASCIIFreeSelectionIntegratedBatchFieldIndex As Integer = -1 'Integrated batch in selection mode tab
    Public iASCIIFreeSelectionProductionConfiguration As Integer = 0 'Production configuration field index in Free selection mode
    Public iASCIIInputedBatchCurrentValue As Integer = 1 ' Current inputed batch
    Public iASCIIInputedBatch As Integer = 1 'Current inputed batch
    Public iASCIIIntegratedBatchCurrentValue As Integer = 1 'Integrated batch current value

    ' Configuration code barre (Barcode RS232)
    Public iBarcodeCOMPort As Integer = 1
    Public iBarcodeBauds As Integer = 19200
    Public iBarcodeParity As Integer = 0
    Public iBarcodeDataBits As Integer = 8
    Public iBarcodeStopBits As Integer = 1
    Public bBarcodeRetrieveAllText As Boolean = True
    Public iBarcodeRetrieveFirstChar As Integer = 0
    Public iBarcodeRetrieveLastChar As Integer = 0
    ''' <summary>
    ''' Tells which end of the barcode string the batch digits are taken from.
    ''' </summary>
    Public bBarcodeBatchAtRight As Boolean = True
    ''' <summary>
    ''' Number of characters that make up the batch number.
    ''' </summary>
    Public iBarcodeBatchNumberCharacters As Integer = 1
    Public iBarcodeInputedBatchCurrentValue As Integer = 1 'Current inputed batch
    Public iBarcodeInputedBatch As Integer = 1 'Current inputed batch
    Public iBarcodeIntegratedBatchCurrentValue As Integer = 1 'Integrated batch current value

    ' Configuration Code inputs (Digital Inputs)
    Public iFirstCodingInput As Integer = 0  'First digital input used to code 
    Public iLastCodingInput As Integer = 3  'Last digital input used to code 
    ''' <summary>
    ''' Associates digital-input codes with marking files.
    ''' </summary>
    Public strInputsAssociations() As String = Nothing 'Digital Inputs association
    Public iInputsInputedBatchCurrentValue As Integer = 1 'Current inputed batch
    Public iInputsInputedBatch As Integer = 1 'Current inputed batch
    Public strMarkingFilesPathList() As String = Nothing ' Marking files list
    ''' <summary>
    ''' When True, the marking file list has to be scanned again.
    ''' </summary>
    Public bReinitMarkingFilesSelection As Boolean = False 'Rescan marking files required ?
    Public iManualInputedBatchCurrentValue As Integer = 1 'Current inputed batch
    Public iManualInputedBatch As Integer = 1 'Current inputed batch

    ' Scan folder
    Public strFolderScanningASCIIData() As String = Nothing 'Ascii data contained in scanning file
    Public strFolderScanningWorkingFilePath As String = "" 'Ascii file path from scanning folder
    Public strFolderPath As String = "" 'Scanning folder path
    Public iFolderSelectionOrder As Integer = 0 ' Selection order of marking files
    ''' <summary>
    ''' By default, a processed file is removed from the scanned folder.
    ''' </summary>
    Public bFolderDeleteFileAfterProcessing As Boolean = True 'Deletion of files after processing
    Public cFolderASCIISeparator As Char = ";" 'ASCII separator used in file
    ''' <summary>
    ''' When True, records in the file end with a carriage return instead of the separator.
    ''' </summary>
    Public bFolderASCIICR As Boolean = False 'ASCII Carriage return used in file
    Public bFolderASCIIHeader As Boolean = False 'ASCII header used in file
    Public iFolderASCIIMarkingFileNameFieldIndex As Integer = 0 'Marking file name field index
    Public iFolderASCIIIntegratedBatchFieldIndex As Integer = 0 'Integrated batch field index

    ' Log File configuration
    Public strHistoType As String
    Public bSaveDateHour As Boolean
    Public bSaveMarkingFileName As Boolean
    Public bSaveNbMarkingsPerCycle As Boolean
    Public bSaveMarkingNumberCurrentCycle As Boolean
    Public bSaveBlocksContent As Boolean
    Public strHistoASCIIFilePath As String
    Public strHistoASCIIFileName As String
    Public strHistoExcelFilePath As String
    Public strHistoExcelFileName As String
    ''' <summary>
    ''' Frequency of the text log file and of the Excel log file.
    ''' </summary>
    Public iASCIILogFileFrequency As ProductionHistoFrequency
    Public iExcelLogFileFrequency As ProductionHistoFrequency
    Public bASCIIHistoHeader As Boolean
    Public bExcelHistoHeader As Boolean
    Public cHistoSeparator As Char
    Public iHistoColumnLength As Integer

    ''' <summary>
    ''' MemberwiseClone copies field values only. The copy shares the same arrays, DataTables and
    ''' OleDbConnection objects as the original, so changing one of them changes both.
    ''' </summary>
    Public Function ShallowCopy() As ProductionModeConfiguration
        Return CType(MemberwiseClone(), ProductionModeConfiguration)
    End Function
End Class
