''' <summary>
''' Holds the three history file format names as fixed strings.
''' </summary>
Public Class HistoType

   Public Const Ascii As String = "Ascii"
   Public Const Xls As String = "Xls"
   Public Const Mdb As String = "Mdb"

End Class
