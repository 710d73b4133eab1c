''' <summary>
''' Three format names, None, ASCII and Excel, held as string constants.
''' </summary>
Public Class ProductionHistoType
    Public Const None As String = "None"
    Public Const ASCII As String = "ASCII"
    Public Const Excel As String = "Excel"
End Class
