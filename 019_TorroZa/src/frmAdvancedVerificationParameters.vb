Public Class frmAdvancedVerificationParameters

    ''' <summary>
    ''' Controls are Nothing until InitializeComponent runs, so put setup after it.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

End Class
