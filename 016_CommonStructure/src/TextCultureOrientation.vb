''' <summary>
''' Holds the two text direction codes, "L2R" and "R2L", as fixed strings.
''' </summary>
Public Class TextCultureOrientation

#Region "Orientation Nationnal Enumeration "
   Public Const L2R As String = "L2R"
   Public Const R2L As String = "R2L"
#End Region

End Class
