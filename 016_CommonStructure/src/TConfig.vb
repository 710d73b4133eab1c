' Defines application setting names as string constants, with each value spelled exactly as its
' member name; for example, FontSize is "FontSize".
Option Strict On
Option Explicit On

Public Class TConfig

    Public Const AccessManagementActivated As String = "AccessManagementActivated"
    Public Const SpyActivated As String = "SpyActivated"
    Public Const FontFamily As String = "FontFamily"
    Public Const FontSize As String = "FontSize"
    ''' <summary>
    ''' The value repeats the name letter for letter, double l included, so only that exact text
    ''' matches.
    ''' </summary>
    Public Const IdleIntervall As String = "IdleIntervall"
    ''' <summary>
    ''' LastOpenDirectory and LastWriteDirectory are separate keys.
    ''' </summary>
    Public Const LastOpenDirectory As String = "LastOpenDirectory"
    Public Const LastWriteDirectory As String = "LastWriteDirectory"
    Public Const LastAccessMode As String = "LastAccessMode"
    Public Const MultiCCUMode As String = "MultiCCUMode"
    Public Const LoadAtWindowsStartUp As String = "LoadAtWindowsStartUp"
    Public Const MarkingDataBasePath As String = "MarkingDataBasePath"

    Public Const UseTabNavigation As String = "UseTabNavigation"
    Public Const ShowMarkingProgressWindow As String = "ShowMarkingProgressWindow"
    Public Const ShowChrono As String = "ShowChrono"
    Public Const SelectedBlockColor As String = "SelectedBlockColor"
    Public Const UnselectedBlockColor As String = "UnselectedBlockColor"
    ''' <summary>
    ''' StartAccessMode and LastAccessMode are two separate keys, so one can be set without touching
    ''' the other.
    ''' </summary>
    Public Const StartAccessMode As String = "StartAccessMode"
    Public Const Language As String = "Language"
    Public Const StartFile As String = "StartFile"
    Public Const LightMainToolbar As String = "LightMainToolbar"
    Public Const SynchronizeDateHour As String = "SynchronizeDateHour"
    Public Const DisplayDeactivatedBlocks As String = "DisplayDeactivatedBlocks"
    Public Const DisplayBlockNumberLabel As String = "DisplayBlockNumberLabel"
    Public Const VirtualMachineStartup As String = "VirtualMachineStartup"

End Class
