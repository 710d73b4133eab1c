''' <summary>
''' The controller the program holds for each machine: GenericUC hands back a UC200, UC201, UC4G
''' or ControlUnitConfigurator, and callers keep it as Uc.
''' </summary>
Public MustInherit Class Uc
    Inherits UnitController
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
