''' <summary>
''' Holds the software name as a single fixed string.
''' </summary>
Public Class SoftwareNames

   Public Const GALLELIO As String = "Gallelio"

End Class
