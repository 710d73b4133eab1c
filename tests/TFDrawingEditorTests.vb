Imports System.Drawing
Imports System.Reflection
Imports System.Windows.Forms
Imports TFDrawingEditor
Imports Xunit

Public Class TFDrawingEditorTests

    ''' <summary>
    ''' Builds an element from the given points, added in order.
    ''' </summary>
    Private Shared Function Element(ByVal ParamArray pts() As Point) As CDrawingElement
        Dim e As New CDrawingElement
        For Each p As Point In pts
            e.AddPoint(p)
        Next
        Return e
    End Function

    <Fact>
    Public Sub Bezier_SamplesTheQuadraticCurveAndAppendsToTheArray()
        ' A one-element array is passed in. GetPoints fills it from the start and grows it, so
        ' PointsCount 4 yields 5 points (t = 0, 0.25, 0.5, 0.75, 1) at indices 0 to 4.
        Dim pts(0) As PointF
        ' The second argument is the end and the third the control point. At t = 0.5 the point is
        ' 0.25·(0,0) + 0.5·(8,16) + 0.25·(16,0) = (8,8).
        Dim first As New CBezier(New PointF(0, 0), New PointF(16, 0), New PointF(8, 16))
        first.PointsCount = 4
        first.GetPoints(pts)
        Assert.Equal(New PointF() {New PointF(0, 0), New PointF(4, 6), New PointF(8, 8), New PointF(12, 6), New PointF(16, 0)}, pts)

        ' The next segment continues from the last point, as InsertPoint chains them.
        Dim second As New CBezier(New PointF(16, 0), New PointF(32, 0), New PointF(24, -16))
        second.PointsCount = 4
        second.GetPoints(pts)
        ' The shared start (16,0) is not repeated, so 4 new points land at indices 5 to 8. At t =
        ' 0.5 the point is 0.25·(16,0) + 0.5·(24,-16) + 0.25·(32,0) = (24,-8), which is pts(6).
        Assert.Equal(8, UBound(pts))
        Assert.Equal(New PointF(24, -8), pts(6))
        Assert.Equal(New PointF(32, 0), pts(8))
    End Sub

    <Fact>
    Public Sub Element_ScaleZoomShiftAndMirrorApplyWhenPointsAreRead()
        Dim e As CDrawingElement = Element(New Point(10, 20), New Point(30, 60))
        ' Scale pushes points away from the centre of the bounds (x = 20).
        e.Scale(5, 0)
        ' X offset 5 and Y offset 0: 10 becomes 5 and 30 becomes 35, while Y stays.
        Assert.Equal(New Point() {New Point(5, 20), New Point(35, 60)}, e.GetPoints)
        ' Zoom 2, then the visible start is subtracted.
        Assert.Equal(New Point() {New Point(6, 34), New Point(66, 114)}, e.GetFullTransformedPoints(New Rectangle(4, 6, 100, 100), 2, New Point(0, 0), False))
        ' With InversY the Y axis is mirrored about the origin.
        Assert.Equal(New Point(5, 80), e.FirstPoint(Nothing, 1, New Point(0, 100), True))
        ' With origin (0,100), y becomes 100 − y: 20 maps to 80 and 60 maps to 40.
        Assert.Equal(New Point(35, 40), e.LastPoint(Nothing, 1, New Point(0, 100), True))

        Dim r As CDrawingElement = Element(New Point(0, 0), New Point(20, 0))
        r.Rotate(90)
        ' Rotated 90 degrees about the centre (10,0): (0,0) goes to (10,−10) and (20,0) goes to
        ' (10,10).
        Assert.Equal(New Point() {New Point(10, -10), New Point(10, 10)}, r.GetRoundedPathPoints)
        r.Translate(5, 1)
        ' Translate adds (5,1) to each rotated point.
        Assert.Equal(New Point() {New Point(15, -9), New Point(15, 11)}, r.GetRoundedPathPoints)
    End Sub

    <Fact>
    Public Sub Element_ScaleOffsetPushesOutwardWithAnOriginAndInversY()
        Dim e As CDrawingElement = Element(New Point(10, 20), New Point(30, 60))
        e.Scale(5, 5)
        ' (10,20) goes out to (5,15), then to (105,185); (30,60) to (35,65), then to (135,135).
        Assert.Equal(New Point() {New Point(105, 185), New Point(135, 135)}, e.GetFullTransformedPoints(Nothing, 1, New Point(100, 200), True))
    End Sub

    <Fact>
    Public Sub BaseElement_ScaleOffsetPushesOutwardWithAnOriginAndInversY()
        ' CBaseElement must give the same result as CDrawingElement for the same scale, origin and
        ' mirroring.
        Dim e As New CBaseElement
        e.AddPoint(New Point(10, 20))
        e.AddPoint(New Point(30, 60))
        e.Scale(5, 5)
        Assert.Equal(New Point() {New Point(105, 185), New Point(135, 135)}, e.GetFullTransformedPoints(Nothing, 1, New Point(100, 200), True))
    End Sub

    <Fact>
    Public Sub Element_MovingOrDeletingPointsAppliesTheScaleOffsetOnce()
        Dim e As CDrawingElement = Element(New Point(0, 0), New Point(100, 0), New Point(100, 100))
        e.Scale(5, 0)
        e.SelectedIndex = New Integer() {2}
        e.MoveSelected(0, 1)
        ' Bounds 0 to 100 have centre x 50, so 0 becomes −5 and 100 becomes 105. The moved point
        ' (100,101) shows as (105,101), with the offset applied once and not added again by the
        ' move.
        Assert.Equal(New Point() {New Point(-5, 0), New Point(105, 0), New Point(105, 101)}, e.GetPoints)
        e.SelectedIndex = New Integer() {1}
        e.DeleteSelected()
        ' Deleting the middle point leaves the bounds at 0 to 100, so the offsets stay −5 and +5.
        Assert.Equal(New Point() {New Point(-5, 0), New Point(105, 101)}, e.GetPoints)
    End Sub

    <Fact>
    Public Sub BaseElement_MovingOrDeletingPointsAppliesTheScaleOffsetOnce()
        Dim e As New CBaseElement
        e.AddPoint(New Point(0, 0)) : e.AddPoint(New Point(100, 0)) : e.AddPoint(New Point(100, 100))
        e.Scale(5, 0)
        e.SelectedIndex = New Integer() {2}
        e.MoveSelected(0, 1)
        Assert.Equal(New Point() {New Point(-5, 0), New Point(105, 0), New Point(105, 101)}, e.GetPoints)
        e.SelectedIndex = New Integer() {1}
        e.DeleteSelected()
        Assert.Equal(New Point() {New Point(-5, 0), New Point(105, 101)}, e.GetPoints)
    End Sub

    <Fact>
    Public Sub Element_MouseHitsSelectAndDragPointsOrTheWholeContour()
        Dim e As CDrawingElement = Element(New Point(0, 0), New Point(100, 0), New Point(100, 100))

        ' A click on a point selects it and a drag moves only that point.
        e.ManageMouseDown(New Point(100, 0), False)
        Assert.Equal(New Integer() {1}, e.SelectedIndex)
        e.ManageMouseMove(New Point(105, 3))
        e.ManageMouseUp(New Point(105, 3))
        Assert.Equal(New Point() {New Point(0, 0), New Point(105, 3), New Point(100, 100)}, e.GetPoints)

        ' Ctrl adds a point to the selection.
        e.ManageMouseDown(New Point(0, 0), True)
        ' The Ctrl click appends index 0 after the index already selected, keeping the order of
        ' selection.
        Assert.Equal(New Integer() {1, 0}, e.SelectedIndex)
        e.ManageMouseUp(New Point(0, 0))

        ' A click on the contour between points drags the whole contour.
        e.ManageMouseDown(New Point(35, 1), False)
        Assert.Null(e.SelectedIndex)
        e.ManageMouseMove(New Point(37, 2))
        e.ManageMouseUp(New Point(37, 2))
        Assert.Equal(New Point() {New Point(2, 1), New Point(107, 4), New Point(102, 101)}, e.GetPoints)

        ' A click elsewhere deselects; a click on the outline selects again.
        e.ManageMouseDown(New Point(300, 300), False)
        Assert.False(e.Selected)
        e.ManageMouseMove(New Point(310, 310))
        Assert.Equal(New Point(2, 1), e.GetPoints(0))
        ' (37,2) lies on the moved first segment (2,1)–(107,4), where y = 1 + 3·35/105 = 2, so the
        ' element is selected again.
        e.ManageMouseDown(New Point(37, 2), False)
        Assert.True(e.Selected)
    End Sub

    <Fact>
    Public Sub Element_InsertPointGoesIntoTheSegmentClicked()
        Dim e As CDrawingElement = Element(New Point(0, 0), New Point(100, 0), New Point(100, 100))
        ' (50,0) lies on the first segment, so it is inserted between indices 0 and 1.
        e.InsertPoint(New Point(50, 0))
        Assert.Equal(New Point() {New Point(0, 0), New Point(50, 0), New Point(100, 0), New Point(100, 100)}, e.GetPoints)

        ' Along the Bezier curves (straight here: the control points are the midpoints).
        Dim b As CDrawingElement = Element(New Point(0, 0), New Point(100, 0), New Point(100, 100))
        b.NoBeziers = False
        ' (100,50) lies on the second, straight curve, so it goes between (100,0) and (100,100).
        b.InsertPoint(New Point(100, 50))
        Assert.Equal(New Point() {New Point(0, 0), New Point(100, 0), New Point(100, 50), New Point(100, 100)}, b.GetPoints)

        ' Off the contour nothing is inserted.
        b.InsertPoint(New Point(40, 60))
        Assert.Equal(4, b.PointsCount)
    End Sub

    <Fact>
    Public Sub Element_DeleteAndStepThroughSelectedPoints()
        ' Deleting indices 1 and 3 leaves the points at x 0, 2 and 4, and the selection becomes
        ' index 0.
        Dim e As CDrawingElement = Element(New Point(0, 0), New Point(1, 0), New Point(2, 0), New Point(3, 0), New Point(4, 0))
        e.SelectedIndex = New Integer() {1, 3}
        e.DeleteSelected()
        Assert.Equal(New Point() {New Point(0, 0), New Point(2, 0), New Point(4, 0)}, e.GetPoints)
        Assert.Equal(New Integer() {0}, e.SelectedIndex)

        ' Stepping back from index 0 wraps to the last index, 2. Two more steps back reach 0, and
        ' one step forward gives 1.
        e.SelectPrevPoint()
        Assert.Equal(New Integer() {2}, e.SelectedIndex)
        e.SelectPrevPoint()
        e.SelectPrevPoint()
        Assert.Equal(New Integer() {0}, e.SelectedIndex)
        e.SelectNextPoint()
        Assert.Equal(New Integer() {1}, e.SelectedIndex)
    End Sub

    <Fact>
    Public Sub Elements_CtrlClickOnAnAlreadySelectedPointDeletesOnlyThatPoint()
        Dim e As CDrawingElement = Element(New Point(0, 0), New Point(100, 0), New Point(100, 100))
        ' The first click selects index 1. The Ctrl click on the same point keeps only that point
        ' selected, so the delete removes (100,0) alone.
        e.ManageMouseDown(New Point(100, 0), False)
        e.ManageMouseDown(New Point(100, 0), True)
        e.DeleteSelected()
        Assert.Equal(New Point() {New Point(0, 0), New Point(100, 100)}, e.GetPoints)

        Dim b As New CBaseElement
        b.AddPoint(New Point(0, 0)) : b.AddPoint(New Point(100, 0)) : b.AddPoint(New Point(100, 100))
        b.ManageMouseDown(New Point(100, 0), False)
        b.ManageMouseDown(New Point(100, 0), True)
        b.DeleteSelected()
        Assert.Equal(New Point() {New Point(0, 0), New Point(100, 100)}, b.GetPoints)
    End Sub

    <Fact>
    Public Sub Elements_DeletingTheLastPointDropsItsControlPoint()
        ' After the last point goes, the new segment (100,0)-(200,0) is straight, so (150,0) lies on it.
        For Each e As Object In New Object() {Element(New Point(0, 0), New Point(100, 0), New Point(100, 100)), New CBaseElement}
            If e.PointsCount = 0 Then e.AddPoint(New Point(0, 0)) : e.AddPoint(New Point(100, 0)) : e.AddPoint(New Point(100, 100))
            e.NoBeziers = False
            e.SelectedIndex = New Integer() {2}
            e.DeleteSelected()
            e.AddPoint(New Point(200, 0))
            ' (150,0) is found on the new last segment only if the deleted point's control point
            ' went with it.
            e.InsertPoint(New Point(150, 0))
            Assert.Equal(New Point() {New Point(0, 0), New Point(100, 0), New Point(150, 0), New Point(200, 0)}, CType(e.GetPoints, Point()))
        Next
    End Sub

    <Fact>
    Public Sub BaseElement_PenDownSinglePointIsDrawn()
        Dim b As New CBaseElement
        b.AddPoint(New Point(10, 10))
        b.PenDown = True
        Using bmp As New Bitmap(50, 50), g As Graphics = Graphics.FromImage(bmp)
            b.Draw(g, New Point(0, 0), False, New Rectangle(0, 0, 50, 50), 1, False, Pens.Gray)
            Assert.Equal(Color.DarkGray.ToArgb, bmp.GetPixel(8, 8).ToArgb)
        End Using
    End Sub

    <Fact>
    Public Sub Element_ClosedContourShiftsItsEntryAndReverses()
        ' The contour is closed because its first and last points are equal. Shifting moves the
        ' entry to the next point and keeps the contour closed.
        Dim e As CDrawingElement = Element(New Point(0, 0), New Point(10, 0), New Point(10, 10), New Point(0, 0))
        e.ShiftEntryPoint()
        Assert.Equal(New Point() {New Point(10, 0), New Point(10, 10), New Point(0, 0), New Point(10, 0)}, e.GetPoints)
        ' Reversing keeps the entry (10,0) and runs the points the other way.
        e.InverseParcours()
        Assert.Equal(New Point() {New Point(10, 0), New Point(0, 0), New Point(10, 10), New Point(10, 0)}, e.GetPoints)
    End Sub

    ''' <summary>
    ''' Calls the protected OnMouseDown, OnMouseMove or OnMouseUp of the editor's picture box
    ''' through reflection, passing a single left-button click at x, y.
    ''' </summary>
    Private Shared Sub Mouse(ByVal editor As CtrlDrawingEditor, ByVal name As String, ByVal x As Integer, ByVal y As Integer)
        GetType(Control).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(editor.PictureBox1, New Object() {New MouseEventArgs(MouseButtons.Left, 1, x, y, 0)})
    End Sub

    ''' <summary>
    ''' A drag is one down, one move to the end point, and one up there.
    ''' </summary>
    Private Shared Sub Drag(ByVal editor As CtrlDrawingEditor, ByVal x1 As Integer, ByVal y1 As Integer, ByVal x2 As Integer, ByVal y2 As Integer)
        Mouse(editor, "OnMouseDown", x1, y1)
        Mouse(editor, "OnMouseMove", x2, y2)
        Mouse(editor, "OnMouseUp", x2, y2)
    End Sub

    <Fact>
    Public Sub Editor_ShownDrawsRectangleAndEllipseByDragWithUndoRedo()
        ' The form is shown so the editor has a handle and a size before the tools are used.
        Using frm As New Form
            Dim editor As New CtrlDrawingEditor
            frm.ClientSize = New Size(600, 560)
            frm.Controls.Add(editor)
            frm.Show()
            editor.DrawingWidth = 400
            editor.DrawingHeight = 400

            ' Screen pixels minus the margins (20, 5) give drawing units at zoom 1.
            editor.ChangeTool(CtrlDrawingEditor.CTools.InsertRect)
            ' (40,25) to (60,45), minus the margins (20,5), gives the box (20,20)–(40,40). UBound
            ' 1 means one contour was added after index 0.
            Drag(editor, 40, 25, 60, 45)
            Assert.Equal(1, UBound(editor.DrawingElements))
            Assert.Equal(New Point() {New Point(20, 20), New Point(40, 20), New Point(40, 40), New Point(20, 40), New Point(20, 20)}, editor.DrawingElements(1).GetPoints)

            editor.Undo()
            Assert.Equal(0, UBound(editor.DrawingElements))
            editor.Redo()
            Assert.Equal(1, UBound(editor.DrawingElements))

            ' A 100 x 50 box gives a closed ellipse spanning the box.
            editor.ChangeTool(CtrlDrawingEditor.CTools.InsertEllipse)
            ' (120,105) to (220,155) gives the box (100,100)–(200,150). The ranges allow 2 units
            ' either way for the sampled points.
            Drag(editor, 120, 105, 220, 155)
            Assert.Equal(2, UBound(editor.DrawingElements))
            Dim pts() As Point = editor.DrawingElements(2).GetPoints
            Assert.Equal(pts(0), pts(UBound(pts)))
            Assert.InRange(pts.Min(Function(p) p.X), 98, 102)
            Assert.InRange(pts.Max(Function(p) p.X), 198, 202)
            Assert.InRange(pts.Min(Function(p) p.Y), 98, 102)
            Assert.InRange(pts.Max(Function(p) p.Y), 148, 152)
            frm.Close()
        End Using
    End Sub

    <Fact>
    Public Sub Editor_EllipseDraggedUpAndLeftFillsTheBox_AndAClickAddsNoContour()
        Using frm As New Form
            Dim editor As New CtrlDrawingEditor
            frm.ClientSize = New Size(600, 560)
            frm.Controls.Add(editor)
            frm.Show()
            editor.DrawingWidth = 400
            editor.DrawingHeight = 400
            editor.ChangeTool(CtrlDrawingEditor.CTools.InsertEllipse)
            ' A drag without movement adds no contour.
            Drag(editor, 120, 105, 120, 105)
            Assert.Equal(0, UBound(editor.DrawingElements))

            ' Dragging up and to the left gives the same box as dragging down and to the right.
            Drag(editor, 220, 155, 120, 105)
            Assert.Equal(1, UBound(editor.DrawingElements))
            Dim pts() As Point = editor.DrawingElements(1).GetPoints
            Assert.InRange(pts.Min(Function(p) p.X), 98, 102)
            Assert.InRange(pts.Max(Function(p) p.Y), 148, 152)
            frm.Close()
        End Using
    End Sub

    ''' <summary>
    ''' Find searches nested controls; (0) throws if no control has that name.
    ''' </summary>
    Private Shared Function Nud(ByVal win As Form, ByVal name As String) As NumericUpDown
        Return CType(win.Controls.Find(name, True)(0), NumericUpDown)
    End Function

    <Fact>
    Public Sub Editor_TextToolOpensTheTextWindowAndTurnsTheTextIntoContours()
        Using frm As New Form
            Dim editor As New CtrlDrawingEditor
            frm.ClientSize = New Size(600, 560)
            frm.Controls.Add(editor)
            frm.Show()
            editor.ChangeTool(CtrlDrawingEditor.CTools.Text)
            ' Inside the margin the drawing position is negative.
            Mouse(editor, "OnMouseDown", 10, 2)
            ' Reads the private MyTextWindow field through reflection, since the text window is
            ' not exposed.
            Dim win As frmTextParameters = GetType(CtrlDrawingEditor).GetField("MyTextWindow", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(editor)
            Assert.Equal(-10D, Nud(win, "nudX").Value)
            Assert.Equal(-3D, Nud(win, "nudY").Value)

            ' A font whose "A" is a pen-up move, a stroke, and a pen-up exit.
            Dim font As New ValsaRia.CFontPO2
            font.CreateNewFont("Text.PO2")
            font.CodeASCIIpremiercaractere = 65
            font.CodeASCIIderniercaractere = 65
            Dim a As ValsaRia.CCharacterPO2 = font.NewChar(65)
            a.Largeur = 24
            ' Glyph "A" (code 65, width 24): a pen-up move to (2,0), the stroke
            ' (2,0)–(12,30)–(22,0), and a pen-up exit to (24,0).
            For Each xy As Integer() In {New Integer() {2, 0}, New Integer() {2, 0, 12, 30, 22, 0}, New Integer() {24, 0}}
                Dim f As New Collection
                For i As Integer = 0 To xy.Length - 1 Step 2
                    f.Add(New Point(xy(i), xy(i + 1)))
                Next
                a.Contours.Add(f)
            Next
            win.MyFont = font
            Nud(win, "nudHeight").Value = 40
            win.Controls.Find("txtText", True)(0).Text = "AA"
            ' Closing the window turns the text into contours on the editor.
            win.Close()

            ' One contour per figure; the second "A" is the first moved by its width and a half space.
            Assert.Equal(6, UBound(editor.DrawingElements))
            Dim s1() As Point = editor.DrawingElements(2).GetPoints
            Dim s2() As Point = editor.DrawingElements(5).GetPoints
            ' The glyph's step (10,30) shows as (10,−30), with Y upward in the glyph becoming
            ' negative here.
            Assert.Equal(New Point(s1(0).X + 10, s1(0).Y - 30), s1(1))
            Assert.Equal(New Point(s1(0).X + 20, s1(0).Y), s1(2))
            ' The second stroke is the first shifted by 32 in X: 24 for the width plus 8.
            Assert.Equal(New Point() {New Point(s1(0).X + 32, s1(0).Y), New Point(s1(1).X + 32, s1(1).Y), New Point(s1(2).X + 32, s1(2).Y)}, s2)
            frm.Close()
        End Using
    End Sub
End Class
