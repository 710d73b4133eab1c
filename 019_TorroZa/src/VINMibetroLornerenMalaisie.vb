''' <summary>
''' Asks for a vehicle identification number: the one-field input dialog, with the prompt shown as
''' its title and the number typed read as VIN after OK.
''' </summary>
Public Class VINMibetroLornerenMalaisie
    Inherits frmSeldelioWorkOrderNumberInput

    Public Property Label() As String
        Get
            Return Me.Text
        End Get
        Set(ByVal value As String)
            Me.Text = value
        End Set
    End Property

    Public ReadOnly Property VIN() As String
        Get
            Return Me.WON
        End Get
    End Property

End Class
