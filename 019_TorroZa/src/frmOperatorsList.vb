''' <summary>
''' Operator list editor; the text box fills the space above Save and Cancel.
''' </summary>
Public Class frmOperatorsList

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#Region " Constructeur "

#End Region

End Class
