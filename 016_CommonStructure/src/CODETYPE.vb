''' <summary>
''' Gives the code-type strings for the 2D symbol kinds. Unlike BLOCKTYPE, each function returns the
''' same string in Compact and HumanReadable mode, so the mode only matters for values outside those
''' two, which fall out of the Select and yield Nothing. The codes match BLOCKTYPE's compact codes
''' for members of the same names; for example, DATAMATRIX gives "D" in both classes.
''' </summary>
Public Class CODETYPE

#Region " CodeType enumeration "
   Public Shared Function DATAMATRIX(Optional ByVal iWritingMode As RENRENIAWritingMode = RENRENIAWritingMode.HumanReadable) As String
      Select Case iWritingMode
         Case RENRENIAWritingMode.Compact
            Return "D"
         Case RENRENIAWritingMode.HumanReadable
            Return "D"
      End Select
   End Function

   Public Shared Function QRCODE(Optional ByVal iWritingMode As RENRENIAWritingMode = RENRENIAWritingMode.HumanReadable) As String
      Select Case iWritingMode
         Case RENRENIAWritingMode.Compact
            Return "Q"
         Case RENRENIAWritingMode.HumanReadable
            Return "Q"
      End Select
   End Function
   Public Shared Function MQRCODE(Optional ByVal iWritingMode As RENRENIAWritingMode = RENRENIAWritingMode.HumanReadable) As String
      Select Case iWritingMode
         Case RENRENIAWritingMode.Compact
            Return "R"
         Case RENRENIAWritingMode.HumanReadable
            Return "R"
      End Select
   End Function
   Public Shared Function GRIDMATRIX(Optional ByVal iWritingMode As RENRENIAWritingMode = RENRENIAWritingMode.HumanReadable) As String
      Select Case iWritingMode
         Case RENRENIAWritingMode.Compact
            Return "X"
         Case RENRENIAWritingMode.HumanReadable
            Return "X"
      End Select
   End Function
   ''' <summary>
   ''' This is the only multi-character code here, so a parser cannot assume one letter per type.
   ''' </summary>
   Public Shared Function IQRCODE(Optional ByVal iWritingMode As RENRENIAWritingMode = RENRENIAWritingMode.HumanReadable) As String
      Select Case iWritingMode
         Case RENRENIAWritingMode.Compact
            Return "IQR"
         Case RENRENIAWritingMode.HumanReadable
            Return "IQR"
      End Select
   End Function

#End Region

End Class
