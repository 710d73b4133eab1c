Option Strict Off
Option Explicit On
Imports System
Imports System.Runtime.InteropServices
Module modWindowsVersions
    ''' <summary>
    ''' Undetermined_OS is the first member, so it has value 0 and is what getOSVer returns whenever
    ''' no branch assigns a result.
    ''' </summary>
    Enum WindowsVersion
        Undetermined_OS
        Obsolete_OS
        Windows_98
        Windows_98_SE
        Windows_Me
        Windows_NT4_Workstation
        Windows_NT4_Server
        Windows_2000_Pro
        Windows_2000_Server
        Windows_XP_HomeEdition
        Windows_XP_Pro
        Windows_Net_Server
    End Enum

    ''' <summary>
    ''' The sequential layout mirrors the native version-info record field by field, so the order
    ''' and types of these fields must not change.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential, CharSet:=CharSet.Auto)> _
    Private Structure OSVERSIONINFOEX
        Public dwOSVersionInfoSize As Integer
        Public dwMajorVersion As Integer
        Public dwMinorVersion As Integer
        Public dwBuildNumber As Integer
        Public dwPlatformId As Integer
        ''' <summary>
        ''' The service-pack text is marshalled as an inline buffer of 128 characters rather than as
        ''' a pointer.
        ''' </summary>
        <VBFixedString(128), MarshalAs(UnmanagedType.ByValTStr, SizeConst:=128)> Public szCSDVersion As String
        Public wServicePackMajor As Short
        Public wServicePackMinor As Short
        Public wSuiteMask As Short
        Public wProductType As Byte
        Public wReserved As Byte
    End Structure

    ''' <summary>
    ''' ByRef lets the native call write its results back into the caller's structure.
    ''' </summary>
    <DllImport("kernel32.dll", EntryPoint:="GetVersionEx", CharSet:=CharSet.Auto, SetLastError:=True)> _
    Private Function GetVersionEx(<MarshalAs(UnmanagedType.Struct)> ByRef osinfo As OSVERSIONINFOEX) As Integer
    End Function

    Const VER_PLATFORM_WIN32s As Integer = 0
    Const VER_PLATFORM_WIN32_WINDOWS As Integer = 1
    Const VER_PLATFORM_WIN32_NT As Integer = 2
    Const VER_NT_WORKSTATION As Integer = 1
    Const VER_NT_SERVER As Integer = 3
    Const VER_SUITE_PERSONAL As Integer = &H200
    ''' <summary>
    ''' Added to VER_SUITE_PERSONAL, this gives the combined mask &amp;H300 that getOSVer tests.
    ''' </summary>
    Dim VER_SUITE_SINGLEUSERTS As Integer = &H100

    ''' <summary>
    ''' Maps the platform id, then the major and minor versions, product type, suite mask and
    ''' service-pack text onto one enum value, narrowing step by step.
    ''' </summary>
    Function getOSVer() As WindowsVersion
        Dim osinfo As OSVERSIONINFOEX

        Try
            ' The size field must be set before the call so the native side knows which record
            ' layout it was given.
            osinfo.dwOSVersionInfoSize = Marshal.SizeOf(osinfo)
            ' Only a return of exactly 1 is treated as success; any other value skips all mapping
            ' and leaves Undetermined_OS.
            If (GetVersionEx(osinfo) = 1) Then
                Select Case osinfo.dwPlatformId
                    Case VER_PLATFORM_WIN32s
                        getOSVer = WindowsVersion.Obsolete_OS

                    Case VER_PLATFORM_WIN32_WINDOWS
                        ' Here the minor version alone separates releases: 0 gives Obsolete_OS, 10
                        ' gives one of the two 98 values, 90 gives Me, and any other value stays
                        ' Undetermined_OS.
                        Select Case osinfo.dwMinorVersion
                            Case 0
                                getOSVer = WindowsVersion.Obsolete_OS

                            Case 10
                                ' UCase makes the test case-insensitive, and InStr returns 0 when
                                ' there is no match, so any "A" or "a" anywhere in the
                                ' service-pack text selects the SE value.
                                If InStr(UCase(osinfo.szCSDVersion), "A") > 0 Then
                                    getOSVer = WindowsVersion.Windows_98_SE
                                Else
                                    getOSVer = WindowsVersion.Windows_98
                                End If
                            Case 90
                                getOSVer = WindowsVersion.Windows_Me

                            Case Else
                        End Select

                    Case VER_PLATFORM_WIN32_NT
                        Select Case osinfo.dwMajorVersion
                            Case 3
                                getOSVer = WindowsVersion.Obsolete_OS

                            Case 4
                                If osinfo.wProductType = VER_NT_WORKSTATION Then
                                    getOSVer = WindowsVersion.Windows_NT4_Workstation
                                Else
                                    getOSVer = WindowsVersion.Windows_NT4_Server
                                End If
                            Case 5
                                Select Case osinfo.dwMinorVersion
                                    Case 0
                                        Select Case osinfo.wProductType
                                            Case VER_NT_WORKSTATION
                                                getOSVer = WindowsVersion.Windows_2000_Pro

                                            ' Product type 2, the domain-controller type, is
                                            ' grouped with server here.
                                            Case VER_NT_SERVER, 2
                                                getOSVer = WindowsVersion.Windows_2000_Server

                                            Case Else
                                        End Select
                                    Case 1
                                        ' The suite mask is compared for equality, not tested bit
                                        ' by bit, so &H200 and &H300 give Home Edition while a
                                        ' value such as &H210 gives Pro.
                                        If osinfo.wSuiteMask = VER_SUITE_PERSONAL Or osinfo.wSuiteMask = (VER_SUITE_PERSONAL + VER_SUITE_SINGLEUSERTS) Then
                                            getOSVer = WindowsVersion.Windows_XP_HomeEdition
                                        Else
                                            getOSVer = WindowsVersion.Windows_XP_Pro
                                        End If

                                    Case 2
                                        getOSVer = WindowsVersion.Windows_Net_Server

                                    Case Else
                                End Select

                            ' A major version other than 3, 4 or 5 assigns nothing, so the result
                            ' stays Undetermined_OS.
                            Case Else
                        End Select
                End Select
            End If

        Catch ex As Exception
            ' Any exception, such as a failure in marshalling or in the native call, is reported
            ' as Undetermined_OS instead of being passed to the caller.
            getOSVer = WindowsVersion.Undetermined_OS
        End Try


    End Function
End Module
