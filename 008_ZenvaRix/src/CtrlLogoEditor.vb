Imports TFLogo

''' <summary>
''' The drawing editor used for logos: LO3 and PLT contours go in and out of its drawing
''' elements. Logo files count Y upwards, the editor downwards, so Y is turned over against the
''' logo height both ways.
''' </summary>
Public Class CtrlLogoEditor
    Inherits TFDrawingEditor.CtrlDrawingEditor

    ''' <summary>
    ''' The logo's Y is turned over against its YMax, so a point at Y 0 in the file lands at Y =
    ''' YMax in the editor. For example, with YMax 100, the point (20, 30) becomes (20, 70).
    ''' </summary>
    Public Sub ImportLogoLO3(ByVal Logo As CLO3)
        ImportContours(Logo.Contours, Logo.YMax)
    End Sub

    Public Sub ImportLogo(ByVal Logo As CPlt)
        ImportContours(Logo.Contours, Logo.YMax)
    End Sub

    ''' <summary>
    ''' ExportContours turns Y over against the editor's drawing height, not the logo's YMax. A
    ''' round trip gives back the same Y only when the two are equal.
    ''' </summary>
    Public Sub ExportLogoLO3(ByVal Logo As CLO3)
        Logo.Contours = ExportContours()
        Logo.Loaded = True
    End Sub

    Public Sub ExportLogo(ByVal Logo As CPlt)
        Dim iXMax As Integer = 0
        Dim iYMax As Integer = 0
        Logo.Contours = ExportContours()
        ' XMax and YMax become the largest X and Y of any exported point, counted from 0. Points
        ' (3,10) and (8,2) give XMax 8 and YMax 10. An empty drawing leaves both at 0.
        For Each Contour As Collection In Logo.Contours
            For Each LogoPoint As Point In Contour
                iXMax = Math.Max(iXMax, LogoPoint.X)
                iYMax = Math.Max(iYMax, LogoPoint.Y)
            Next
        Next
        Logo.XMax = iXMax
        Logo.YMax = iYMax
        Logo.Loaded = True
    End Sub

    Private Sub ImportContours(ByVal Contours As Collection, ByVal iHeight As Integer)
        ' Clears every figure except slot 0. Each contour then becomes a new figure, which is
        ' taken to be the last element after NewFigure.
        ReDim DrawingElements(0)
        For Each Contour As Collection In Contours
            NewFigure()
            ' SuspendLayout stays set while the contour's points are added and is cleared once the
            ' figure holds them all.
            DrawingElements(UBound(DrawingElements)).SuspendLayout = True
            For Each LogoPoint As Point In Contour
                DrawingElements(UBound(DrawingElements)).AddPoint(New Point(LogoPoint.X, iHeight - LogoPoint.Y))
            Next
            DrawingElements(UBound(DrawingElements)).SuspendLayout = False
        Next
    End Sub

    Private Function ExportContours() As Collection
        Dim Contours As New Collection
        ' Height in logo units is the drawing height divided by the zoom, e.g. 400 / 2 = 200. The
        ' editor point (5,50) then exports as (5,150).
        Dim iHeight As Integer = CInt(DrawingHeight / Zoom)
        ' Starts at 1 to match ImportContours, which keeps slot 0 apart from the figures. Empty
        ' figures produce no contour.
        For i As Integer = 1 To UBound(DrawingElements)
            If Not DrawingElements(i).IsEmpty Then
                Dim Contour As New Collection
                For Each DrawingPoint As Point In DrawingElements(i).GetPoints
                    Contour.Add(New Point(DrawingPoint.X, iHeight - DrawingPoint.Y))
                Next
                Contours.Add(Contour)
            End If
        Next
        Return Contours
    End Function
End Class
