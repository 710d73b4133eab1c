''' <summary>
''' Holds the frequency names used for history, from "One" to "OnePerDay", as fixed strings.
''' </summary>
Public Class Histofrequency

   Public Const One As String = "One"
	Public Const OnePerYear As String = "OnePerYear"
   Public Const OnePerMonth As String = "OnePerMonth"
   Public Const OnePerWeek As String = "OnePerWeek"
   Public Const OnePerDay As String = "OnePerDay"

End Class
