''' <summary>
''' Gives the code for a text position outside or inside a circle, as one letter or a full word
''' depending on the writing mode, which defaults to Compact.
''' </summary>
Public Class TextPositionOnCircle

#Region "Circle text position enumeration "
   ''' <summary>
   ''' Any other mode matches no case, so Nothing is returned.
   ''' </summary>
   Public Shared Function OUTSIDE(Optional ByVal iWritingMode As RENRENIAWritingMode = RENRENIAWritingMode.Compact) As String
      Select Case iWritingMode
         Case RENRENIAWritingMode.Compact
            Return "O"
         Case RENRENIAWritingMode.HumanReadable
            Return "OUTSIDE"
      End Select
   End Function

   ''' <summary>
   ''' As with OUTSIDE, a mode matching no case returns Nothing.
   ''' </summary>
   Public Shared Function INSIDE(Optional ByVal iWritingMode As RENRENIAWritingMode = RENRENIAWritingMode.Compact) As String
      Select Case iWritingMode
         Case RENRENIAWritingMode.Compact
            Return "I"
         Case RENRENIAWritingMode.HumanReadable
            Return "INSIDE"
      End Select
   End Function

#End Region

End Class
