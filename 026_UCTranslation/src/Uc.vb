''' <summary>
''' The controller the program holds for each machine: GenericUC hands back a UC200, UC201, UC4G
''' or ControlUnitConfigurator, and callers keep it as Uc.
''' </summary>
Public MustInherit Class Uc
    Inherits UnitController

    ''' <summary>
    ''' Languages offered at the first start (the language menu's), and their locale numbers in
    ''' the same order.
    ''' </summary>
    Public ReadOnly strLanguages() As String = {"FR  - Français", "EN  - English", "DE  - Deutsch", "ES  - Español", "IT  - Italiano", "DA  - Dansk", "RO  - Român", "PL  - Polska", "CZ  - Čeština", "RU  - Русский", "TU  - Türkçe", "US  - American", "BR  - Brasileira", "JA  - 日本語", "CN  - 中文", "KO  - 한국어"}
    Public ReadOnly strLanguagesLCID() As Integer = {&H40C, &H809, &H407, &HC0A, &H410, &H406, &H418, &H415, &H405, &H419, &H41F, &H409, &H416, &H411, &H804, &H412}
End Class

''' <summary>
''' The 5G controller (RENRENIA language), as the old-file conversion creates it.
''' </summary>
Public Class UC5G
    Inherits ControlUnitConfigurator
End Class

''' <summary>
''' Options read from the unit (UnitController.GetInformationFromCU); 0 is none.
''' </summary>
Public Enum MATRIX
    NONE = 0
End Enum

Public Enum DMC
    NONE = 0
End Enum

Public Enum Z
    NONE = 0
End Enum
