''' <summary>
''' Gives the strings for Z axis origin settings: one letter in Compact mode, which is the default,
''' or a word in HumanReadable mode. Each function is a stateless Select that returns Nothing for
''' any other mode. OriginActive and OriginAccurate both return "A" in compact form, so a compact
''' "A" has to be read through its context, not the letter alone.
''' </summary>
Public Class ZParam

#Region " Origin "

   Public Shared Function OriginActive(Optional ByVal iWritingMode As RENRENIAWritingMode = RENRENIAWritingMode.Compact) As String
      Select Case iWritingMode
         Case RENRENIAWritingMode.Compact
            Return "A"
         Case RENRENIAWritingMode.HumanReadable
            Return "ACTIVE"
      End Select
   End Function
   ''' <summary>
   ''' OriginActive and OriginDisabled return the same strings as the DmcParam functions of those
   ''' names, including "DISABLE" as the full form.
   ''' </summary>
   Public Shared Function OriginDisabled(Optional ByVal iWritingMode As RENRENIAWritingMode = RENRENIAWritingMode.Compact) As String
      Select Case iWritingMode
         Case RENRENIAWritingMode.Compact
            Return "D"
         Case RENRENIAWritingMode.HumanReadable
            Return "DISABLE"
      End Select
   End Function
   Public Shared Function OriginHigh(Optional ByVal iWritingMode As RENRENIAWritingMode = RENRENIAWritingMode.Compact) As String
      Select Case iWritingMode
         Case RENRENIAWritingMode.Compact
            Return "H"
         Case RENRENIAWritingMode.HumanReadable
            Return "HIGH"
      End Select
   End Function
   Public Shared Function OriginLow(Optional ByVal iWritingMode As RENRENIAWritingMode = RENRENIAWritingMode.Compact) As String
      Select Case iWritingMode
         Case RENRENIAWritingMode.Compact
            Return "L"
         Case RENRENIAWritingMode.HumanReadable
            Return "LOW"
      End Select
   End Function
   ''' <summary>
   ''' Compact "S" and full "SIMPLE" are also the strings returned by DatamatrixDirection._SIMPLE.
   ''' </summary>
   Public Shared Function OriginSimple(Optional ByVal iWritingMode As RENRENIAWritingMode = RENRENIAWritingMode.Compact) As String
      Select Case iWritingMode
         Case RENRENIAWritingMode.Compact
            Return "S"
         Case RENRENIAWritingMode.HumanReadable
            Return "SIMPLE"
      End Select
   End Function
   Public Shared Function OriginAccurate(Optional ByVal iWritingMode As RENRENIAWritingMode = RENRENIAWritingMode.Compact) As String
      Select Case iWritingMode
         Case RENRENIAWritingMode.Compact
            Return "A"
         Case RENRENIAWritingMode.HumanReadable
            Return "ACCURATE"
      End Select
   End Function
#End Region

End Class
