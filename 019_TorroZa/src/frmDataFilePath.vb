''' <summary>
''' Asks for the folder the cycle takes its data files from: the work folder dialog, with the folder as DataFilePath.
''' </summary>
Public Class frmDataFilePath
    Inherits frmWELVEDEXWorkFolder

    Public Property DataFilePath() As String
        Get
            Return Me.Path
        End Get
        Set(ByVal value As String)
            Me.Path = value
        End Set
    End Property

End Class
