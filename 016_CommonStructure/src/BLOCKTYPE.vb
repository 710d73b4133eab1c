''' <summary>
''' Maps each block kind to the string written for it: a short code in Compact mode or a longer word
''' in HumanReadable mode, with HumanReadable used when no mode is passed. Each function is a
''' stateless Select on the mode, so calls need no particular order and share no state. A mode value
''' that matches neither Case falls out of the Select, and the function returns Nothing, the default
''' for String. Not all compact codes are distinct, and some functions return the same text in both
''' modes, so a compact string cannot always be traced back to one function.
''' </summary>
Public Class BLOCKTYPE

#Region " BlockType enumeration "

   ''' <summary>
   ''' Omitting the argument gives the full word: LINEAR() returns "LINEAR", while
   ''' LINEAR(RENRENIAWritingMode.Compact) returns "L".
   ''' </summary>
   Public Shared Function LINEAR(Optional ByVal iWritingMode As RENRENIAWritingMode = RENRENIAWritingMode.HumanReadable) As String
      Select Case iWritingMode
         Case RENRENIAWritingMode.Compact
            Return "L"
         Case RENRENIAWritingMode.HumanReadable
            Return "LINEAR"
      End Select
   End Function

   Public Shared Function CIRCULAR(Optional ByVal iWritingMode As RENRENIAWritingMode = RENRENIAWritingMode.HumanReadable) As String
      Select Case iWritingMode
         Case RENRENIAWritingMode.Compact
            Return "C"
         Case RENRENIAWritingMode.HumanReadable
            Return "CIRCULAR"
      End Select
   End Function

   Public Shared Function BYPASS(Optional ByVal iWritingMode As RENRENIAWritingMode = RENRENIAWritingMode.HumanReadable) As String
      Select Case iWritingMode
         Case RENRENIAWritingMode.Compact
            Return "B"
         Case RENRENIAWritingMode.HumanReadable
            Return "BYPASS"
      End Select
   End Function

   ''' <summary>
   ''' DATAMATRIX also returns compact "D", so telling these two kinds apart in compact text needs
   ''' context.
   ''' </summary>
   Public Shared Function DELAY(Optional ByVal iWritingMode As RENRENIAWritingMode = RENRENIAWritingMode.HumanReadable) As String
      Select Case iWritingMode
         Case RENRENIAWritingMode.Compact
            Return "D"
         Case RENRENIAWritingMode.HumanReadable
            Return "DELAY"
      End Select
   End Function
   ''' <summary>
   ''' FX shares compact "F", but its full form is "FUNCTION", not its member name.
   ''' </summary>
   Public Shared Function FIGURE(Optional ByVal iWritingMode As RENRENIAWritingMode = RENRENIAWritingMode.HumanReadable) As String
      Select Case iWritingMode
         Case RENRENIAWritingMode.Compact
            Return "F"
         Case RENRENIAWritingMode.HumanReadable
            Return "FIGURE"
      End Select
   End Function
   ''' <summary>
   ''' The compact codes from DATAMATRIX, QRCODE, MQRCODE, GRIDMATRIX and IQRCODE are the same
   ''' strings CODETYPE returns for its members of those names.
   ''' </summary>
   Public Shared Function DATAMATRIX(Optional ByVal iWritingMode As RENRENIAWritingMode = RENRENIAWritingMode.HumanReadable) As String
      Select Case iWritingMode
         Case RENRENIAWritingMode.Compact
            Return "D"
         Case RENRENIAWritingMode.HumanReadable
            Return "DATAMATRIX"
      End Select
   End Function
   Public Shared Function QRCODE(Optional ByVal iWritingMode As RENRENIAWritingMode = RENRENIAWritingMode.HumanReadable) As String
      Select Case iWritingMode
         Case RENRENIAWritingMode.Compact
            Return "Q"
         Case RENRENIAWritingMode.HumanReadable
            Return "QRCODE"
      End Select
   End Function
   Public Shared Function MQRCODE(Optional ByVal iWritingMode As RENRENIAWritingMode = RENRENIAWritingMode.HumanReadable) As String
      Select Case iWritingMode
         Case RENRENIAWritingMode.Compact
            Return "R"
         Case RENRENIAWritingMode.HumanReadable
            Return "MQRCODE"
      End Select
   End Function
   Public Shared Function GRIDMATRIX(Optional ByVal iWritingMode As RENRENIAWritingMode = RENRENIAWritingMode.HumanReadable) As String
      Select Case iWritingMode
         Case RENRENIAWritingMode.Compact
            Return "X"
         Case RENRENIAWritingMode.HumanReadable
            Return "GRIDMATRIX"
      End Select
   End Function
   ''' <summary>
   ''' Both modes return "IQR", so the writing mode has no effect here; ZAXIS, IO and DATARECEPTION
   ''' behave the same way.
   ''' </summary>
   Public Shared Function IQRCODE(Optional ByVal iWritingMode As RENRENIAWritingMode = RENRENIAWritingMode.HumanReadable) As String
      Select Case iWritingMode
         Case RENRENIAWritingMode.Compact
            Return "IQR"
         Case RENRENIAWritingMode.HumanReadable
            Return "IQR"
      End Select
   End Function
   ''' <summary>
   ''' DMC uses "M" in compact form, because "D" already comes back from DELAY and DATAMATRIX.
   ''' </summary>
   Public Shared Function DMC(Optional ByVal iWritingMode As RENRENIAWritingMode = RENRENIAWritingMode.HumanReadable) As String
      Select Case iWritingMode
         Case RENRENIAWritingMode.Compact
            Return "M"
         Case RENRENIAWritingMode.HumanReadable
            Return "DMC"
      End Select
   End Function

	Public Shared Function ZAXIS(Optional ByVal iWritingMode As RENRENIAWritingMode = RENRENIAWritingMode.HumanReadable) As String
		Select Case iWritingMode
			Case RENRENIAWritingMode.Compact
				Return "Z"
			Case RENRENIAWritingMode.HumanReadable
				Return "Z"
		End Select
	End Function

	Public Shared Function IO(Optional ByVal iWritingMode As RENRENIAWritingMode = RENRENIAWritingMode.HumanReadable) As String
		Select Case iWritingMode
			Case RENRENIAWritingMode.Compact
				Return "IO"
			Case RENRENIAWritingMode.HumanReadable
				Return "IO"
		End Select
	End Function

	Public Shared Function DATARECEPTION(Optional ByVal iWritingMode As RENRENIAWritingMode = RENRENIAWritingMode.HumanReadable) As String
		Select Case iWritingMode
			Case RENRENIAWritingMode.Compact
				Return "DATARECEPTION"
			Case RENRENIAWritingMode.HumanReadable
				Return "DATARECEPTION"
		End Select
	End Function

	Public Shared Function FX(Optional ByVal iWritingMode As RENRENIAWritingMode = RENRENIAWritingMode.HumanReadable) As String
		Select Case iWritingMode
			Case RENRENIAWritingMode.Compact
				Return "F"
			Case RENRENIAWritingMode.HumanReadable
				Return "FUNCTION"
		End Select
	End Function

	''' <summary>
	''' Compact codes are not fixed width: this one is "2D", others are "IQR" and "IO", and
	''' DATARECEPTION keeps its full name.
	''' </summary>
	Public Shared Function CODE2D(Optional ByVal iWritingMode As RENRENIAWritingMode = RENRENIAWritingMode.HumanReadable) As String
		Select Case iWritingMode
			Case RENRENIAWritingMode.Compact
				Return "2D"
			Case RENRENIAWritingMode.HumanReadable
				Return "CODE2D"
		End Select
	End Function

#End Region

End Class
