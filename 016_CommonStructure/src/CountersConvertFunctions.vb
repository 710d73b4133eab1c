''' <summary>
''' Converts counter values between a non-negative Integer and fixed-width text in four notations:
''' plain decimal digits, base 26 using A–Z, base 36 using 0–9 then A–Z, and base 16 using 0–9 then
''' A–F. Each encoder takes the remainder and the quotient by its table's length, prepends the
''' matching character, and repeats until the quotient is zero. It then left-pads with the table's
''' zero character up to iMaxDigits. Each decoder reads from left to right and weights each
''' character's table index by the base raised to the number of characters to its right. A
''' character's position in its shared table is its digit value, and these tables are the only
''' state.
''' </summary>
Public Class CountersConvertFunctions

#Region " Private variables "

    ''' <summary>
    ''' Index is the digit value: A is 0 and Z is 25, so A is the zero digit and leading A's add
    ''' nothing.
    ''' </summary>
    Private Shared strAlphabeticCharacters() As String = New String() {"A", "B", "C", "D", "E", _
                                                                       "F", "G", "H", "I", "J", _
                                                                       "K", "L", "M", "N", "O", _
                                                                       "P", "Q", "R", "S", "T", _
                                                                       "U", "V", "W", "X", "Y", "Z"}

    ''' <summary>
    ''' Digits 0–9 keep their values and A–Z continue at 10–35, which gives base 36.
    ''' </summary>
    Private Shared strAlphanumericCharacters() As String = New String() {"0", "1", "2", "3", "4", _
                                                                          "5", "6", "7", "8", "9", _
                                                                          "A", "B", "C", "D", "E", _
                                                                          "F", "G", "H", "I", "J", _
                                                                          "K", "L", "M", "N", "O", _
                                                                          "P", "Q", "R", "S", "T", _
                                                                          "U", "V", "W", "X", "Y", "Z"}

    ''' <summary>
    ''' Holds upper-case letters only, so the hex decoder upper-cases each input character before
    ''' looking it up.
    ''' </summary>
    Private Shared strHexadecimalCharacters() As String = New String() {"0", "1", "2", "3", "4", _
                                                                        "5", "6", "7", "8", "9", _
                                                                        "A", "B", "C", "D", "E", "F"}

#End Region

#Region " Public functions "

    ' Numeric -> numeric ( aucune modification) --> Pourrait être utilisé pour un format de comptage fixe
    Public Shared Function FromIntToNumeric(ByVal strValue As String, ByVal iMaxDigits As Integer) As String
        ' Only pads: the text is not checked for digits, and text already iMaxDigits long or
        ' longer comes back unchanged; "42" with 5 gives "00042".
        Dim strTemp As String
        strTemp = strValue
        Do Until strTemp.Length >= iMaxDigits
            strTemp = "0" & strTemp
        Loop
        Return strTemp
    End Function

    ''' <summary>
    ''' Positional base 26 with A as zero: 27 gives 27 Mod 26 = 1 ("B"), then Floor(27 / 26) = 1
    ''' ("B"), so "BB". iValue must be zero or more, because the remainder indexes the table
    ''' directly.
    ''' </summary>
    Public Shared Function FromIntToAlphabetic(ByVal iValue As Integer, ByVal iMaxDigits As Integer) As String
        Dim iModule As Integer
        Dim strResult As String

        strResult = ""
        ' Do...Loop While runs at least once, so 0 yields "A" before padding.
        Do
            iModule = iValue Mod strAlphabeticCharacters.Length
            strResult = strAlphabeticCharacters(iModule) & strResult
            ' Dividing with / gives a Double, and Floor keeps the integer quotient of a
            ' non-negative value before it is stored back into the Integer.
            iValue = Math.Floor(iValue / strAlphabeticCharacters.Length)
        Loop While iValue > 0

        ' Padding uses "A", the zero digit, so the value is kept: 27 with 4 digits gives "AABB".
        Do Until strResult.Length >= iMaxDigits
            strResult = "A" & strResult
        Loop

        Return strResult

    End Function

    ''' <summary>
    ''' Base 36: 35 gives "Z", 36 gives 36 Mod 36 = 0 then 1, so "10", and 0 gives "0" before
    ''' padding with "0".
    ''' </summary>
    Public Shared Function FromIntToAlphanumeric(ByVal iValue As Integer, ByVal iMaxDigits As Integer) As String
        Dim iModule As Integer
        Dim strResult As String

        strResult = ""
        Do
            iModule = iValue Mod strAlphanumericCharacters.Length
            strResult = strAlphanumericCharacters(iModule) & strResult
            iValue = Math.Floor(iValue / strAlphanumericCharacters.Length)
        Loop While iValue > 0

        Do Until strResult.Length >= iMaxDigits
            strResult = "0" & strResult
        Loop

        Return strResult

    End Function

    ''' <summary>
    ''' Base 16 with upper-case digits: 255 gives 15 then 15, so "FF", or "00FF" with iMaxDigits 4.
    ''' </summary>
    Public Shared Function FromIntToHexadecimal(ByVal iValue As Integer, ByVal iMaxDigits As Integer) As String
        Dim iModule As Integer
        Dim strResult As String

        strResult = ""
        Do
            iModule = iValue Mod strHexadecimalCharacters.Length
            strResult = strHexadecimalCharacters(iModule) & strResult
            iValue = Math.Floor(iValue / strHexadecimalCharacters.Length)
        Loop While iValue > 0

        Do Until strResult.Length >= iMaxDigits
            strResult = "0" & strResult
        Loop

        Return strResult

    End Function

    ''' <summary>
    ''' Strips leading zeros and returns text, not a number: "0070" gives "70", and "000" or ""
    ''' gives "0". Other characters are not checked, and in VB a Nothing input compares equal to ""
    ''' and also gives "0".
    ''' </summary>
    Public Shared Function FromNumericToInt(ByVal strValue As String) As String
        Dim strResult As String
        Dim strTemp As String
        strTemp = strValue
        ' The empty test comes first with OrElse, so Substring is never called on an empty string.
        Do Until strTemp = "" OrElse strTemp.Substring(0, 1) <> "0"
            strTemp = strTemp.Substring(1)
        Loop

        If strTemp = "" Then
            strResult = "0"
        Else
            strResult = strTemp
        End If

        Return strResult
    End Function

    ''' <summary>
    ''' Inverse of FromIntToAlphabetic: "BB" gives 1 × 26 + 1 = 27. The Integer total goes back as
    ''' text through the String return type, and an empty string gives 0.
    ''' </summary>
    Public Shared Function FromAlphabeticToInt(ByVal strValue As String) As String
        Dim iDigitsLeft As Integer
        Dim strChar As String
        Dim iResult As Integer
        Dim i As Integer
        Dim iIndexDigit As Integer
        Dim iLastDigitValue As Integer

        iDigitsLeft = strValue.Length
        iResult = 0
        For i = 0 To strValue.Length - 1
            strChar = strValue.Substring(i, 1)
            For iIndexDigit = 0 To strAlphabeticCharacters.GetUpperBound(0)
                If strAlphabeticCharacters(iIndexDigit) = strChar Then
                    iLastDigitValue = iIndexDigit
                    Exit For
                End If
            Next
            ' The weight is the base raised to the number of characters after this one. Because ^
            ' yields a Double, the sum is converted back when it is assigned to the Integer total.
            iResult = iResult + iLastDigitValue * (strAlphabeticCharacters.Length ^ (iDigitsLeft - 1))
            iDigitsLeft = iDigitsLeft - 1
        Next

        Return iResult

    End Function

    ''' <summary>
    ''' Inverse of FromIntToAlphanumeric: "10" gives 1 × 36 + 0 = 36, and "Z" gives 35. An empty
    ''' string gives 0, and the result is returned as text.
    ''' </summary>
    Public Shared Function FromAlphanumericToInt(ByVal strValue As String) As String
        Dim iDigitsLeft As Integer
        Dim strChar As String
        Dim iResult As Integer
        Dim i As Integer
        Dim iIndexDigit As Integer
        Dim iLastDigitValue As Integer

        iDigitsLeft = strValue.Length
        iResult = 0
        For i = 0 To strValue.Length - 1
            strChar = strValue.Substring(i, 1)
            For iIndexDigit = 0 To strAlphanumericCharacters.GetUpperBound(0)
                If strAlphanumericCharacters(iIndexDigit) = strChar Then
                    iLastDigitValue = iIndexDigit
                    Exit For
                End If
            Next
            iResult = iResult + iLastDigitValue * (strAlphanumericCharacters.Length ^ (iDigitsLeft - 1))
            iDigitsLeft = iDigitsLeft - 1
        Next

        Return iResult

    End Function

    ''' <summary>
    ''' "FF" gives 15 × 16 + 15 = 255; leading zeros add nothing. Lower case reads as upper case,
    ''' and any other character throws a FormatException.
    ''' </summary>
    Public Shared Function FromHexadecimalToInt(ByVal strValue As String) As String
        Dim iDigitsLeft As Integer
        Dim strChar As String
        Dim iResult As Integer
        Dim i As Integer
        Dim iIndexDigit As Integer
        Dim iLastDigitValue As Integer

        iDigitsLeft = strValue.Length
        iResult = 0
        For i = 0 To strValue.Length - 1
            strChar = strValue.Substring(i, 1).ToUpper
            For iIndexDigit = 0 To strHexadecimalCharacters.GetUpperBound(0)
                If strHexadecimalCharacters(iIndexDigit) = strChar Then
                    iLastDigitValue = iIndexDigit
                    Exit For
                End If
            Next
            ' When no table entry matched, the For loop ends with iIndexDigit one past the upper
            ' bound (16), and that is how an invalid character is caught here.
            If iIndexDigit > strHexadecimalCharacters.GetUpperBound(0) Then
                Throw New System.FormatException("Invalid hexadecimal character: " & strChar)
            End If
            iResult = iResult + iLastDigitValue * (strHexadecimalCharacters.Length ^ (iDigitsLeft - 1))
            iDigitsLeft = iDigitsLeft - 1
        Next

        Return iResult

    End Function

#End Region

End Class
