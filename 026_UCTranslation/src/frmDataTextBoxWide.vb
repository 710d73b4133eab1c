Partial Public Class frmDataTextBoxWide

    ''' <summary>
    ''' Its designer only sets size, no border and top-most; it adds no controls.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub frmDataTextBoxWide_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
