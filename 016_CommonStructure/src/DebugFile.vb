''' <summary>
''' Holds a debug flag plus a folder, a file name and a full path as public fields, and nothing here
''' keeps them in step.
''' </summary>
Public Class DebugFile
    Public bSpyActivated As Boolean
    Public strFilePath As String
    Public strFileName As String ' file name
    Public strTotalFilePath As String
End Class
