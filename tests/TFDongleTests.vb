Imports TFDongle
Imports Xunit

''' <summary>
''' Round trip: with the key "tech.sav" the cipher text differs from the plain text and decrypts
''' back to it.
''' </summary>
Public Class TFDongleTests
    <Fact>
    Public Sub AdminPassword_EncryptedThenDecryptedWithSameKey()
        Dim cipher As String = clsEncryption.EncryptString128Bit("secret", "tech.sav")
        Assert.NotEqual("secret", cipher)
        Assert.Equal("secret", clsEncryption.DecryptString128Bit(cipher, "tech.sav"))
    End Sub
End Class
