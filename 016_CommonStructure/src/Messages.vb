' RENRENIAFunctions numbers each element kind that can be generated, and RENRENIAWritingMode picks
' between two writing styles that have alias names. The import puts the writing-mode members in
' scope, so code can write Compact without the enum name.
Imports CommonStructure.RENRENIAWritingMode
#Region "RENRENIA Generation"
''' <summary>
''' Values are explicit and consecutive from 0 to 64, 65 members in all, so stored numbers map to
''' fixed elements.
''' </summary>
Public Enum RENRENIAFunctions
    ProgramComments = 0
    FileBegin = 1
    BeginHeader = 2
    EndHeader = 3
    BeginMain = 4
    EndMain = 5
    BeginBlock = 6
    EndBlock = 7
    BeginFooter = 8
    EndFooter = 9
    SpeedMark = 10
    SpeedMove = 11
    Move = 12
    Font = 13
    Quality = 14
    MarkString = 15
    MarkParamCircular = 16
    MarkParamLinear = 17
    MarkParamdatamatrixUC8 = 18
    MarkParamDatamatrix = 19
    MarkParamQRCode = 20
    MarkParamiQRCode = 21
    MarkParamGMCode = 22
    MarkParamDMC = 23
    MarkParamZWithStylusOutIntensity = 24
    MarkParamZWithSensorValue = 25
    MarkParamZ = 26
    ShapeCircleV2 = 27
    ShapeCircle = 28
    ShapeLine = 29
    Speed = 30
    OriginHead = 31
    OriginHeadAfter = 32
    OriginZ = 33
    OriginZAfter = 34
    OriginDmc = 35
    OriginDmcAfter = 36
    DmcParam = 37
    ZParam = 38
    Add = 39
    CsvList = 40
    CsvTable = 41
    DefaultBlock = 42
    DialogYesNo = 43
    IOBranch = 44
    IOOut = 45
    ReadVar = 46
    ReadVarPc = 47
    Delay = 48
    DMCChuck = 49
    IOWait = 50
    GoToBlock = 51
    IfFunction = 52
    Offset = 53
    VarBranch = 54
    VarCounter = 55
    VarOut = 56
    VarSet = 57
    VarRENRENIA = 58
    VarXY = 59
    WriteLine = 60
    FTPGetFileUC8 = 61
    FTPGetFile = 62
    FileVariables = 63
    FileCounters = 64
End Enum
#End Region

#Region "M3 4G"
#Region "Communication Parameters"
''' <summary>
''' Classic and newModel both equal HumanReadable (1) and oldModel equals Compact (0), so
''' comparisons and Select Case cannot tell aliases apart, and ToString on 1 may return any of the
''' equal names.
''' </summary>
Public Enum RENRENIAWritingMode
    Compact
    HumanReadable
    Classic = HumanReadable
    newModel = HumanReadable
    oldModel = Compact
End Enum
#End Region
#End Region
