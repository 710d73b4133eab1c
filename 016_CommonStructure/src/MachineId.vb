''' <summary>
''' Maps machine model names to numeric identifier codes kept as strings, so comparing them is a
''' text comparison.
''' </summary>
Public Class MachineId
   Public Const P5000PN As String = "102"
   Public Const P5000EM As String = "111"
   Public Const XF520Cp As String = "110"
   Public Const XF500p As String = "103"
	Public Const XF500m As String = "104"
End Class
