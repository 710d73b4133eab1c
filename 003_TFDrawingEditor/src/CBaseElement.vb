''' <summary>
''' An editable shape that stores its points in a GraphicsPath, with optional control points for
''' Bezier segments, a selection of point indexes, and scale offsets kept apart from the path. Edits
''' such as AddPoint, InsertPoint, DeleteSelected, MoveSelected, InverseParcours and ShiftEntryPoint
''' read PathPoints into an array, change it, then Reset the path and AddLines it back, raising
''' AppearanceChanged so a host can redraw. Drawing goes through GetFullTransformedPoints, which
''' moves each point by Origin (mirroring Y on request); Transform then adds the scale offset,
''' applies the zoom and subtracts the visible start. Mouse editing needs ManageMouseDown first,
''' which sets at most one of three drag flags and records the position; ManageMouseMove applies
''' each increment according to that flag, and ManageMouseUp clears the flags. ISerializable saves
''' and restores the points, control points, selection, Bezier settings and scale offsets.
''' </summary>
<System.Serializable()> _
Public Class CBaseElement
    Implements ICloneable
    Implements Runtime.Serialization.ISerializable

#Region "variables privées"
    'information géometriques
    Protected m_oPath As New Drawing2D.GraphicsPath
    ''' <summary>
    ''' One control point per segment: entry i bends the segment from point i to point i+1
    ''' (InsertPoint reads it that way). AddPoint appends one for each new segment, and
    ''' DeleteSelected and InsertPoint keep the array in step with the points they remove or add.
    ''' </summary>
    Protected m_oControlsPoint() As Point
    'points sélectionnés
    Protected m_oSelectedIndex() As Integer
    ''' <summary>
    ''' New elements start selected; ManageMouseDown clears this on a click away from the element
    ''' without Ctrl and sets it on a click on the outline.
    ''' </summary>
    Protected m_bSelected As Boolean = True
    ''' <summary>
    ''' The parameterless constructor overwrites this with 16, and the serialization constructor
    ''' loads the saved value.
    ''' </summary>
    Protected m_iBezierPointsCount As Integer = 15
    Protected m_bNoBeziers As Boolean = True
    ''' <summary>
    ''' Only consulted by ManageMouseMove: when the first and last points coincide, dragging either
    ''' one drags the other with it, so a closed contour stays closed.
    ''' </summary>
    Protected m_bLockLastAndFirstPoints As Boolean = False
    ''' <summary>
    ''' When set and the pen is down, Draw shows the points as dots joined by PenUpsPen lines
    ''' instead of the contour.
    ''' </summary>
    Protected m_bPPP As Boolean = False
    ''' <summary>
    ''' Lets a caller add many points through AddPoint without a redraw per point, since Draw then
    ''' draws nothing and AddPoint raises no event.
    ''' </summary>
    Protected m_bLayoutSuspended As Boolean = False

    'Variables pour l'optimisation de rendu à l'écran
    Protected m_iScaleX As Integer = 0
    ''' <summary>
    ''' With m_iScaleX, a scale kept outside the path: Transform pushes each point this many units
    ''' away from the bounding-box centre on that axis, and a negative value pulls it inward. Edits
    ''' based on GetRoundedPathPoints keep the offsets separate, but InsertPoint rebuilds from
    ''' GetPoints, which already applied them, and then sets both to zero.
    ''' </summary>
    Protected m_iScaleY As Integer = 0

    'pinceau vers le bas pour la méthode point par point
    Protected m_bPenDown As Boolean
    'Desssin contrôles point
    Protected m_iControlPointIndex As Integer

    'gestion des événement de la souris
    Protected m_oMemoMouseDownPosition As Point
    ''' <summary>
    ''' ManageMouseDown clears all three flags and then sets at most one, so ManageMouseMove follows
    ''' exactly one branch: point drag, control point drag or whole-shape drag.
    ''' </summary>
    Protected m_bMouseDownOnTracker As Boolean = False
    Protected m_bMouseDownOnControlPoint As Boolean = False
    Protected m_bMouseDownOnContour As Boolean = False

    'Style de tracé
    Protected SelectedContourPen As New Pen(Color.Red)
    Protected UnSelectedContourPen As New Pen(Color.Black)
    ''' <summary>
    ''' Both constructors make this pen dotted; Draw uses it for the horizontal and vertical guide
    ''' lines through each selected point.
    ''' </summary>
    Protected SelectedTrackerCrossPen As New Pen(Color.DarkGray)
    Protected SelectedTrackerBrush As New SolidBrush(Color.Red)
    Protected UnSelectedTrackerPen As New Pen(Color.DarkGray)
    Protected ControlsPointBrush As New SolidBrush(Color.LightBlue)
    Protected ControlsPointTangeantPen As New Pen(Color.LightGray)
    Protected PointParPointUnSelectedBrush As New SolidBrush(Color.DarkGray)
    Protected PointParPointSelectedBrush As New SolidBrush(Color.Red)
#End Region

#Region "Propriétés"
    ''' <summary>
    ''' A plain flag, not a layout call: while True, Draw draws nothing and AddPoint raises no
    ''' AppearanceChanged. Other edits still raise the event.
    ''' </summary>
    Public Property SuspendLayout() As Boolean
        Get
            Return m_bLayoutSuspended
        End Get
        Set(ByVal value As Boolean)
            m_bLayoutSuspended = value
        End Set
    End Property

    Public ReadOnly Property PointsCount() As Integer
        Get
            Return m_oPath.PointCount
        End Get
    End Property

    Public Property PointParPoint() As Boolean
        Get
            Return m_bPPP
        End Get
        Set(ByVal Value As Boolean)
            m_bPPP = Value
        End Set
    End Property

    ''' <summary>
    ''' When False, Draw shows each point as an X-shaped cross and no contour; when True it draws
    ''' the contour or the point-by-point view, plus the selection markers.
    ''' </summary>
    Public Property PenDown() As Boolean
        Get
            Return m_bPenDown
        End Get
        Set(ByVal Value As Boolean)
            m_bPenDown = Value
        End Set
    End Property
    Public Property LockLastAndFirstPoints() As Boolean
        Get
            Return m_bLockLastAndFirstPoints
        End Get
        Set(ByVal Value As Boolean)
            m_bLockLastAndFirstPoints = Value
        End Set
    End Property

    ''' <summary>
    ''' When False, InsertPoint hit-tests each segment as the curve CBezier builds from the two ends
    ''' and that segment's control point, and ManageMouseDown lets control points be grabbed and
    ''' dragged.
    ''' </summary>
    Public Property NoBeziers() As Boolean
        Get
            Return m_bNoBeziers
        End Get
        Set(ByVal Value As Boolean)
            m_bNoBeziers = Value
            RaiseEvent AppearanceChanged()
        End Set
    End Property

    ''' <summary>
    ''' Declared without a type, so it is Object, and the setter converts the value into the Integer
    ''' field. InsertPoint passes it to CBezier.PointsCount.
    ''' </summary>
    Public Property BezierPointsCount()
        Get
            Return m_iBezierPointsCount
        End Get
        Set(ByVal Value)
            m_iBezierPointsCount = Value
            RaiseEvent AppearanceChanged()
        End Set
    End Property

    ''' <summary>
    ''' Raw path points with each Single coordinate converted to Integer by VB's implicit
    ''' conversion, which rounds to nearest with ties to even (2.5 gives 2, 3.5 gives 4). No scale,
    ''' zoom or origin is applied, so edits built on this leave the scale offsets separate.
    ''' </summary>
    Public ReadOnly Property GetRoundedPathPoints() As Point()
        Get
            Dim a() As PointF = m_oPath.PathPoints
            Dim b(UBound(a)) As Point
            Dim i As Integer

            For i = LBound(a) To UBound(a)
                b(i).X = a(i).X : b(i).Y = a(i).Y
            Next i

            Return b
        End Get
    End Property

    ''' <summary>
    ''' Same rounding, then Transform with its defaults: Origin (0,0), zoom 1 and no visible region,
    ''' so only the scale offsets are added. Hit tests in ManageMouseDown and InsertPoint run
    ''' against these scaled positions.
    ''' </summary>
    Public ReadOnly Property GetPoints() As Point()
        Get
            Dim a() As PointF = m_oPath.PathPoints
            Dim b(UBound(a)) As Point
            Dim i As Integer

            For i = LBound(a) To UBound(a)
                b(i).X = a(i).X : b(i).Y = a(i).Y
                Transform(b(i))
            Next i

            Return b
        End Get
    End Property

    ''' <summary>
    ''' Screen positions for Draw, FirstPoint and LastPoint. Each point is first moved by Origin;
    ''' with InversY, Y is mirrored about Origin.Y (Y=10 with Origin.Y=300 gives 290). Transform
    ''' then adds the scale offset, multiplies by ZoomFactor and subtracts the visible start. Origin
    ''' is added before the zoom, so it is zoomed too.
    ''' </summary>
    Public ReadOnly Property GetFullTransformedPoints(ByVal VisibleStart As Object, ByVal ZoomFactor As Single, ByVal Origin As Point, ByVal InversY As Boolean) As Point()
        Get
            Dim a() As PointF = m_oPath.PathPoints
            Dim b(UBound(a)) As Point
            Dim i As Integer

            For i = LBound(a) To UBound(a)
                If InversY Then
                    b(i).X = a(i).X + Origin.X
                    b(i).Y = Origin.Y - a(i).Y
                Else
                    b(i).X = a(i).X + Origin.X
                    b(i).Y = a(i).Y + Origin.Y
                End If
                Transform(b(i), VisibleStart, ZoomFactor, Origin, InversY)
            Next i

            Return b
        End Get
    End Property

    ''' <summary>
    ''' Indexes into the path points; Nothing means no point is selected. Arrays are reference
    ''' types, so the getter hands out the live selection and the setter takes the caller's array
    ''' without copying it.
    ''' </summary>
    Public Property SelectedIndex() As Integer()
        Get
            Return m_oSelectedIndex
        End Get
        Set(ByVal Value As Integer())
            m_oSelectedIndex = Value
        End Set
    End Property

    Public Property Selected() As Boolean
        Get
            Return m_bSelected
        End Get
        Set(ByVal Value As Boolean)
            m_bSelected = Value
        End Set
    End Property

    ''' <summary>
    ''' Rotates the stored path points by Angle degrees about the centre of their bounding box. The
    ''' matrix holds only this rotation, so the MatrixOrder argument changes nothing.
    ''' </summary>
    Public Sub Rotate(ByVal Angle As Single)
        Dim a As New Drawing2D.Matrix
        a.RotateAt(Angle, New PointF(m_oPath.GetBounds.X + m_oPath.GetBounds.Width / 2, m_oPath.GetBounds.Y + m_oPath.GetBounds.Height / 2), Drawing2D.MatrixOrder.Append)
        m_oPath.Transform(a)
        RaiseEvent AppearanceChanged()
    End Sub

    ''' <summary>
    ''' Unlike Rotate and Translate, leaves the path alone and only accumulates the offsets
    ''' Transform applies. Two calls with 5 give m_iScaleX 10, so points sit 10 units further from
    ''' the centre.
    ''' </summary>
    Public Sub Scale(ByVal DeltaScaleX As Single, ByVal DeltaScaleY As Single)
        m_iScaleX += DeltaScaleX
        m_iScaleY += DeltaScaleY
        RaiseEvent AppearanceChanged()
    End Sub

    ''' <summary>
    ''' Moves the stored path points themselves; ManageMouseMove calls this while the contour is
    ''' being dragged.
    ''' </summary>
    Public Sub Translate(ByVal DeltaX As Single, ByVal DeltaY As Single)
        Dim a As New Drawing2D.Matrix
        a.Translate(DeltaX, DeltaY)
        m_oPath.Transform(a)
        RaiseEvent AppearanceChanged()
    End Sub

    Public ReadOnly Property IsEmpty()
        Get
            Return m_oPath.PointCount = 0
        End Get
    End Property

    ''' <summary>
    ''' With bounds X=0 and Width=100, xc is 50 and scale X is 5. A point at X=70 goes to 75 and a
    ''' point at X=30 goes to 25, before zoom and the visible-region shift. VisibleRegion is
    ''' late-bound and only needs X and Y members. A point already moved by Origin and mirrored by
    ''' InversY is compared with the centre moved and mirrored the same way.
    ''' </summary>
    Public Sub Transform(ByRef Point As Point, Optional ByVal VisibleRegion As Object = Nothing, Optional ByVal ZoomFactor As Single = 1, Optional ByVal Origin As Point = Nothing, Optional ByVal InversY As Boolean = False)
        Dim xc, yc As Integer
        ' The centre comes from the raw path bounds, before any offset, so changing the scale
        ' offsets never moves it.
        xc = m_oPath.GetBounds.X + m_oPath.GetBounds.Width / 2
        yc = m_oPath.GetBounds.Y + m_oPath.GetBounds.Height / 2
        ' Puts the centre in the same space as the incoming point, which the caller has already
        ' moved by Origin and possibly mirrored.
        xc += Origin.X
        If InversY Then yc = Origin.Y - yc Else yc += Origin.Y
        ' A point exactly on the centre line counts as the positive side and moves by +m_iScaleX.
        If Point.X >= xc Then
            Point.X += m_iScaleX
        ElseIf Point.X < xc Then
            Point.X -= m_iScaleX
        End If

        If Point.Y >= yc Then
            Point.Y += m_iScaleY
        ElseIf Point.Y < yc Then
            Point.Y -= m_iScaleY
        End If

        ' The zoom applies after the scale offset, so the offset grows with the zoom too;
        ' assigning back to the Integer coordinate rounds the result.
        Point.X *= ZoomFactor
        Point.Y *= ZoomFactor

        ' Nothing skips the shift, which is how GetPoints gets unshifted positions.
        If VisibleRegion IsNot Nothing Then
            Point.X -= VisibleRegion.X
            Point.Y -= VisibleRegion.Y
        End If
    End Sub

    ''' <summary>
    ''' Builds the whole transformed list and returns its first entry. An empty path returns
    ''' Nothing, which for the Point structure is (0,0).
    ''' </summary>
    Public Function FirstPoint(ByVal VisibleStart As Object, ByVal ZoomFactor As Single, ByVal Origin As Point, ByVal InversY As Boolean) As Point
        If m_oPath.PointCount > 0 Then
            Return Me.GetFullTransformedPoints(VisibleStart, ZoomFactor, Origin, InversY)(0)
        Else : Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Like FirstPoint but takes the entry at PointCount - 1; an empty path again gives (0,0).
    ''' </summary>
    Public Function LastPoint(ByVal VisibleStart As Object, ByVal ZoomFactor As Single, ByVal Origin As Point, ByVal InversY As Boolean) As Point
        If m_oPath.PointCount > 0 Then
            Return Me.GetFullTransformedPoints(VisibleStart, ZoomFactor, Origin, InversY)(m_oPath.PointCount - 1)
        Else : Return Nothing
        End If
    End Function
#End Region

#Region "Evénements"
    Public Event AppearanceChanging()
    ''' <summary>
    ''' Raised by the path edits, Rotate, Scale, Translate, the mouse and arrow-key handlers and the
    ''' NoBeziers and BezierPointsCount setters. Plain setters such as Selected, SelectedIndex and
    ''' PenDown do not raise it.
    ''' </summary>
    Public Event AppearanceChanged()
#End Region

#Region "Méthodes publiques"
    ''' <summary>
    ''' Starts selected, with straight segments, 16 Bezier points and a dotted guide pen.
    ''' </summary>
    Public Sub New()
        SelectedTrackerCrossPen.DashStyle = Drawing2D.DashStyle.Dot
        m_bSelected = True
        m_bNoBeziers = True
        m_iBezierPointsCount = 16
    End Sub

    ''' <summary>
    ''' Counterpart of GetObjectData; the key strings must match exactly. PenDown, PointParPoint,
    ''' LockLastAndFirstPoints and SuspendLayout are not saved, so they come back with their field
    ''' initial values.
    ''' </summary>
    Public Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
        Dim a() As PointF
        SelectedTrackerCrossPen.DashStyle = Drawing2D.DashStyle.Dot
        'récupération des données sérialisées
        a = info.GetValue("ListePoints", GetType(PointF()))
        ' Adds the saved points as one run of lines, so the restored path is a single figure.
        m_oPath.AddLines(a)
        m_oControlsPoint = info.GetValue("m_oControlsPoint", GetType(Point()))
        m_oSelectedIndex = info.GetValue("m_oSelectedIndex", GetType(Integer()))
        m_bSelected = info.GetValue("m_bSelected", GetType(Boolean))
        m_iBezierPointsCount = info.GetValue("m_iBezierPointsCount", GetType(Integer))
        m_bNoBeziers = info.GetValue("m_bNoBeziers", GetType(Boolean))
        m_iScaleX = info.GetValue("m_iScaleX", GetType(Integer))
        m_iScaleY = info.GetValue("m_iScaleY", GetType(Integer))
    End Sub

    ''' <summary>
    ''' Saves the path only as its PathPoints array. The control points and the selection are saved
    ''' as they stand, Nothing included.
    ''' </summary>
    Public Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext) Implements System.Runtime.Serialization.ISerializable.GetObjectData
        'récupération des données sérialisées
        Dim a() As PointF = m_oPath.PathPoints

        info.AddValue("ListePoints", a)
        info.AddValue("m_oControlsPoint", m_oControlsPoint)
        info.AddValue("m_oSelectedIndex", m_oSelectedIndex)
        info.AddValue("m_bSelected", m_bSelected)
        info.AddValue("m_iBezierPointsCount", m_iBezierPointsCount)
        info.AddValue("m_bNoBeziers", m_bNoBeziers)
        info.AddValue("m_iScaleX", m_iScaleX)
        info.AddValue("m_iScaleY", m_iScaleY)
    End Sub

    Public Overridable Function Clone() As Object Implements System.ICloneable.Clone
    End Function
    ''' <summary>
    ''' Reverses the point order so the path runs the other way: (A,B,C) becomes (C,B,A). Paths with
    ''' 0 or 1 point are left alone.
    ''' </summary>
    Public Sub InverseParcours()
        If m_oPath.PointCount <= 1 Then Exit Sub
        ' a(i) takes the point mirrored about the middle index.
        Dim b() As PointF = m_oPath.PathPoints, a(UBound(b)) As PointF, i As Integer
        For i = 0 To UBound(b)
            a(i) = b(UBound(b) - i)
        Next i
        m_oPath.Reset()
        m_oPath.AddLines(a)
        RaiseEvent AppearanceChanged()
    End Sub
    ''' <summary>
    ''' Moves the start of a closed contour, one whose first and last points are equal, on by one
    ''' point. With (A,B,C,A): sauve is B, the shift loop gives (B,C,A,A), and the last slot becomes
    ''' B, giving (B,C,A,B). An open path only triggers a message box.
    ''' </summary>
    Public Sub ShiftEntryPoint()
        If m_oPath.PointCount <= 1 Then Exit Sub
        Dim Liste() As PointF = m_oPath.PathPoints
        ' Read before the closed check; the early exit above guarantees at least two points, so
        ' index 1 exists.
        Dim sauve As PointF = Liste(1)
        If Liste(0).Equals(Liste(UBound(Liste))) = False Then
            MsgBox("Cette fonction n'est utilisable que sur les contours fermés")
            Exit Sub
        End If
        For i As Integer = 0 To UBound(Liste) - 1
            Liste(i) = Liste(i + 1)
        Next i
        Liste(UBound(Liste)) = sauve
        m_oPath.Reset()
        m_oPath.AddLines(Liste)
        RaiseEvent AppearanceChanged()
    End Sub

    ''' <summary>
    ''' Draws nothing for an empty path or while layout is suspended. Pen up gives an 8-pixel X per
    ''' point. Pen down gives either 4-pixel dots joined by PenUpsPen (point-by-point) or the
    ''' contour with 4-pixel squares when selected; after either, each selected index gets an
    ''' 8-pixel red dot and dotted guides.
    ''' </summary>
    Public Overridable Sub Draw(ByVal Destination As Graphics, ByVal Origin As Point, ByVal InversY As Boolean, ByVal VisibleRegion As Rectangle, ByVal ZoomFactor As Single, ByVal bShowPenUp As Boolean, ByVal PenUpsPen As Pen)
        If m_oPath.PointCount = 0 Then Exit Sub
        If Not (m_bLayoutSuspended) Then
            Dim Liste() As Point = Me.GetFullTransformedPoints(VisibleRegion, ZoomFactor, Origin, InversY)
            Dim b As SolidBrush
            Dim a As Pen
            Dim last As Point
            Dim i As Integer

            If m_bPenDown Then
                If Selected Then b = PointParPointSelectedBrush Else b = PointParPointUnSelectedBrush
                If m_bPPP Then
                    last = Liste(0)
                    Destination.FillEllipse(b, Liste(0).X - 2, Liste(0).Y - 2, 4, 4)
                    For i = 1 To UBound(Liste)
                        Destination.FillEllipse(b, Liste(i).X - 2, Liste(i).Y - 2, 4, 4)
                        Destination.DrawLine(PenUpsPen, last, Liste(i))
                        last = Liste(i)
                    Next i
                Else
                    ' DrawLines needs at least two points, hence the UBound check.
                    If UBound(Liste) > 0 Then Destination.DrawLines(SelectedContourPen, Liste)
                    If Selected Then
                        For i = 0 To UBound(Liste)
                            Destination.DrawRectangle(UnSelectedTrackerPen, New Rectangle(Liste(i).X - 2, Liste(i).Y - 2, 4, 4))
                        Next
                    End If
                End If

                ' Every selected index must be a valid position in Liste. The markers are drawn in
                ' both the point-by-point and the contour view.
                If SelectedIndex IsNot Nothing Then
                    For i = LBound(SelectedIndex) To UBound(SelectedIndex)
                        Destination.FillEllipse(SelectedTrackerBrush, Liste(SelectedIndex(i)).X - 4, Liste(SelectedIndex(i)).Y - 4, 8, 8)
                        Destination.DrawLine(SelectedTrackerCrossPen, -VisibleRegion.X, Liste(SelectedIndex(i)).Y, -VisibleRegion.X + VisibleRegion.Width, Liste(SelectedIndex(i)).Y)
                        Destination.DrawLine(SelectedTrackerCrossPen, Liste(SelectedIndex(i)).X, -VisibleRegion.Y, Liste(SelectedIndex(i)).X, -VisibleRegion.Y + VisibleRegion.Height)
                    Next i
                End If

            Else
                If Selected Then a = SelectedContourPen Else a = UnSelectedContourPen
                For i = 0 To UBound(Liste)
                    Destination.DrawLine(a, Liste(i).X - 4, Liste(i).Y - 4, Liste(i).X + 4, Liste(i).Y + 4)
                    Destination.DrawLine(a, Liste(i).X - 4, Liste(i).Y + 4, Liste(i).X + 4, Liste(i).Y - 4)
                Next i
            End If
        End If
    End Sub
    ''' <summary>
    ''' Appends one point to the path. From the second point on, it also appends a control point at
    ''' the midpoint of the new segment: last point (0,0) and new point (10,4) give control point
    ''' (5,2). The previous point comes from GetPoints, so it includes the scale offsets.
    ''' </summary>
    Public Sub AddPoint(ByVal Point As Point)
        Dim lpoint(0) As Point
        lpoint(0).X = Point.X : lpoint(0).Y = Point.Y
        m_oPath.AddLines(lpoint)
        If m_oPath.PointCount >= 2 Then
            If m_oControlsPoint Is Nothing Then
                ReDim m_oControlsPoint(0)
            Else : ReDim Preserve m_oControlsPoint(UBound(m_oControlsPoint) + 1)
            End If
            Dim a() As Point = GetPoints
            m_oControlsPoint(UBound(m_oControlsPoint)).X = a(UBound(a) - 1).X + (Point.X - a(UBound(a) - 1).X) / 2
            m_oControlsPoint(UBound(m_oControlsPoint)).Y = a(UBound(a) - 1).Y + (Point.Y - a(UBound(a) - 1).Y) / 2
        End If
        ' While layout is suspended the point is still added, only the notification is skipped.
        If Not (m_bLayoutSuspended) Then RaiseEvent AppearanceChanged()
    End Sub
    ''' <summary>
    ''' Removes the selected points one at a time, always the first remaining selected index, and
    ''' then reselects one point. Selection (1,3) on A..E: removing B leaves A,C,D,E and the
    ''' selection becomes (2), which is still D. Removing D leaves A,C,E. The remembered k=3 is no
    ''' longer below the point count of 3, so index 0 ends up selected.
    ''' </summary>
    Public Sub DeleteSelected()
        Dim Liste() As Point = GetRoundedPathPoints
        Dim i, k As Integer

        k = -1
        ' Remembers the last selected index as given, before the loop empties the selection.
        If m_oSelectedIndex IsNot Nothing Then k = m_oSelectedIndex(UBound(m_oSelectedIndex))

        While m_oSelectedIndex IsNot Nothing
            Liste(m_oSelectedIndex(0)) = Nothing
            For i = m_oSelectedIndex(0) + 1 To UBound(Liste)
                Liste(i - 1) = Liste(i)
            Next i
            ' Removing the only remaining point leaves Liste Nothing, so the path stays empty.
            If UBound(Liste) = 0 Then
                Liste = Nothing
            Else : ReDim Preserve Liste(UBound(Liste) - 1)
            End If

            ' The control point at that index goes; for the last point, the last control point goes.
            If m_oControlsPoint IsNot Nothing AndAlso m_oSelectedIndex(0) <= UBound(m_oControlsPoint) + 1 Then
                ' With 4 points and 3 control points, deleting point 3 clears control point 2
                ' through Math.Min. Deleting point 1 drops control point 1 and moves control point
                ' 2 down.
                m_oControlsPoint(Math.Min(m_oSelectedIndex(0), UBound(m_oControlsPoint))) = Nothing
                For i = m_oSelectedIndex(0) + 1 To UBound(m_oControlsPoint)
                    m_oControlsPoint(i - 1) = m_oControlsPoint(i)
                Next i
                If UBound(m_oControlsPoint) = 0 Then
                    m_oControlsPoint = Nothing
                Else : ReDim Preserve m_oControlsPoint(UBound(m_oControlsPoint) - 1)
                End If
            End If

            ' The remaining selected indexes move down one slot, and any index at or above the
            ' removed one drops by one so it still names the same point.
            Dim Sauve As Integer = m_oSelectedIndex(0)
            For i = 0 To UBound(m_oSelectedIndex) - 1
                m_oSelectedIndex(i) = m_oSelectedIndex(i + 1)
                If m_oSelectedIndex(i) >= Sauve Then m_oSelectedIndex(i) -= 1
            Next i
            If UBound(m_oSelectedIndex) = 0 Then
                m_oSelectedIndex = Nothing
            Else : ReDim Preserve m_oSelectedIndex(UBound(m_oSelectedIndex) - 1)
            End If
        End While
        ' Rebuilt in one pass; if every point was removed the path stays empty and nothing is
        ' reselected.
        m_oPath.Reset()
        If Liste IsNot Nothing Then
            m_oPath.AddLines(Liste)
            If k <> -1 Then
                ReDim m_oSelectedIndex(0)
                If k >= m_oPath.PointCount Then
                    m_oSelectedIndex(0) = 0
                Else
                    m_oSelectedIndex(0) = k
                End If
            End If
        End If

        RaiseEvent AppearanceChanged()
    End Sub

    ''' <summary>
    ''' Moves every selected index forward by one, wrapping from the last point to 0: with 5 points,
    ''' index 4 becomes 0.
    ''' </summary>
    Public Sub SelectNextPoint()
        If m_oPath.PointCount = 0 Then Exit Sub
        If m_oSelectedIndex Is Nothing Then Exit Sub

        For i As Integer = LBound(m_oSelectedIndex) To UBound(m_oSelectedIndex)
            If m_oSelectedIndex(i) < m_oPath.PointCount - 1 Then
                m_oSelectedIndex(i) += 1
            Else : m_oSelectedIndex(i) = 0
            End If
        Next i

        RaiseEvent AppearanceChanged()
    End Sub

    ''' <summary>
    ''' Moves every selected index back by one, wrapping from 0 to PointCount - 1.
    ''' </summary>
    Public Sub SelectPrevPoint()
        If m_oPath.PointCount = 0 Then Exit Sub
        If m_oSelectedIndex Is Nothing Then Exit Sub

        For i As Integer = LBound(m_oSelectedIndex) To UBound(m_oSelectedIndex)
            If m_oSelectedIndex(i) > 0 Then
                m_oSelectedIndex(i) -= 1
            Else : m_oSelectedIndex(i) = m_oPath.PointCount - 1
            End If
        Next i

        RaiseEvent AppearanceChanged()

    End Sub

    ''' <summary>
    ''' Moves the selected points by the delta in raw path coordinates, read through
    ''' GetRoundedPathPoints so any fractional coordinates are rounded. Unlike a mouse drag, it
    ''' ignores LockLastAndFirstPoints.
    ''' </summary>
    Public Sub MoveSelected(ByVal DeltaX As Integer, ByVal DeltaY As Integer)
        If m_oPath.PointCount = 0 Then Exit Sub
        If m_oSelectedIndex Is Nothing Then Exit Sub
        Dim Liste() As Point = Me.GetRoundedPathPoints, i As Integer
        For i = LBound(m_oSelectedIndex) To UBound(m_oSelectedIndex)
            Liste(m_oSelectedIndex(i)).X += DeltaX
            Liste(m_oSelectedIndex(i)).Y += DeltaY
        Next i

        m_oPath.Reset()
        m_oPath.AddLines(Liste)
        RaiseEvent AppearanceChanged()
    End Sub

    ''' <summary>
    ''' Only acts on a selected element with more than two points. It walks the segments in order
    ''' and inserts Position after the start of the first segment whose outline contains it:
    ''' clicking (4,1) on A(0,0)-B(10,0) turns A,B,C into A,P,B,C. Segments come from GetPoints, so
    ''' the scale offsets are baked into the rebuilt points and then zeroed.
    ''' </summary>
    Public Sub InsertPoint(ByVal Position As Point)
        Dim Gr As New Drawing2D.GraphicsPath
        Dim PointsArr(0) As PointF
        Dim ListeFull() As Point = GetPoints

        'insertion
        If Selected And (m_oPath.PointCount > 2) Then
            For i As Integer = LBound(ListeFull) To UBound(ListeFull) - 1
                Gr.Reset()
                If m_bNoBeziers = True Then
                    Gr.AddLine(ListeFull(i), ListeFull(i + 1))
                Else
                    Dim Bezier As New CBezier(New PointF(ListeFull(i).X, ListeFull(i).Y), New PointF(ListeFull(i + 1).X, ListeFull(i + 1).Y), New PointF(m_oControlsPoint(i).X, m_oControlsPoint(i).Y))
                    Bezier.PointsCount = m_iBezierPointsCount
                    Bezier.GetPoints(PointsArr)
                    Gr.AddLines(PointsArr)
                End If
                ' A 2-wide pen accepts clicks within about one unit on either side of the segment.
                If Gr.IsOutlineVisible(Position, New Pen(Color.Black, 2)) Then
                    ReDim Preserve ListeFull(UBound(ListeFull) + 1)
                    ' Shifts points up from the end to free slot i+1.
                    For j As Integer = UBound(ListeFull) To i + 2 Step -1
                        ListeFull(j) = ListeFull(j - 1)
                    Next j
                    ListeFull(i + 1) = New Point(Position.X, Position.Y)
                    If Not (m_bNoBeziers) Then
                        ReDim Preserve m_oControlsPoint(UBound(m_oControlsPoint) + 1)
                        ' Control points shift the same way. Entry i still bends the segment that
                        ' now ends at the new point, and the new entry i+1 bends the segment from
                        ' the new point to the next one.
                        For j As Integer = UBound(m_oControlsPoint) To i + 2 Step -1
                            m_oControlsPoint(j) = m_oControlsPoint(j - 1)
                        Next j
                        ' Midpoint toward the following point: P(4,1) and next (10,0) give X 7,
                        ' and Y 1 + (-0.5) = 0.5, which rounds to 0.
                        m_oControlsPoint(i + 1).X = Position.X + (ListeFull(i + 2).X - Position.X) / 2
                        m_oControlsPoint(i + 1).Y = Position.Y + (ListeFull(i + 2).Y - Position.Y) / 2
                    End If
                    m_oPath.Reset()
                    m_iScaleX = 0 : m_iScaleY = 0
                    m_oPath.AddLines(ListeFull)
                    RaiseEvent AppearanceChanged()
                    ' At most one point is inserted per call.
                    Exit For
                End If
            Next i
        End If
    End Sub

    ''' <summary>
    ''' Appends a clicked point's index to the selection, unless it is selected already.
    ''' </summary>
    Private Sub AddSelectedIndex(ByVal index As Integer)
        If m_oSelectedIndex IsNot Nothing AndAlso Array.IndexOf(m_oSelectedIndex, index) >= 0 Then Exit Sub
        ' Grows the selection by one slot, creating it if there was none.
        If m_oSelectedIndex Is Nothing Then ReDim m_oSelectedIndex(0) Else ReDim Preserve m_oSelectedIndex(UBound(m_oSelectedIndex) + 1)
        m_oSelectedIndex(UBound(m_oSelectedIndex)) = index
    End Sub

    ''' <summary>
    ''' For a selected element the order is: exact tracker hit, control point hit (only when Beziers
    ''' are on), contour hit with a 1-wide pen, tracker within tolerance 2, and otherwise deselect
    ''' unless Ctrl is held. An unselected element becomes selected only by a click on its outline,
    ''' or on the exact position of a single-point element. Hits are tested against GetPoints, so
    ''' the scale offsets count.
    ''' </summary>
    Public Sub ManageMouseDown(ByVal Position As Point, ByVal CtrlKeyDown As Boolean)
        Dim ListeFull() As Point = GetPoints

        Dim Path As New Drawing2D.GraphicsPath
        If m_bSelected Then
            'Element selectée
            If Not (CtrlKeyDown) Then m_oSelectedIndex = New Integer(0) {} : m_oSelectedIndex = Nothing 'reset listepoints trackers selectionnés
            m_bMouseDownOnContour = False
            m_bMouseDownOnTracker = False
            m_bMouseDownOnControlPoint = False
            ' With whole-pixel coordinates, a distance below 1 means the click is exactly on the
            ' point.
            Dim a As Integer = Me.DetectClickTracker(ListeFull, Position, 1)
            If a >= 0 Then 'on est sur un tracker
                AddSelectedIndex(a)
                RaiseEvent AppearanceChanged()
                m_oMemoMouseDownPosition = Position
                m_bMouseDownOnTracker = True
                Exit Sub
            Else 'on n'est pas sur un tracker, test sur les tracker de controle des beziers
                ' Control points are tested as stored, without the scale offsets the path points
                ' get.
                If Not (m_bNoBeziers) And m_oControlsPoint IsNot Nothing Then
                    a = Me.DetectClickTracker(m_oControlsPoint, Position, 1)
                    If a >= 0 Then 'clic sur controlpointtracker
                        m_oMemoMouseDownPosition = Position
                        m_iControlPointIndex = a
                        m_bMouseDownOnControlPoint = True
                        Exit Sub
                    End If
                End If
            End If

            'pas un clic sur un tracker donc test si il s'agit d'un clic le long du contour
            Path.AddLines(ListeFull)
            ' A contour hit starts a whole-shape drag and leaves the point selection unchanged.
            If Path.IsOutlineVisible(Position, New Pen(Color.Black, 1)) Then
                m_oMemoMouseDownPosition = Position
                m_bMouseDownOnContour = True : Exit Sub
            End If

            'si il s'agit d'un objet non selectionnable (2 points de control en plus), on test un nouveau clique directement sur le tracker
            a = Me.DetectClickTracker(ListeFull, Position, 2)
            ' Tolerance 2 accepts distances 0, 1 and the diagonal 1.41, so the click may land on
            ' any of the 8 neighbouring pixels of a point.
            If a >= 0 Then 'on est sur un tracker
                AddSelectedIndex(a)
                RaiseEvent AppearanceChanged()
                m_oMemoMouseDownPosition = Position
                m_bMouseDownOnTracker = True : Exit Sub
            End If

            ' With Ctrl held, a click that hits nothing leaves the element selected and its
            ' selection unchanged.
            If Not (CtrlKeyDown) Then m_bSelected = False : RaiseEvent AppearanceChanged()
        Else 'element non sélectionné
            'Détection d'un élément ponctuel
            If Me.m_oPath.PointCount = 1 Then
                ' The whole scaled list is built and only its first entry kept.
                Dim p As Point = Me.GetPoints(0)
                ' A single point has no outline to hit, so only the exact pixel selects it.
                If p.Equals(Position) Then
                    Me.m_bSelected = True : RaiseEvent AppearanceChanged() : Exit Sub
                End If
            Else
                Path.AddLines(ListeFull)
                If Path.IsOutlineVisible(Position, New Pen(Color.Black, 2)) Then m_bSelected = True : RaiseEvent AppearanceChanged()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Applies the movement since the recorded position to whatever ManageMouseDown grabbed, then
    ''' moves the recorded position on by the same delta, so each call applies only the increment.
    ''' Down at (10,10), then moves to (13,12) and (15,12), give deltas (3,2) and then (2,0).
    ''' </summary>
    Public Sub ManageMouseMove(ByVal Position As Point)
        Dim DeltaX, DeltaY, i As Integer

        'calcul du delta et application direct par translation des points précédés de boutons avant
        DeltaX = Position.X - m_oMemoMouseDownPosition.X
        DeltaY = Position.Y - m_oMemoMouseDownPosition.Y
        ' A zero delta returns before anything changes, the recorded position included.
        If DeltaX = 0 And DeltaY = 0 Then Exit Sub

        If m_bMouseDownOnTracker And m_oSelectedIndex IsNot Nothing Then
            'déplacement d'un ou plusieurs trackers
            Dim ListeFull() As Point = GetRoundedPathPoints
            For i = LBound(m_oSelectedIndex) To UBound(m_oSelectedIndex)
                If m_bLockLastAndFirstPoints Then
                    ' For a closed contour (first point equal to the last), dragging index 0 also
                    ' drags the last point by the same delta.
                    If m_oSelectedIndex(i) = 0 And ListeFull(0).X = ListeFull(UBound(ListeFull)).X And ListeFull(0).Y = ListeFull(UBound(ListeFull)).Y Then
                        ListeFull(UBound(ListeFull)).X += DeltaX
                        ListeFull(UBound(ListeFull)).Y += DeltaY
                    End If
                    ' Likewise, dragging the last index also drags point 0.
                    If m_oSelectedIndex(i) = UBound(ListeFull) And ListeFull(0).X = ListeFull(UBound(ListeFull)).X And ListeFull(0).Y = ListeFull(UBound(ListeFull)).Y Then
                        ListeFull(0).X += DeltaX
                        ListeFull(0).Y += DeltaY
                    End If
                End If
                ListeFull(m_oSelectedIndex(i)).X += DeltaX
                ListeFull(m_oSelectedIndex(i)).Y += DeltaY
            Next i
            m_oPath.Reset()
            m_oPath.AddLines(ListeFull)
            RaiseEvent AppearanceChanged()

        ElseIf m_bMouseDownOnControlPoint Then
            'déplacement d'un point de control
            m_oControlsPoint(m_iControlPointIndex).X += DeltaX
            m_oControlsPoint(m_iControlPointIndex).Y += DeltaY
            RaiseEvent AppearanceChanged()

        ElseIf m_bMouseDownOnContour Then
            'déplacement de l'objet
            Me.Translate(DeltaX, DeltaY)
            RaiseEvent AppearanceChanged()
        End If

        ' Advancing by the applied delta equals setting the recorded position to Position.
        m_oMemoMouseDownPosition.X += DeltaX
        m_oMemoMouseDownPosition.Y += DeltaY
    End Sub

    ''' <summary>
    ''' Clears every drag flag, so ManageMouseMove only updates the recorded position until the next
    ''' ManageMouseDown.
    ''' </summary>
    Public Sub ManageMouseUp(ByVal Position As Point)
        'donc fin d'une action de déplacement ou de sélection
        m_bMouseDownOnTracker = False
        m_bMouseDownOnControlPoint = False
        m_bMouseDownOnContour = False
    End Sub
#End Region

#Region "Méthodes privées"
    ''' <summary>
    ''' Straight-line distance: (0,0) to (3,4) gives 5.
    ''' </summary>
    Private Function Distance(ByVal X1 As Double, ByVal Y1 As Double, ByVal X2 As Double, ByVal Y2 As Double) As Double
        Return Math.Sqrt(Math.Pow(Math.Abs(Y2 - Y1), 2) + Math.Pow(Math.Abs(X2 - X1), 2))
    End Function
    ''' <summary>
    ''' Returns the index of the point nearest to Position among those strictly closer than Delta,
    ''' or -1 if there is none.
    ''' </summary>
    Private Function DetectClickTracker(ByVal ListePoints() As Point, ByVal Position As Point, ByVal Delta As Integer) As Integer
        Dim MinDistance As Double = Double.MaxValue
        Dim CurrentDistance As Double
        Dim ClosestIndex As Integer = -1
        For i As Integer = LBound(ListePoints) To UBound(ListePoints)
            CurrentDistance = Distance(ListePoints(i).X, ListePoints(i).Y, Position.X, Position.Y)
            ' The strict comparison keeps the earlier index when two points are equally near.
            If CurrentDistance < MinDistance And CurrentDistance < Delta Then
                MinDistance = CurrentDistance
                ClosestIndex = i
            End If
        Next i
        Return ClosestIndex
    End Function

#End Region
End Class
