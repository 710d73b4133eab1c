''' <summary>
''' Holds the two counter lot types, "Batch" and "Input", as fixed strings.
''' </summary>
Public Class TCounterLotType

   Public Const Batch As String = "Batch"
   Public Const Input As String = "Input"

End Class
