''' <summary>
''' Plain integer size settings for blocks, with no validation and zero as the default for each
''' field.
''' </summary>
Public Structure BlockCarac
    Public BlockHeight As Integer
    Public BlockSmallHeight As Integer
    Public BlockWidth As Integer
    Public Height As Integer
    Public Width As Integer
    Public Pitch As Integer
End Structure
