' Draws one element's points onto a Graphics surface, with the style chosen from inherited state.
' Nothing is drawn when the path is empty or layout is suspended. Points come from
' GetFullTransformedPoints, using the caller's visible region, zoom, origin and Y-inversion. With
' the pen down, points are drawn as joined dots or as a polyline, and selected indices get larger
' markers and crosshairs; with the pen up, each point becomes a small X.
Option Strict Off
Option Explicit On

Imports System.Drawing

Public Class CPO2Element
    Inherits CBaseElement

    Public Overrides Sub Draw(ByVal Destination As Graphics, ByVal Origin As Point, ByVal InversY As Boolean, ByVal VisibleRegion As Rectangle, ByVal ZoomFactor As Single, ByVal bShowPenUp As Boolean, ByVal PenUpsPen As Pen)
        Dim oControlPts() As Point
        Dim oCurPoint As Point
        Dim lIndex As Integer
        Dim oPen As Pen
        Dim oBrush As Brush
        If m_oPath.PointCount <> 0 And Not m_bLayoutSuspended Then
            oControlPts = Me.GetFullTransformedPoints(VisibleRegion, ZoomFactor, Origin, InversY)

            If m_bPenDown Then
                If Selected Then
                    oBrush = PointParPointSelectedBrush
                Else
                    oBrush = PointParPointUnSelectedBrush
                End If
                ' In point-by-point mode, each point gets a 4x4 filled dot centred on it, and
                ' consecutive points are joined with PenUpsPen. For points (10,20) and (30,20),
                ' the dot boxes are (8,18,4,4) and (28,18,4,4), with one segment between them.
                If (m_bPPP) Then
                    ' PPP!
                    oCurPoint = oControlPts(0)
                    Destination.FillEllipse(oBrush, oControlPts(0).X - 2, oControlPts(0).Y - 2, 4, 4)
                    For lIndex = 1 To UBound(oControlPts)
                        Destination.FillEllipse(oBrush, oControlPts(lIndex).X - 2, oControlPts(lIndex).Y - 2, 4, 4)
                        Destination.DrawLine(PenUpsPen, oCurPoint, oControlPts(lIndex))
                        oCurPoint = oControlPts(lIndex)
                    Next lIndex
                Else
                    ' The contour uses SelectedContourPen whether or not the element is selected;
                    ' selection only adds the square trackers below.
                    Destination.DrawLines(SelectedContourPen, oControlPts)

                    If Me.Selected Then

                        For lIndex = 0 To UBound(oControlPts)

                            Destination.DrawRectangle(UnSelectedTrackerPen, New Rectangle(oControlPts(lIndex).X - 2, oControlPts(lIndex).Y - 2, 4, 4))

                        Next lIndex

                    End If
                End If
                ' Each stored value indexes oControlPts, so it must lie within its bounds. Each
                ' crosshair line spans from -VisibleRegion.X to -VisibleRegion.X + Width; for
                ' X=100 and Width=500 that is -100 to 400, and the vertical line works the same
                ' way.
                If Not (m_oSelectedIndex Is Nothing) Then
                    For lIndex = LBound(m_oSelectedIndex) To UBound(m_oSelectedIndex)
                        Destination.FillEllipse(SelectedTrackerBrush, oControlPts(m_oSelectedIndex(lIndex)).X - 4, oControlPts(m_oSelectedIndex(lIndex)).Y - 4, 8, 8)
                        Destination.DrawLine(SelectedTrackerCrossPen, -VisibleRegion.X, oControlPts(m_oSelectedIndex(lIndex)).Y, -VisibleRegion.X + VisibleRegion.Width, oControlPts(m_oSelectedIndex(lIndex)).Y)
                        Destination.DrawLine(SelectedTrackerCrossPen, oControlPts(m_oSelectedIndex(lIndex)).X, -VisibleRegion.Y, oControlPts(m_oSelectedIndex(lIndex)).X, -VisibleRegion.Y + VisibleRegion.Height)
                    Next lIndex
                End If
            Else
                If Selected Then
                    oPen = SelectedContourPen
                Else
                    oPen = UnSelectedContourPen
                End If
                ' Each point gets two 8-pixel diagonals that form an X centred on it.
                For lIndex = 0 To UBound(oControlPts)
                    Destination.DrawLine(oPen, oControlPts(lIndex).X - 4, oControlPts(lIndex).Y - 4, oControlPts(lIndex).X + 4, oControlPts(lIndex).Y + 4)
                    Destination.DrawLine(oPen, oControlPts(lIndex).X - 4, oControlPts(lIndex).Y + 4, oControlPts(lIndex).X + 4, oControlPts(lIndex).Y - 4)
                Next lIndex
            End If
        End If
    End Sub
End Class
