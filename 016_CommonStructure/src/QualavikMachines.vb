''' <summary>
''' Values match GallelioMachines for every model both classes list; XF500Zp appears only here.
''' </summary>
Public Class QualavikMachines
    ''' <summary>
    ''' Each value equals its constant's name character for character, so under ordinal comparison a
    ''' model string matches only when cased identically, for example "xf500p" differs from XF500p.
    ''' </summary>
    Public Const MR7000 As String = "MR7000"
    Public Const SV510 As String = "SV510"
    Public Const XF500p As String = "XF500p"
    Public Const XF500m As String = "XF500m"
    Public Const XF500Zp As String = "XF500Zp"
    Public Const XF500Zm As String = "XF500Zm"
    ''' <summary>
    ''' Nine XF510 variants follow, pairing each of C, S and D with r, p and m.
    ''' </summary>
    Public Const XF510Cr As String = "XF510Cr"
    Public Const XF510Sr As String = "XF510Sr"
    Public Const XF510Dr As String = "XF510Dr"
    Public Const XF510Cp As String = "XF510Cp"
    Public Const XF510Sp As String = "XF510Sp"
    Public Const XF510Dp As String = "XF510Dp"
    Public Const XF510Cm As String = "XF510Cm"
    Public Const XF510Sm As String = "XF510Sm"
    Public Const XF510Dm As String = "XF510Dm"
    ''' <summary>
    ''' Only the Cp variant of XF520 is listed.
    ''' </summary>
    Public Const XF520Cp As String = "XF520Cp"
    Public Const XF530p As String = "XF530p"
    Public Const XF530m As String = "XF530m"
    Public Const XM700 As String = "XM700"
End Class
