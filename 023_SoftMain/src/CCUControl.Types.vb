' Declares the nested types of CCUControl. These are delegate signatures, private structures for
' copy/cut state and per-file appearance, marking progress parameters and the tab image choice.
Partial Public Class CCUControl
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' The mode and row are held together so a later paste knows whether the row was copied or cut.
    ''' </summary>
    Private Structure CopyStruct
        Public mode As CCUControl.Mode
        Public rowSelected As Integer
    End Structure

    Public Delegate Sub FilePathChangeEventHandler(ByVal strFilePath As String, ByVal bOpen As Boolean)
    Public Delegate Sub LanguageChangeEventHandler()
    Public Delegate Sub MarkingFileSaveEventHandler(ByVal strFilePath As String)

    ''' <summary>
    ''' None is 0, so a new CopyStruct starts with mode None until it is set.
    ''' </summary>
    Private Enum Mode As Integer
        None = 0
        Copy = 1
        Cut = 2
    End Enum

    Public Delegate Sub RecentFileDoesntExistEventHandler(ByVal iIndex As Integer)
    Public Delegate Sub ShowChronoChangeEventHandler()

    ''' <summary>
    ''' Every field starts as False or 0 in a new instance.
    ''' </summary>
    Private Structure StructFileAppearance
        Public bMarking As Boolean
        Public bReadOnly As Boolean
        Public iRowSelected As Integer
        Public iBlockPosition As Integer
        Public bModified As Boolean
    End Structure

    Public Structure StructMarkParameters
        Public Total As Integer
        Public Actual As Integer
        Public bSimulation As Boolean
    End Structure

    ''' <summary>
    ''' Image shown on the tab of the file being marked.
    ''' </summary>
    Public Enum MarkingFaceEnum
        ''' <summary>
        ''' Marking is 0 and Paused is 1, since no values are given.
        ''' </summary>
        Marking
        Paused
    End Enum
End Class
