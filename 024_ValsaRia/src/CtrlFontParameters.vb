' Notifies listeners of font parameter or version changes; the font notification first drops the
' linked font's cached bitmaps.
Option Explicit On 

Imports NorteDor

Partial Public Class CtrlFontParameters

#Region "Properties"

#End Region

#Region "Events"
    'Evènements émis lorsque les paramètres d'affichage d'une police ont changé
    Public Event FontHasChanged()
    Public Event VersionHasChanged(ByVal HVersion As Byte, ByVal LVersion As Byte)

#End Region

    Protected Sub RaiseEventFontHasChanged()
        ' Bitmaps are cleared before raising, so redrawing handlers don't reuse stale images;
        ' without a linked font only the event fires.
        If mLinkedFont IsNot Nothing Then
            mLinkedFont.ClearBitmaps()
        End If
        RaiseEvent FontHasChanged()
    End Sub
    Protected Sub RaiseEventVersionHasChanged(ByVal HVersion As Byte, ByVal LVersion As Byte)
        RaiseEvent VersionHasChanged(HVersion, LVersion)
    End Sub

    'Variables membres
    Protected mLinkedFont As CFont

End Class
