''' <summary>
''' Gives the strings for figure kinds, defaulting to HumanReadable mode. LOGO maps to "G" or
''' "LOGO", while CIRCLE and LINE both map to "S" or "SHAPE", so the returned string does not say
''' which of those two was asked for.
''' </summary>
Public Class FIGURETYPE

   Public Shared Function LOGO(Optional ByVal iWritingMode As RENRENIAWritingMode = RENRENIAWritingMode.HumanReadable) As String
      Select Case iWritingMode
         Case RENRENIAWritingMode.Compact
            Return "G"
         Case RENRENIAWritingMode.HumanReadable
            Return "LOGO"
      End Select
   End Function
   Public Shared Function CIRCLE(Optional ByVal iWritingMode As RENRENIAWritingMode = RENRENIAWritingMode.HumanReadable) As String
      Select Case iWritingMode
         Case RENRENIAWritingMode.Compact
            Return "S"
         Case RENRENIAWritingMode.HumanReadable
            Return "SHAPE"
      End Select
   End Function
   Public Shared Function LINE(Optional ByVal iWritingMode As RENRENIAWritingMode = RENRENIAWritingMode.HumanReadable) As String
      Select Case iWritingMode
         Case RENRENIAWritingMode.Compact
            Return "S"
         Case RENRENIAWritingMode.HumanReadable
            Return "SHAPE"
      End Select
   End Function
End Class
