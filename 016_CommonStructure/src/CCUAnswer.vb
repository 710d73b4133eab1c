''' <summary>
''' Defines three classes made only of Public Const String members: a long set of answer
''' identifiers, a set of uppercase option words and a set of free-form version labels. None of them
''' has methods, fields or instances. They are used only through their constant text, and any
''' comparison sees a constant's value, not its name. In CUAnswer the text almost always repeats the
''' member name, while CUOptions and SpecName hold texts that often differ from their names in case,
''' spacing or content.
''' </summary>
Public Class CUAnswer

    ''' <summary>
    ''' This is the one member in CUAnswer whose text differs from its name: it holds
    ''' "AnswerAborted", so matching on the word "ReadingAborted" would not find it.
    ''' </summary>
    Public Const ReadingAborted As String = "AnswerAborted"
    ''' <summary>
    ''' Holds the word itself, so it is a real string and never equals Nothing.
    ''' </summary>
    Public Const Null As String = "Null"
    ''' <summary>
    ''' Also the literal word, which makes it a different value from a zero-length string.
    ''' </summary>
    Public Const Empty As String = "Empty"
    Public Const AutonomousMode As String = "AutonomousMode"

    ''' <summary>
    ''' Like the rest of the class, each text here equals its member name, so ZAxisOffLimits is
    ''' "ZAxisOffLimits".
    ''' </summary>
    Public Const ZAxisOffLimits As String = "ZAxisOffLimits"
    Public Const MarkingHeadOffLimits As String = "MarkingHeadOffLimits"

    Public Const DatamatrixDefault As String = "DatamatrixDefault"
    Public Const SensorDefault As String = "SensorDefault"

    ''' <summary>
    ''' OriginError, the three per-axis OriginDefault texts and the later ErrorOriginX,
    ''' ErrorOriginY, ErrorOriginXY, ErrorOriginReturn and ErrorOriginDefault are all different
    ''' strings, so a check for one origin case never matches another.
    ''' </summary>
    Public Const OriginError As String = "OriginError"
    Public Const ZOriginDefault As String = "ZOriginDefault"
    Public Const XOriginDefault As String = "XOriginDefault"
    Public Const YOriginDefault As String = "YOriginDefault"

    Public Const PowerFailureOnXMotor As String = "PowerFailureOnXMotor"
    Public Const PowerFailureOnYMotor As String = "PowerFailureOnYMotor"
    Public Const StopInMarkingCycleDetected As String = "StopInMarkingCycleDetected"

    ''' <summary>
    ''' SyntaxError, SemanticError and the later UnknownCommand group are separate texts, so each
    ''' needs its own comparison.
    ''' </summary>
    Public Const SyntaxError As String = "SyntaxError"
    Public Const SemanticError As String = "SemanticError"
    Public Const InvalidOption As String = "InvalidOption"
    Public Const DownloadingComplete As String = "DownloadingComplete"
    Public Const DownloadingError As String = "DownloadingError"

    ''' <summary>
    ''' These are plain identifiers with no number attached, so no limit or size value travels with
    ''' them.
    ''' </summary>
    Public Const MemoryFull As String = "MemoryFull"
    Public Const MaximumNumberOfLinesExceeded As String = "MaximumNumberOfLinesExceeded"
    Public Const SavingError As String = "SavingError"
    Public Const LogoSizeTooBig As String = "LogoSizeTooBig"

    Public Const DataReceptionDefault As String = "DataReceptionDefault"
    Public Const MarkingInterruptionSignal As String = "MarkingInterruptionSignal"
    Public Const PCModeExit As String = "PCModeExit"
    Public Const ResumeMarkingSignal As String = "ResumeMarkingSignal"
    Public Const PowerOn As String = "PowerOn"
    Public Const CommunicationParametersValidated As String = "CommunicationParametersValidated"
    Public Const PauseFromMarking As String = "PauseFromMarking"
    Public Const WaitingForData As String = "WaitingForData"

    Public Const ReceivedAndSavedDataDuringMarking As String = "ReceivedAndSavedDataDuringMarking"
    Public Const SpeedChangeValidated As String = "SpeedChangeValidated"
    ''' <summary>
    ''' ReadyToMark, StatusReadyToMark, CUInMachineModeAndReadyToMark and MarkingIsReady are four
    ''' distinct strings, so a comparison against one of them never matches the others.
    ''' </summary>
    Public Const ReadyToMark As String = "ReadyToMark"
    Public Const MarkingComplete As String = "MarkingComplete"
    Public Const MarkingStopped As String = "MarkingStopped"
    ''' <summary>
    ''' The text and the name share this spelling, so comparisons should use the constant rather
    ''' than a retyped word.
    ''' </summary>
    Public Const MarkingStopAcquited As String = "MarkingStopAcquited"
    Public Const ZAxisAtOrigin As String = "ZAxisAtOrigin"
    Public Const ZAxisConfigurationValidated As String = "ZAxisConfigurationValidated"
    Public Const Locked As String = "Locked"

    ''' <summary>
    ''' The Status-prefixed texts are kept apart from the plain answers above; for example,
    ''' StatusMarking is distinct from both MarkingComplete and MarkingStopped.
    ''' </summary>
    Public Const StatusWaitingForProgrammation As String = "StatusWaitingForProgrammation"
    Public Const StatusReadyToMark As String = "StatusReadyToMark"
    Public Const StatusMarking As String = "StatusMarking"
    Public Const StatusAtOrigins As String = "StatusAtOrigins"
    Public Const StatusNotAtOrigins As String = "StatusNotAtOrigins"

    Public Const MarkedTextReceived As String = "MarkedTextReceived"
    Public Const CUInMachineModeAndReadyToMark As String = "CUInMachineModeAndReadyToMark"
    Public Const AskingForPassword As String = "AskingForPassword"
    ''' <summary>
    ''' Like Null and Empty, this holds the word itself, not Nothing.
    ''' </summary>
    Public Const NoAnswer As String = "NoAnswer"

    'Command Answer
    Public Const UnknownCommand As String = "UnknownCommand"
    ''' <summary>
    ''' NotEnoughParameters and TooManyParameters are separate texts, as are WrongParameter and
    ''' WrongParameterValue, and UnknownParameter and UnknownParameterValue further down.
    ''' </summary>
    Public Const NotEnoughParameters As String = "NotEnoughParameters"
    Public Const TooManyParameters As String = "TooManyParameters"
    Public Const WrongParameter As String = "WrongParameter"
    Public Const WrongParameterValue As String = "WrongParameterValue"
    Public Const TooManyCharacters As String = "TooManyCharacters"
    Public Const FileNotExist As String = "FileNotExist"

    Public Const UnknownParameter As String = "UnknownParameter"
    Public Const UnknownParameterValue As String = "UnknownParameterValue"
    Public Const ParameterIsNotString As String = "ParameterIsNotString"
    Public Const InvalidFileExtension As String = "InvalidFileExtension"
    Public Const NoOptionValidated As String = "NoOptionValidated"

    ''' <summary>
    ''' FileNotExist, NoFile, NoFileFound and CannotOpenFile are all separate strings, and so are
    ''' NoMarkingFileLoaded and NoMarkingLoaded.
    ''' </summary>
    Public Const DeviceNotAvailable As String = "DeviceNotAvailable"
    Public Const MarkingAlreadyInProgress As String = "MarkingAlreadyInProgress"
    Public Const NoMarkingToStop As String = "NoMarkingToStop"
    Public Const MachineNotReady As String = "MachineNotReady"
    Public Const NoMarkingFileLoaded As String = "NoMarkingFileLoaded"
    Public Const CannotOpenFile As String = "CannotOpenFile"
    Public Const UnknownMode As String = "UnknownMode"
    Public Const NoMoreMarkingLeft As String = "NoMoreMarkingLeft"
    Public Const NoFile As String = "NoFile"
    Public Const NoRENRENIAFile As String = "NoRENRENIAFile"
    Public Const FileAlreadyLoaded As String = "FileAlreadyLoaded"
    Public Const ResetOpened As String = "ResetOpened"
    Public Const Overloaded As String = "Overloaded"
    Public Const VarInPcPause As String = "VarInPcPause"
    Public Const InputStringTooLong As String = "InputStringTooLong"
    Public Const MarkingOutOfRange As String = "MarkingOutOfRange"
    Public Const CriticalTemperature As String = "CriticalTemperature"
    Public Const ErrorOriginX As String = "ErrorOriginX"
    Public Const ErrorOriginY As String = "ErrorOriginY"
    Public Const ErrorOriginReturn As String = "ErrorOriginReturn"
    Public Const ErrorOriginDefault As String = "ErrorOriginDefault"
    Public Const ErrorCOM As String = "ErrorCOM"
    Public Const ErrorOriginXY As String = "ErrorOriginXY"
    Public Const WaitingADCommand As String = "WaitingADCommand"

    'CSV related answers
    Public Const CSVFileError As String = "CSVFileError"
    ''' <summary>
    ''' The CSV answers carry no row number and no separator value; only the identifying text is
    ''' defined.
    ''' </summary>
    Public Const NoRowSearchInCSVFile As String = "NoRowSearchInCSVFile"
    Public Const TooRowSearchInCSVFile As String = "TooRowSearchInCSVFile"
    Public Const ErrorSeparatorInCSVFile As String = "ErrorSeparatorInCSVFile"

    Public Const NoFileFound As String = "NoFileFound"
    Public Const NoFileCounterFound As String = "NoFileCounterFound"
    Public Const NoNumericValue As String = "NoNumericValue"
    Public Const DefaultCalled As String = "DefaultCalled"
    Public Const IncorrectBatchInCSV As String = "IncorrectBatchInCSV"
    Public Const DefaultDetected As String = "DefaultDetected"
    Public Const OriginReturnRequired As String = "OriginReturnRequired"

    'Specific CC answers
    Public Const OutOfRange As String = "OutOfRange"
    ''' <summary>
    ''' OutOfRange and MarkingOutOfRange are two different strings, as are ErrorDatamatrix and
    ''' DatamatrixDefault.
    ''' </summary>
    Public Const FileSizeLimitExceeded As String = "FileSizeLimitExceeded"
    Public Const NoUTF8Format As String = "NoUTF8Format"
    Public Const UnknownFileFormat As String = "UnknownFileFormat"
    Public Const NoMarkingLoaded As String = "NoMarkingLoaded"
    Public Const OnlyInEthernetMode As String = "OnlyInEthernetMode"
    Public Const MarkingIsReady As String = "MarkingIsReady"
    Public Const BimanualError As String = "BimanualError"
    Public Const PFDStop As String = "PFDStop"

    Public Const ErrorDatamatrix As String = "ErrorDatamatrix"

End Class 'CUAnswer

''' <summary>
''' Every value is uppercase, and several contain a space or an underscore, so none can be produced
''' just by upper-casing the member name; for example, IfFunction gives "IF" and UID gives "U_ID".
''' </summary>
Public Class CUOptions

    Public Const UID As String = "U_ID"
    Public Const IO As String = "IO"
    Public Const Ethernet As String = "ETHERNET"
    Public Const FTP As String = "FTP"
    ''' <summary>
    ''' Multi-word options use a single space, as in "GRID MATRIX" and "Z AXIS OVERRIDE", so an
    ''' exact comparison with any other spacing fails.
    ''' </summary>
    Public Const GridMatrix As String = "GRID MATRIX"
    Public Const CommandInstruction As String = "COMMAND INSTRUCTION"
    Public Const EncryptedInstruction As String = "ENCRYPTED INSTRUCTION"
    Public Const IfFunction As String = "IF"
    Public Const WriteLine As String = "WRITE LINE"
    Public Const VarOut As String = "VAR OUT"
    Public Const CsvFile As String = "CSV FILE"
    Public Const QRCode As String = "QR CODE"
    Public Const Datamatrix As String = "DATAMATRIX"
    Public Const VarBranch As String = "VAR BRANCH"
    Public Const VarRENRENIA As String = "VAR RENRENIA"
    Public Const Add As String = "ADD"
    Public Const VarCounter As String = "VAR COUNTER"
    Public Const Spiral As String = "SPIRAL"
    Public Const ZAxisOverride As String = "Z AXIS OVERRIDE"

End Class 'CUOptions

''' <summary>
''' The labels are free-form, mixing case, spaces, slashes and bracketed reference codes, and most
''' do not match their member names. When comparing, use the constant rather than a typed copy.
''' </summary>
Public Class SpecName

    Public Const Standard As String = "STANDARD"
    Public Const Mellaro As String = "MELLARO"
    Public Const Tellerix As String = "TELLERIX"
    Public Const ZodiacTunisie As String = "ZODIAC"
    Public Const MibetroLornerenMalaisie As String = "MIBETRO-LORNEREN MALAYSIA YT526605"
    Public Const ZodiacEspagne As String = "ZODIAC ESPAGNE YT479710"
    Public Const BraroviaLormevan As String = "BRAROVIA"
    Public Const BelbefenGVTKK As String = "YT509170 / YT641978"
    ''' <summary>
    ''' This is one of the few mixed-case labels, so an ordinal comparison against an all-uppercase
    ''' form would not match.
    ''' </summary>
    Public Const MarkingDataInput As String = "Marking Data Input"

    Public Const RalnoTiaBrazil As String = "SYMERIO Caminhões Brasil"
    Public Const Galtato As String = "GALTATO D13186"
    Public Const Obtanix As String = "OBTANIX YT612906 / YT639173"
    Public Const WelvedexYT605661 As String = "WELVEDEX YT605661"
    Public Const JaldaNia48805 As String = "PRIDERIO ON48805/ON49286"
    Public Const MivazaYT686110 As String = "MIVAZA SQY YT686110"
    Public Const ZALNOLIAMarkSN As String = "ZALNOLIA MARKSN"

    Public Const TeldatixON52095 As String = "TELDATIX ON52095"

    Public Const EDLImpacts As String = "EDL Impacts"

    Public Const TabletteWindows8 As String = "TABW8"

    Public Const TestBT As String = "Test Bluetooth"

    Public Const PelriMexCompanyInc_SP18042 As String = "B.H. AIRCRAFT COMPANY INC. [SP 18042]"

    Public Const SP18276_NORRONIA As String = "QUATEVO [SP 18276]"

    Public Const RALTAVEL As String = "RALTAVEL"

    Public Const SP19074_SELDELIO As String = "SELDELIO FENNOTOR [SP 19074]"

    Public Const BRQ_Test As String = "BRQ_TEST"
    ''' <summary>
    ''' The text here shares nothing with the member name, so the name gives no hint of the label it
    ''' holds.
    ''' </summary>
    Public Const CustoZAxis As String = "SP 20152"

End Class 'SpecName
