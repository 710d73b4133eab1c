''' <summary>
''' Gives the strings for three Datamatrix direction settings: a one-letter code in Compact mode, or
''' the full word in HumanReadable mode, which is the default. The functions are stateless and
''' independent of each other.
''' </summary>
Public Class DatamatrixDirection

#Region "Datamatrix Double Cal enumeration "
   ''' <summary>
   ''' Any other RENRENIAWritingMode value falls through the Select and the function returns Nothing.
   ''' </summary>
   Public Overloads Shared Function _SIMPLE(Optional ByVal iWritingMode As RENRENIAWritingMode = RENRENIAWritingMode.HumanReadable) As String
      Select Case iWritingMode
         Case RENRENIAWritingMode.Compact
            Return "S"
         Case RENRENIAWritingMode.HumanReadable
            Return "SIMPLE"
      End Select
   End Function

   Public Overloads Shared Function _DOUBLE(Optional ByVal iWritingMode As RENRENIAWritingMode = RENRENIAWritingMode.HumanReadable) As String
      Select Case iWritingMode
         Case RENRENIAWritingMode.Compact
            Return "D"
         Case RENRENIAWritingMode.HumanReadable
            Return "DOUBLE"
      End Select
   End Function

   ''' <summary>
   ''' "E" keeps the three compact codes S, D and E distinct within this class.
   ''' </summary>
   Public Overloads Shared Function ESCARGOT(Optional ByVal iWritingMode As RENRENIAWritingMode = RENRENIAWritingMode.HumanReadable) As String
      Select Case iWritingMode
         Case RENRENIAWritingMode.Compact
            Return "E"
         Case RENRENIAWritingMode.HumanReadable
            Return "ESCARGOT"
      End Select
   End Function

#End Region
End Class
