''' <summary>
''' Gives the yes/no strings for the constant-step setting; unlike BLOCKTYPE these default to
''' Compact, so YES() returns "Y" and only YES(RENRENIAWritingMode.HumanReadable) returns "YES".
''' </summary>
Public Class ConstantStep

#Region " Constant step enumeration "

   Public Shared Function YES(Optional ByVal iWritingMode As RENRENIAWritingMode = RENRENIAWritingMode.Compact) As String
      Select Case iWritingMode
         Case RENRENIAWritingMode.Compact
            Return "Y"
         Case RENRENIAWritingMode.HumanReadable
            Return "YES"
      End Select
   End Function
   Public Shared Function NO(Optional ByVal iWritingMode As RENRENIAWritingMode = RENRENIAWritingMode.Compact) As String
      Select Case iWritingMode
         Case RENRENIAWritingMode.Compact
            Return "N"
         Case RENRENIAWritingMode.HumanReadable
            Return "NO"
      End Select
   End Function

#End Region

End Class
