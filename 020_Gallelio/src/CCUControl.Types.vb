Partial Public Class CCUControl
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Pairs a Mode with a row index. Because it is a structure, each assignment copies both
    ''' fields, and a new instance starts with mode None and row 0.
    ''' </summary>
    Private Structure CopyStruct
        Public mode As CCUControl.Mode
        Public rowSelected As Integer
    End Structure

    Public Delegate Sub FilePathChangeEventHandler(ByVal strFilePath As String, ByVal bOpen As Boolean)
    Public Delegate Sub LanguageChangeEventHandler()
    Public Delegate Sub MarkingFileSaveEventHandler(ByVal strFilePath As String)

    ''' <summary>
    ''' None is 0, so a new CopyStruct starts in None.
    ''' </summary>
    Private Enum Mode As Integer
        None = 0
        Copy = 1
        Cut = 2
    End Enum

    Public Delegate Sub RecentFileDoesntExistEventHandler(ByVal iIndex As Integer)
    Public Delegate Sub ShowChronoChangeEventHandler()

    ''' <summary>
    ''' Also a structure, so assigning it copies Total, Actual and bSimulation together; a new
    ''' instance starts with both counts at 0 and bSimulation False.
    ''' </summary>
    Public Structure StructMarkParameters
        Public Total As Integer
        Public Actual As Integer
        Public bSimulation As Boolean
    End Structure

    Public Delegate Sub CUStatusChangeEventHandler()
End Class
