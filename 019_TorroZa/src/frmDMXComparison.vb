''' <summary>
''' Public class left empty in this declaration; nothing here stores data or runs any code.
''' </summary>
Public Class frmDMXComparison

End Class
