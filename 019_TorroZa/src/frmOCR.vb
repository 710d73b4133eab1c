''' <summary>
''' Casting serial number dialog; ControlBox is off, so the title bar has no close button.
''' </summary>
Public Class frmOCR

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#Region " Constructeur "

#End Region

End Class
