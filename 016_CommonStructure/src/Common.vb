' Shared enumerations and plain value structures with no logic of their own: a two-way choice
' between a block and a whole file, a dialog result set, one Boolean access flag per
' operator-editable feature, and a name and password pair.
#Region "Language Identifiers Enumerations to report this kind of information to other software modules"
Public Enum TextToConsider
    Block
    File
End Enum
#End Region

#Region "FileIO.vb lines usage"
''' <summary>
''' Values are fixed explicitly from 0 to 4, so a stored or compared number keeps its meaning even
''' if members are reordered.
''' </summary>
Public Enum SpecificDialogResult
    Ok = 0
    Cancel = 1
    Abort = 2
    Rename = 3
    Replace = 4
End Enum
#End Region

#Region "Operator Access Structure"
''' <summary>
''' Every field defaults to False, so a newly declared instance grants no access until its flags are
''' set one by one.
''' </summary>
Public Structure OperatorAccessStruct
    Dim ApplyOnFirstBlockOnly As Boolean
    Dim Text As Boolean
    Dim X As Boolean
    Dim Y As Boolean
    Dim Height As Boolean
    Dim Angle As Boolean
    Dim Compression As Boolean
    Dim Spacing As Boolean
    Dim Radius As Boolean
    Dim Variables As Boolean
    Dim Counters As Boolean
    Dim Shifts As Boolean
    Dim CCUDateTime As Boolean
    Dim YearsCodes As Boolean
    Dim MonthsCodes As Boolean
    Dim DaysCodes As Boolean
    Dim DaysOfMonthCodes As Boolean
    Dim HoursCodes As Boolean
    Dim MarkingFilesTransfer As Boolean
    Dim FontsTransfer As Boolean
    Dim LogosTransfer As Boolean
    Dim IO As Boolean
    Dim Options As Boolean
    Dim FileVariables As Boolean
    Dim FileCounters As Boolean
    Dim XYAxis As Boolean
    Dim RotaryDevice As Boolean
    Dim ZAxis As Boolean
    Dim Comment As Boolean
    Dim DatabaseProfile As Boolean
End Structure
#End Region

#Region "Operator Structure"
Public Structure OperatorStuct
    Dim Name As String
    Dim Password As String
End Structure
#End Region
