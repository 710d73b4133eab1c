' Three startup access choices; Operator needs brackets because it is a Visual Basic keyword.
#Region "Version 1.9.4 Operations"
#Region "Operator Action"
Public Enum StartupAccessModeEnum
    Admin
    [Operator]
    Last
End Enum
#End Region
#End Region
