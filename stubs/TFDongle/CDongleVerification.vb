' Stand-in for the hardware licence key (dongle) reader, a device that can't be had here.
' It always reports that no key is present, so every licence check of the program stays in force.
Imports CommonStructure

Public Class CDongleVerification
    Public T500WPW05 As T500WDongleStruct
    Public T500WPW05G5000W As Boolean
    Public LOGO_Editor As Boolean

    ''' <summary>Reads the key's configuration; False when no key is present (always, here).</summary>
    Public Function ReadConfig() As Boolean
        T500WPW05 = New T500WDongleStruct
        T500WPW05G5000W = False
        LOGO_Editor = False
        Return False
    End Function
End Class
