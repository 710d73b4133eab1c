''' <summary>
''' Dialog where the operator types the scanner's default string into txtDS.
''' </summary>
Public Class frmScannerDefaultString

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

End Class
