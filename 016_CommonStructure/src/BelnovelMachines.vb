''' <summary>
''' String constants for four machine model names, two of which contain a space.
''' </summary>
Public Class BelnovelMachines
    Public Const PS5000Pn As String = "PS5000Pn"
    Public Const PS5000Em As String = "PS5000Em"
    Public Const PS5000ZPn As String = "PS5000Z Pn"
    Public Const PS5000ZEm As String = "PS5000Z Em"
End Class
