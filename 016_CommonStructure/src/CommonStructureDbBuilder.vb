' Array-based structures: logos and programs keep each attribute in its own parallel array, and
' the hour, month and year code structures pair a Length with a Code array.
#Region "Page 7"
#Region "Get Start"
Public Structure LogosStructure
    Dim Name() As String
    Dim Number() As String
End Structure

''' <summary>
''' Name, Number, Comment and Size at the same index describe one program, and all four arrays are
''' Nothing until sized.
''' </summary>
Public Structure ProgramsStructure
    Dim Name() As String
    Dim Number() As String
    Dim Comment() As String
    Dim Size() As Single
End Structure

Public Structure HoursCodesStructure
    Dim Length As Integer
    Dim Code() As String
End Structure

Public Structure MonthsCodesStructure
    Dim Length As Integer
    Dim Code() As String
End Structure

Public Structure YearsCodesStructure
    Dim Count As Integer
    Dim Length As Integer
    Dim BaseYear As Integer
    Dim Code() As String
End Structure
#End Region
#End Region
