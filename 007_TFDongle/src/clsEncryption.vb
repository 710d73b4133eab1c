Option Strict On
Option Explicit On

Public Class clsEncryption


    Public Shared Function EncryptString128Bit(ByVal vstrTextToBeEncrypted As String, ByVal vstrEncryptionKey As String) As String
        ' The key can be any string; it is padded with "X" or cut to 32 characters.

        Dim bytValue() As Byte
        Dim bytKey() As Byte
        Dim bytEncoded() As Byte
        Dim bytIV() As Byte = {121, 241, 10, 1, 132, 74, 11, 39, 255, 91, 45, 78, 14, 211, 22, 62}
        Dim lngLength As Integer
        Dim ms As New IO.MemoryStream
        Dim lngPad As Integer

        ' Remove null characters.

        vstrTextToBeEncrypted = StripNullCharacters(vstrTextToBeEncrypted)

        ' Value to be encrypted.

        bytValue = System.Text.Encoding.ASCII.GetBytes(vstrTextToBeEncrypted.ToCharArray)

        ' Encryption key.

        lngLength = Len(vstrEncryptionKey)
        If lngLength >= 32 Then
            vstrEncryptionKey = Microsoft.VisualBasic.Left(vstrEncryptionKey, 32)
        Else
            lngLength = Len(vstrEncryptionKey)
            lngPad = 32 - lngLength
            vstrEncryptionKey = vstrEncryptionKey & StrDup(lngPad, "X")
        End If
        bytKey = System.Text.Encoding.ASCII.GetBytes(vstrEncryptionKey.ToCharArray)

        ' Create a RijndaelManaged class object.

        Dim RMCrypto As New System.Security.Cryptography.RijndaelManaged

        ' Create and write the encrypted data to a stream.

        Try
            Dim CryptStream As New System.Security.Cryptography.CryptoStream(ms, RMCrypto.CreateEncryptor(bytKey, bytIV), System.Security.Cryptography.CryptoStreamMode.Write)
            CryptStream.Write(bytValue, 0, bytValue.Length)
            CryptStream.FlushFinalBlock()

            ' Read the stream into the byte array.

            bytEncoded = ms.ToArray

            ' Close the streams.

            ms.Close()
            CryptStream.Close()
        Catch
        End Try

        ' Convert byte data to a string.

        Return Convert.ToBase64String(bytEncoded)

    End Function

    Public Shared Function DecryptString128Bit(ByVal vstrStringToBeDecrypted As String, ByVal vstrDecryptionKey As String) As String

        Dim bytDataToBeDecrypted() As Byte
        Dim bytTemp() As Byte
        Dim bytIV() As Byte = {121, 241, 10, 1, 132, 74, 11, 39, 255, 91, 45, 78, 14, 211, 22, 62}
        Dim RMCrypto As New System.Security.Cryptography.RijndaelManaged
        Dim strReturnString As String = String.Empty
        Dim bytDecryptionKey() As Byte
        Dim lngLength As Integer
        Dim lngPad As Integer
        Dim msDecrypt As IO.MemoryStream

        '  Convert base-64 encoded string to a byte array.

        bytDataToBeDecrypted = Convert.FromBase64String(vstrStringToBeDecrypted)

        '  Decryption key.

        lngLength = Len(vstrDecryptionKey)
        If lngLength >= 32 Then
            vstrDecryptionKey = Microsoft.VisualBasic.Left(vstrDecryptionKey, 32)
        Else
            lngLength = Len(vstrDecryptionKey)
            lngPad = 32 - lngLength
            vstrDecryptionKey = vstrDecryptionKey & StrDup(lngPad, "X")
        End If
        bytDecryptionKey = System.Text.Encoding.ASCII.GetBytes(vstrDecryptionKey.ToCharArray)

        ' Ensure temp is long enough.

        ReDim bytTemp(bytDataToBeDecrypted.Length)

        ' Create and read the decrypted data from a stream.

        msDecrypt = New IO.MemoryStream(bytDataToBeDecrypted)

        Try
            Dim CryptStream As New System.Security.Cryptography.CryptoStream(msDecrypt, RMCrypto.CreateDecryptor(bytDecryptionKey, bytIV), System.Security.Cryptography.CryptoStreamMode.Read)
            CryptStream.Read(bytTemp, 0, bytTemp.Length)
            CryptStream.FlushFinalBlock()

            ' Close the streams and return the decrypted string.

            msDecrypt.Close()
            CryptStream.Close()
        Catch
        End Try

        Return StripNullCharacters(System.Text.Encoding.ASCII.GetString(bytTemp))

    End Function
    Public Shared Function StripNullCharacters(ByVal vstrStringWithNulls As String) As String
        Dim intPosition As Integer
        Dim strTemp As String

        intPosition = 1
        strTemp = vstrStringWithNulls

        Do While intPosition > 0
            intPosition = InStr(intPosition, vstrStringWithNulls, vbNullChar)

            If intPosition > 0 Then
                strTemp = Left$(strTemp, intPosition - 1) & Right$(strTemp, Len(strTemp) - intPosition)
            End If

            If intPosition > strTemp.Length Then
                Exit Do
            End If
        Loop
        Return strTemp
    End Function

End Class
