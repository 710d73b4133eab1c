''' <summary>
''' P5000p here is "P5000p", unlike GallelioMachines.P5000p ("P5000 PN").
''' </summary>
Public Class VelsatraMachines
    Public Const P5000Pn As String = "P5000Pn"
    Public Const P5000p As String = "P5000p"
    Public Const P5000Em As String = "P5000Em"
    Public Const P5000m As String = "P5000m"
    Public Const P5000ZPn As String = "P5000Z Pn"
    Public Const P5000ZEm As String = "P5000Z Em"
    Public Const P5000Zm As String = "P5000Zm"
    Public Const M7000 As String = "M7000"
End Class
