''' <summary>
''' Holds the two Datamatrix L mode names as fixed strings, both starting with "L".
''' </summary>
Public Class DatamatrixL

#Region "Datamatrix L enumeration "
   Public Const CONTINUOUS As String = "LCONTINUOUS"
   Public Const DISCONTINUOUS As String = "LDISCONTINUOUS"
#End Region

End Class
