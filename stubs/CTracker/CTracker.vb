' Stand-in for the outside "CTracker" selection-tracker library, which no package registry serves.
' Written from what the marking file's visualisation (021_MarkingFile Visualization.*.vb) calls:
' a tracker is made for a selected block with the Graphics it draws its frame and handles on, and
' is then asked on every press, move and release of the mouse what the mouse does to the block.
' MouseDown/MouseMove decide the action from the handle under the mouse (move the block, change
' its height, its length or both, rotate it, change a radius, a begin or end angle, or move one
' point of a line), within the rights in the Shared *CanChange flags; MouseUp hands back the drag
' in the form the caller applies it: a pixel offset (Point), pixels or degrees (Single).

Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms

Public MustInherit Class CTracker

    Public Enum ActualActionEnumeration
        None = 0
        MoveBlock = 1
        ChangeBlockHeight = 2
        ChangeBlockLength = 3
        ChangeBlockHeightandLength = 4
        BlockRotation = 5
        BlockRadiusChange = 6
        LineAngleBeginChange = 7
        LineAngleEndChange = 8
        BlockStartPosition = 9
        ' The same actions under the names the release code of the visualisation reads.
        acNone = None
        acMovingBlock = MoveBlock
        acTreatmentHeight = ChangeBlockHeight
        acTreatmentCompression = ChangeBlockLength
        acTreatmentFont = ChangeBlockHeightandLength
        acTreatmentRotation = BlockRotation
        acMovingRadius = BlockRadiusChange
        acCircleBeginAngle = LineAngleBeginChange
        acCircleEndAngle = LineAngleEndChange
        acMovingPt = BlockStartPosition
    End Enum

    ' Rights shared by every tracker; the visualisation sets them before making a tracker.
    Public Shared XCoordinateCanChange As Boolean = True
    Public Shared YCoordinateCanChange As Boolean = True
    Public Shared HeightCanChange As Boolean = True
    Public Shared LengthCanChange As Boolean = True
    Public Shared AngleCanChange As Boolean = True
    Public Shared RadiusCanChange As Boolean = True

    ''' <summary>What the press started; None while the tracker is idle.</summary>
    Public ActualAction As ActualActionEnumeration = ActualActionEnumeration.None
    ''' <summary>Index of the point whose handle was pressed (lines), else -1.</summary>
    Public iCurrentPoint As Integer = -1

    Protected Structure TrackerHandle
        Public Location As PointF
        Public Action As ActualActionEnumeration
        Public Index As Integer
    End Structure

    Protected Const HandleSize As Single = 4
    Protected m_Handles As New List(Of TrackerHandle)
    ''' <summary>Area where a press moves the whole block.</summary>
    Protected m_Body As New GraphicsPath
    ''' <summary>When set, the body is hit along its outline drawn with this pen (lines, arcs).</summary>
    Protected m_BodyPen As Pen
    ''' <summary>Centre of rotation and of radius.</summary>
    Protected m_Centre As PointF
    ''' <summary>Unit vectors (screen) along which the block's length and height grow.</summary>
    Protected m_LengthAxis As New PointF(1, 0)
    Protected m_HeightAxis As New PointF(0, -1)
    Protected m_DownPoint As Point

    Protected Sub AddHandle(ByVal Location As PointF, ByVal Action As ActualActionEnumeration, Optional ByVal Index As Integer = -1)
        Dim h As TrackerHandle
        h.Location = Location
        h.Action = Action
        h.Index = Index
        m_Handles.Add(h)
    End Sub

    Protected Shared Function IsAllowed(ByVal Action As ActualActionEnumeration) As Boolean
        Select Case Action
            Case ActualActionEnumeration.MoveBlock, ActualActionEnumeration.BlockStartPosition
                Return XCoordinateCanChange OrElse YCoordinateCanChange
            Case ActualActionEnumeration.ChangeBlockHeight
                Return HeightCanChange
            Case ActualActionEnumeration.ChangeBlockLength
                Return LengthCanChange
            Case ActualActionEnumeration.ChangeBlockHeightandLength
                Return HeightCanChange AndAlso LengthCanChange
            Case ActualActionEnumeration.BlockRotation, ActualActionEnumeration.LineAngleBeginChange, ActualActionEnumeration.LineAngleEndChange
                Return AngleCanChange
            Case ActualActionEnumeration.BlockRadiusChange
                Return RadiusCanChange
        End Select
        Return False
    End Function

    ''' <summary>The allowed action under the point: a handle first, then the block's body.</summary>
    Protected Function HitTest(ByVal p As Point, ByRef iIndex As Integer) As ActualActionEnumeration
        iIndex = -1
        For Each h As TrackerHandle In m_Handles
            If IsAllowed(h.Action) AndAlso Math.Abs(p.X - h.Location.X) <= HandleSize + 1 AndAlso Math.Abs(p.Y - h.Location.Y) <= HandleSize + 1 Then
                iIndex = h.Index
                Return h.Action
            End If
        Next
        If IsAllowed(ActualActionEnumeration.MoveBlock) AndAlso m_Body.PointCount > 0 Then
            Dim bHit As Boolean
            If m_BodyPen Is Nothing Then
                bHit = m_Body.IsVisible(p)
            Else
                bHit = m_Body.IsOutlineVisible(p, m_BodyPen)
            End If
            If bHit Then Return ActualActionEnumeration.MoveBlock
        End If
        Return ActualActionEnumeration.None
    End Function

    ''' <summary>Starts a drag when the press is on a handle or the body; False leaves the tracker idle.</summary>
    Public Function MouseDown(ByVal g As Graphics, ByVal sender As Object, ByVal e As MouseEventArgs) As Boolean
        Dim iIndex As Integer
        ActualAction = HitTest(e.Location, iIndex)
        If ActualAction = ActualActionEnumeration.None Then Return False
        iCurrentPoint = iIndex
        m_DownPoint = e.Location
        Return True
    End Function

    ''' <summary>During a drag: the action under way. Otherwise: the action a press here would start.</summary>
    Public Function MouseMove(ByVal g As Graphics, ByVal bMouseDown As Boolean, ByVal sender As Object, ByVal e As MouseEventArgs) As ActualActionEnumeration
        If bMouseDown Then Return ActualAction
        Dim iIndex As Integer
        Return HitTest(e.Location, iIndex)
    End Function

    ''' <summary>
    ''' The drag from the press to the release: a Point offset in pixels for a move (axes not
    ''' allowed stay 0) or a line point; the growth in pixels along the height or length axis; a
    ''' Point (X = height growth, Y = length growth) for a corner; the turn in degrees
    ''' (counter-clockwise positive) for an angle; the distance to the centre for a radius.
    ''' </summary>
    Public Overridable Function MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) As Object
        Dim dx As Single = e.X - m_DownPoint.X
        Dim dy As Single = e.Y - m_DownPoint.Y
        Select Case ActualAction
            Case ActualActionEnumeration.MoveBlock
                Return New Point(If(XCoordinateCanChange, CInt(dx), 0), If(YCoordinateCanChange, CInt(dy), 0))
            Case ActualActionEnumeration.BlockStartPosition
                Return New Point(CInt(dx), CInt(dy))
            Case ActualActionEnumeration.ChangeBlockHeight
                Return dx * m_HeightAxis.X + dy * m_HeightAxis.Y
            Case ActualActionEnumeration.ChangeBlockLength
                Return dx * m_LengthAxis.X + dy * m_LengthAxis.Y
            Case ActualActionEnumeration.ChangeBlockHeightandLength
                Return New Point(CInt(dx * m_HeightAxis.X + dy * m_HeightAxis.Y), CInt(dx * m_LengthAxis.X + dy * m_LengthAxis.Y))
            Case ActualActionEnumeration.BlockRotation, ActualActionEnumeration.LineAngleBeginChange, ActualActionEnumeration.LineAngleEndChange
                Return Turn(m_DownPoint, e.Location)
            Case ActualActionEnumeration.BlockRadiusChange
                Return CSng(Math.Sqrt((e.X - m_Centre.X) ^ 2 + (e.Y - m_Centre.Y) ^ 2))
        End Select
        Return Nothing
    End Function

    ''' <summary>Angle in degrees from the first to the second point seen from the centre, counter-clockwise on screen positive, in (-180, 180].</summary>
    Protected Function Turn(ByVal p0 As PointF, ByVal p1 As PointF) As Single
        Dim a0 As Double = Math.Atan2(-(p0.Y - m_Centre.Y), p0.X - m_Centre.X)
        Dim a1 As Double = Math.Atan2(-(p1.Y - m_Centre.Y), p1.X - m_Centre.X)
        Dim d As Double = (a1 - a0) * 180 / Math.PI
        If d > 180 Then d -= 360
        If d <= -180 Then d += 360
        Return CSng(d)
    End Function

    ''' <summary>Draws the body's frame and the allowed handles (rotation and angle handles round).</summary>
    Protected Sub Draw(ByVal g As Graphics)
        If g Is Nothing Then Exit Sub
        Using FramePen As New Pen(Color.Blue)
            FramePen.DashStyle = DashStyle.Dash
            If m_BodyPen Is Nothing AndAlso m_Body.PointCount > 0 Then g.DrawPath(FramePen, m_Body)
            For Each h As TrackerHandle In m_Handles
                If Not IsAllowed(h.Action) Then Continue For
                Dim r As New RectangleF(h.Location.X - HandleSize, h.Location.Y - HandleSize, HandleSize * 2, HandleSize * 2)
                Select Case h.Action
                    Case ActualActionEnumeration.BlockRotation, ActualActionEnumeration.LineAngleBeginChange, ActualActionEnumeration.LineAngleEndChange
                        g.FillEllipse(Brushes.White, r)
                        g.DrawEllipse(Pens.Blue, r)
                    Case Else
                        g.FillRectangle(Brushes.White, r)
                        g.DrawRectangle(Pens.Blue, r.X, r.Y, r.Width, r.Height)
                End Select
            Next
        End Using
    End Sub

    ''' <summary>
    ''' Frame of a block drawn rotated by Angle (degrees, counter-clockwise) about Origin: the
    ''' bounds of Path in the block's own axes give the body and the handles. Justification right
    ''' (or a mirrored effect) puts the block's end, where its length grows, on the left; an
    ''' inverted effect turns the height downwards.
    ''' </summary>
    Protected Sub SetFrame(ByVal Path As GraphicsPath, ByVal Origin As PointF, ByVal Angle As Single, ByVal Justification As String, ByVal Effect As String, ByVal bFixedShape As Boolean)
        m_Centre = Origin
        Dim r As RectangleF
        If Path Is Nothing OrElse Path.PointCount = 0 Then
            r = New RectangleF(Origin.X, Origin.Y, 0, 0)
        Else
            Using p As GraphicsPath = CType(Path.Clone(), GraphicsPath)
                Using m As New Matrix
                    m.RotateAt(Angle, Origin)
                    p.Transform(m)
                End Using
                r = p.GetBounds()
            End Using
        End If

        Dim j As String = If(Justification, "").ToUpperInvariant()
        Dim ef As String = If(Effect, "").ToUpperInvariant()
        Dim bEndLeft As Boolean = (j = "RIGHT" OrElse j = "R") Xor (ef = "MIRRORED" OrElse ef = "M")
        Dim bHeightDown As Boolean = (ef = "INVERTED" OrElse ef = "I")

        Dim a As Double = Angle * Math.PI / 180
        Dim sl As Single = If(bEndLeft, -1, 1)
        Dim sh As Single = If(bHeightDown, -1, 1)
        m_LengthAxis = New PointF(CSng(Math.Cos(a)) * sl, CSng(-Math.Sin(a)) * sl)
        m_HeightAxis = New PointF(CSng(-Math.Sin(a)) * sh, CSng(-Math.Cos(a)) * sh)

        Dim xEnd As Single = If(bEndLeft, r.Left, r.Right)
        Dim yTop As Single = If(bHeightDown, r.Bottom, r.Top)
        Dim yBase As Single = If(bHeightDown, r.Top, r.Bottom)
        Dim xMid As Single = r.Left + r.Width / 2
        Dim yMid As Single = r.Top + r.Height / 2

        Dim pts() As PointF = {New PointF(r.Left, r.Top), New PointF(r.Right, r.Top), New PointF(r.Right, r.Bottom), New PointF(r.Left, r.Bottom),
                               New PointF(xMid, yTop), New PointF(xEnd, yMid), New PointF(xEnd, yTop), New PointF(xEnd, yBase)}
        Using m As New Matrix
            m.RotateAt(-Angle, Origin)
            m.TransformPoints(pts)
        End Using

        m_Body.Reset()
        m_Body.AddPolygon(New PointF() {pts(0), pts(1), pts(2), pts(3)})
        AddHandle(pts(4), ActualActionEnumeration.ChangeBlockHeight)
        If Not bFixedShape Then
            AddHandle(pts(5), ActualActionEnumeration.ChangeBlockLength)
            AddHandle(pts(6), ActualActionEnumeration.ChangeBlockHeightandLength)
        End If
        AddHandle(pts(7), ActualActionEnumeration.BlockRotation)
    End Sub

End Class

''' <summary>Tracker of a block drawn as a straight run (text, logo, code): body, height, length, corner and rotation handles.</summary>
Public Class CRectangle
    Inherits CTracker

    ''' <param name="bFixedShape">True for a block whose shape has no separate length (a code): only height and rotation handles.</param>
    Public Sub New(ByVal g As Graphics, ByVal Path As GraphicsPath, ByVal BeginPoint As PointF, ByVal Justification As String, ByVal Angle As Single, ByVal Effect As String, ByVal bFixedShape As Boolean)
        SetFrame(Path, BeginPoint, Angle, Justification, Effect, bFixedShape)
        Draw(g)
    End Sub
End Class

''' <summary>Tracker of a polyline: each point has a handle that moves it, the line itself moves the block.</summary>
Public Class CLines
    Inherits CTracker

    Public Sub New(ByVal g As Graphics, ByVal Path As GraphicsPath, ByVal BeginPoint As PointF, ByVal Justification As String, ByVal Angle As Single, ByVal Effect As String, ByVal bFixedShape As Boolean)
        m_Centre = BeginPoint
        If Path IsNot Nothing AndAlso Path.PointCount > 0 Then
            Dim pts() As PointF = Path.PathPoints
            m_Body.AddLines(pts)
            For i As Integer = 0 To pts.GetUpperBound(0)
                AddHandle(pts(i), ActualActionEnumeration.BlockStartPosition, i)
            Next
        End If
        m_BodyPen = New Pen(Color.Black, HandleSize * 2)
        Draw(g)
    End Sub
End Class

''' <summary>Tracker of a circle or arc figure: the arc moves the block, handles at its begin and end change those angles, one at its middle the radius.</summary>
Public Class CCircle
    Inherits CTracker

    ''' <param name="Centre">Centre of the circle in pixels.</param>
    ''' <param name="XRadius">Radii in pixels.</param>
    ''' <param name="BeginAngle">Angles in degrees, counter-clockwise from the X axis.</param>
    Public Sub New(ByVal g As Graphics, ByVal Path As GraphicsPath, ByVal Centre As PointF, ByVal XRadius As Single, ByVal YRadius As Single, ByVal BeginAngle As Single, ByVal EndAngle As Single)
        m_Centre = Centre
        If Path IsNot Nothing AndAlso Path.PointCount > 0 Then m_Body.AddPath(Path, False)
        m_BodyPen = New Pen(Color.Black, HandleSize * 2)
        Dim sweep As Single = EndAngle - BeginAngle
        If sweep <= 0 Then sweep += 360
        AddHandle(ArcPoint(XRadius, YRadius, BeginAngle), ActualActionEnumeration.LineAngleBeginChange)
        AddHandle(ArcPoint(XRadius, YRadius, EndAngle), ActualActionEnumeration.LineAngleEndChange)
        AddHandle(ArcPoint(XRadius, YRadius, BeginAngle + sweep / 2), ActualActionEnumeration.BlockRadiusChange)
        Draw(g)
    End Sub

    Private Function ArcPoint(ByVal XRadius As Single, ByVal YRadius As Single, ByVal Angle As Single) As PointF
        Dim a As Double = Angle * Math.PI / 180
        Return New PointF(m_Centre.X + CSng(XRadius * Math.Cos(a)), m_Centre.Y - CSng(YRadius * Math.Sin(a)))
    End Function
End Class

''' <summary>
''' Tracker of text written round a circle: the text moves the block, a handle on the circle
''' turns it about the centre, one beyond it changes the radius. The turn is handed back as its
''' size, and bClockwiseRotation tells its direction.
''' </summary>
Public Class CCircular
    Inherits CTracker

    Public bClockwiseRotation As Boolean

    Public Sub New(ByVal g As Graphics, ByVal Path As GraphicsPath, ByVal Centre As PointF, ByVal Radius As Single, ByVal Angle As Single)
        m_Centre = Centre
        If Path IsNot Nothing AndAlso Path.PointCount > 0 Then
            m_Body.AddRectangle(Path.GetBounds())
        End If
        Dim a As Double = Angle * Math.PI / 180
        AddHandle(New PointF(Centre.X + CSng(Radius * Math.Cos(a)), Centre.Y - CSng(Radius * Math.Sin(a))), ActualActionEnumeration.BlockRotation)
        AddHandle(New PointF(Centre.X + CSng((Radius + HandleSize * 3) * Math.Cos(a)), Centre.Y - CSng((Radius + HandleSize * 3) * Math.Sin(a))), ActualActionEnumeration.BlockRadiusChange)
        Draw(g)
    End Sub

    Public Overrides Function MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) As Object
        If ActualAction = ActualActionEnumeration.BlockRotation Then
            Dim d As Single = Turn(m_DownPoint, e.Location)
            bClockwiseRotation = d < 0
            Return Math.Abs(d)
        End If
        Return MyBase.MouseUp(sender, e)
    End Function
End Class

''' <summary>Tracker of a block marked at one point only (a bypass/step block): the point moves the block.</summary>
Public Class CByPass
    Inherits CTracker

    Public Sub New(ByVal g As Graphics, ByVal BeginPoint As PointF)
        m_Centre = BeginPoint
        m_Body.AddRectangle(New RectangleF(BeginPoint.X - HandleSize * 2, BeginPoint.Y - HandleSize * 2, HandleSize * 4, HandleSize * 4))
        Draw(g)
    End Sub
End Class
