' Gathers the registry vocabulary the application uses to store its settings. It holds shared
' RegistryKey handles and nested classes of value names, most of them paired with a DV_ default.
' Only the root handle, on the current user's Software key, is opened here. Every other handle
' starts as Nothing and must be assigned before any member is called on it. The nested classes
' have no behavior: their string constants are the exact value names stored in the registry.
' Several groups reuse identical names, so the key a name is used with decides which setting it
' reaches.
Imports Microsoft.Win32
''' <summary>
''' The shared initializer opens Software for writing only when a shared member of RegEdit is first
''' touched. Nested classes are separate types, and their Const members compile to literals.
''' Reading, for example, ConfigurationValues.UNITS therefore never runs that initializer or opens a
''' key. Because the key is opened writable, the call needs write access to that part of the current
''' user's hive.
''' </summary>
Public Class RegEdit

    'General keys
    Public Shared keyCurrentUserSoftware As RegistryKey = Registry.CurrentUser.OpenSubKey("Software", True)
    ''' <summary>
    ''' This handle, and every other handle declared without an initializer, holds Nothing until it
    ''' is assigned a subkey. Calling OpenSubKey, GetValue or SetValue on one earlier raises
    ''' NullReferenceException. This class opens no subkeys itself and never closes or disposes a
    ''' handle, so whichever code assigns one also controls its lifetime.
    ''' </summary>
    Public Shared keyCompanyName As RegistryKey
    Public Shared keySoftwareName As RegistryKey
    Public Shared keyConfiguration As RegistryKey
    Public Shared keyOperatorAccess As RegistryKey

    ''' <summary>
    ''' Profile settings use the names in DatabaseProfileValues. Its CurrentRow shares its stored
    ''' name with the production source groups, so each profile value stays apart from theirs only
    ''' when it is written under this handle rather than a production one.
    ''' </summary>
    Public Shared keyDatabaseProfiles As RegistryKey

    'Production keys
    Public Shared keyProduction As RegistryKey
    ''' <summary>
    ''' Production has one handle per input source. ProductionValues gives its source sections the
    ''' same stored names, such as CurrentRow, MaskFieldIndex and InputedBatch. Those sections hold
    ''' independent values only when each is read and written through its own handle. Using the
    ''' wrong handle silently reads or overwrites another source's setting.
    ''' </summary>
    Public Shared keyProductionManual As RegistryKey
    Public Shared keyproductionManualMarkingFiles As RegistryKey
    Public Shared keyProductionAccess As RegistryKey
    Public Shared keyProductionExcel As RegistryKey
    Public Shared keyProductionASCII As RegistryKey
    Public Shared keyProductionBarcode As RegistryKey
    Public Shared keyProductionInputs As RegistryKey
    Public Shared keyProductionInputsAssociations As RegistryKey
    Public Shared keyProductionByFolderScanning As RegistryKey
    'LogFile keys
    Public Shared keyLogFile As RegistryKey
    ''' <summary>
    ''' The recent-files list has no value-name class here. Its length limit lives in
    ''' ConfigurationValues as MaxRecentFile, which defaults to 3.
    ''' </summary>
    Public Shared keyRecentFiles As RegistryKey
    Public Shared keyMachines As RegistryKey
    Public Shared keyOperators As RegistryKey

    ''' <summary>
    ''' Connection handles use the names in ConnectionsValues. None of them has a DV_ default, so
    ''' any reader must supply its own fallback when a value is absent.
    ''' </summary>
    Public Shared keyConnections As RegistryKey
    Public Shared keyRS232 As RegistryKey
    Public Shared keyEthernet As RegistryKey

    ''' <summary>
    ''' The Brarovia handles pair with BraroviaValues. That class's folder default is an instance
    ''' field, built from the startup folder at run time.
    ''' </summary>
    Public Shared keyBrarovia As RegistryKey
    Public Shared keyBraroviaEtiquFileFolders As RegistryKey

    ''' <summary>
    ''' Pairs with BelbefenValues, which defines names only, with no defaults.
    ''' </summary>
    Public Shared keyBelbefen As RegistryKey

    ''' <summary>
    ''' Pairs with RalnoTiaBrazilValues, which defines two path names and no defaults. The DBProfile
    ''' handle beside it can hold profile names from DatabaseProfileValues.
    ''' </summary>
    Public Shared keyRalnoTiaBrazil As RegistryKey
    Public Shared keyRalnoTiaBrazilDBProfile As RegistryKey
    ''' <summary>
    ''' Values here come in pairs: a Const holding the stored name, and a DV_ member holding its
    ''' fallback. The four folder defaults are instance fields, not Const, because
    ''' Application.StartupPath is known only at run time. Reading them therefore needs New
    ''' ConfigurationValues, while the Const members are read through the class name.
    ''' </summary>
    Public Class ConfigurationValues
        Public Const OPENINGFOLDER As String = "OpeningFolder"
        ''' <summary>
        ''' Concatenation adds the backslash, so a startup folder P gives P\MarkingFiles. Opening
        ''' and saving share that default, so both point to the same folder until one is changed.
        ''' </summary>
        Public DV_OPENINGFOLDER As String = Application.StartupPath & "\MarkingFiles"
        Public Const SAVINGFOLDER As String = "SavingFolder"
        Public DV_SAVINGFOLDER As String = Application.StartupPath & "\MarkingFiles"
        Public Const LOGOSFOLDER As String = "LogosFolder"
        Public DV_LOGOSFOLDER As String = Application.StartupPath & "\Logos"
        Public Const FONTSFOLDER As String = "FontsFolder"
        Public DV_FONTSFOLDER As String = Application.StartupPath & "\Fonts"
        Public Const STARTUPACCESSMODE As String = "StartupAccessMode"
        Public Const DV_STARTUPACCESSMODE As Integer = 2
        Public Const LASTACCESSADMIN As String = "LastAccessAdmin"
        ''' <summary>
        ''' Booleans have no registry value type of their own. RegistryKey.SetValue stores a Boolean
        ''' as the text "True" or "False", so GetValue returns a String that must be converted back
        ''' before use.
        ''' </summary>
        Public Const DV_LASTACCESSADMIN As Boolean = True
        Public Const PASSWORDFOROPERATORS As String = "PasswordForOperators"
        Public Const DV_PASSWORDFOROPERATORS As Boolean = False
        Public Const USEMOUSESKILLSONTAB As String = "UseMouseSkillsOnTab"
        Public Const DV_USEMOUSESKILLSONTAB As Boolean = False
        Public Const SHOWMARKINGPROGRESSWINDOW As String = "ShowMarkingProgressWindow"
        Public Const DV_SHOWMARKINGPROGRESSWINDOW As Boolean = True
        Public Const SHOWCHRONOMETER As String = "ShowChronometer"
        Public Const DV_SHOWCHRONOMETER As Boolean = False
        Public Const SELECTEDBLOCKCOLOR As String = "SelectedBlockColor"
        ''' <summary>
        ''' Colors are kept as text of three comma-separated integers, not as a Color value. A
        ''' reader must split "240,205,0" on the commas and parse each part, giving 240, 205 and 0.
        ''' A stored value with fewer than three parts, or a non-numeric part, makes that parsing
        ''' fail.
        ''' </summary>
        Public Const DV_SELECTEDBLOCKCOLOR As String = "240,205,0"
        Public Const UNSELECTEDBLOCKCOLOR As String = "UnselectedBlockColor"
        Public Const DV_UNSELECTEDBLOCKCOLOR As String = "200,200,200"
        Public Const LANGUAGE As String = "Language"
        ''' <summary>
        ''' Language is an integer code that defaults to 0. Whatever meaning the code has is not
        ''' defined in this class.
        ''' </summary>
        Public Const DV_LANGUAGE As Integer = 0
        Public Const STARTUPMARKINGFILE As String = "StartupMarkingFile"
        Public Const DV_STARTUPMARKINGFILE As String = ""
        Public Const LIGHTMAINTOOLBAR As String = "LightMainToolbar"
        Public Const DV_LIGHTMAINTOOLBAR As Boolean = False
        Public Const STARTUPSYNCHRONIZEDATETIME As String = "StartupSynchronizeDateTime"
        Public Const DV_STARTUPSYNCHRONIZEDATETIME As Boolean = False
        Public Const DISPLAYBLOCKNUMBERANDLABEL As String = "DisplayBlockNumberAndLabel"
        Public Const DV_DISPLAYBLOCKNUMBERANDLABEL As Boolean = True
        Public Const DISPLAYDEACTIVATEDBLOCK As String = "DisplayDeactivatedBlock"
        Public Const DV_DISPLAYDEACTIVATEDBLOCK As Boolean = False
        Public Const STARTUPVIRTUALMACHINE As String = "StartupVirtualMachine"
        Public Const DV_STARTUPVIRTUALMACHINE As String = ""
        Public Const UNITS As String = "Units"
        Public Const DV_UNITS As String = "mm"
        ''' <summary>
        ''' The stored name is the singular "MaxRecentFile", although the constant is plural.
        ''' Lookups go by the string, so renaming the string would leave values saved under the old
        ''' name unfound. The default allows 3 entries.
        ''' </summary>
        Public Const MAXRECENTFILES As String = "MaxRecentFile"
        Public Const DV_MAXRECENTFILES As Integer = 3
    End Class
    ''' <summary>
    ''' Names only, with no DV_ defaults. Every reader must pick its own fallback when a value is
    ''' missing.
    ''' </summary>
    Public Class OperatorAccessValues
        Public Const APPLYONLYONFIRSTBLOCK As String = "ApplyOnlyOnFirstBlock"
        Public Const TEXT As String = "Text"
        Public Const X As String = "X"
        Public Const Y As String = "Y"
        Public Const HEIGHT As String = "Height"
        Public Const ANGLE As String = "Angle"
        Public Const COMPRESSION As String = "Compression"
        Public Const SPACING As String = "Spacing"
        Public Const RADIUS As String = "Radius"
        Public Const VARIABLES As String = "Variables"
        Public Const COUNTERS As String = "Counters"
        Public Const SHIFTS As String = "Shifts"
        Public Const CCUDATETIME As String = "CCUDateTime"
        Public Const YEARSCODES As String = "YearsCodes"
        Public Const MONTHSCODES As String = "MonthsCodes"
        Public Const DAYSCODES As String = "DaysCodes"
        Public Const DAYSOFMONTHCODES As String = "DaysOfMonthCodes"
        ''' <summary>
        ''' This constant's stored name is "Hours", not "HoursCodes" like its neighbours. Code that
        ''' builds names from the other pattern would miss it.
        ''' </summary>
        Public Const HOURSCODES As String = "Hours"
        Public Const MARKINGFILESTRANFER As String = "MarkingFilesTransfer"
        Public Const LOGOSTRANSFER As String = "LogosTransfer"
        Public Const FONTSTRANSFER As String = "FontsTransfer"
        Public Const IO As String = "IO"
        Public Const OPTIONS As String = "Options"
        Public Const FILEVARIABLES As String = "FileVariables"
        Public Const FILECOUNTERS As String = "FileCounters"
        Public Const XYAXIS As String = "XYAxis"
        Public Const ROTARYDEVICE As String = "RotaryDevice"
        Public Const ZAXIS As String = "ZAxis"
        Public Const COMMENT As String = "Comment"
        Public Const DATABASEPROFILE As String = "DatabaseProfile"
    End Class
    ''' <summary>
    ''' Each profile setting pairs a name with a default. The profile name itself defaults to
    ''' "Default".
    ''' </summary>
    Public Class DatabaseProfileValues
        Public Const CURRENTPROFILE As String = "CurrentProfile"
        Public Const DV_CURRENTPROFILE As String = "Default"
        Public Const PROVIDER As String = "Provider"
        Public Const DV_PROVIDER As Integer = 0
        Public Const FILEPATH As String = "FilePath"
        Public Const DV_FILEPATH As String = ""
        Public Const TABLE As String = "Table"
        Public Const DV_TABLE As String = ""
        Public Const SEQUENTIALMODE As String = "SequentialMode"
        Public Const DV_SEQUENTIALMODE = True
        Public Const CURRENTROW As String = "CurrentRow"
        ''' <summary>
        ''' The profile's current row defaults to 0, while the three production sources default
        ''' their current row to 1. Code that moves a row number between these groups must allow for
        ''' that difference.
        ''' </summary>
        Public Const DV_CURRENTROW As Integer = 0
        Public Const ROLLBACK As String = "Rollback"
        Public Const DV_ROLLBACK As Boolean = False
        Public Const CONDITIONNALFIELDNAME As String = "ConditionnalFieldName"
        Public Const DV_CONDITIONNALFIELDNAME As String = ""
        Public Const INCLUDEFIRSTROW As String = "IncludeFirstRow"
        Public Const DV_INCLUDEFIRSTROW As Boolean = False
        Public Const USER As String = "User"
        ''' <summary>
        ''' The default user is "Admin" and the default password is empty. Both are plain strings
        ''' with no processing in this class.
        ''' </summary>
        Public Const DV_USER As String = "Admin"
        Public Const PASSWORD As String = "Password"
        Public Const DV_PASSWORD As String = ""
        Public Const NUMBEROFMARKINGSFIELDNAME As String = "NumberOfMarkingsFieldName"
        Public Const DV_NUMBEROFMARKINGSFIELDNAME As String = ""
        Public Const DOUBLEKEYFORBIDDEN As String = "DoubleKeyForbidden"
        Public Const DV_DOUBLEKEYFORBIDDEN As Boolean = False
        Public Const KEYSUSED As String = "KeysUsed"
        Public Const DV_KEYSUSED As String = ""
        Public Const STOREDPROCEDURENAME As String = "StoredProcedureName"
        Public Const DV_STOREDPROCEDURENAME As String = ""
        Public Const STOREDUPDATEPROCEDURENAME As String = "StoredUpdateProcedureName"
        Public Const DV_STOREDUPDATEPROCEDURENAME As String = ""
        Public Const FIELDSEPARATOR As String = "FieldSeparator"
        ''' <summary>
        ''' The separator is typed Char, so a stored separator can be a single character only. The
        ''' default is a semicolon.
        ''' </summary>
        Public Const DV_FIELDSEPARATOR As Char = ";"C
    End Class
    ''' <summary>
    ''' Production settings are split into commented sections, one per input source, plus general
    ''' options. Many sections repeat the same stored names and defaults, so the section a constant
    ''' belongs to shows only which handle it is meant for; the string alone does not.
    ''' </summary>
    Public Class ProductionValues
        Public Const SELECTIONMODE As String = "SelectionMode"
        ''' <summary>
        ''' SelectionMode is an integer code that defaults to 5. This class does not spell out what
        ''' its values mean.
        ''' </summary>
        Public Const DV_SELECTIONMODE As Integer = 5
        Public Const MARKINGFILESFOLDER As String = "MarkingFilesFolder"
        ''' <summary>
        ''' The default folder is the root of drive C. It is a fixed literal, unlike the folder
        ''' defaults derived from the startup folder.
        ''' </summary>
        Public Const DV_MARKINGFILESFOLDER As String = "C:\"
        Public Const AUTOMATICALLYLAUNCHOPENEDMARKINGFILE As String = "AutomaticallyLaunchOpenedMarkingFile"
        Public Const DV_AUTOMATICALLYLAUNCHOPENEDMARKINGFILE As Boolean = False
        Public Const AUTOMATICALLYSAVEMARKINGFILEONCLOSING As String = "AutomaticallySaveMarkingFileOnClosing"
        Public Const DV_AUTOMATICALLYSAVEMARKINGFILEONCLOSING As Boolean = False
        Public Const INTERVALBETWEENATTEMPTS As String = "IntervalBetweenAttempts"
        ''' <summary>
        ''' RegistryKey.SetValue has no Single type, so it stores this value as its text form,
        ''' following the current culture. For example, 1.5 becomes "1.5" or "1,5". A value saved
        ''' under one culture may then fail to parse under another.
        ''' </summary>
        Public Const DV_INTERVALBETWEENATTEMPTS As Single = 1.0
        Public Const VALIDATIONBOXAUTOMATEDPRODUCTION As String = "ValidationBoxAutomatedProduction"
        Public Const DV_VALIDATIONBOXAUTOMATEDPRODUCTION As Boolean = False
        Public Const VALIDATIONBOXSEMIAUTOMATEDPRODUCTION As String = "ValidationBoxSemiAutomatedProduction"
        Public Const DV_VALIDATIONBOXSEMIAUTOMATEDPRODUCTION As Boolean = False
        Public Const SHOWMARKINGFILENAME As String = "ShowMarkingFileName"
        Public Const DV_SHOWMARKINGFILENAME As Boolean = False
        Public Const SHOWNUMBEROFMARKINGS As String = "ShowNumberOfMarkings"
        Public Const DV_SHOWNUMBEROFMARKINGS As Boolean = False
        Public Const ALLOWMODIFYNUMBEROFMARKINGS As String = "AllowModifyNumberOfMarkings"
        Public Const DV_ALLOWMODIFYNUMBEROFMARKINGS As Boolean = False
        Public Const LASTINPUTEDBATCH As String = "LastInputedBatch"
        ''' <summary>
        ''' The last batch entered defaults to -1. This lies below every batch number the per-source
        ''' InputedBatch values default to, which is 0.
        ''' </summary>
        Public Const DV_LASTINPUTEDBATCH As Integer = -1
        'PRODUCTION - ACCESS
        Public Const ACCESSDATABASEPATH As String = "DatabasePath"
        Public Const DV_ACCESSDATABASEPATH As String = ""
        Public Const ACCESSTABLENAME As String = "TableName"
        Public Const DV_ACCESSTABLENAME As String = ""
        Public Const ACCESSMASKFIELDINDEX As String = "MaskFieldIndex"
        ''' <summary>
        ''' Every field-index default here is -1. That lies outside any zero-based column range, so
        ''' a reader must treat a negative index as "no column" before indexing. Indexing an array
        ''' at -1 raises IndexOutOfRangeException.
        ''' </summary>
        Public Const DV_ACCESSMASKFIELDINDEX As Integer = -1
        Public Const ACCESSRETRIEVEFIRSTCHAR As String = "RetrieveFirstChar"
        Public Const DV_ACCESSRETRIEVEFIRSTCHAR As Integer = 0
        Public Const ACCESSRETRIEVELASTCHAR As String = "RetrieveLastChar"
        ''' <summary>
        ''' First-character and last-character retrieval both default to 0. The barcode and
        ''' text-file sections use the same defaults.
        ''' </summary>
        Public Const DV_ACCESSRETRIEVELASTCHAR As Integer = 0
        Public Const ACCESSCURRENTROW As String = "CurrentRow"
        Public Const DV_ACCESSCURRENTROW As Integer = 1
        Public Const ACCESSBATCHFIELDINDEX As String = "BatchFieldIndex"
        Public Const DV_ACCESSBATCHFIELDINDEX As Integer = -1
        Public Const ACCESSSEMIAUTOMATEDTABLE As String = "SemiAutomatedTable"
        Public Const DV_ACCESSSEMIAUTOMATEDTABLE As String = ""
        Public Const ACCESSPOFIELDINDEX As String = "POFieldIndex"
        Public Const DV_ACCESSPOFIELDINDEX As Integer = -1
        Public Const ACCESSPOINTEGRATEDBATCHFIELDINDEX As String = "POIntegratedBatchFieldIndex"
        Public Const DV_ACCESSPOINTEGRATEDBATCHFIELDINDEX As Integer = -1
        Public Const ACCESSPODUPLICATEFIELDINDEX As String = "PODuplicateFieldIndex"
        Public Const DV_ACCESSPODUPLICATEFIELDINDEX As Integer = -1
        Public Const ACCESSPOPRODUCTIONCONFIG As String = "POProductionConfig"
        Public Const DV_ACCESSPOPRODUCTIONCONFIG As Integer = 0
        Public Const ACCESSFREESELECTIONRECORDS As String = "FreeSelectionRecords"
        Public Const DV_ACCESSFREESELECTIONRECORDS As String = ""
        Public Const ACCESSFREESELECTIONINTEGRATEDBATCHFIELDINDEX As String = "FreeSelectionIntegratedBatchFieldIndex"
        Public Const DV_ACCESSFREESELECTIONINTEGRATEDBATCHFIELDINDEX As Integer = -1
        Public Const ACCESSFREESELECTIONDUPLICATEFIELDINDEX As String = "FreeSelectionDuplicateFieldIndex"
        Public Const DV_ACCESSFREESELECTIONDUPLICATEFIELDINDEX As Integer = -1
        Public Const ACCESSFREESELECTIONPRODUCTIONCONFIG As String = "FreeSelectionProductionConfig"
        Public Const DV_ACCESSFREESELECTIONPRODUCTIONCONFIG As Integer = 0
        Public Const ACCESSDUPLICATECHECKINGPRODUCTIONCONFIG As String = "DuplicateCheckingProductionConfig"
        ''' <summary>
        ''' The duplicate-checking production setting defaults to 2, while the other
        ''' production-config settings in this section default to 0.
        ''' </summary>
        Public Const DV_ACCESSDUPLICATECHECKINGPRODUCTIONCONFIG As Integer = 2
        Public Const ACCESSINPUTEDBATCHCURRENTVALUE As String = "InputedBatchCurrentValue"
        Public Const DV_ACCESSINPUTEDBATCHCURRENTVALUE As Integer = 0
        Public Const ACCESSINPUTEDBATCH As String = "InputedBatch"
        Public Const DV_ACCESSINPUTEDBATCH As Integer = 0
        Public Const ACCESSINTEGRATEDBATCHCURRENTVALUE As String = "IntegratedBatchCurrentValue"
        Public Const DV_ACCESSINTEGRATEDBATCHCURRENTVALUE As Integer = 0
        Public Const ACCESSHISTORYDATETIMEFIELDINDEX As String = "HistoryDateTimeFieldIndex"
        Public Const DV_ACCESSHISTORYDATETIMEFIELDINDEX As Integer = -1
        Public Const ACCESSHISTORYMARKINGFILENAMEFIELDINDEX As String = "HistoryMarkingFilenameFieldIndex"
        Public Const DV_ACCESSHISTORYMARKINGFILENAMEFIELDINDEX As Integer = -1
        Public Const ACCESSHISTORYMARKINGNUMBERFIELDINDEX As String = "HistoryMarkingNumberFieldIndex"
        Public Const DV_ACCESSHISTORYMARKINGNUMBERFIELDINDEX As Integer = -1
        'PRODUCTION - EXCEL
        Public Const EXCELFILEPATH As String = "FilePath"
        Public Const DV_EXCELFILEPATH As String = ""
        Public Const EXCELSHEETNAME As String = "SheetName"
        Public Const DV_EXCELSHEETNAME As String = ""
        Public Const EXCELMASKFIELDINDEX As String = "MaskFieldIndex"
        Public Const DV_EXCELMASKFIELDINDEX As Integer = -1
        Public Const EXCELRETRIEVEFIRSTCHAR As String = "RetrieveFirstChar"
        Public Const DV_EXCELRETRIEVEFIRSTCHAR As Integer = 0
        ''' <summary>
        ''' This stored name is spelled "RetriveLastChar", while the other sections use
        ''' "RetrieveLastChar". Values already saved exist only under this spelling, so changing the
        ''' string would orphan them.
        ''' </summary>
        Public Const EXCELRETRIVELASTCHAR As String = "RetriveLastChar"
        Public Const DV_EXCELRETRIVELASTCHAR As Integer = 0
        Public Const EXCELCURRENTROW As String = "CurrentRow"
        ''' <summary>
        ''' The starting row defaults to 1, matching the table and text-file sections.
        ''' </summary>
        Public Const DV_EXCELCURRENTROW As Integer = 1
        Public Const EXCELBATCHFIELDINDEX As String = "BatchFieldIndex"
        Public Const DV_EXCELBATCHFIELDINDEX As Integer = -1
        Public Const EXCELSEMIAUTOMATEDSHEET As String = "SemiAutomatedSheet"
        Public Const DV_EXCELSEMIAUTOMATEDSHEET As String = ""
        Public Const EXCELPOFIELDINDEX As String = "POFieldIndex"
        Public Const DV_EXCELPOFIELDINDEX As Integer = -1
        Public Const EXCELPOINTEGRATEDBATCHFIELDINDEX As String = "POIntegratedBatchFieldIndex"
        Public Const DV_EXCELPOINTEGRATEDBATCHFIELDINDEX As Integer = -1
        Public Const EXCELPODUPLICATEFIELDINDEX As String = "PODuplicateFieldIndex"
        Public Const DV_EXCELPODUPLICATEFIELDINDEX As Integer = -1
        Public Const EXCELPOPRODUCTIONCONFIG As String = "POProductionConfig"
        Public Const DV_EXCELPOPRODUCTIONCONFIG As Integer = 0
        Public Const EXCELFREESELECTIONRECORDS As String = "FreeSelectionRecords"
        Public Const DV_EXCELFREESELECTIONRECORDS As String = ""
        Public Const EXCELFREESELECTIONINTEGRATEDBATCHFIELDINDEX As String = "FreeSelectionIntegratedBatchFieldIndex"
        Public Const DV_EXCELFREESELECTIONINTEGRATEDBATCHFIELDINDEX As Integer = -1
        Public Const EXCELFREESELECTIONDUPLICATEFIELDINDEX As String = "FreeSelectionDuplicateFieldIndex"
        Public Const DV_EXCELFREESELECTIONDUPLICATEFIELDINDEX As Integer = -1
        Public Const EXCELFREESELECTIONPRODUCTIONCONFIG As String = "FreeSelectionProductionConfig"
        Public Const DV_EXCELFREESELECTIONPRODUCTIONCONFIG As Integer = 0
        Public Const EXCELDUPLICATECHECKINGPRODUCTIONCONFIG As String = "DuplicateCheckingProductionConfig"
        Public Const DV_EXCELDUPLICATECHECKINGPRODUCTIONCONFIG As Integer = 2
        Public Const EXCELINPUTEDBATCHCURRENTVALUE As String = "InputedBatchCurrentValue"
        Public Const DV_EXCELINPUTEDBATCHCURRENTVALUE As Integer = 0
        Public Const EXCELINPUTEDBATCH As String = "InputedBatch"
        Public Const DV_EXCELINPUTEDBATCH As Integer = 0
        Public Const EXCELINTEGRATEDBATCHCURRENTVALUE As String = "IntegratedBatchCurrentValue"
        Public Const DV_EXCELINTEGRATEDBATCHCURRENTVALUE As Integer = 0
        Public Const EXCELHISTORYDATETIMEFIELDINDEX As String = "HistoryDateTimeFieldIndex"
        Public Const DV_EXCELHISTORYDATETIMEFIELDINDEX As Integer = -1
        Public Const EXCELHISTORYMARKINGFILENAMEFIELDINDEX As String = "HistoryMarkingFilenameFieldIndex"
        Public Const DV_EXCELHISTORYMARKINGFILENAMEFIELDINDEX As Integer = -1
        Public Const EXCELHISTORYMARKINGNUMBERFIELDINDEX As String = "HistoryMarkingNumberFieldIndex"
        Public Const DV_EXCELHISTORYMARKINGNUMBERFIELDINDEX As Integer = -1
        'PRODUCTION - ASCII
        Public Const ASCIIFILEPATH As String = "FilePath"
        Public Const DV_ASCIIFILEPATH As String = ""
        Public Const ASCIIFIELDSEPARATOR As String = "FieldSeparator"
        ''' <summary>
        ''' The one-character string literal becomes the Char default. Here too only a single
        ''' character can act as the field separator.
        ''' </summary>
        Public Const DV_ASCIIFIELDSEPARATOR As Char = ";"
        Public Const ASCIIHEADER As String = "Header"
        ''' <summary>
        ''' The header flag defaults to True here, but to False in the folder-scanning section. The
        ''' two sections are configured independently.
        ''' </summary>
        Public Const DV_ASCIIHEADER As Boolean = True
        Public Const ASCIIMASKFIELDINDEX As String = "MaskFieldIndex"
        Public Const DV_ASCIIMASKFIELDINDEX As Integer = -1
        Public Const ASCIIRETRIEVEFIRSTCHAR As String = "RetrieveFirstChar"
        Public Const DV_ASCIIRETRIEVEFIRSTCHAR As Integer = 0
        Public Const ASCIIRETRIEVELASTCHAR As String = "RetrieveLastChar"
        Public Const DV_ASCIIRETRIEVELASTCHAR As Integer = 0
        Public Const ASCIICURRENTROW As String = "CurrentRow"
        Public Const DV_ASCIICURRENTROW As Integer = 1
        Public Const ASCIIBATCHFIELDINDEX As String = "BatchFieldIndex"
        Public Const DV_ASCIIBATCHFIELDINDEX As Integer = -1
        Public Const ASCIIFREESELECTIONRECORDS As String = "FreeSelectionRecords"
        Public Const DV_ASCIIFREESELECTIONRECORDS As String = ""
        Public Const ASCIIFREESELECTIONINTEGRATEDBATCHFIELDINDEX As String = "FreeSelectionIntegratedBatchFieldIndex"
        Public Const DV_ASCIIFREESELECTIONINTEGRATEDBATCHFIELDINDEX As Integer = -1
        Public Const ASCIIFREESELECTIONPRODUCTIONCONFIG As String = "FreeSelectionProductionConfig"
        Public Const DV_ASCIIFREESELECTIONPRODUCTIONCONFIG As Integer = 0
        Public Const ASCIIINPUTEDBATCHCURRENTVALUE As String = "InputedBatchCurrentValue"
        Public Const DV_ASCIIINPUTEDBATCHCURRENTVALUE As Integer = 0
        Public Const ASCIIINPUTEDBATCH As String = "InputedBatch"
        Public Const DV_ASCIIINPUTEDBATCH As Integer = 0
        Public Const ASCIIINTEGRATEDBATCHCURRENTVALUE As String = "IntegratedBatchCurrentValue"
        Public Const DV_ASCIIINTEGRATEDBATCHCURRENTVALUE As Integer = 0
        'PRODUCTION - BARCODE
        Public Const BCPORT As String = "Port"
        Public Const DV_BCPORT As Integer = 2
        Public Const BCBAUDRATE As String = "BaudRate"
        Public Const DV_BCBAUDRATE As Integer = 19200
        Public Const BCPARITY As String = "Parity"
        Public Const DV_BCPARITY As Integer = 0
        Public Const BCDATABITS As String = "DataBits"
        Public Const DV_BCDATABITS As Integer = 8
        Public Const BCSTOPBITS As String = "StopBits"
        Public Const DV_BCSTOPBITS As Integer = 1
        Public Const BCRETRIEVEFIRSTCHAR As String = "RetrieveFirstChar"
        Public Const DV_BCRETRIEVEFIRSTCHAR As Integer = 0
        Public Const BCRETRIEVELASTCHAR As String = "RetrieveLastChar"
        Public Const DV_BCRETRIEVELASTCHAR As Integer = 0
        Public Const BCBATCHATRIGHT As String = "BatchAtRight"
        Public Const DV_BCBATCHATRIGHT As Boolean = True
        Public Const BCBATCHNUMBERCHARACTERS As String = "BatchNumberCharacters"
        ''' <summary>
        ''' Batch placement defaults to the right, with 1 batch character. These two settings only
        ''' make sense read together.
        ''' </summary>
        Public Const DV_BCBATCHNUMBERCHARACTERS As Integer = 1
        Public Const BCINPUTEDBATCHCURRENTVALUE As String = "InputedBatchCurrentValue"
        Public Const DV_BCINPUTEDBATCHCURRENTVALUE As Integer = 0
        Public Const BCINPUTEDBATCH As String = "InputedBatch"
        Public Const DV_BCINPUTEDBATCH As Integer = 0
        Public Const BCINTEGRATEDBATCHCURRENTVALUE As String = "IntegratedBatchCurrentValue"
        Public Const DV_BCINTEGRATEDBATCHCURRENTVALUE As Integer = 0
        'PRODUCTION - INPUTS
        Public Const FIRSTCODINGINPUT As String = "FirstCodingInput"
        ''' <summary>
        ''' The coding-input range defaults to first 0 and last 3. If read as inclusive bounds, that
        ''' spans four inputs. Keeping first at or below last preserves a non-empty range.
        ''' </summary>
        Public Const DV_FIRSTCODINGINPUT As Integer = 0
        Public Const LASTCODINGINPUT As String = "LastCodingInput"
        Public Const DV_LASTCODINGINPUT As Integer = 3
        'PRODUCTION - INPUTS - ASSOCIATIONS & MANUAL
        Public Const INPUTSINPUTEDBATCHCURRENTVALUE As String = "InputedBatchCurrentValue"
        Public Const DV_INPUTSINPUTEDBATCHCURRENTVALUE As Integer = 0
        Public Const INPUTSINPUTEDBATCH As String = "InputedBatch"
        Public Const DV_INPUTSINPUTEDBATCH As Integer = 0
        Public Const MANUALINPUTEDBATCHCURRENTVALUE As String = "InputedBatchCurrentValue"
        Public Const DV_MANUALINPUTEDBATCHCURRENTVALUE As Integer = 0
        Public Const MANUALINPUTEDBATCH As String = "InputedBatch"
        Public Const DV_MANUALINPUTEDBATCH As Integer = 0
        'PRODUCTION - BY FOLDER SCANNING
        Public Const REINITMARKINGFILESSELECTION As String = "ReinitMarkingFilesSelection"
        Public Const DV_REINITMARKINGFILESSELECTION As Boolean = False
        Public Const FOLDERPATH As String = "FolderPath"
        Public Const DV_FOLDERPATH As String = ""
        Public Const FOLDERSELECTIONORDER As String = "SelectionOrder"
        Public Const DV_FOLDERSELECTIONORDER As Integer = 0
        Public Const FOLDERDELETEFILE As String = "DeleteFileAfterMarking"
        ''' <summary>
        ''' Deleting a file after marking defaults to True, so code that trusts this default removes
        ''' scanned files unless the setting has been changed.
        ''' </summary>
        Public Const DV_FOLDERDELETEFILE As Boolean = True
        Public Const FOLDERASCIISEPARATOR As String = "ASCIISeparator"
        Public Const DV_FOLDERASCIISEPARATOR As Char = ";"
        Public Const FOLDERASCIICR As String = "ASCIICR"
        Public Const DV_FOLDERASCIICR As Boolean = False
        Public Const FOLDERASCIIHEADER As String = "ASCIIHeader"
        Public Const DV_FOLDERASCIIHEADER As Boolean = False
        Public Const FOLDERASCIIMARKINGFILENAMEFIELDINDEX As String = "ASCIIMarkingFileNameFieldIndex"
        ''' <summary>
        ''' The marking-file-name field index defaults to 1, unlike the -1 defaults used for unset
        ''' indexes elsewhere. Under these defaults a column is therefore expected.
        ''' </summary>
        Public Const DV_FOLDERASCIIMARKINGFILENAMEFIELDINDEX As Integer = 1
        Public Const FOLDERASCIIINTEGRATEDBATCHFIELDINDEX As String = "ASCIIIntegratedBatchFieldIndex"
        Public Const DV_FOLDERASCIIINTEGRATEDBATCHFIELDINDEX As Integer = -1
    End Class
    ''' <summary>
    ''' The log folder default is an instance field built at run time, so a startup folder P gives
    ''' P\HISTO. The other members are Const.
    ''' </summary>
    Public Class LogFileValues
        Public Const ACTIVATED As String = "Activated"
        Public Const DV_ACTIVATED As Boolean = False
        Public Const TYPE As String = "Type"
        Public Const DV_TYPE As Integer = 0
        Public Const FOLDER As String = "Folder"
        Public DV_FOLDER As String = Application.StartupPath & "\HISTO"
        Public Const FREQUENCY As String = "Frequency"
        Public Const DV_FREQUENCY As Integer = 0
        Public Const NAME As String = "Name"
        Public Const DV_NAME As String = "Histo"
        Public Const HEADER As String = "Header"
        Public Const DV_HEADER As Boolean = True
        Public Const FIELDSEPARATOR As String = "FieldSeparator"
        Public Const DV_FIELDSEPARATOR As Char = ";"
        Public Const FIELDLENGTH As String = "FieldLength"
        ''' <summary>
        ''' The field-length default is 0. Frequency and type default to integer codes of 0, whose
        ''' meanings are not defined in this class.
        ''' </summary>
        Public Const DV_FIELDLENGTH As Integer = 0
    End Class
    ''' <summary>
    ''' Names only, shared by serial ("COMPort", "Bauds", "Parity", "DataBits", "StopBits") and
    ''' network ("IP", "Port") settings. Without defaults, an absent value comes back as Nothing
    ''' from GetValue unless the caller passes its own fallback.
    ''' </summary>
    Public Class ConnectionsValues
        Public Const COMPORT As String = "COMPort"
        Public Const BAUDS As String = "Bauds"
        Public Const PARITY As String = "Parity"
        Public Const DATABITS As String = "DataBits"
        Public Const STOPBITS As String = "StopBits"
        Public Const IP As String = "IP"
        Public Const PORT As String = "Port"
        Public Const NAME As String = "Name"
        Public Const ACTIVE As String = "Active"
    End Class
    ''' <summary>
    ''' The folder default is an instance field, because it appends "\Fiches_BRAROVIA" to the
    ''' run-time startup folder.
    ''' </summary>
    Public Class BraroviaValues
        Public Const MARKINGFILESFOLDER As String = "MarkingFilesFolder"
        Public DV_MARKINGFILESFOLDER As String = Application.StartupPath & "\Fiches_BRAROVIA"
    End Class
    ''' <summary>
    ''' Two stored names with no defaults.
    ''' </summary>
    Public Class BelbefenValues
        Public Const MARKINGFILESFOLDER As String = "MarkingFilesFolder"
        Public Const EXCELFILEPATH As String = "ExcelFilePath"
    End Class
    Public Class RalnoTiaBrazilValues
        Public Const DATAFILEPATH As String = "DataFilePath"
        Public Const GRAVOSTYLEPATH As String = "GravoStylePath"
    End Class
    ''' <summary>
    ''' Two stored names with no defaults, used together with the matching handle declared at the
    ''' end of RegEdit.
    ''' </summary>
    Public Class ObtanixYT612906Values
        Public Const EXCHANGEFOLDERPATH As String = "ExchangeFolderPath"
        Public Const SCANPASSWORD As String = "ScanPassword"
    End Class
    ''' <summary>
    ''' Holds one stored name only.
    ''' </summary>
    Public Class AGCOYT605661Values
        Public Const WORKFOLDERPATH As String = "WorkFolderPath"
    End Class
    ''' <summary>
    ''' Text sizes are Singles and compressions are Integers, each with its own default. Because
    ''' SetValue stores a Single as culture-formatted text, a size such as 1.5 must be parsed back
    ''' with the same culture it was written in.
    ''' </summary>
    Public Class JALDANIA48805Values
        Public Const EXCHANGEFOLDERPATH As String = "ExchangeFolderPath"
        Public Const CURRENTJOBNAME As String = "CurrentJobName"
        Public Const CURRENTPOSITION As String = "CurrentPosition"
        Public Const NOLUBESIZE As String = "NOLUBESize"
        Public Const DV_NOLUBESIZE As Single = 3.0
        Public Const NOLUBECOMPRESSION As String = "NOLUBECompression"
        Public Const DV_NOLUBECOMPRESSION As Integer = 100
        Public Const PNSIZE As String = "PNSize"
        Public Const DV_PNSIZE As Single = 2.0
        Public Const PNCOMPRESSION As String = "PNCompression"
        Public Const DV_PNCOMPRESSION As Integer = 100
        Public Const TYPECODESIZE As String = "TYPECODESize"
        Public Const DV_TYPECODESIZE As Single = 2.0
        Public Const TYPECODECOMPRESSION As String = "TYPECODECompression"
        Public Const DV_TYPECODECOMPRESSION As Integer = 100
        Public Const SNSIZE As String = "SNSize"
        Public Const DV_SNSIZE As Single = 2.0
        Public Const SNCOMPRESSION As String = "SNCompression"
        Public Const DV_SNCOMPRESSION As Integer = 100
        Public Const MANUFACTUREDINSIZE As String = "MANUFACTUREDINSize"
        Public Const DV_MANUFACTUREDINSIZE As Single = 1.5
        Public Const MANUFACTUREDINCOMPRESSION As String = "MANUFACTUREDINCompression"
        Public Const DV_MANUFACTUREDINCOMPRESSION As Integer = 100
        Public Const TELEPHONESIZE As String = "TELEPHONESize"
        Public Const DV_TELEPHONESIZE As Single = 1.5
        Public Const TELEPHONECOMPRESSION As String = "TELEPHONECompression"
        Public Const DV_TELEPHONECOMPRESSION As Integer = 100
        Public Const CODE2DSIZE As String = "CODE2DSize"
        Public Const DV_CODE2DSIZE As Single = 16.0
        Public Const CODE2DFORMAT As String = "CODE2DFormat"
        ''' <summary>
        ''' The format defaults to the integer 7. This class does not define what that number
        ''' selects.
        ''' </summary>
        Public Const DV_CODE2DFORMAT As Integer = 7
        Public Const TEXTSSPACING As String = "TextsSpacing"
        Public Const DV_TEXTSSPACING As Integer = 100
        Public Const TEXTSMARKINGSPEED As String = "TextsMarkingSpeed"
        Public Const DV_TEXTSMARKINGSPEED As Integer = 20
        Public Const TEXTSMOVEMENTSPEED As String = "TextsMovementSpeed"
        Public Const DV_TEXTSMOVEMENTSPEED As Integer = 20
        Public Const TEXTSQUALITY As String = "TextsQuality"
        Public Const DV_TEXTSQUALITY As Integer = 100
        Public Const TEXTSSTROKE As String = "TextsStroke"
        Public Const DV_TEXTSSTROKE As Integer = 25
        Public Const CODE2DMARKINGSPEED As String = "CODE2DMarkingSpeed"
        Public Const DV_CODE2DMARKINGSPEED As Integer = 20
        Public Const CODE2DMOVEMENTSPEED As String = "CODE2DMovementSpeed"
        Public Const DV_CODE2DMOVEMENTSPEED As Integer = 20
        Public Const CODE2DQUALITY As String = "CODE2DQuality"
        Public Const DV_CODE2DQUALITY As Integer = 100
        Public Const CODE2DSTROKE As String = "CODE2DStroke"
        Public Const DV_CODE2DSTROKE As Integer = 25
    End Class
    ''' <summary>
    ''' Five stored names with no defaults. A reader supplies fallbacks, including for the timeout.
    ''' </summary>
    Public Class SeldelioSP19074Values
        Public Const MODE As String = "Mode"
        Public Const ODBCMODULENAME As String = "ODBCModuleName"
        Public Const WAITINGRESULTFILETIMEOUT As String = "WaitingResultFileTimeout"
        Public Const EXCHANGEFOLDER As String = "ExchangeFolder"
        Public Const HISTORYFOLDER As String = "HistoryFolder"

    End Class
    ''' <summary>
    ''' Only the first name has a default, an empty string. The current file and current index names
    ''' have none.
    ''' </summary>
    Public Class SNECMAYT686110Values
        Public Const DOSSIERFICHIERPESEE As String = "DossierFichierPesee"
        Public Const DV_DOSSIERFICHIERPESEE As String = ""
        Public Const FICHIERPESEESCOURANT As String = "FichierPeseesCourant"
        Public Const INDEXVALEURCOURANTE As String = "IndexValeurCourante"
    End Class
    ''' <summary>
    ''' Holds one stored name, "Separator", with no default.
    ''' </summary>
    Public Class PelriMexSP18042Values
        Public Const SEPARATOR As String = "Separator"
    End Class


    ''' <summary>
    ''' Grouped by the section comments inside. Default types vary: strings, integers, Doubles and
    ''' one Boolean. Many defaults are short letter-and-digit strings such as "A021". They are kept
    ''' as String, and the code that consumes them gives them their meaning.
    ''' </summary>
    Public Class ZALNOLIAValues
        'GENERAL
        Public Const BLADESFOLDERPATH As String = "BladesFolderPath"
        Public Const DV_BLADESFOLDERPATH As String = "C:\"
        'COMMAND - EVNEREL
        Public Const IBRITREADINGCOMMAND As String = "EvnerelReadingCommand"
        ''' <summary>
        ''' The stored name is "EvnerelReadingCommand", even though the constant is named
        ''' differently. VB string literals have no escape sequences, so "&lt;CR&gt;" in the default
        ''' is four literal characters, not a carriage return. Any conversion must happen wherever
        ''' the command is sent.
        ''' </summary>
        Public Const DV_IBRITREADINGCOMMAND As String = "DAS 1<CR>"
        'LOGS
        Public Const LOGBOOKSPATH As String = "LogbooksPath"
        Public Const DV_LOGBOOKSPATH As String = ""
        Public Const LOGBOOKSFREQUENCY As String = "LogbooksFrequency"
        ''' <summary>
        ''' Frequencies default to 30 here, 20 for master measurement and 500 for verification. They
        ''' are plain integers, and no unit is fixed in this class.
        ''' </summary>
        Public Const DV_LOGBOOKSFREQUENCY As Integer = 30
        Public Const MACHINENO As String = "MachineNo"
        Public Const DV_MACHINENO As String = ""
        'CHAIP
        Public Const MASTERMEASUREFREQUENCY As String = "MasterMeasureFrequency"
        Public Const DV_MASTERMEASUREFREQUENCY As Integer = 20
        'CONNECTION - MAGNETIC CARD READER
        Public Const MAGNETICCARDREADERCOMPORT As String = "MagneticCardReaderCOMPort"
        ''' <summary>
        ''' This COM port default is the integer 2. The control-screen class stores its COM port as
        ''' the string "2", so the two read paths need different conversions.
        ''' </summary>
        Public Const DV_MAGNETICCARDREADERCOMPORT As Integer = 2
        Public Const SCANNERDEFAULTSTRING As String = "ScannerDefaultString"
        Public Const DV_SCANNERDEFAULTSTRING As String = ""
        'CONNECTION - FALCON ARC
        Public Const ACTIVATEREADING As String = "ActivateReading"
        Public Const DV_ACTIVATEREADING As Boolean = True
        Public Const IP As String = "IP"
        Public Const DV_IP As String = ""
        Public Const PORT As String = "Port"
        ''' <summary>
        ''' The port default is the string "23", unlike the integer port defaults elsewhere. Numeric
        ''' use needs parsing, for example Integer.Parse("23") gives 23.
        ''' </summary>
        Public Const DV_PORT As String = "23"
        Public Const USER As String = "User"
        ''' <summary>
        ''' The default user is "admin" and the default password is empty, both stored as plain
        ''' strings.
        ''' </summary>
        Public Const DV_USER As String = "admin"
        Public Const PASSWORD As String = "Password"
        Public Const DV_PASSWORD As String = ""
        'MARKING - PULSES
        Public Const XOFFSET As String = "XOffset"
        ''' <summary>
        ''' Offsets are Doubles defaulting to 0.0. SetValue stores them as culture-formatted text,
        ''' just like the Single sizes.
        ''' </summary>
        Public Const DV_XOFFSET As Double = 0.0
        Public Const YOFFSET As String = "YOffset"
        Public Const DV_YOFFSET As Double = 0.0
        'MARKING - ENCODED INFORMATIONS
        Public Const ENCODEDINFORMATIONSCELL As String = "EncodedInformationsCell"
        Public Const DV_ENCODEDINFORMATIONSCELL As String = "A021"
        Public Const CELLTOACTIVATEFORVERIFICATION As String = "CellToActivateForVerification"
        Public Const DV_CELLTOACTIVATEFORVERIFICATION As String = "C002"
        Public Const VERIFICATIONFREQUENCY As String = "VerificationFrequency"
        Public Const DV_VERIFICATIONFREQUENCY As Integer = 500
        Public Const IAQGOVERALLGRADE As String = "IAQGOverallGrade"
        Public Const DV_IAQGOVERALLGRADE As String = "C007"
        Public Const DISTORTIONANGLEGRADE As String = "DistortionAngleGrade"
        Public Const DV_DISTORTIONANGLEGRADE As String = "E007"
        Public Const DOTOSFAILGRADE As String = "DotOSFailGrade"
        Public Const DV_DOTOSFAILGRADE As String = "M007"
        Public Const DOTPOSITIONFAILGRADE As String = "DotPositionFailGrade"
        Public Const DV_DOTPOSITIONFAILGRADE As String = "O007"
        Public Const CALLSUPERVISORBADGRADE As String = "CallSupervisorBadGrade"
        ''' <summary>
        ''' The only Boolean in this grade group; every neighbouring default here is a cell-style
        ''' string.
        ''' </summary>
        Public Const DV_CALLSUPERVISORBADGRADE As Boolean = False
        Public Const DISTORTIONANGLE As String = "DistortionAngle"
        Public Const DV_DISTORTIONANGLE As String = "D007"
        Public Const DOTCENTER As String = "DotCenter"
        Public Const DV_DOTCENTER As String = "F007"
        Public Const SDEVDOTCENTER As String = "SDevDotCenter"
        Public Const DV_SDEVDOTCENTER As String = "G007"
        Public Const DOTDIAMETER As String = "DotDiameter"
        Public Const DV_DOTDIAMETER As String = "H007"
        Public Const SDEVDOTDIAMETER As String = "SDevDotDiameter"
        Public Const DV_SDEVDOTDIAMETER As String = "I007"
        Public Const DOTOVALITY As String = "DotOvality"
        Public Const DV_DOTOVALITY As String = "J007"
        Public Const SDEVDOTOVALITY As String = "SDevDotOvality"
        Public Const DV_SDEVDOTOVALITY As String = "K007"
        Public Const PERCDOTOSFAIL As String = "PercDotOSFail"
        Public Const DV_PERCDOTOSFAIL As String = "L007"
        Public Const PERCDOTPOSITIONFAIL As String = "PercDotPositionFail"
        Public Const DV_PERCDOTPOSITIONFAIL As String = "N007"

    End Class

    ''' <summary>
    ''' Every DV_ member except CONFIRMATIONFIELDMANUALMARKING is an instance field, so reading
    ''' defaults needs New ControlScreenValues. Each instance holds its own copy, so changing a
    ''' default on one object does not change the defaults seen through another.
    ''' </summary>
    Public Class ControlScreenValues
        Public Const LOGOPATH As String = "LogoPath"
        Public DV_LOGOPATH As String = ""
        Public Const TITLE As String = "Title"
        Public DV_TITLE As String = "Marking Data Input"
        Public Const LASTMARKINGFILEUSED As String = "LastMarkingFileUsed"
        Public DV_LASTMARKINGFILEUSED As String = ""
        Public Const CONFIRMATIONFIELDMANUALMARKING As String = "ConfirmationFieldManualMarking"
        Public Const DV_CONFIRMATIONFIELDMANUALMARKING As Boolean = False
        Public Const COMPORT As String = "COMPort"
        ''' <summary>
        ''' Port and baud rate defaults are strings ("2", "9600"), while parity, data bits and stop
        ''' bits are integers (0, 8, 1). A reader converting them must handle both kinds.
        ''' </summary>
        Public DV_COMPORT As String = "2"
        Public Const BAUDS As String = "Bauds"
        Public DV_BAUDS As String = "9600"
        Public Const PARITY As String = "Parity"
        Public DV_PARITY As Integer = 0
        Public Const DATABITS As String = "DataBits"
        Public DV_DATABITS As Integer = 8
        Public Const STOPBITS As String = "StopBits"
        Public DV_STOPBITS As Integer = 1
        Public Const LOGFREQUENCY As String = "LogFrequency"
        ''' <summary>
        ''' Both log frequency and duplicate handling default to the Day member of their respective
        ''' enums. These are the only enum-typed defaults in the class.
        ''' </summary>
        Public DV_LOGFREQUENCY As ControlScreenLogFrequency = ControlScreenLogFrequency.Day
        Public Const DUPLICATE As String = "Duplicate"
        Public DV_DUPLICATE As ControlScreenDuplicate = ControlScreenDuplicate.Day
        Public Const DATABASEACTIVATED As String = "DatabaseActivated"
        ''' <summary>
        ''' The database feature defaults to off. Its path, table, seek-field and marking-data-field
        ''' defaults are all empty strings.
        ''' </summary>
        Public DV_DATABASEACTIVATED As Boolean = False
        Public Const DATABASEPATH As String = "DatabasePath"
        Public DV_DATABASEPATH As String = ""
        Public Const DATABASETABLE As String = "DatabaseTable"
        Public DV_DATABASETABLE As String = ""
        Public Const DATABASESEEKFIELD As String = "DatabaseSeekField"
        Public DV_DATABASESEEKFIELD As String = ""
        Public Const DATABASEMARKINGDATAFIELD As String = "DatabaseMarkingDataField"
        Public DV_DATABASEMARKINGDATAFIELD As String = ""
    End Class

    ''' <summary>
    ''' Three numbered title and content name pairs, with no defaults. A reader gets Nothing from
    ''' GetValue for a missing entry unless it passes a fallback.
    ''' </summary>
    Public Class UIDCustomValues
        Public Const TITLE1 As String = "Title1"
        Public Const CONTENT1 As String = "Content1"
        Public Const TITLE2 As String = "Title2"
        Public Const CONTENT2 As String = "Content2"
        Public Const TITLE3 As String = "Title3"
        Public Const CONTENT3 As String = "Content3"
    End Class
    ''' <summary>
    ''' More handles declared after the nested classes follow the same rule: each stays Nothing
    ''' until assigned. The UIDCustom handles and their suffixed variants can all hold names from
    ''' UIDCustomValues, and each keeps its own values only under its own key.
    ''' </summary>
    Public Shared keyMarkingDataInput As RegistryKey
    Public Shared keyUIDCustom As RegistryKey
    Public Shared keyUIDCustom05 As RegistryKey
    Public Shared keyUIDCustom06 As RegistryKey
    Public Shared keyUIDCustom12 As RegistryKey
    Public Shared keyUIDCustomDD As RegistryKey
    ''' <summary>
    ''' Each of these handles matches one of the small nested value classes by name. As with the
    ''' other handles, this class neither opens nor closes them.
    ''' </summary>
    Public Shared keyObtanix As RegistryKey
    Public Shared keyAGCOYT605661 As RegistryKey
    Public Shared keyJALDANIA48805 As RegistryKey
    Public Shared keySNECMAYT686110 As RegistryKey
    Public Shared keyPelriMexSP18042 As RegistryKey
    Public Shared keySeldelioSP19074 As RegistryKey

End Class
