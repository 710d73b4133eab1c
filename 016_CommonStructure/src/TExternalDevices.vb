''' <summary>
''' Key names for external device settings: a profile key plus printer, RS232, log file and data
''' frame keys, all prefixed ExternalDevices.
''' </summary>
Public Class TExternalDevices
    Public Const ExternalDevicesProfile As String = "ExternalDevicesProfile"
    Public Const ExternalDevicesPrinter As String = "ExternalDevicesPrinter"
    Public Const ExternalDevicesRS232 As String = "ExternalDevicesRS232"
    Public Const ExternalDevicesLogFile As String = "ExternalDevicesLogFile"
    Public Const ExternalDevicesDataFrame As String = "ExternalDevicesDataFrame"
End Class 'TExternalDevices
