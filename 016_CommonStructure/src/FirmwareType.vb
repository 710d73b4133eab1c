''' <summary>
''' Firmware identifiers held as lower-case string constants; for example, BENCH is "b08l".
''' </summary>
Public Structure FirmwareType
    Public Const T08L As String = "t08l"
    Public Const TL07 As String = "tl07"
    Public Const BENCH As String = "b08l"
    Public Const TL07GV As String = "tl07gv"
End Structure
