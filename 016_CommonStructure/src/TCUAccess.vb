''' <summary>
''' Defines key names for machine-level settings as string constants, mostly w-prefixed. It also has
''' two fields typed as CCUDateCodes and CCUMemory, which are classes holding only constants: a Base
''' key and its sub-keys.
''' </summary>
Public Class TCUAccess


    Public Const Group As String = "Group"
    Public Const NeedsPassword As String = "NeedsPassword"
    Public Const Variables As String = "wVariables"
    Public Const Counters As String = "wCounters"
    ''' <summary>
    ''' CCUDateCodes declares only constants, so this field carries no data, and its keys are read
    ''' through the class; for example, CCUDateCodes.Base is "wDateCodes".
    ''' </summary>
    Public DateCodes As CCUDateCodes
    Public Const wShifts As String = "wShifts"
    Public Const wCUDateHour As String = "wCUDateHour"
    Public Memory As CCUMemory
    Public Const wSpeeds As String = "wSpeeds"
    Public Const wCommunication As String = "wCommunication"
    Public Const wDialogConfiguration As String = "wDialogConfiguration"
    Public Const wDMC As String = "wDMC"
    Public Const wZAxis As String = "wZAxis"
    Public Const wIO As String = "wIO"
    Public Const wFileParameters As String = "wFileParameters"
    Public Const wWearAndTear As String = "wWearAndTear"
    Public Const wAbout As String = "wAbout"

    'Reset
    Public Const wVariables As String = "wVariables"
    Public Const wCounters As String = "wCounters"

    'File
    Public Const wFileVariables As String = "wFileVariables"
    Public Const wFileCounters As String = "wFileCounters"

End Class 'TCUAccess

Public Class CCUDateCodes
    Public Const Base As String = "wDateCodes"
    Public Const YearsCodes As String = "YearsCodes"
    Public Const MonthsCodes As String = "MonthsCodes"
    Public Const DaysCodes As String = "DaysCodes"
End Class ' CCUDateCodes

Public Class CCUMemory
    Public Const Base As String = "wMemory"
    Public Const Fonts As String = "Fonts"
    Public Const Logos As String = "Logos"
    Public Const Files As String = "Files"
    Public Const Histo As String = "Histo"
End Class 'CCUMemory
