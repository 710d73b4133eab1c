''' <summary>
''' Defines menu key names. TMenuAccess holds the Group and NeedsPassword keys, one constant menu
''' key and five fields typed as menu classes. Each Cmnu class holds a w-prefixed Base key alongside
''' its mnu-prefixed item keys.
''' </summary>
Public Class TMenuAccess


    Public Const Group As String = "Group"
    Public Const NeedsPassword As String = "NeedsPassword"

    ''' <summary>
    ''' Each Cmnu class declares only constants, so these fields hold no menu data, and the keys are
    ''' read through the classes, as in CmnuFile.mnuOpen.
    ''' </summary>
    Public mnuMachines As CmnuMachines
    Public mnuFile As CmnuFile
    Public mnuMarking As CmnuMarking
    ''' <summary>
    ''' Unlike the other menus, language is a single constant with no class of item keys.
    ''' </summary>
    Public Const mnuLanguage As String = "wmnuLanguage"
    Public mnuConfiguration As CmnuConfiguration
    Public mnuTools As CmnuTools

End Class 'TMenuAccess

Public Class CmnuFile
    Public Const Base As String = "wmnuFile"
    Public Const mnuNew As String = "mnuNew"
    Public Const mnuOpen As String = "mnuOpen"
    Public Const mnuSave As String = "mnuSave"
    Public Const mnuSaveAs As String = "mnuSaveAs"
    Public Const mnuImportOldFiles As String = "mnuImportOldFiles"
    Public Const mnuHistoProfile As String = "mnuHistoProfile"
    Public Const mnuHistoActivated As String = "mnuHistoActivated"
    Public Const mnuDatabaseProfile As String = "mnuDatabaseProfile"
    Public Const mnuExternalDeviceProfile As String = "mnuExternalDeviceProfile"
    Public Const mnuExternalDeviceActivated As String = "mnuExternalDeviceActivated"
    ''' <summary>
    ''' The value ends with a space, so an exact comparison matches "mnuCreateList " but not
    ''' "mnuCreateList".
    ''' </summary>
    Public Const mnuCreateList As String = "mnuCreateList "
    Public Const mnuClose As String = "mnuClose"
    Public Const mnuCloseAll As String = "mnuCloseAll"
End Class 'CmnuFile

Public Class CmnuMarking
    ''' <summary>
    ''' Here each item key's text equals its member name, and only Base differs.
    ''' </summary>
    Public Const Base As String = "wmnuMarking"
    Public Const mnuStandard As String = "mnuStandard"
    Public Const mnuIndependent As String = "mnuIndependent"
    Public Const mnuRepeatLast As String = "mnuRepeatLast"
    Public Const mnuMarkList As String = "mnuMarkList"
    Public Const mnuCycle As String = "mnuCycle"
End Class 'CmnuMarking

''' <summary>
''' Base follows the w-plus-menu-name pattern shared by all five Cmnu classes, such as
''' "wmnuMachines".
''' </summary>
Public Class CmnuMachines
    Public Const Base As String = "wmnuMachines"
    Public Const mnuCUAutodetection As String = "mnuCUAutodetection"
    Public Const mnuVirtualCU As String = "mnuVirtualCU"
    Public Const mnuSpy As String = "mnuSpy"
    Public Const mnuTestConnection As String = "mnuTestConnection"
    Public Const mnuQuit As String = "mnuQuit"
End Class 'CmnuMachines

Public Class CmnuConfiguration
    Public Const Base As String = "wmnuConfiguration"
    Public Const mnuAccessManagement As String = "mnuAccessManagement"
    Public Const mnuHisto As String = "mnuHisto"
    Public Const mnuDatabase As String = "mnuDatabase"
    Public Const mnuExternalDevices As String = "mnuExternalDevices"
End Class 'CmnuConfiguration

Public Class CmnuTools
    Public Const Base As String = "wmnuTools"
    Public Const mnuBlock As String = "mnuBlock"
    Public Const mnuText As String = "mnuText"
    Public Const mnuGlobalOffset As String = "mnuGlobalOffset"
    Public Const mnuSpeeds As String = "mnuSpeeds"
    Public Const mnuCounters As String = "mnuCounters"
    Public Const mnuChrono As String = "mnuChrono"
    Public Const mnuGraphics As String = "mnuGraphics"
End Class 'CmnuTools
