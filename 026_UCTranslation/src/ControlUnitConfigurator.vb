' Sets up a control-unit configurator from either a machine object or a communication port, and
' builds its syntax tables in every constructor. DataCollectionToVisualRepresentation then turns
' encoded lines into colour- and size-tagged display text using those tables.
Imports Database
Imports Communication
Imports System.Convert
Imports CommonStructure
Imports TorroZa

Partial Public Class ControlUnitConfigurator
    Inherits Uc


    Private iLinesCount As Integer
    Protected mApplicationParameters As ApplicationParameters
    ''' <summary>
    ''' VB array bounds are inclusive, so these hold 26, 36 and 16 entries.
    ''' </summary>
    Private strCaracAlphabetic(25) As String
    Private strCaracAlphanumeric(35) As String
    Private strCaracHexadecimal(15) As String

    Public Sub New()
        SyntaxDescriptionInitialisation()
    End Sub

    Public Sub New(ByRef Machine As Machine, ByVal oApplicationParameters As ApplicationParameters)
        MyBase.New()
        m_Machine = Machine
        m_Machine.bUC8 = True
        m_ApplicationParameters = oApplicationParameters

        ' Runs before the bounds and unit setup, so the syntax tables are already built when those
        ' calls run.
        SyntaxDescriptionInitialisation()

        SetBoundsAccordingToVersion()
        SetUnit(m_ApplicationParameters.Units)
    End Sub

    Public Sub New(ByVal CommunicationPort As GenericCommunication, ByVal oApplicationParameters As ApplicationParameters, Optional ByVal strUnits As String = "mm", Optional ByVal CCUName As String = "")
        m_CommunicationPort = CommunicationPort
        m_ApplicationParameters = oApplicationParameters
        m_Machine.CUGeneration = CUGeneration.UC5G
        m_Machine.Name = CCUName

        ' Builds the syntax tables before the control unit is queried.
        SyntaxDescriptionInitialisation()

        GetInformationFromCU()
    End Sub

    Public Overrides Function DataCollectionToVisualRepresentation(ByVal DataCollection As Collection) As String
        Dim i As Integer
        Dim j As Integer
        Dim aLine() As String
        Dim intIndex As Integer
        Dim StringVisualRepresentation As String = ""
        Dim strEndOfVisualRepresentation As String
        Dim StringCoding As String

        For i = 0 To DataCollection.Count - 1
            ' The Collection is 1-based, hence i + 1. Each item is split on line feeds: field 0 is
            ' the format code and the later fields are the values.
            aLine = (CType(DataCollection(i + 1), String)).Split(Chr(10))
            'Is it a materialised line of code?
            intIndex = Array.IndexOf(FormatTextCodeArray, aLine(0))
            ' Items whose code is not in FormatTextCodeArray are skipped; the code's position also
            ' indexes TextSyntaxDescription.
            If intIndex >= 0 Then
                Select Case TextSyntaxDescription(intIndex).FormatCode
                    Case "FreeText"
                        ' Each output line starts with colour, then size, each followed by
                        ' Chr(14).
                        strEndOfVisualRepresentation = "Black" & Chr(14) & "8" & Chr(14)
                    Case Else
                        strEndOfVisualRepresentation = "Blue" & Chr(14) & "10" & Chr(14)
                End Select
                StringCoding = TextSyntaxDescription(intIndex).StringVisualRepresentation
                For j = 1 To aLine.GetUpperBound(0)
                    ' Placeholder (?<j>) takes field j, so "C\nA\nB" turns (?<1>) into A and
                    ' (?<2>) into B.
                    StringCoding = StringCoding.Replace("(?<" & Convert.ToString(j) & ">)", aLine(j))
                Next j
                StringVisualRepresentation &= strEndOfVisualRepresentation & StringCoding & Chr(10)
            End If
        Next i

        DataCollectionToVisualRepresentation = StringVisualRepresentation
    End Function


    ''' <summary>
    ''' Column indices of the counter table; the start value (2) comes before the current value (3).
    ''' </summary>
    Private Const COUNTER_NAME_COLUMN As Integer = 0
    Private Const COUNTER_TYPE_COLUMN As Integer = 1
    Private Const COUNTER_CURRENT_VALUE_COLUMN As Integer = 3
    Private Const COUNTER_START_VALUE_COLUMN As Integer = 2
    Private Const COUNTER_END_VALUE_COLUMN As Integer = 4
    Private Const COUNTER_INCREMENT_COLUMN As Integer = 5
    Private Const COUNTER_TYPEINC_COLUMN As Integer = 6
    Private Const COUNTER_LOTTYPE_COLUMN As Integer = 7
    Private Const COUNTER_BATCH_COLUMN As Integer = 8
    Private Const COUNTER_RESET_COLUMN As Integer = 9
    Private Const COUNTER_NTIMESMARKED_COLUMN As Integer = 10
    Private Const COUNTER_OLDTEAM_COLUMN As Integer = 11
    Private Const COUNTER_OLDWEEKDAY_COLUMN As Integer = 12
    Private Const COUNTER_MAXDIGITS_COLUMN As Integer = 13
    ''' <summary>
    ''' Equals the number of indices 0 to 13.
    ''' </summary>
    Private Const COLUMNS_NUMBER As Integer = 14

End Class
