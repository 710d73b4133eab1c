Option Strict On
Option Explicit On 

''' <summary>
''' The path box is read-only, so only code can fill it.
''' </summary>
Public Class frmBladesFolderPath

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

End Class
