Public Class CFlashControl
Private Enum FLASHWINFOFLAGS As Integer
        FLASHW_STOP = 0
        FLASHW_CAPTION = &H1
        FLASHW_TRAY = &H2
        FLASHW_ALL = FLASHW_CAPTION Or FLASHW_TRAY
        FLASHW_TIMER = &H4
        FLASHW_TIMERNOFG = &HC
    End Enum
#Region "Structures"
'The FLASHWINFO structure contains the flash status for a window and 
'the number of times the system should flash the window.
Public Structure FLASHWINFO
        Public cbSize As UInt32
        Public hwnd As IntPtr
        Public dwFlags As Int32
        Public uCount As UInt32
        Public dwTimeout As Int32
    End Structure
#End Region

    Private FlashingParameters As FLASHWINFO


#Region "Win32 API Calls Declaration"
    '================================================================================

    'The FlashWindowEx function flashes the specified window. It 
    '	does not change the active state of the window.
    Private Declare Function FlashWindowEx Lib "user32" (ByRef pflashwininfo As FLASHWINFO) As Long

#End Region

    Public Sub BeginFLashing(ByVal ctrlHandle As IntPtr)
        ' The call needs cbSize equal to the structure's marshalled size: 20 bytes in a 32-bit
        ' process, 32 in a 64-bit one, where hwnd is 8 bytes and padding is added.
        FlashingParameters.cbSize = Convert.ToUInt32(System.Runtime.InteropServices.Marshal.SizeOf(FlashingParameters))
        FlashingParameters.hwnd = ctrlHandle
        ' CAPTION (&H1) Or TIMER (&H4) gives &H5: only the caption flashes, and it keeps flashing
        ' until a FLASHW_STOP call for the same window.
        FlashingParameters.dwFlags = FLASHWINFOFLAGS.FLASHW_CAPTION Or FLASHWINFOFLAGS.FLASHW_TIMER
        FlashingParameters.uCount = Convert.ToUInt32(16000)
        ' Flash interval in milliseconds.
        FlashingParameters.dwTimeout = 500

        FlashWindowEx(FlashingParameters)
    End Sub

End Class
