''' <summary>
''' Asks for the folder jobs are exchanged through: the work folder dialog, with the folder as ExchangeFolderPath.
''' </summary>
Public Class frmPriderioExchangeFolder
    Inherits frmWELVEDEXWorkFolder

    Public Property ExchangeFolderPath() As String
        Get
            Return Me.Path
        End Get
        Set(ByVal value As String)
            Me.Path = value
        End Set
    End Property

End Class
