''' <summary>
''' Gives the absolute or relative Z axis move strings, defaulting to HumanReadable mode, so
''' ABSOLUTE() returns "ABSOLUTE" and ABSOLUTE(RENRENIAWritingMode.Compact) returns "A". Any other
''' mode value returns Nothing.
''' </summary>
Public Class ZAxisMove

#Region "Absolute - Relative enumeration "

   Public Shared Function ABSOLUTE(Optional ByVal iWritingMode As RENRENIAWritingMode = RENRENIAWritingMode.HumanReadable) As String
      Select Case iWritingMode
         Case RENRENIAWritingMode.Compact
            Return "A"
         Case RENRENIAWritingMode.HumanReadable
            Return "ABSOLUTE"
      End Select
   End Function
   Public Shared Function RELATIVE(Optional ByVal iWritingMode As RENRENIAWritingMode = RENRENIAWritingMode.HumanReadable) As String
      Select Case iWritingMode
         Case RENRENIAWritingMode.Compact
            Return "R"
         Case RENRENIAWritingMode.HumanReadable
            Return "RELATIVE"
      End Select
   End Function

#End Region

End Class
