''' <summary>
''' Holds the two counter increment points, "File" and "Block", as fixed strings.
''' </summary>
Public Class TCounterInc

   Public Const EndOfFile As String = "File"
   Public Const EndOfBlock As String = "Block"

End Class
