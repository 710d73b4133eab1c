''' <summary>
''' Gives the strings for the four DMC text orientations, defaulting to Compact mode, so a call with
''' no argument returns the first letter: Right() gives "R" and Down() gives "D". Each function is a
''' stateless Select, and a mode other than the two named ones returns Nothing.
''' </summary>
Public Class DMCTextOrientation

#Region "Orientation "
   Public Shared Function Right(Optional ByVal iWritingMode As RENRENIAWritingMode = RENRENIAWritingMode.Compact) As String
      Select Case iWritingMode
         Case RENRENIAWritingMode.Compact
            Return "R"
         Case RENRENIAWritingMode.HumanReadable
            Return "RIGHT"
      End Select
   End Function
   Public Shared Function Left(Optional ByVal iWritingMode As RENRENIAWritingMode = RENRENIAWritingMode.Compact) As String
      Select Case iWritingMode
         Case RENRENIAWritingMode.Compact
            Return "L"
         Case RENRENIAWritingMode.HumanReadable
            Return "LEFT"
      End Select
   End Function
   Public Shared Function Up(Optional ByVal iWritingMode As RENRENIAWritingMode = RENRENIAWritingMode.Compact) As String
      Select Case iWritingMode
         Case RENRENIAWritingMode.Compact
            Return "U"
         Case RENRENIAWritingMode.HumanReadable
            Return "UP"
      End Select
   End Function
   ''' <summary>
   ''' BLOCKTYPE and DmcParam use compact "D" for other meanings, so the class called decides how
   ''' the letter is read.
   ''' </summary>
   Public Shared Function Down(Optional ByVal iWritingMode As RENRENIAWritingMode = RENRENIAWritingMode.Compact) As String
      Select Case iWritingMode
         Case RENRENIAWritingMode.Compact
            Return "D"
         Case RENRENIAWritingMode.HumanReadable
            Return "DOWN"
      End Select
   End Function
#End Region

End Class
