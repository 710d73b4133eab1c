Imports CommonStructure

''' <summary>
''' A Bluetooth link seen as a serial port, opened by its name alone, e.g. "COM5", with the
''' serial link's default settings.
''' </summary>
Public Class CBluetooth
    Inherits Communication.CRs232

    Public Sub New()
        CommunicationType = CommType.Bluetooth
    End Sub

    Public Overrides Function open(ByVal strCommParameters As String) As Boolean
        Dim iPort As Integer
        If Not Integer.TryParse(strCommParameters.ToUpper.Replace("COM", ""), iPort) Then Return False
        Return open(iPort, BaudRate, DataBit, Parity, StopBit, 4096)
    End Function
End Class
