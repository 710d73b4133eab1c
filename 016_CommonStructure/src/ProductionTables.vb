' Log file settings with their frequency and type enumerations, plus configuration structures for
' specific projects, stylus name constants and a set of license flags. T500WDongleStruct pairs
' each Boolean with a constant, and the constants are distinct powers of two from 1 to 1024, so
' each one occupies its own bit of a combined integer.
#Region "Log File Configuration"
Public Enum LogFileFrequency
    OnlyOne
    OneByYear
    OneByMonth
    OneByWeek
    OneByDay
End Enum

Public Enum LogFileType
    ASCII
    Excel
    Access
End Enum
#End Region

#Region "T500W Threshold For Some Changes"
Public Structure LogFileConfiguration
    Dim bActivated As Boolean
    ''' <summary>
    ''' A plain Integer, like iLogFileFrequency below, so the structure enforces no range on it.
    ''' </summary>
    Dim iLogFileType As Integer
    Dim strLogFileFolder As String
    Dim strLogFileName As String
    Dim iLogFileFrequency As Integer
    Dim bLogFileHeader As Boolean
    ''' <summary>
    ''' A Char field defaults to Chr(0) until set.
    ''' </summary>
    Dim cLogFileFieldSeparator As Char
    Dim iLogFileFieldLength As Integer
End Structure
#End Region

#Region "Hard Coded Project"
Public Structure JALDANIA48805Struct
    Dim strRENRENIALocalPath As String
    Dim bInProgress As Boolean
    Dim strTagType As String
    ''' <summary>
    ''' A jagged array: the outer array and each row are allocated separately, and rows may differ
    ''' in length.
    ''' </summary>
    Dim strData As String()()
    Dim strExchangeFolderPath As String
    Dim strCurrentJobName As String
    Dim iCurrentPosition As Integer
    Dim sngNOLUBESize As Single
    Dim iNOLUBECompression As Integer
    Dim sngPNSize As Single
    Dim iPNCompression As Integer
    Dim sngTYPECODESize As Single
    Dim iTYPECODECompression As Integer
    Dim sngSNSize As Single
    Dim iSNCompression As Integer
    Dim sngMANUFACTUREDINSize As Single
    Dim iMANUFACTUREDINCompression As Integer
    Dim sngTELEPHONESize As Single
    Dim iTELEPHONECompression As Integer
    Dim sng2DCODESize As Single
    Dim i2DCODEFormat As Integer
    Dim iTextsSpacing As Integer
    Dim iTextsMarkingSpeed As Integer
    Dim iTextsMovementSpeed As Integer
    Dim iTextsQuality As Integer
    Dim iTextsStroke As Integer
    Dim i2DCodeMarkingSpeed As Integer
    Dim i2DCodeMovementSpeed As Integer
    Dim i2DCodeQuality As Integer
    Dim i2DCodeStroke As Integer
End Structure
#End Region

#Region "YT612906 Project"
Public Structure ObtanixYT612906Struct
    Dim ExchangeFolderPath As String
    Dim ScanPassword As String
End Structure

Public Structure TELDATIX_ON52095Struct
    Dim bTeldatixMarkingProcess As Boolean
End Structure

Public Structure SNECMAYT686110Struct
    Dim bLancementT500W As Boolean
    Dim strDossierFichierPesee As String
    Dim strFichierPeseeCourant As String
    Dim iIndexValeurCourante As Integer
    Dim strFicheMarquage As String
    ''' <summary>
    ''' Two separate arrays, and nothing here ties their lengths or indexes together.
    ''' </summary>
    Dim strNumeroSerie As String()
    Dim strPoidsMoment As String()
    Dim bCycleEnCours As Boolean
    Dim bAttenteMarquage As Boolean
    Dim bSimulation As Boolean
End Structure
#End Region

#Region "Activation T500W Configuration"
Public Structure Stylus
    ''' <summary>
    ''' A Visual Basic structure must declare at least one instance field or event and constants do
    ''' not count, so this private field lets a constants-only structure compile.
    ''' </summary>
    Private Reserved As Byte
    ''' <summary>
    ''' Const members are implicitly Shared, so they are read as Stylus.Stylus3DS without an
    ''' instance.
    ''' </summary>
    Const Stylus3DS As String = "3DS"
    Const StylusSseries As String = "S series"
End Structure

Public Structure StylusType
    Private Reserved As Byte
    Const Pn As String = "Pn"
    Const Em As String = "Em"
    Const Sr As String = "Sr"
End Structure

Public Structure T500WDongleStruct
    Dim T500WPW05BackUp As Boolean
    Dim PW05Simple As Boolean
    Dim PW05CompletT500WSimple As Boolean
    Dim T500WComplet As Boolean
    Dim T500WIntegrateur As Boolean
    Dim CBOption As Boolean
    Dim OtherDatabases As Boolean
    Dim PCLogFile As Boolean
    Dim GroupsAndUsersManagement As Boolean
    Dim ExternalDevices As Boolean
    Dim IntegratorMode As Boolean
    ''' <summary>
    ''' For example, 40 = 8 + 32 carries only the T500WCompletValue and CBOptionValue bits, so 40
    ''' And 8 gives 8 while 40 And 16 gives 0.
    ''' </summary>
    Const T500WPW05BackUpValue As Integer = 1
    Const PW05SimpleValue As Integer = 2
    Const PW05CompletT500WSimpleValue As Integer = 4
    Const T500WCompletValue As Integer = 8
    Const T500WIntegrateurValue As Integer = 16
    Const CBOptionValue As Integer = 32
    Const OtherDatabasesValue As Integer = 64
    Const PCLogFileValue As Integer = 128
    Const GroupsAndUsersManagementValue As Integer = 256
    Const ExternalDevicesValue As Integer = 512
    Const IntegratorModeValue As Integer = 1024
End Structure
#End Region

#Region "Customer Project"
Public Structure BelbefenStruct
    Dim MarkingFilesFolder As String
    Dim ExcelFilePath As String
    ''' <summary>
    ''' Nothing until an array is assigned.
    ''' </summary>
    Dim Datas As String()
End Structure
#End Region
