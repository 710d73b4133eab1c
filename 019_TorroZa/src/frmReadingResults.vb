''' <summary>
''' Builds an instance by running the base constructor first, then InitializeComponent.
''' </summary>
Public Class frmReadingResults

    Sub New()

        MyBase.New()

        InitializeComponent()

    End Sub

End Class
