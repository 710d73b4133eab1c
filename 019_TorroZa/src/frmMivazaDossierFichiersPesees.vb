''' <summary>
''' Asks for the folder the weighing files are written to: the work folder dialog, with the folder as DossierFichiersPesees.
''' </summary>
Public Class frmMivazaDossierFichiersPesees
    Inherits frmWELVEDEXWorkFolder

    Public Property DossierFichiersPesees() As String
        Get
            Return Me.Path
        End Get
        Set(ByVal value As String)
            Me.Path = value
        End Set
    End Property

End Class
