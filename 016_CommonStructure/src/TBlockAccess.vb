''' <summary>
''' Defines key names for block settings as string constants. Group-level keys carry a w prefix,
''' such as wPosition and wAppearance, while the entries under the Position and Appearance comments
''' do not. Group and NeedsPassword hold the same texts as in TCUAccess and TMenuAccess.
''' </summary>
Public Class TBlockAccess


    Public Const Group As String = "Group"
    Public Const NeedsPassword As String = "NeedsPassword"
    Public Const NumberOfBlocks As String = "NumberOfBlocks"
    Public Const wBlockType As String = "wBlockType"
    Public Const wBlockName As String = "wBlockName"
    Public Const wActivated As String = "wActivated"
    Public Const wPosition As String = "wPosition"


    ' Position
    Public Const X As String = "X"
    Public Const Y As String = "Y"
    Public Const Z As String = "Z"
    Public Const Angle As String = "Angle"
    Public Const Diameter As String = "Diameter"
    Public Const Trigo As String = "Trigo"
    Public Const Orientation As String = "Orientation"
    Public Const Centering As String = "Centering"


    ' Appearance
    Public Const wAppearance As String = "wAppearance"

    ''' <summary>
    ''' Height, Compression and the rest are plain words, and LContinuous is the only one with a
    ''' letter prefix. wText, wStroke and wPause go back to the w prefix.
    ''' </summary>
    Public Const Height As String = "Height"
    Public Const Compression As String = "Compression"
    Public Const Inclination As String = "Inclination"
    Public Const Spacing As String = "Spacing"
    Public Const Font As String = "Font"
    Public Const DatamatrixDimensions As String = "DatamatrixDimensions"
    Public Const LContinuous As String = "LContinuous"
    Public Const wText As String = "wText"
    Public Const wStroke As String = "wStroke"
    Public Const wPause As String = "wPause"

End Class 'TBlockAccess
