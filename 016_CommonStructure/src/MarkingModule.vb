' Enumerations for kinds of machine operation, simulation modes, counter modes and data selection
' sources, plus title and content pairs grouped in threes by several custom structures.
#Region "Machine Operations"
Public Enum MachineOperationType
    MarkFile
    MarkBlock
    SimulateFile
    SimulateBlock
    SimulateSimplifiedFile
    SimulateSimplifiedBlock
    MarkAllParams
    MarkParamIndex1
    Calibration
    TestMark
End Enum
#End Region

#Region "Simulation Configuration"
Public Enum SimulationType
    Normal
    Simplified
End Enum
#End Region

#Region "Marking Files Integrated Counter Enumerations"
''' <summary>
''' Numbering starts at 1, so an uninitialised variable holding 0 matches no member.
''' </summary>
Public Enum SeldelioSP19074Modes
    Manual = 1
    ODBC = 2
    StandardGallelio = 3
End Enum
#End Region

#Region "UID INI Generation File Enumerations"
''' <summary>
''' Access through Bobine take 0 to 7 and None is -1, so a new variable defaults to Access, not
''' None.
''' </summary>
Public Enum SelectionModeEnum
    Access
    Excel
    ASCII
    Barcode
    Inputs
    Manual
    FolderScanning
    Bobine
    None = -1
End Enum

Public Structure UIDCustomStruct
    Dim Title As String
    Dim Content As String
End Structure

''' <summary>
''' All four custom structures have the same layout but are distinct types, so they cannot be
''' assigned to each other directly.
''' </summary>
Public Structure UID05CustomStruct
    Dim Custom1 As UIDCustomStruct
    Dim Custom2 As UIDCustomStruct
    Dim Custom3 As UIDCustomStruct
End Structure

Public Structure UID06CustomStruct
    Dim Custom1 As UIDCustomStruct
    Dim Custom2 As UIDCustomStruct
    Dim Custom3 As UIDCustomStruct
End Structure

Public Structure UID12CustomStruct
    Dim Custom1 As UIDCustomStruct
    Dim Custom2 As UIDCustomStruct
    Dim Custom3 As UIDCustomStruct
End Structure

Public Structure UIDDDCustomStruct
    Dim Custom1 As UIDCustomStruct
    Dim Custom2 As UIDCustomStruct
    Dim Custom3 As UIDCustomStruct
End Structure
#End Region
