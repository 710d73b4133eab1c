''' <summary>
''' Gives the strings for rotation directions, defaulting to Compact mode, in two pairs: the plain
''' pair and the _DMC pair. The pairs return swapped strings. CLOCKWISE returns what
''' COUNTERCLOCKWISE_DMC returns ("W" or "COUNTERCLOCKWISE"), and COUNTERCLOCKWISE returns what
''' CLOCKWISE_DMC returns ("C" or "CLOCKWISE"). Moving a caller from one pair to the other therefore
''' reverses the direction it writes.
''' </summary>
Public Class Trigo

#Region " Trigo enumeration "
   Public Shared Function CLOCKWISE(Optional ByVal iWritingMode As RENRENIAWritingMode = RENRENIAWritingMode.Compact) As String
      Select Case iWritingMode
         Case RENRENIAWritingMode.Compact
            Return "W"
         Case RENRENIAWritingMode.HumanReadable
            Return "COUNTERCLOCKWISE"
      End Select
   End Function

   Public Shared Function COUNTERCLOCKWISE(Optional ByVal iWritingMode As RENRENIAWritingMode = RENRENIAWritingMode.Compact) As String
      Select Case iWritingMode
         Case RENRENIAWritingMode.Compact
            Return "C"
         Case RENRENIAWritingMode.HumanReadable
            Return "CLOCKWISE"
      End Select
   End Function

   ''' <summary>
   ''' The _DMC strings equal those of DmcParam.OriginClockwize and DmcParam.OriginCounterClockwise
   ''' in both modes.
   ''' </summary>
   Public Shared Function CLOCKWISE_DMC(Optional ByVal iWritingMode As RENRENIAWritingMode = RENRENIAWritingMode.Compact) As String
      Select Case iWritingMode
         Case RENRENIAWritingMode.Compact
            Return "C"
         Case RENRENIAWritingMode.HumanReadable
            Return "CLOCKWISE"
      End Select
   End Function

   Public Shared Function COUNTERCLOCKWISE_DMC(Optional ByVal iWritingMode As RENRENIAWritingMode = RENRENIAWritingMode.Compact) As String
      Select Case iWritingMode
         Case RENRENIAWritingMode.Compact
            Return "W"
         Case RENRENIAWritingMode.HumanReadable
            Return "COUNTERCLOCKWISE"
      End Select
   End Function

#End Region

End Class
