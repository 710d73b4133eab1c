''' <summary>
''' A value can differ from its constant name: P5000p here is "P5000 PN", while
''' VelsatraMachines.P5000p is "P5000p". Several values contain spaces.
''' </summary>
Public Class GallelioMachines
    Public Const Impactp As String = "Impact p"
    Public Const Impactm As String = "Impact m"
    Public Const ImpactEm As String = "Impact Em"
    Public Const ImpacteZp As String = "Impact eZ p"
    Public Const ImpacteZm As String = "Impact eZ m"
    Public Const XF510Cp As String = "XF510Cp"
    Public Const XF510Sp As String = "XF510Sp"
    Public Const XF510Dp As String = "XF510Dp"
    Public Const XF510Cm As String = "XF510Cm"
    Public Const XF510Sm As String = "XF510Sm"
    Public Const XF510Dm As String = "XF510Dm"
    Public Const XF510Cr As String = "XF510Cr"
    Public Const XF510Sr As String = "XF510Sr"
    Public Const XF510Dr As String = "XF510Dr"
    Public Const XF530p As String = "XF530p"
    Public Const XF530m As String = "XF530m"
    Public Const SV510 As String = "SV510"
    Public Const XF500p As String = "XF500p"
    Public Const XF500m As String = "XF500m"
    Public Const XF520Cp As String = "XF520Cp"
    Public Const XM700 As String = "XM700"
    Public Const M7000 As String = "M7000"
    Public Const P5000p As String = "P5000 PN"
    Public Const P5000m As String = "P5000 EM"
    Public Const MR7000 As String = "MR7000"
    ''' <summary>
    ''' Value has a space and upper-case EM, unlike VelsatraMachines.P5000ZEm ("P5000Z Em").
    ''' </summary>
    Public Const P5000ZEM As String = "P5000Z EM"
    Public Const XE310Cp As String = "XE310Cp"
    Public Const XE310Dp As String = "XE310Dp"
    Public Const XE310Sp As String = "XE310Sp"
    Public Const XE320Cp As String = "XE320Cp"
    Public Const XF500Zm As String = "XF500Zm"
    Public Const XF520Cm As String = "XF520Cm"

    ' New machines
    Public Const XF510Dmp As String = "XF510Dmp"
    Public Const XF510Srp As String = "XF510Srp"
    Public Const XF510Crp As String = "XF510Crp"
    Public Const XF510Drp As String = "XF510Drp"
End Class
