''' <summary>
''' Holds the five redirection mode names as upper-case fixed strings.
''' </summary>
Public Class Redirection
   Public Const None As String = "NONE"
   Public Const Port As String = "PORT"
   Public Const MarkPort As String = "MARKPORT"
   Public Const MarkHisto As String = "MARKHISTO"
   Public Const MarkPortHisto As String = "MARKPORTHISTO"
End Class
