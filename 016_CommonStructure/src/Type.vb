''' <summary>
''' Gathers constants, enums and plain data structures; only StatusIO has code beyond field
''' declarations. StatusIO reads the integer after the last space of a status string and tests
''' single bits of it. Several enums rely on implicit numbering, so member order fixes their values,
''' and the two counter column enums list their fields in different orders. Most structures are
''' public fields with no validation, and many numeric settings are held as strings.
''' </summary>
Public Class ConstantValues
    ''' <summary>
    ''' 25.4 is the number of millimetres in one inch, so 50.8 / 25.4 = 2 inches.
    ''' </summary>
    Public Const InchRatio As Single = 25.4
End Class

#Region " FileCounters "

''' <summary>
''' All values, including Start, Final and Increment, are held as strings. Each array field is sized
''' on its own, and nothing here keeps the arrays the same length or ties them to Count.
''' </summary>
Public Structure CountersStructure
    Public Count As Integer
    Public Length As Integer
    Public Type() As String
    Public Current() As String
    Public Start() As String
    Public Final() As String
    Public Increment() As String
    Public Batch() As String
    Public Reset() As String
    Public ResetType() As String
End Structure

''' <summary>
''' Implicit values 0 to 7 in declaration order, so reordering changes every value; there is no
''' member for ResetType.
''' </summary>
Public Enum CountersColumn
    COUNTER_NAME_COLUMN
    COUNTER_TYPE_COLUMN
    COUNTER_CURRENT_VALUE_COLUMN
    COUNTER_START_VALUE_COLUMN
    COUNTER_END_VALUE_COLUMN
    COUNTER_INCREMENT_COLUMN
    COUNTER_BATCH_COLUMN
    COUNTER_RESET_COLUMN
End Enum

#End Region

#Region " StatusIO "

''' <summary>
''' Both properties parse the same status string and differ only in the bit they test.
''' </summary>
Public Class StatusIO
    Public Shared ReadOnly Property ControlledMode(ByVal st As String) As Boolean
        Get
            ' And 32 yields 0 or 32, and any nonzero Integer converts to True. For "IO 160" (128 +
            ' 32) both properties are True, while "IO 32" makes only ControlledMode True.
            Return GetIO(st) And 32
        End Get
    End Property

    Public Shared ReadOnly Property IndependentMode(ByVal st As String) As Boolean
        Get
            Return GetIO(st) And 128
        End Get
    End Property

    Private Shared Function GetIO(ByVal st As String) As Integer
        ' LastIndexOf returns -1 when there is no space, so + 1 starts at 0 and the whole string
        ' is parsed. Non-numeric text makes CInt throw InvalidCastException.
        Return CInt(st.Substring(st.LastIndexOf(" ") + 1))
    End Function
End Class


#End Region

#Region " CUTools "

Public Enum CUMode
    Machine
    PC
    NEUTRAL
End Enum

''' <summary>
''' Only the first five values are explicit; the rest continue upward, so SmartCoder4 is 5, UC1G is
''' 19 and vVirtual is 37. Inserting a member in the middle shifts every later value.
''' </summary>
Public Enum CUGeneration
    UC200 = 0
    UC201 = 1
    UC4G = 2
    UC5G = 3
    UC6G = 4
    SmartCoder4
    SmartCoder4_ASCII
    CUOMR
    CUDUO
    CUSM
    CU_RS422
    CUGEN300
    CUGENERATIONXX0
    OHD
    BSP
    PC
    Rainbow
    IM4000_UMP
    IM4000_MMP
    UC1G
    UC2G
    UC3G
    CG5000
    CG200
    CG2010
    CG4
    SmartGrav_UC500
    HERMES
    MT1_0
    AMG320
    UC5
    UC10SC
    UC20
    CU2
    CU4
    CU4MultiHeads
    CU7
    vVirtual
End Enum

#End Region

#Region " Blocks "
Public Enum BlockStep
    StartPosition
    EndPosition
    Markings
End Enum
#End Region


''' <summary>
''' ModemType and WIFI continue the explicit numbering as 5 and 6.
''' </summary>
Public Enum CommType
    RS232 = 0
    TcpIp = 1
    USB = 2
    CAN = 3
    Bluetooth = 4
    ModemType
    WIFI
End Enum


''' <summary>
''' Every field starts as "" rather than Nothing, and all of them, including DHCP, are strings.
''' </summary>
Public Class BroadcastMachine
    Public Protocol As String = ""
    Public Firmware As String = ""
    Public MAC As String = ""
    Public IP As String = ""
    Public SN As String = ""
    Public DHCP As String = ""
End Class

Public Structure AccessParam
    Public ManagementActivated As Boolean
    Public LastAccessAdmin As Boolean
    Public PasswordForOperators As Boolean
End Structure

Public Enum DatabaseMode
    Sequential
    Conditional
    Mellaro
    KeysUsed
End Enum

''' <summary>
''' Explicit values 0 to 8, so reordering the members keeps their numbers.
''' </summary>
Public Enum DatabaseProviderEnum
    None = 0
    Access = 1
    Excel = 2
    Text = 3
    mySQL = 4
    SQLServer = 5
    Oracle = 6
    OtherOLEDBStandard = 7
    OtherOLEDBSpecific = 8
End Enum

Public Structure DatabaseProfileStruct
    Public Name As String
    ''' <summary>
    ''' Declared as a plain Integer rather than as DatabaseProviderEnum.
    ''' </summary>
    Public Provider As Integer
    Public FilePath As String
    Public Table As String
    Public SequentialMode As Boolean
    Public CurrentRow As Integer
    Public Rollback As Boolean
    Public ConditionnalFieldName As String
    Public IncludeFirstRow As Boolean
    Public User As String
    Public Password As String
    Public NumberOfMarkingsFieldName As String
    Public DoubleKeyForbidden As Boolean
    Public StoredProcedureName As String
    Public StoredUpdatedProcedureName As String
    Public KeysUsed() As String
    Public FieldSeparator As Char
End Structure

''' <summary>
''' EtiquFileLines holds a ListBox reference, so copying this structure gives both copies the same
''' control.
''' </summary>
Public Structure BraroviaStruct
    Public MarkingFilesFolder As String
    Public EtiquFileFolders() As String
    Public EtiquFileLines As ListBox
    Public CurrentLine() As String
End Structure

Public Structure AGCOYT605661Struct
    Public WorkFolderPath As String
    Public GravageCorrect As Boolean
End Structure

Public Structure RalnoTiaBrazilStruct
    Public DataFilePath As String
    Public WelneLixPath As String
    Public GravoSTylePath As String
    ''' <summary>
    ''' A Const inside a structure is shared, and it is read as
    ''' RalnoTiaBrazilStruct.SYMERIO_DBPROFILEKEYNAME without an instance.
    ''' </summary>
    Public Const SYMERIO_DBPROFILEKEYNAME As String = "SYMERIOCaminhoesBrasil"
End Structure

Public Structure ZALNOLIAStruct
    Public BladesFolderPath As String
    Public CognexParameters As CognexParametersStruct
    Public CognexAdvancedParameters As CognexAdvancedParametersStruct
    Public EvnerelReadingCommand As String
    Public LogbooksPath As String
    Public LogbooksFrequency As Integer
    Public MachineNo As String
    Public MasterMeasureFrequency As Integer
    Public MagneticCardReaderCOMPort As Integer
    Public ScannerDefaultString As String
End Structure

''' <summary>
''' Port, offsets, frequency and grades are all strings and need parsing before any numeric use.
''' </summary>
Public Structure CognexParametersStruct
    Public ActivateReading As Boolean
    Public IP As String
    Public Port As String
    Public User As String
    Public Password As String
    Public XOffset As String
    Public YOffset As String
    Public EncodedInformationsCell As String
    Public CellToActivateForVerification As String
    Public VerificationFrequency As String
    Public IAQGOverallGrade As String
    Public DistortionAngleGrade As String
    Public DotOSFailGrade As String
    Public DotPositionFailGrade As String
    Public CallSupervisorBadGrade As Boolean
End Structure

Public Structure CognexAdvancedParametersStruct
    Public DistortionAngle As String
    Public DotCenter As String
    Public SDevDotCenter As String
    Public DotDiameter As String
    Public SDevDotDiameter As String
    Public DotOvality As String
    Public SDevDotOvality As String
    Public PercDotOSFail As String
    Public PercDotPositionFail As String
End Structure

''' <summary>
''' Day and Month have the same values here as in ControlScreenLogFrequency, 0 and 1.
''' </summary>
Public Enum ControlScreenDuplicate
    Day = 0
    Month = 1
    Year = 2
    Never = 3
End Enum

Public Enum ControlScreenLogFrequency
    Day = 0
    Month = 1
End Enum

#Region " Fonts "

Public Structure FontCarac
    Public FontFamily As String
    Public FontSize As Integer
End Structure

Public Structure FontsStructure
    Public Name() As String
    Public Number() As String
    Public Dpd() As Boolean
End Structure

#End Region

#Region " Counters file "

''' <summary>
''' Implicit values 0 to 15 (NAME is 0, MAXDIGITS is 15). STARTVALUE comes before CURRENTVALUE here
''' but after it in CountersColumn, so the two enums are not interchangeable.
''' </summary>
Public Enum FileCountersColumns
    NAME
    TYPE
    STARTVALUE
    CURRENTVALUE
    ENDVALUE
    INCREMENT
    TYPEINCR
    TYPELOT
    BATCH
    RESET
    NTIMESMARKED
    OLDTEAM
    OLDWEEK
    PATH
    FILENAME
    MAXDIGITS
End Enum

#End Region

#Region " Real decimal characteristics "

''' <summary>
''' Nothing here checks that decMinimum is no larger than decMaximum or that iDecimalPlaces is in
''' range.
''' </summary>
Public Structure DecimalCharacteristics
    Public decMinimum As Decimal
    Public decMaximum As Decimal
    Public decIncrement As Decimal
    Public iDecimalPlaces As Integer
End Structure

#End Region

#Region " Days lists "

Public Structure DaysInWeekCodesStructure
    Public Length As Integer
    Public Code() As String
End Structure

Public Structure DaysInMonthCodesStructure
    Public Length As Integer
    Public Code() As String
End Structure

#End Region

#Region " DMC Structure "

Public Structure DMCStructure
    Public Actif As Integer
    Public typ_mark As String
    Public Capteur_origine As Byte
    Public Pas_par_tour As Single
    Public AXE As String
    Public Sens As String
    Public Position As String
    Public Rampe As Single
    Public Vmar As Single
    Public Vdep As Single
End Structure

#End Region

#Region " CU screen structure "

Public Structure CUBlockStructure
    Public MaxNumberOfBlocks As Integer
    Public MaxTextLength As Integer
End Structure

Public Structure CurrentCUSpeedsStructure
    Public Vm As Single
    Public Vd As Single
    Public Tup As Single
    Public Tdw As Single
    Public SpeedsByBlock As Boolean
End Structure

Public Structure AvailableCUOptions
    Public UID As Boolean
    Public IO As Boolean
    Public Ethernet As Boolean
    Public CommandInstruction As Boolean
    Public EncryptedInstruction As Boolean
    Public IfFunction As Boolean
    Public WriteLine As Boolean
    Public VarOut As Boolean
    Public CsvFile As Boolean
    Public QRCode As Boolean
    Public Datamatrix As Boolean
    Public VarBranch As Boolean
    Public FTP As Boolean
    Public GridMatrix As Boolean
    Public VarRENRENIA As Boolean
    Public SpiralDMX As Boolean
    Public Add As Boolean
    Public VarCounter As Boolean
    Public ZAxisOverride As Boolean
End Structure

Public Structure DataReceptionStructure
    Public MessageWhenWaitingForData As String
    Public MessageWhenDataReceived As String
    Public MessageWhenErroneousData As String
    Public CodeWhenMachineWaitingForData As String
    Public CodeWhenMachineReceivedData As String
    Public CodeWhenInvalidChecksumOrForbiddenDataReceived As String
    Public ForbiddenData As String
    Public bChecksum As Boolean
End Structure

''' <summary>
''' DateString and the numeric parts are separate fields that nothing here keeps in sync; Month and
''' Day are Bytes (0–255).
''' </summary>
Public Structure CUDateStructure
    Public DateString As String
    Public Year As Integer
    Public Month As Byte
    Public Day As Byte
End Structure

Public Structure CUHourStructure
    Public HourString As String
    Public Hour As Byte
    Public Minute As Byte
    Public Second As Byte
End Structure

#End Region

#Region " Communications "

''' <summary>
''' Port is held as a string, not a number.
''' </summary>
Public Structure EthernetConnectionStruct
    Public IP As String
    Public Port As String
    Public Name As String
    Public Head As String
    Public Active As Boolean
End Structure

#End Region

#Region " Graphic type "

Public Structure AxisConfigurationStruct
    Public iXPixelOffset As Integer
    Public iYPixelOffset As Integer
    Public sngXCourse As Single
    Public sngYCourse As Single
    Public sngPixelConversion As Single
    Public bInvertedAxis As Boolean
    Public iZoom As Integer
End Structure

#End Region

#Region " Common Variables "

''' <summary>
''' Path is Shared, so there is one value for the whole application, while Extension belongs to each
''' instance; copying a CurrentSoftFile copies only Extension.
''' </summary>
Public Structure CurrentSoftFile
    Public Shared Path As String
    Public Extension As String
End Structure

#End Region
