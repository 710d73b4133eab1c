' Machine gathers everything held about one connected unit into a single value-type record:
' connection flags and settings, axis and speed figures, version strings, fonts, logos, programs,
' code tables, counters, variables, shifts, I/O boards and a long run of DecimalCharacteristics
' fields. Several nested types come from the other files, such as LogosStructure,
' ProgramsStructure, ShiftsStructure, VariablesStructure, YearsCodesStructure and
' IOBoardStructure. Because Machine is a Structure, assigning it copies every value field. Its
' array fields still point to the same arrays, so a change to an element through one copy shows
' through the other.
Imports System.Windows.Forms
Public Structure Machine
    Dim Images As structImages
    Dim Connected As Boolean
    Dim RS232ActivatedConnection As Boolean
    Dim Tete As String
    Dim Serie As String
    Dim PasX As Single
    Dim PasY As Single
    Dim VmMax As Single
    Dim VdMax As Single
    Dim VmMaxmm As Single
    Dim VdMaxmm As Single
    Dim Entrees As Integer
    Dim Sorties As Integer
    Dim UCBar As Boolean
    Dim PCBar As Boolean
    Dim InversY As Integer
    Dim RetOrg As Integer
    Dim Distri As Integer
    ''' <summary>
    ''' Byte field, so it only holds 0 to 255.
    ''' </summary>
    Dim Zone As Byte
    Dim Ra As Single
    Dim VitMar As Single
    Dim VitDep As Single
    Dim StartStop As Integer
    Dim TUp As Single
    Dim TDw As Single
    Dim PC As Integer
    Dim DMC As Integer
    Dim DMCName As String
    ''' <summary>
    ''' Byte field, range 0 to 255, unlike the Integer flags around it.
    ''' </summary>
    Dim HPGL As Byte
    Dim CB As Integer
    Dim Matrix As Integer
    Dim TH As Integer
    Dim TB As Integer
    Dim EM As Boolean
    Dim EVMac As Boolean
    Dim ELEC As Boolean
    Dim Id As Integer
    Dim CourseX As Single
    Dim CourseY As Single
    Dim CourseZ As Single
    Dim CourseXmm As Single
    Dim CourseYmm As Single
    Dim CourseZmm As Single
    Dim I_Boost As Integer
    Dim I_StandBy As Integer
    Dim Pas_mm_X As Single
    Dim Pas_mm_Y As Single
    Dim Pas_mm_Z As Single
    Dim AxeZ As Integer
    Dim AxeZName As String
    Dim AxeZCourse As Single
    Dim Reset As Integer
    Dim ResDmc As Integer
    Dim Meca As Integer
    Dim Version As String
    Dim iVersion As Single
    Dim Spe As String
    Dim Name As String
    Dim PourcentageMemoireDispo As String
    Dim Block As CUBlockStructure
    Dim UCDate As CUDateStructure
    Dim UCHour As CUHourStructure
    Dim DefaultFont As String
    Dim Te As String
    Dim R As String
    Dim CommType As CommType
    Dim CommParameters As String
    Dim Units As String
    Dim NumberOfDecimalPlaces As Integer
    Dim CurrentUnitFactor As Single
    Dim OffLimitsControl As Boolean
    Dim CharacterCase As Boolean
    Dim CUGeneration As CUGeneration
    Dim Fonts As FontsStructure
    Dim Logos As LogosStructure
    Dim Programs As ProgramsStructure
    ''' <summary>
    ''' Nothing until an array is assigned, so check it before taking Length or indexing.
    ''' </summary>
    Dim Strokes As String()
    Dim Counters As CountersStructure
    Dim Variables As VariablesStructure
    Dim Shifts As ShiftsStructure
    ''' <summary>
    ''' Carries Count, Length, BaseYear and a Code array, and that array stays Nothing until
    ''' allocated.
    ''' </summary>
    Dim YearsCodes As YearsCodesStructure
    Dim MonthsCodes As MonthsCodesStructure
    Dim DaysInWeekCodes As DaysInWeekCodesStructure
    Dim DaysInMonthCodes As DaysInMonthCodesStructure
    Dim HoursCodes As HoursCodesStructure
    Dim QuantAvailable As Boolean
    ''' <summary>
    ''' Each board element carries its own input and output name arrays, so both the outer array and
    ''' each inner array need allocating.
    ''' </summary>
    Dim IOCard As IOBoardStructure()
    ''' <summary>
    ''' Byte, so it ranges from 0 to 255.
    ''' </summary>
    Dim ActualUC4GLanguageIndex As Byte
    Dim Languages As String()
    Dim CurrentCUSpeeds As CurrentCUSpeedsStructure
    Dim DMCParameters As DMCStructure
    Dim sngMaxHeight As Single
    Dim sngMaxHeightmm As Single
    Dim DataReception As DataReceptionStructure
    Dim FileExtension As String
    Dim FontExtension As String
    Dim LogoExtension As String
    ''' <summary>
    ''' Each of these fields is a separate DecimalCharacteristics value, one per named quantity, and
    ''' they share nothing with one another.
    ''' </summary>
    Dim XCharacteristics As DecimalCharacteristics
    Dim YCharacteristics As DecimalCharacteristics
    Dim XCircularCharacteristics As DecimalCharacteristics
    Dim YCircularCharacteristics As DecimalCharacteristics
    Dim ZCharacteristics As DecimalCharacteristics
    Dim HeightCharacteristics As DecimalCharacteristics
    Dim AngleCharacteristics As DecimalCharacteristics
    Dim DiameterCharacteristics As DecimalCharacteristics
    Dim SpacingCharacteristics As DecimalCharacteristics
    Dim CompressionCharacteristics As DecimalCharacteristics
    Dim ItalicCharacteristics As DecimalCharacteristics
    Dim DelayCharacteristics As DecimalCharacteristics
    Dim StrengthCharacteristics As DecimalCharacteristics
    Dim SpeedMarkCharacteristics As DecimalCharacteristics
    Dim SpeedMoveCharacteristics As DecimalCharacteristics
    Dim QualityCharacteristics As DecimalCharacteristics
    Dim ParametersValues As structParametersValues
    Dim XRadiusCharacteristics As DecimalCharacteristics
    Dim YRadiusCharacteristics As DecimalCharacteristics
    Dim MacAddress As String
    Dim IP As String
    Dim AutonomousModeActive As Boolean
    Dim ResetDefault As Boolean
    Dim AvailableOptions As AvailableCUOptions
    ''' <summary>
    ''' Two independent Booleans; nothing in the structure stops both from being True at once.
    ''' </summary>
    Dim bUC8 As Boolean
    Dim bUC500Legacy As Boolean
    ''' <summary>
    ''' Plain String fields, so nothing limits them to the constants declared in the Stylus and
    ''' StylusType structures.
    ''' </summary>
    Dim Stylus As String
    Dim StylusType As String
End Structure
