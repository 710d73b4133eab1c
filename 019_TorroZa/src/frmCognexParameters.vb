''' <summary>
''' Holds only a constructor, which calls InitializeComponent and does nothing else.
''' </summary>
Public Class frmCognexParameters

    Public Sub New()
        InitializeComponent()
    End Sub

End Class
