''' <summary>
''' Operator ID dialog; pnlValid starts red, and the title bar has no close button.
''' </summary>
Public Class frmOperatorID

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#Region " Constructeur "

#End Region

End Class
