''' <summary>
''' Facts about this computer for the system information screen. OsName is the system's name, then
''' "|" and its folder; SystemType starts with the processor family, "x64" or "X86".
''' </summary>
Public Class ComputerSystemInformation
    Private Const BIOS_KEY As String = "HKEY_LOCAL_MACHINE\HARDWARE\DESCRIPTION\System\BIOS"

    Public ReadOnly Property ComputerName() As String
        Get
            Return Environment.MachineName
        End Get
    End Property

    ''' <summary>The maker the firmware names; empty when it names none.</summary>
    Public ReadOnly Property Manufacturer() As String
        Get
            Return CStr(Microsoft.Win32.Registry.GetValue(BIOS_KEY, "SystemManufacturer", ""))
        End Get
    End Property

    ''' <summary>The model the firmware names; empty when it names none.</summary>
    Public ReadOnly Property Model() As String
        Get
            Return CStr(Microsoft.Win32.Registry.GetValue(BIOS_KEY, "SystemProductName", ""))
        End Get
    End Property

    Public ReadOnly Property OsName() As String
        Get
            Return My.Computer.Info.OSFullName & "|" & Environment.GetFolderPath(Environment.SpecialFolder.Windows)
        End Get
    End Property

    Public ReadOnly Property SystemType() As String
        Get
            If Environment.Is64BitOperatingSystem Then Return "x64-based PC"
            Return "X86-based PC"
        End Get
    End Property
End Class
