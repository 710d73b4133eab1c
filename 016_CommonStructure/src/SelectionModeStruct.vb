''' <summary>
''' Holds one string constant, Manual, and declares a parameterless SelectionModeChanged event.
''' </summary>
Public Structure SelectionModeStruct
    Public Const Manual As String = "Manual"
    Public Event SelectionModeChanged()
End Structure
