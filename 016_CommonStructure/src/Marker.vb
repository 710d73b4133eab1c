' Small data structures for shift tables, variable values, I/O board names, a spy flag, serial
' link settings and a point with a Boolean flag attached.
Imports System.IO.Ports

#Region "Shifts"
Public Structure ShiftsStructure
    Dim NumberOfDays As Integer
    Dim CountPerDay As Integer
    Dim Length As Integer
    ''' <summary>
    ''' These two-dimensional arrays are declared without bounds, so they must be dimensioned with
    ''' ReDim before any indexing.
    ''' </summary>
    Dim BeginHour(,) As String
    Dim EndHour(,) As String
    Dim Code(,) As String
End Structure
#End Region

#Region "Variables"
Public Structure VariablesStructure
    Dim Count As Integer
    Dim Length As Integer
    Dim Value() As String
End Structure
#End Region

#Region "IO"
Public Structure IOBoardStructure
    Dim InputsCount As Integer
    Dim OutputsCount As Integer
    Dim InputName As String()
    Dim OutputName As String()
End Structure
#End Region

#Region "Spy"
Public Structure SpyCarac
    Dim Activated As Boolean
End Structure
#End Region

#Region "R S 2 3 2 C o n n e c t i o n"
''' <summary>
''' Bauds is kept as a String while Parity, DataBits and StopBits are Integers, so a serial port
''' setup has to convert the baud text.
''' </summary>
Public Structure RS232ConnectionStruct
    Dim COMPort As String
    Dim Bauds As String
    Dim Parity As Integer
    Dim DataBits As Integer
    Dim StopBits As Integer
    Dim Name As String
    Dim Active As Boolean
End Structure
#End Region

#Region "Laser API"
Public Structure StructExtendedPoint
    Dim pt As PointF
    Dim type As Boolean
End Structure
#End Region
