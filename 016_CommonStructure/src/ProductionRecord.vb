''' <summary>
''' Enumerations for output redirection, simulation scope with delayed and simplified variants, PC
''' commands and 2D-code dot patterns.
''' </summary>
Public Enum RedirectionMode
    Port
    MarkPort
    MarkHisto
    MarkPortHisto
End Enum

''' <summary>
''' No is 0, so an unset variable means no simulation.
''' </summary>
Public Enum SimulationEnum
    No
    Block
    File
    BlockWithDelay
    FileWithDelay
    BlockSimplified
    FileSimplified
End Enum

Public Enum PCCommandEnumeration
    Noone
    LaunchMarking
    StopMarking
End Enum

#Region "2D Codes"
Public Enum Pattern2DCodes
    Dot
    cross
    Square
    Circle
    Style1
End Enum
#End Region
