''' <summary>
''' Structures for a marking file's header data and editing state, plus a group of PC-side stores.
''' MarkingFileStructure holds version, machine id, marking count, path, dates and units.
''' StructFileStatus tracks the marking, read-only and modified flags, the current and selected
''' block positions and a nested graphics view state. The PC structures hold counters as parallel
''' arrays, code tables, shifts and variables held in Hashtables.
''' </summary>
Public Structure MarkingFileStructure
    Dim SoftVersion As String
    Dim MachineID As Integer
    Dim MachineVersion As String
    ''' <summary>
    ''' Long, so the count is 64-bit.
    ''' </summary>
    Dim NumberOfMarkings As Long
    Dim FilePath As String
    Dim Opened As Boolean
    ''' <summary>
    ''' Both dates are stored as text, so no date checking happens here.
    ''' </summary>
    Dim CreationDate As String
    Dim ModificationDate As String
    Dim Units As Byte
End Structure

#Region "T500W Threshold For Some Changes"
Public Structure StructFileStatus
    Dim bMarking As Boolean
    Dim bReadOnly As Boolean
    Dim iBlockPosition As Integer
    Dim bModified As Boolean
    Dim Graphics As StructGraphicsMode
    ''' <summary>
    ''' Separate from the single iBlockPosition, and Nothing until an array is assigned.
    ''' </summary>
    Dim iSelectedBlocksPositions As Integer()
End Structure

Public Structure StructGraphicsMode
    Dim bActivated As Boolean
    Dim bDisplayGrid As Boolean
    ''' <summary>
    ''' Byte, so zoom values run from 0 to 255.
    ''' </summary>
    Dim byteZoom As Byte
    Dim iWidth As Integer
    Dim iHeight As Integer
    Dim bDisplaySegmentsStylusUp As Boolean
    Dim bDisplayBlocksNumbers As Boolean
    Dim ptAutoScrollPosition As Point
End Structure
#End Region

#Region "PC Variables"
''' <summary>
''' Entry i of every array describes counter i; Count is a separate field, and nothing here keeps it
''' in step with the array lengths.
''' </summary>
Public Structure PCCountersStructure
    Dim Count As Integer
    Dim Type() As TCounterType
    Dim Current() As String
    Dim Start() As String
    Dim Final() As String
    Dim Increment() As String
    Dim Batch() As Integer
    Dim Reset() As String
End Structure

Public Structure PCDaysInMonthCodesStructure
    Dim Length As Integer
    Dim Code() As String
End Structure

Public Structure PCDaysInWeekCodesStructure
    Dim Length As Integer
    Dim Code() As String
End Structure

Public Structure PCHoursCodesStructure
    Dim Length As Integer
    Dim Code() As String
End Structure

Public Structure PCMonthsCodesStructure
    Dim Length As Integer
    Dim Code() As String
End Structure

''' <summary>
''' Same fields as ShiftsStructure but a distinct type, so values must be copied field by field
''' between them.
''' </summary>
Public Structure PCShiftsStructure
    Dim NumberOfDays As Integer
    Dim CountPerDay As Integer
    Dim Length As Integer
    Dim BeginHour(,) As String
    Dim EndHour(,) As String
    Dim Code(,) As String
End Structure

Public Structure PCVariables
    Dim Counters As PCCountersStructure
    ''' <summary>
    ''' Nothing until a New Hashtable is assigned; keys and values are Object, so reads need a cast.
    ''' </summary>
    Dim Variables As Hashtable  'Classical variables
    Dim Shifts As PCShiftsStructure
End Structure

Public Structure PCVariablesStructure
    Dim Value As Hashtable
End Structure

''' <summary>
''' Same layout as YearsCodesStructure but a distinct type, so the two cannot be assigned to each
''' other directly.
''' </summary>
Public Structure PCYearsCodesStructure
    Dim Count As Integer
    Dim Length As Integer
    Dim BaseYear As Integer
    Dim Code() As String
End Structure
#End Region
