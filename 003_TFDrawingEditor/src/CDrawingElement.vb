' Holds one editable polyline as a GraphicsPath, together with one control point per segment, a
' list of selected point indices and a per-axis scale offset. Display and hit-testing read derived
' points: GetFullTransformedPoints adds the Origin and can mirror Y, then Transform applies the
' scale offset, the zoom and the visible-region shift. Mouse editing is a three-call sequence:
' ManageMouseDown records what was hit and where, ManageMouseMove applies the delta since the last
' recorded position to points, a control point or the whole path, and ManageMouseUp clears the
' drag flags. Point edits rebuild the path from an array with Reset then AddLines and raise
' AppearanceChanged. The element serializes its path points and editing state by key name, and
' Clone copies the path and arrays.
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Runtime.Serialization

<Serializable()> Public Class CDrawingElement
    Implements ICloneable, ISerializable

    ''' <summary>
    ''' Holds only the points, joined as lines. Every edit rebuilds it with Reset and AddLines, so
    ''' PathPoints order is the point order that the selection indices refer to.
    ''' </summary>
    Private m_oPath As GraphicsPath = New GraphicsPath
    ''' <summary>
    ''' One control point per segment: entry i belongs to the segment from point i to point i+1, as
    ''' InsertPoint reads it. AddPoint appends one entry for every point after the first, so n
    ''' points give n-1 entries. Nothing means there are none.
    ''' </summary>
    Private m_oControlsPoint As Point()
    ''' <summary>
    ''' Indices into the path points. Nothing means no selection; removing the last entry sets
    ''' Nothing rather than leaving an empty array.
    ''' </summary>
    Private m_oSelectedIndex As Integer()
    Private m_bSelected As Boolean = True
    ''' <summary>
    ''' The parameterless constructor overwrites this initial 15 with 16.
    ''' </summary>
    Private m_iBezierPointsCount As Integer = 15
    Private m_bNoBeziers As Boolean = True

    Private m_bLockLastAndFirstPoints As Boolean = False


    ''' <summary>
    ''' When set, Draw shows dots and optional pen-up lines instead of the contour and trackers.
    ''' </summary>
    Private m_bPPP As Boolean = False

    ''' <summary>
    ''' While true, Draw paints nothing and AddPoint raises no AppearanceChanged.
    ''' </summary>
    Private m_bLayoutSuspended As Boolean = False
    ''' <summary>
    ''' Offsets in path units, summed by Scale, applied by Transform and reset to 0 by InsertPoint.
    ''' </summary>
    Private m_iScaleX As Integer = 0
    Private m_iScaleY As Integer = 0
    ''' <summary>
    ''' Copied by Clone but not written by GetObjectData.
    ''' </summary>
    Private m_bPenDown As Boolean
    Property SuspendLayout() As Boolean
        Get
            Return m_bLayoutSuspended
        End Get
        Set(ByVal value As Boolean)
            m_bLayoutSuspended = value
        End Set
    End Property

    ReadOnly Property PointsCount() As Integer
        Get
            Return m_oPath.PointCount
        End Get
    End Property

    Property PointParPoint() As Boolean
        Get
            Return m_bPPP
        End Get
        Set(ByVal value As Boolean)
            m_bPPP = value
        End Set
    End Property

    Property PenDown() As Boolean
        Get
            Return m_bPenDown
        End Get
        Set(ByVal bValue As Boolean)
            m_bPenDown = bValue
        End Set
    End Property
    Property CharacterType() As String
        Get
            Return m_CharacterType
        End Get
        Set(ByVal value As String)
            m_CharacterType = value
        End Set
    End Property
    Property LockLastAndFirstPoints() As Boolean
        Get
            Return m_bLockLastAndFirstPoints
        End Get
        Set(ByVal bValue As Boolean)
            m_bLockLastAndFirstPoints = bValue
        End Set
    End Property

    Property NoBeziers() As Boolean
        Get
            Return m_bNoBeziers
        End Get
        Set(ByVal value As Boolean)
            m_bNoBeziers = value
            RaiseEvent AppearanceChanged()
        End Set
    End Property
    ''' <summary>
    ''' Untyped, so it is Object. The setter converts with CInt, so a value that cannot convert
    ''' throws before the field changes.
    ''' </summary>
    Property BezierPointsCount()
        Get
            Return m_iBezierPointsCount
        End Get
        Set(ByVal value)
            m_iBezierPointsCount = CInt(value)
            RaiseEvent AppearanceChanged()
        End Set
    End Property
    ''' <summary>
    ''' Returns the raw path coordinates rounded with CInt, which rounds halves to even (2.5 gives
    ''' 2, 3.5 gives 4), with no scale offset, zoom or origin. Editing methods read this, change it
    ''' and rebuild the path. For an empty path the upper bound is -1 and the result is an empty
    ''' array.
    ''' </summary>
    ReadOnly Property GetRoundedPathPoints() As Point()
        Get
            Dim PathPoints As PointF() = m_oPath.PathPoints
            Dim ArrPoints(UBound(PathPoints)) As Point
            Dim i As Integer
            For i = LBound(PathPoints) To UBound(PathPoints)
                ArrPoints(i).X = CInt(PathPoints(i).X)
                ArrPoints(i).Y = CInt(PathPoints(i).Y)
            Next i
            GetRoundedPathPoints = ArrPoints
        End Get

    End Property
    ''' <summary>
    ''' Rounds each point like GetRoundedPathPoints, then calls Transform with its defaults: zoom 1,
    ''' origin (0,0) and no region. Only the scale offset changes the points. Hit tests and AddPoint
    ''' work in this space.
    ''' </summary>
    ReadOnly Property GetPoints() As Point()
        Get

            Dim PathPoints As PointF() = m_oPath.PathPoints
            Dim ArrPoints(UBound(PathPoints)) As Point
            Dim i As Integer
            For i = LBound(PathPoints) To UBound(PathPoints)
                ArrPoints(i).X = CInt(PathPoints(i).X)
                ArrPoints(i).Y = CInt(PathPoints(i).Y)
                Transform(ArrPoints(i))
            Next i
            GetPoints = ArrPoints
        End Get

    End Property

    ''' <summary>
    ''' Origin is added before Transform. With InversY the Y axis is mirrored about Origin.Y: Origin
    ''' (10,200) and path point (5,30) give (15,170), which Transform then offsets, zooms and
    ''' shifts. VisibleStart is late-bound, so any object with X and Y members works.
    ''' </summary>
    ReadOnly Property GetFullTransformedPoints(ByVal VisibleStart As Object, ByVal ZoomFactor As Single, ByVal Origin As Point, ByVal InversY As Boolean) As Point()
        Get

            Dim PathPoints As PointF() = m_oPath.PathPoints
            Dim ArrPoints(UBound(PathPoints)) As Point
            Dim i As Integer
            For i = LBound(PathPoints) To UBound(PathPoints)
                If InversY Then
                    ArrPoints(i).X = CInt((PathPoints(i).X + Origin.X))
                    ArrPoints(i).Y = CInt(Origin.Y - PathPoints(i).Y)
                Else
                    ArrPoints(i).X = CInt((PathPoints(i).X + Origin.X))
                    ArrPoints(i).Y = CInt(PathPoints(i).Y + Origin.Y)
                End If
                Transform(ArrPoints(i), VisibleStart, ZoomFactor, Origin, InversY)
            Next i
            GetFullTransformedPoints = ArrPoints
        End Get

    End Property

    Property SelectedIndex() As Integer()
        Get
            Return m_oSelectedIndex
        End Get
        Set(ByVal value As Integer())
            m_oSelectedIndex = value
        End Set
    End Property

    Property Selected() As Boolean
        Get
            Return m_bSelected
        End Get
        Set(ByVal value As Boolean)
            m_bSelected = value
        End Set
    End Property

    ''' <summary>
    ''' Rotates about the centre of the current bounds by changing the path itself, so unlike Scale
    ''' the result is permanent.
    ''' </summary>
    Sub Rotate(ByVal Angle As Single)
        Dim rotateMatrix As New Matrix()
        rotateMatrix.RotateAt(Angle, New PointF(m_oPath.GetBounds().X + m_oPath.GetBounds().Width / 2.0F, m_oPath.GetBounds().Y + m_oPath.GetBounds().Height / 2.0F), MatrixOrder.Append)
        m_oPath.Transform(rotateMatrix)
        RaiseEvent AppearanceChanged()
    End Sub

    ''' <summary>
    ''' Each sum is stored in an Integer field, so a fractional delta is rounded at each call. The
    ''' path itself is untouched.
    ''' </summary>
    Sub Scale(ByVal DeltaScaleX As Single, ByVal DeltaScaleY As Single)
        m_iScaleX += DeltaScaleX
        m_iScaleY += DeltaScaleY
        RaiseEvent AppearanceChanged()
    End Sub
    ''' <summary>
    ''' Moves the path coordinates themselves, so the offset is permanent and applies to every later
    ''' read.
    ''' </summary>
    Sub Translate(ByVal DeltaX As Single, ByVal DeltaY As Single)
        Dim TranslateMatrix As New Matrix
        TranslateMatrix.Translate(DeltaX, DeltaY)
        m_oPath.Transform(TranslateMatrix)
        RaiseEvent AppearanceChanged()
    End Sub

    ReadOnly Property IsEmpty()
        Get
            Return m_oPath.PointCount = 0
        End Get
    End Property
    ''' <summary>
    ''' Scaling here is an offset, not a factor. Points on or right of the bounds centre move
    ''' outward by m_iScaleX and points left of it move the other way; Y works the same. With bounds
    ''' X from 0 to 100 (centre 50) and m_iScaleX 5, X 80 becomes 85 and X 20 becomes 15. The offset
    ''' is applied before the zoom, so it is in path units. The visible-region shift comes last, in
    ''' zoomed units. A point already moved by Origin and mirrored by InversY is compared with the
    ''' centre moved and mirrored the same way.
    ''' </summary>
    Public Sub Transform(ByRef Point As Point, Optional ByVal VisibleRegion As Object = Nothing, Optional ByVal ZoomFactor As Single = 1, Optional ByVal Origin As Point = Nothing, Optional ByVal InversY As Boolean = False)
        Dim Bounds As RectangleF = m_oPath.GetBounds()
        ' Origin defaults to Nothing, which for a Point is (0,0), so GetPoints compares each point
        ' with the plain bounds centre.
        Dim CenterX As Integer = CInt(Bounds.X + Bounds.Width / 2.0F) + Origin.X
        Dim CenterY As Integer = CInt(Bounds.Y + Bounds.Height / 2.0F)
        ' Mirrors the centre the same way GetFullTransformedPoints mirrored the point, so both
        ' sides of the comparison are in the same space.
        If InversY Then CenterY = Origin.Y - CenterY Else CenterY += Origin.Y

        If Point.X >= CenterX Then
            Point.X += m_iScaleX
        ElseIf Point.X < CenterX Then
            Point.X -= m_iScaleX
        End If

        If Point.Y >= CenterY Then
            Point.Y += m_iScaleY
        ElseIf Point.Y < CenterY Then
            Point.Y -= m_iScaleY
        End If

        Point.X = CInt(Point.X * ZoomFactor)
        Point.Y = CInt(Point.Y * ZoomFactor)
        ' VisibleRegion is late-bound; Draw passes a Rectangle and its X and Y are subtracted
        ' after zooming.
        If VisibleRegion IsNot Nothing Then
            Point.X -= VisibleRegion.X
            Point.Y -= VisibleRegion.Y
        End If
    End Sub

    ''' <summary>
    ''' On an empty path this returns Nothing, which for a Point is (0,0), the same value as a real
    ''' point at the origin. It builds the whole transformed array to read one entry.
    ''' </summary>
    Function FirstPoint(ByVal VisibleStart As Object, ByVal ZoomFactor As Single, ByVal Origin As Point, ByVal InversY As Boolean) As Point
        If m_oPath.PointCount > 0 Then
            Return Me.GetFullTransformedPoints(VisibleStart, ZoomFactor, Origin, InversY)(0)
        Else : Return Nothing
        End If
    End Function
    ''' <summary>
    ''' Same as FirstPoint, but reads the entry at PointCount - 1. An empty path likewise gives
    ''' (0,0).
    ''' </summary>
    Function LastPoint(ByVal VisibleStart As Object, ByVal ZoomFactor As Single, ByVal Origin As Point, ByVal InversY As Boolean) As Point
        If m_oPath.PointCount > 0 Then
            Return Me.GetFullTransformedPoints(VisibleStart, ZoomFactor, Origin, InversY)(m_oPath.PointCount - 1)
        Else : Return Nothing
        End If
    End Function

    Event AppearanceChanging()
    Event AppearanceChanged()

    ''' <summary>
    ''' Sets the crosshair pen used for selected points to dotted. Also overrides the bezier count
    ''' initializer of 15 with 16.
    ''' </summary>
    Sub New()
        SelectedTrackerCrossPen.DashStyle = DashStyle.Dot
        m_bSelected = True
        m_bNoBeziers = True
        m_iBezierPointsCount = 16
    End Sub

    ''' <summary>
    ''' Key names must match those written by GetObjectData. Only the points are restored into the
    ''' path, as lines. PenDown, CharacterType, PointParPoint, LockLastAndFirstPoints and
    ''' SuspendLayout keep their field defaults.
    ''' </summary>
    Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
        SelectedTrackerCrossPen.DashStyle = DashStyle.Dot
        Dim ArrPointF As PointF() = CType(info.GetValue("ListePoints", GetType(PointF())), PointF())
        m_oPath.AddLines(ArrPointF)
        m_oControlsPoint = CType(info.GetValue("m_oControlsPoint", GetType(Point())), Point())
        m_oSelectedIndex = CType(info.GetValue("m_oSelectedIndex", GetType(Integer())), Integer())
        m_bSelected = CBool(info.GetValue("m_bSelected", GetType(Boolean)))
        m_iBezierPointsCount = CInt(info.GetValue("m_iBezierPointsCount", GetType(Integer)))
        m_bNoBeziers = CBool(info.GetValue("m_bNoBeziers", GetType(Boolean)))
        m_iScaleX = CInt(info.GetValue("m_iScaleX", GetType(Integer)))
        m_iScaleY = CInt(info.GetValue("m_iScaleY", GetType(Integer)))
    End Sub

    ''' <summary>
    ''' Writes the path as its point array, plus the control points, selection, flags and scale
    ''' offsets. Nothing arrays are written as Nothing.
    ''' </summary>
    Public Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext) Implements System.Runtime.Serialization.ISerializable.GetObjectData
        Dim Pf() As PointF
        Pf = m_oPath.PathPoints
        info.AddValue("ListePoints", Pf)
        info.AddValue("m_oControlsPoint", m_oControlsPoint)
        info.AddValue("m_oSelectedIndex", m_oSelectedIndex)
        info.AddValue("m_bSelected", m_bSelected)
        info.AddValue("m_iBezierPointsCount", m_iBezierPointsCount)
        info.AddValue("m_bNoBeziers", m_bNoBeziers)
        info.AddValue("m_iScaleX", m_iScaleX)
        info.AddValue("m_iScaleY", m_iScaleY)
    End Sub

    ''' <summary>
    ''' The path and both arrays are copied, so editing the clone does not change this element.
    ''' NoBeziers and BezierPointsCount go through their setters, so the new element raises
    ''' AppearanceChanged before any handler can be attached. PointParPoint, the lock flag and
    ''' SuspendLayout keep their defaults.
    ''' </summary>
    Public Overridable Function Clone() As Object Implements System.ICloneable.Clone
        Dim NewElement As New CDrawingElement
        NewElement.m_oPath = CType(m_oPath.Clone, GraphicsPath)
        If m_oControlsPoint IsNot Nothing Then
            NewElement.m_oControlsPoint = CType(m_oControlsPoint.Clone, Point())
        Else : NewElement.m_oControlsPoint = Nothing
        End If

        If m_oSelectedIndex IsNot Nothing Then
            NewElement.m_oSelectedIndex = CType(m_oSelectedIndex.Clone, Integer())
        Else : NewElement.m_oSelectedIndex = Nothing
        End If
        NewElement.Selected = Me.Selected
        NewElement.BezierPointsCount = Me.BezierPointsCount
        NewElement.NoBeziers = Me.NoBeziers
        NewElement.m_iScaleX = Me.m_iScaleX
        NewElement.m_iScaleY = Me.m_iScaleY
        NewElement.m_bPenDown = Me.m_bPenDown
        NewElement.m_CharacterType = Me.m_CharacterType
        Return NewElement
    End Function

    ''' <summary>
    ''' Reverses the point order, so the last point becomes the entry point. With fewer than two
    ''' points nothing happens and no event is raised.
    ''' </summary>
    Sub InverseParcours()
        If m_oPath.PointCount > 1 Then
            Dim PathPoints As PointF() = m_oPath.PathPoints
            Dim PathPointsInversed = New PointF(UBound(PathPoints)) {}
            Dim i As Integer
            For i = 0 To UBound(PathPoints)
                PathPointsInversed(i) = PathPoints(UBound(PathPoints) - i)
            Next i
            m_oPath.Reset()
            m_oPath.AddLines(PathPointsInversed)
            RaiseEvent AppearanceChanged()
        End If
    End Sub

    ''' <summary>
    ''' Works only on closed contours, where the first point equals the last. Shifting left by one
    ''' and writing the old second point at the end keeps the contour closed: A,B,C,A becomes
    ''' B,C,A,B, so B is the new entry point. On an open contour it shows a message box and leaves
    ''' the path unchanged.
    ''' </summary>
    Sub ShiftEntryPoint()
        If m_oPath.PointCount > 1 Then
            Dim PathPoints As PointF() = m_oPath.PathPoints
            Dim Save = PathPoints(1)
            If PathPoints(0).Equals(PathPoints(UBound(PathPoints))) = False Then
                MsgBox("Cette fonction n'est utilisable que sur les contours fermés")
                Exit Sub
            End If
            Dim i As Integer
            For i = 0 To UBound(PathPoints) - 1
                PathPoints(i) = PathPoints(i + 1)
            Next i
            PathPoints(UBound(PathPoints)) = Save
            m_oPath.Reset()
            m_oPath.AddLines(PathPoints)
            RaiseEvent AppearanceChanged()
        End If
    End Sub
    ''' <summary>
    ''' Paints in layers: contour or dots first, then the marks for selected indices, then an X on
    ''' every point. The points come from GetFullTransformedPoints with VisibleRegion as the shift,
    ''' so Destination is expected in screen space. Reading ArrPoints(0) relies on the PointCount
    ''' check just below.
    ''' </summary>
    Sub Draw(ByVal Destination As Graphics, _
            ByVal Origin As Point, _
            ByVal InversY As Boolean, _
            ByVal VisibleRegion As Rectangle, _
            ByVal ZoomFactor As Single, _
            ByVal bShowPenUp As Boolean, _
             ByVal PenUpsPen As Pen)


        '1)Si le path a des points et que l'affichage n'est pas suspendu
        If m_oPath.PointCount <> 0 And m_bLayoutSuspended = False Then
            '-On récupère les points appliquants : une éventuelle translation, 
            '    une dilatation, un changement d'origine, 
            '    une trsansposition et un zoom

            Dim ArrPoints() As Point = GetFullTransformedPoints(VisibleRegion, ZoomFactor, Origin, InversY)
            Dim i As Integer
            Dim EntryPoint As Point


            Dim TrackerBrush As SolidBrush
            If Me.Selected = True Then
                TrackerBrush = PointParPointSelectedBrush
            Else : TrackerBrush = PointParPointUnSelectedBrush
            End If

            Dim ContourPen As Pen

            ' Dot mode draws a 4-pixel disc on each point. If PenUpsPen is given, it also joins
            ' each point to the previous one.
            If m_bPPP Then
                EntryPoint = ArrPoints(0)
                Destination.FillEllipse(TrackerBrush, ArrPoints(0).X - 2, ArrPoints(0).Y - 2, 4, 4)
                For i = 1 To UBound(ArrPoints)
                    Destination.FillEllipse(TrackerBrush, ArrPoints(i).X - 2, ArrPoints(i).Y - 2, 4, 4)

                    If PenUpsPen IsNot Nothing Then
                        Destination.DrawLine(PenUpsPen, EntryPoint, ArrPoints(i))
                    End If
                    EntryPoint = ArrPoints(i)
                Next i
            Else
                If Me.Selected = True Then
                    ContourPen = SelectedContourPen
                Else : ContourPen = UnSelectedContourPen
                End If
                ' Only for this exact CharacterType string: the first point also gets an X of 8
                ' pixels as an extra start marker.
                If Me.CharacterType = "TFFont.CCharacterPO3" Then
                    Destination.DrawLine(ContourPen, ArrPoints(0).X - 4, ArrPoints(0).Y - 4, ArrPoints(0).X + 4, ArrPoints(0).Y + 4)
                    Destination.DrawLine(ContourPen, ArrPoints(0).X - 4, ArrPoints(0).Y + 4, ArrPoints(0).X + 4, ArrPoints(0).Y - 4)
                End If
                ' DrawLines needs at least two points, so an element with one point gets markers
                ' only.
                If ArrPoints.GetUpperBound(0) > 0 Then
                    Destination.DrawLines(SelectedContourPen, ArrPoints)
                End If
                If Me.Selected Then
                    If ArrPoints.GetUpperBound(0) > 0 Then
                        Destination.DrawLines(SelectedContourPen, ArrPoints)
                    End If
                    For i = 0 To UBound(ArrPoints)
                        Destination.DrawRectangle(UnSelectedTrackerPen, New Rectangle(ArrPoints(i).X - 2, ArrPoints(i).Y - 2, 4, 4))
                    Next i
                Else
                    If ArrPoints.GetUpperBound(0) > 0 Then
                        Destination.DrawLines(UnSelectedContourPen, ArrPoints)
                    End If
                End If
            End If

            ' Each selected index must be valid for the current points. Each one gets an 8-pixel
            ' red disc and dotted horizontal and vertical lines that span the visible region,
            ' running from -VisibleRegion.X to -VisibleRegion.X + Width.
            If m_oSelectedIndex IsNot Nothing Then
                For i = LBound(m_oSelectedIndex) To UBound(m_oSelectedIndex)
                    Destination.FillEllipse(SelectedTrackerBrush, ArrPoints(m_oSelectedIndex(i)).X - 4, ArrPoints(m_oSelectedIndex(i)).Y - 4, 8, 8)
                    Destination.DrawLine(SelectedTrackerCrossPen, 0 - VisibleRegion.X, ArrPoints(m_oSelectedIndex(i)).Y, 0 - VisibleRegion.X + VisibleRegion.Width, ArrPoints(m_oSelectedIndex(i)).Y)
                    Destination.DrawLine(SelectedTrackerCrossPen, ArrPoints(m_oSelectedIndex(i)).X, 0 - VisibleRegion.Y, ArrPoints(m_oSelectedIndex(i)).X, 0 - VisibleRegion.Y + VisibleRegion.Height)
                Next i
            End If

            If Me.Selected = True Then
                ContourPen = SelectedContourPen
            Else : ContourPen = UnSelectedContourPen
            End If

            For i = 0 To UBound(ArrPoints)
                Destination.DrawLine(ContourPen, ArrPoints(i).X - 4, ArrPoints(i).Y - 4, ArrPoints(i).X + 4, ArrPoints(i).Y + 4)
                Destination.DrawLine(ContourPen, ArrPoints(i).X - 4, ArrPoints(i).Y + 4, ArrPoints(i).X + 4, ArrPoints(i).Y - 4)
            Next i

        End If

    End Sub

    Private m_CharacterType As String
    Private SelectedContourPen As New Pen(Color.Red)
    Private UnSelectedContourPen As New Pen(Color.Black)
    Private SelectedTrackerCrossPen As New Pen(Color.DarkGray)
    Private SelectedTrackerBrush As New SolidBrush(Color.Red)
    Private UnSelectedTrackerPen As New Pen(Color.DarkGray)
    Private ControlsPointBrush As New SolidBrush(Color.LightBlue)
    Private ControlsPointTangeantPen As New Pen(Color.LightGray)

    Private PointParPointUnSelectedBrush As New SolidBrush(Color.DarkGray)
    Private PointParPointSelectedBrush As New SolidBrush(Color.Red)

    ''' <summary>
    ''' Appends one point to the path; AddLines on an existing figure continues it, joining the new
    ''' point to the previous one. From the second point onward a control point is appended at the
    ''' midpoint of the new segment. The previous point (0,0) and the new point (10,4) give (5,2).
    ''' </summary>
    Sub AddPoint(ByVal Point As Point)
        Dim ListePoints(0) As Point
        ListePoints(0) = New Point(Point.X, Point.Y)
        m_oPath.AddLines(ListePoints)
        If m_oPath.PointCount >= 2 Then
            If m_oControlsPoint Is Nothing Then
                ReDim m_oControlsPoint(0)
            Else : ReDim Preserve m_oControlsPoint(UBound(m_oControlsPoint) + 1)
            End If
            ' The previous point is read from GetPoints, so it carries the scale offset, while
            ' Point is used as passed. The new point is last, so the previous one is at UBound -
            ' 1.
            Dim Temp As Point() = Me.GetPoints
            m_oControlsPoint(UBound(m_oControlsPoint)) = New Point(CInt(Temp(UBound(Temp) - 1).X + (Point.X - Temp(UBound(Temp) - 1).X) / 2.0), CInt(Temp(UBound(Temp) - 1).Y + (Point.Y - Temp(UBound(Temp) - 1).Y) / 2.0))
        End If
        If m_bLayoutSuspended = False Then RaiseEvent AppearanceChanged()
    End Sub

    ''' <summary>
    ''' Removes every selected point, together with the control point at the same index (the last
    ''' control point for the last point), one at a time from the front of the selection.
    ''' Afterwards the index held by the last selection entry is selected again, or 0 if it is now
    ''' past the end. When no point remains, the path is empty and nothing is selected.
    ''' </summary>
    Sub DeleteSelected()
        Dim i As Integer
        Dim iRemovedIndex As Integer
        Dim ArrPoints() As Point = GetRoundedPathPoints()
        ' Keeps the last index in the selection as given, so the cursor can be placed there after
        ' removal.
        Dim LastDeleted As Integer = -1
        If m_oSelectedIndex IsNot Nothing Then
            LastDeleted = m_oSelectedIndex(UBound(m_oSelectedIndex))
        End If
        'Boucle de suppression des points
        While m_oSelectedIndex IsNot Nothing

            ' Removes the point by moving every later entry down one and shrinking the array.
            ' Removing the only point leaves ArrPoints as Nothing.
            ArrPoints(m_oSelectedIndex(0)) = Nothing
            'Décalage des informations de tableau
            For i = m_oSelectedIndex(0) + 1 To UBound(ArrPoints)
                ArrPoints(i - 1) = ArrPoints(i)
            Next i
            If UBound(ArrPoints) = 0 Then
                ArrPoints = Nothing
            Else : ReDim Preserve ArrPoints(UBound(ArrPoints) - 1)
            End If
            If m_oControlsPoint IsNot Nothing Then
                ' For the last point the index is one past the last control point, so Math.Min
                ' removes the last control point instead.
                If m_oSelectedIndex(0) <= UBound(m_oControlsPoint) + 1 Then
                    m_oControlsPoint(Math.Min(m_oSelectedIndex(0), UBound(m_oControlsPoint))) = Nothing
                    For i = m_oSelectedIndex(0) + 1 To UBound(m_oControlsPoint)
                        m_oControlsPoint(i - 1) = m_oControlsPoint(i)
                    Next i
                    If UBound(m_oControlsPoint) = 0 Then
                        m_oControlsPoint = Nothing
                    Else : ReDim Preserve m_oControlsPoint(UBound(m_oControlsPoint) - 1)
                    End If
                End If
            End If

            ' Drops entry 0 and decrements each remaining index at or above the removed one.
            ' Selection [1,3] removes point 1, then 3 becomes 2, which is the same point in the
            ' shorter array.
            iRemovedIndex = m_oSelectedIndex(0)
            For i = 0 To UBound(m_oSelectedIndex) - 1
                m_oSelectedIndex(i) = m_oSelectedIndex(i + 1)
                If m_oSelectedIndex(i) >= iRemovedIndex Then
                    m_oSelectedIndex(i) -= 1
                End If
            Next i

            If UBound(m_oSelectedIndex) = 0 Then
                m_oSelectedIndex = Nothing
            Else : ReDim Preserve m_oSelectedIndex(UBound(m_oSelectedIndex) - 1)
            End If


        End While
        ' If every point was removed, the path stays empty and no selection is restored.
        m_oPath.Reset()
        If ArrPoints IsNot Nothing Then
            m_oPath.AddLines(ArrPoints)
            If LastDeleted <> -1 Then
                ReDim m_oSelectedIndex(0)
                ' With 5 points and selection [1,4], point 1 is removed and 4 becomes 3, then
                ' point 3 is removed and 3 points remain. LastDeleted 4 is not below 3, so index 0
                ' is selected.
                If LastDeleted >= m_oPath.PointCount Then m_oSelectedIndex(0) = 0 Else m_oSelectedIndex(0) = LastDeleted
            End If
        End If

        RaiseEvent AppearanceChanged()
    End Sub

    ''' <summary>
    ''' Moves every selected index forward by one, wrapping the last point to 0. Does nothing when
    ''' the path is empty or nothing is selected.
    ''' </summary>
    Sub SelectNextPoint()
        If m_oPath.PointCount <> 0 And m_oSelectedIndex IsNot Nothing Then
            Dim i As Integer
            For i = LBound(m_oSelectedIndex) To UBound(m_oSelectedIndex)
                If m_oSelectedIndex(i) < m_oPath.PointCount - 1 Then
                    m_oSelectedIndex(i) += 1
                Else : m_oSelectedIndex(i) = 0
                End If
            Next i
            RaiseEvent AppearanceChanged()
        End If
    End Sub
    ''' <summary>
    ''' Stepping back from point 0 wraps to the last point.
    ''' </summary>
    Sub SelectPrevPoint()
        If m_oPath.PointCount <> 0 And m_oSelectedIndex IsNot Nothing Then
            Dim i As Integer
            For i = LBound(m_oSelectedIndex) To UBound(m_oSelectedIndex)
                If m_oSelectedIndex(i) > 0 Then
                    m_oSelectedIndex(i) -= 1
                Else : m_oSelectedIndex(i) = m_oPath.PointCount - 1
                End If
            Next i
            RaiseEvent AppearanceChanged()
        End If
    End Sub

    ''' <summary>
    ''' Moves each selected point in raw path coordinates by the given delta, then rebuilds the
    ''' path. Each index must be within the current points.
    ''' </summary>
    Sub MoveSelected(ByVal DeltaX As Integer, ByVal DeltaY As Integer)
         If m_oPath.PointCount <> 0 And m_oSelectedIndex IsNot Nothing Then
            Dim i As Integer
            Dim ArrPoints() As Point = GetRoundedPathPoints()
            For i = LBound(m_oSelectedIndex) To UBound(m_oSelectedIndex)
                ArrPoints(m_oSelectedIndex(i)).X += DeltaX
                ArrPoints(m_oSelectedIndex(i)).Y += DeltaY
            Next i
            m_oPath.Reset()
            m_oPath.AddLines(ArrPoints)
            RaiseEvent AppearanceChanged()
        End If
    End Sub

    ''' <summary>
    ''' Acts only on a selected element with more than two points. Each segment, either straight or
    ''' built as a CBezier from its ends and its control point, is hit-tested with a pen 2
    ''' wide. The point goes between the ends of the first segment hit; if none is hit, nothing
    ''' changes.
    ''' </summary>
    Sub InsertPoint(ByVal Position As Point)
        Dim i As Integer
        Dim PathTest As New GraphicsPath
        Dim ListePointsF(0) As PointF
        ' These points carry the scale offset. The rebuilt path takes them as raw points, which is
        ' why the offsets are reset to 0 before rebuilding.
        Dim ListePoints = GetPoints()
        If Selected = True And m_oPath.PointCount > 2 Then
            For i = LBound(ListePoints) To UBound(ListePoints) - 1
                PathTest.Reset()
                If m_bNoBeziers = True Then
                    PathTest.AddLine(ListePoints(i), ListePoints(i + 1))
                Else
                    ' In curve mode each segment's control point is read at the same index i, so
                    ' m_oControlsPoint must hold an entry for every segment.
                    Dim bz As New CBezier(New PointF(ListePoints(i).X, ListePoints(i).Y), New PointF(ListePoints(i + 1).X, ListePoints(i + 1).Y), New PointF(m_oControlsPoint(i).X, m_oControlsPoint(i).Y))
                    bz.PointsCount = m_iBezierPointsCount
                    bz.GetPoints(ListePointsF)
                    PathTest.AddLines(ListePointsF)
                End If

                If PathTest.IsOutlineVisible(Position, New Pen(Color.Black, 2)) Then
                    ReDim Preserve ListePoints(UBound(ListePoints) + 1)
                    Dim i2 As Integer
                    ' Shifts the points after segment i up one place, so the new point lands at
                    ' i+1, between the segment's ends.
                    For i2 = UBound(ListePoints) To i + 2 Step -1
                        ListePoints(i2) = ListePoints(i2 - 1)
                    Next i2
                    ListePoints(i + 1) = New Point(Position.X, Position.Y)
                    If m_bNoBeziers = False Then
                        ' Keeps one control point per segment. The entry at i still belongs to the
                        ' first half. The new entry at i+1 is the midpoint from the inserted point
                        ' to the old next point.
                        ReDim Preserve m_oControlsPoint(UBound(m_oControlsPoint) + 1)
                        For i2 = UBound(m_oControlsPoint) To i + 2 Step -1
                            m_oControlsPoint(i2) = m_oControlsPoint(i2 - 1)
                        Next i2
                        m_oControlsPoint(i + 1) = New Point(CInt(Position.X + (ListePoints(i + 2).X - Position.X) / 2.0), CInt(Position.Y + (ListePoints(i + 2).Y - Position.Y) / 2.0))
                    End If
                    m_oPath.Reset()
                    m_iScaleX = 0
                    m_iScaleY = 0
                    m_oPath.AddLines(ListePoints)
                    RaiseEvent AppearanceChanged()
                    Exit Sub
                End If
            Next i
        End If
    End Sub
    ''' <summary>
    ''' Euclidean distance between the two points.
    ''' </summary>
    Private Function Distance(ByVal X1 As Double, ByVal Y1 As Double, ByVal X2 As Double, ByVal Y2 As Double) As Double
        Return System.Math.Sqrt((System.Math.Abs((Y2 - Y1)) ^ 2) + (System.Math.Abs((X2 - X1)) ^ 2))
    End Function
    ''' <summary>
    ''' Returns the index of the closest point strictly nearer than Delta, or -1. On equal distances
    ''' the earlier index wins. With Delta 1 only an exact match counts. With Delta 2, offsets (1,0)
    ''' and (1,1), about 1.41, count, but (2,0) does not.
    ''' </summary>
    Private Function DetectClickTracker(ByVal ListePoints() As Point, ByVal Position As Point, ByVal Delta As Integer) As Integer
        Dim Dist As Double = Double.MaxValue
        Dim TempDist As Double
        Dim TrackerIndex As Integer = -1
        Dim i As Integer


        For i = LBound(ListePoints) To UBound(ListePoints)
            TempDist = Distance(ListePoints(i).X, ListePoints(i).Y, Position.X, Position.Y)
            If (TempDist < Dist) And (TempDist < Delta) Then
                Dist = TempDist
                TrackerIndex = i
            End If
        Next i

        Return TrackerIndex

    End Function
    ''' <summary>
    ''' Drag state set by ManageMouseDown and read by ManageMouseMove. m_oMemoMouseDownPosition is
    ''' the last position already applied.
    ''' </summary>
    Private m_iControlPointIndex As Integer
    Private m_oMemoMouseDownPosition As Point
    Private m_bMouseDownOnTracker As Boolean = False
    Private m_bMouseDownOnControlPoint As Boolean = False
    Private m_bMouseDownOnContour As Boolean = False


    ''' <summary>
    ''' Appends a clicked point's index to the selection, unless it is selected already.
    ''' </summary>
    Private Sub AddSelectedIndex(ByVal index As Integer)
        If m_oSelectedIndex IsNot Nothing AndAlso Array.IndexOf(m_oSelectedIndex, index) >= 0 Then Exit Sub
        If m_oSelectedIndex Is Nothing Then
            ReDim m_oSelectedIndex(0)
        Else : ReDim Preserve m_oSelectedIndex(UBound(m_oSelectedIndex) + 1)
        End If
        m_oSelectedIndex(UBound(m_oSelectedIndex)) = index
    End Sub

    ''' <summary>
    ''' Positions are compared with GetPoints, which has no origin, zoom or region shift, so callers
    ''' pass positions in path space. When selected, hits are tried in order: a point at the exact
    ''' position, a control point in curve mode, the contour 1 pixel wide, then a point within
    ''' distance 2. A miss without Ctrl deselects the element.
    ''' </summary>
    Sub ManageMouseDown(ByVal Position As Point, ByVal CtrlKeyDown As Boolean)
        Dim ArrPoints() As Point = GetPoints()
        Dim PathTest As New GraphicsPath
        If Selected Then
            ' Without Ctrl the selection is cleared first. With Ctrl the hit is appended unless
            ' it is already selected.
            If CtrlKeyDown = False Then
                ReDim m_oSelectedIndex(0)
                m_oSelectedIndex = Nothing
            End If
            m_bMouseDownOnContour = False
            m_bMouseDownOnTracker = False
            m_bMouseDownOnControlPoint = False
            ' An exact hit on a point takes priority over the contour, so a point on the line is
            ' dragged alone rather than moving the whole path.
            Dim TrackerIndex As Integer = DetectClickTracker(ArrPoints, Position, 1)
            If (TrackerIndex >= 0) Then
                AddSelectedIndex(TrackerIndex)
                RaiseEvent AppearanceChanged()
                m_oMemoMouseDownPosition = Position
                m_bMouseDownOnTracker = True
                Exit Sub
            Else
                If m_bNoBeziers = False And m_oControlsPoint IsNot Nothing Then
                    TrackerIndex = DetectClickTracker(m_oControlsPoint, Position, 1)

                    If TrackerIndex >= 0 Then
                        m_oMemoMouseDownPosition = Position
                        m_iControlPointIndex = TrackerIndex
                        m_bMouseDownOnControlPoint = True
                        Exit Sub
                    End If

                End If
                PathTest.AddLines(ArrPoints)
                If PathTest.IsOutlineVisible(Position, New Pen(Color.Black, 1)) Then
                    m_oMemoMouseDownPosition = Position
                    m_bMouseDownOnContour = True
                    Exit Sub
                Else
                    TrackerIndex = DetectClickTracker(ArrPoints, Position, 2)
                    If TrackerIndex >= 0 Then
                        AddSelectedIndex(TrackerIndex)
                        RaiseEvent AppearanceChanged()
                        m_oMemoMouseDownPosition = Position
                        m_bMouseDownOnTracker = True
                        Exit Sub
                    Else
                        If CtrlKeyDown = False Then
                            Selected = False
                            RaiseEvent AppearanceChanged()
                        End If
                    End If
                End If
            End If
        Else
            Dim SinglePoint As Point
            If m_oPath.PointCount = 1 Then
                ' GetPoints takes no argument, so (0) indexes the array it returns. A single-point
                ' element is selected only by clicking exactly on it.
                SinglePoint = Me.GetPoints(0)
                If SinglePoint.Equals(Position) Then
                    Selected = True
                    RaiseEvent AppearanceChanged()
                End If
            Else
                PathTest.AddLines(ArrPoints)
                If PathTest.IsOutlineVisible(Position, New Pen(Color.Black, 2)) Then
                    Selected = True
                    RaiseEvent AppearanceChanged()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Each call applies only the movement since the previous call. A press at (10,10) and a move
    ''' to (13,12) apply (3,2), and the recorded position becomes (13,12).
    ''' </summary>
    Sub ManageMouseMove(ByVal Position As Point)
        Dim i As Integer
        Dim DeltaX As Integer = Position.X - m_oMemoMouseDownPosition.X
        Dim DeltaY As Integer = Position.Y - m_oMemoMouseDownPosition.Y

        If DeltaX <> 0 Or DeltaY <> 0 Then
            If (m_bMouseDownOnTracker And m_oSelectedIndex IsNot Nothing) Then

                Dim ArrPoints() As Point = GetRoundedPathPoints
                For i = LBound(m_oSelectedIndex) To UBound(m_oSelectedIndex)
                    ' On a closed contour, where the first and last points coincide, dragging
                    ' either endpoint also moves the other, so the contour stays closed.
                    If m_bLockLastAndFirstPoints Then
                        If m_oSelectedIndex(i) = 0 And ArrPoints(0).X = ArrPoints(UBound(ArrPoints)).X And ArrPoints(0).Y = ArrPoints(UBound(ArrPoints)).Y Then
                            ArrPoints(UBound(ArrPoints)).X += DeltaX
                            ArrPoints(UBound(ArrPoints)).Y += DeltaY
                        End If
                        If m_oSelectedIndex(i) = UBound(ArrPoints) And ArrPoints(0).X = ArrPoints(UBound(ArrPoints)).X And ArrPoints(0).Y = ArrPoints(UBound(ArrPoints)).Y Then
                            ArrPoints(0).X += DeltaX
                            ArrPoints(0).Y += DeltaY
                        End If
                    End If
                    ArrPoints(m_oSelectedIndex(i)).X += DeltaX
                    ArrPoints(m_oSelectedIndex(i)).Y += DeltaY
                Next i
                m_oPath.Reset()
                m_oPath.AddLines(ArrPoints)
                RaiseEvent AppearanceChanged()
            ElseIf m_bMouseDownOnControlPoint Then
                m_oControlsPoint(m_iControlPointIndex).X += DeltaX
                m_oControlsPoint(m_iControlPointIndex).Y += DeltaY
                RaiseEvent AppearanceChanged()
            ElseIf m_bMouseDownOnContour Then
                ' Translate moves the whole path and raises AppearanceChanged itself, so listeners
                ' are notified twice for this move.
                Translate(DeltaX, DeltaY)
                RaiseEvent AppearanceChanged()
            End If
            m_oMemoMouseDownPosition.X += DeltaX
            m_oMemoMouseDownPosition.Y += DeltaY
        End If
    End Sub

    ''' <summary>
    ''' Ends any drag. Later moves change nothing until the next mouse down sets a flag again.
    ''' </summary>
    Sub ManageMouseUp(ByVal Position As Point)
        m_bMouseDownOnTracker = False
        m_bMouseDownOnControlPoint = False
        m_bMouseDownOnContour = False
    End Sub

End Class
