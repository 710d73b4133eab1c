''' <summary>
''' Gives the strings for DMC origin and orientation settings: a single letter in Compact mode,
''' which is the default, or a word in HumanReadable mode. Each function is a stateless Select on
''' the mode and returns Nothing for any other mode value. A letter only has meaning together with
''' the setting it belongs to, because the two groups reuse letters: "S" is both OriginShortest and
''' OrientationSouth, and "W" is both OriginCounterClockwise and OrientationWest.
''' </summary>
Public Class DmcParam

#Region " Origin "

   ''' <summary>
   ''' ZParam.OriginActive and ZParam.OriginDisabled return these same strings in both modes.
   ''' </summary>
   Public Shared Function OriginActive(Optional ByVal iWritingMode As RENRENIAWritingMode = RENRENIAWritingMode.Compact) As String
      Select Case iWritingMode
         Case RENRENIAWritingMode.Compact
            Return "A"
         Case RENRENIAWritingMode.HumanReadable
            Return "ACTIVE"
      End Select
   End Function
   ''' <summary>
   ''' The full form is "DISABLE", not "DISABLED".
   ''' </summary>
   Public Shared Function OriginDisabled(Optional ByVal iWritingMode As RENRENIAWritingMode = RENRENIAWritingMode.Compact) As String
      Select Case iWritingMode
         Case RENRENIAWritingMode.Compact
            Return "D"
         Case RENRENIAWritingMode.HumanReadable
            Return "DISABLE"
      End Select
   End Function
   ''' <summary>
   ''' Clockwise is "C" and counter-clockwise is "W", the same strings that Trigo.CLOCKWISE_DMC and
   ''' Trigo.COUNTERCLOCKWISE_DMC return.
   ''' </summary>
   Public Shared Function OriginClockwize(Optional ByVal iWritingMode As RENRENIAWritingMode = RENRENIAWritingMode.Compact) As String
      Select Case iWritingMode
         Case RENRENIAWritingMode.Compact
            Return "C"
         Case RENRENIAWritingMode.HumanReadable
            Return "CLOCKWISE"
      End Select
   End Function
   Public Shared Function OriginCounterClockwise(Optional ByVal iWritingMode As RENRENIAWritingMode = RENRENIAWritingMode.Compact) As String
      Select Case iWritingMode
         Case RENRENIAWritingMode.Compact
            Return "W"
         Case RENRENIAWritingMode.HumanReadable
            Return "COUNTERCLOCKWISE"
      End Select
   End Function
   Public Shared Function OriginShortest(Optional ByVal iWritingMode As RENRENIAWritingMode = RENRENIAWritingMode.Compact) As String
      Select Case iWritingMode
         Case RENRENIAWritingMode.Compact
            Return "S"
         Case RENRENIAWritingMode.HumanReadable
            Return "SHORTEST"
      End Select
   End Function
#End Region

#Region " Orientation "
   ''' <summary>
   ''' The orientation letters are compass initials: West "W", South "S", East "E" and North "N".
   ''' </summary>
   Public Shared Function OrientationWest(Optional ByVal iWritingMode As RENRENIAWritingMode = RENRENIAWritingMode.Compact) As String
      Select Case iWritingMode
         Case RENRENIAWritingMode.Compact
            Return "W"
         Case RENRENIAWritingMode.HumanReadable
            Return "WEST"
      End Select
   End Function
   Public Shared Function OrientationSouth(Optional ByVal iWritingMode As RENRENIAWritingMode = RENRENIAWritingMode.Compact) As String
      Select Case iWritingMode
         Case RENRENIAWritingMode.Compact
            Return "S"
         Case RENRENIAWritingMode.HumanReadable
            Return "SOUTH"
      End Select
   End Function
   Public Shared Function OrientationEast(Optional ByVal iWritingMode As RENRENIAWritingMode = RENRENIAWritingMode.Compact) As String
      Select Case iWritingMode
         Case RENRENIAWritingMode.Compact
            Return "E"
         Case RENRENIAWritingMode.HumanReadable
            Return "EAST"
      End Select
   End Function
   Public Shared Function OrientationNorth(Optional ByVal iWritingMode As RENRENIAWritingMode = RENRENIAWritingMode.Compact) As String
      Select Case iWritingMode
         Case RENRENIAWritingMode.Compact
            Return "N"
         Case RENRENIAWritingMode.HumanReadable
            Return "NORTH"
      End Select
   End Function
#End Region

End Class
