Partial Public Class BreakOut

    Private icheckPrint As Integer
    Public iZoom As Integer = 1

    ''' <summary>
    ''' Builds the read-only rich text box that fills the whole panel.
    ''' </summary>
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

End Class
