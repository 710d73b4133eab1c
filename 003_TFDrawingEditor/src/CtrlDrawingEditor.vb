' Implements a user control for editing a drawing made of contours (CDrawingElement) kept in an
' array whose slot 0 is never used. Mouse events on PictureBox1 are converted to drawing
' coordinates and handled according to CurrentTool: the handlers select, add, insert or free-draw
' points, or build rectangles, ellipses and text contours. Most edits first push a deep copy of
' the contour array onto the undo collection, and Undo and Redo swap those snapshots in and out.
' DrawAll renders everything into a new bitmap each time: a white background, then the optional
' model image and grid, then each contour, shifted by the scroll bar values that ManageSize keeps
' in range. Zooming scales Zoom and the stored drawing size together, so the drawing size is
' always in screen pixels.
Imports System.Math
Imports ValsaRia

Public Class CtrlDrawingEditor
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' ChangeTool sets this tool. AddPoints, InsertPoints, FreePen and Text act on mouse down,
    ''' FreePen also adds points on mouse move, and InsertRect and InsertEllipse preview while
    ''' dragging and create their contour on mouse up.
    ''' </summary>
    Public Enum CTools
        Selection = 0
        AddPoints = 1
        InsertPoints = 2
        InsertRect = 3
        InsertEllipse = 4
        FreePen = 5
        Text = 6
    End Enum

    Dim m_CharacterType As String

    ''' <summary>
    ''' Screen-pixel margins around the drawing. ScreenToDrawing subtracts them before dividing by
    ''' Zoom, and DrawAll folds them into its offsets, so at scroll 0 the drawing's origin appears
    ''' at (20, 5).
    ''' </summary>
    Public Const OffsetWidth = 20
    Public Const OffsetHeight = 5
    '   variables optimisant le redessin de la zone de dessin
    Public bNoDrawing As Boolean = False

    '   taille de la zone de dessin
    Public m_iDrawingWidth As Integer = 255
    ''' <summary>
    ''' ZoomIn and ZoomOut multiply or divide both sizes by 1.5 along with Zoom, so they hold the
    ''' drawing's size at the current zoom rather than in drawing units.
    ''' </summary>
    Public m_iDrawingHeight As Integer = 400

    ''' <summary>
    ''' Drawing units to screen pixels: ScreenToDrawing divides by it and every contour receives it
    ''' in Draw.
    ''' </summary>
    Public Zoom As Single = 1.0!
    ''' <summary>
    ''' Public, but assigning it directly skips the cursor change that ChangeTool makes.
    ''' </summary>
    Public CurrentTool As CTools
    ''' <summary>
    ''' When true, every AddPoints click starts a new contour. NewFigure also copies this value into
    ''' each new contour.
    ''' </summary>
    Protected bPointParPoint As Boolean = False
    ''' <summary>
    ''' Every loop runs from 1 to UBound, so slot 0 stays empty and UBound = 0 means the drawing has
    ''' no contours. New contours are appended at the end.
    ''' </summary>
    Protected m_DrawingElements(0) As CDrawingElement
    '  Nombre de points dans le dessin des courbes de béziers
    Protected m_iBezierPointsCount As Integer = 16
    '   Si vrai, pas de calcul de courbes de Bezier
    Protected m_bNoBeziers As Boolean = True
    '   si vrai, le dernier point est superposé sur le premier
    Protected m_bLockLastAndFirstPoints As Boolean = False
    '   Si vrai, affiche les lignes avec le stylo soulevé
    Protected m_bShowPenUp As Boolean = True
    '   Gestion du retour arrière
    Protected m_UndoCollection As New Collection
    '   Gestion de la redo
    Protected m_RedoCollection As New Collection
    '   Gille de la zone de dessin
    Protected GridPathVertical As New System.Drawing.Drawing2D.GraphicsPath
    ''' <summary>
    ''' Both grid paths are kept as fields and cleared with Reset before each rebuild in
    ''' DrawBackground.
    ''' </summary>
    Protected GridPathHorizonatl As New System.Drawing.Drawing2D.GraphicsPath
    '   Stylo servant à dessiner la grille
    Protected GridPen As New Pen(Color.LightBlue)
    '   Image de l'objet à calquer
    Protected mModelImage As Bitmap
    '   Rectangle de l'objet à calquer
    Protected mImgRec As Rectangle
    '   Coordonnées du point haut gauche de l'image
    Protected mImgX As Integer
    Protected mImgY As Integer
    '   Attributs graphiques associés à l'image de l'objet à calquer ( degré de transparence, etc... )
    Protected mImgAttributes As New System.Drawing.Imaging.ImageAttributes
    '   Affichage de la grille
    Protected bDisplayGrid As Boolean = True
    '   Format de données (clipboard)
    Private myDrawingElementFormat As DataFormats.Format = DataFormats.GetFormat("DrawingElementDatas")

    ''' <summary>
    ''' Read by NewFigure, which maps it onto the CharacterType of each new contour.
    ''' </summary>
    Public Property CharacterType() As String
        Get
            Return m_CharacterType
        End Get
        Set(ByVal Value As String)
            m_CharacterType = Value
        End Set
    End Property

    '---------------------------------------------------------------------
    ' Interface necessaire pour dessiner l'objet calque ( stockée dans un fichier a fins de dessin sur d'autres plate formes
    ' comme celles ci servent peut être plus tard, je préfère que ces champs soient privés, afin d'éviter
    ' toute affectation accidentelle
    '---------------------------------------------------------------------
    Public Property ModelImage() As Bitmap
        Get
            Return mModelImage
        End Get
        Set(ByVal Value As Bitmap)
            ' The setter redraws at once so the image appears behind the contours.
            mModelImage = Value
            Call DrawAll()
        End Set
    End Property

    ''' <summary>
    ''' DrawBackground multiplies only the width and height by Zoom; X and Y are used as stored and
    ''' are not shifted by scrolling.
    ''' </summary>
    Public Property ImgRec() As Rectangle
        Get
            Return mImgRec
        End Get
        Set(ByVal Value As Rectangle)
            mImgRec = Value
        End Set
    End Property

    ''' <summary>
    ''' Another name for Zoom. Unlike ZoomIn and ZoomOut, setting it neither resizes the drawing nor
    ''' redraws.
    ''' </summary>
    Public Property ImgZoom() As Single
        Get
            Return Zoom
        End Get
        Set(ByVal Value As Single)
            Zoom = Value
        End Set
    End Property

    Public Property ImgX() As Integer
        Get
            Return mImgX
        End Get
        Set(ByVal Value As Integer)
            mImgX = Value
        End Set
    End Property

    Public Property ImgY() As Integer
        Get
            Return mImgY
        End Get
        Set(ByVal Value As Integer)
            mImgY = Value
        End Set
    End Property

    Public Property ImgAttributes() As System.Drawing.Imaging.ImageAttributes
        Get
            Return mImgAttributes
        End Get
        Set(ByVal Value As System.Drawing.Imaging.ImageAttributes)
            mImgAttributes = Value
        End Set
    End Property

    Public Property DisplayGrid() As Boolean
        Get
            Return bDisplayGrid
        End Get
        Set(ByVal Value As Boolean)
            bDisplayGrid = Value
            Call DrawAll()
        End Set
    End Property

    '---------------------------------------------------------------------
    Public Property DrawingElements() As CDrawingElement()
        Get
            Return m_DrawingElements
        End Get
        Set(ByVal Value() As CDrawingElement)
            ' The setter installs the array as given: no AppearanceChanged handlers are wired and
            ' nothing is redrawn. A contour placed in slot 0 is ignored by every loop.
            m_DrawingElements = Value
        End Set
    End Property

    Public Property LockLastAndFirstPoints() As Boolean
        Get
            Return m_bLockLastAndFirstPoints
        End Get
        Set(ByVal Value As Boolean)
            Dim i As Int32
            m_bLockLastAndFirstPoints = Value
            ' Pushes the new setting to the existing contours; contours created later get it from
            ' NewFigure.
            For i = 1 To UBound(DrawingElements)
                DrawingElements(i).LockLastAndFirstPoints = Value
            Next
        End Set
    End Property

    Public Property ShowPenUps() As Boolean
        Get
            Return m_bShowPenUp
        End Get
        Set(ByVal Value As Boolean)
            ' Only stored here, followed by a full redraw.
            m_bShowPenUp = Value
            Call DrawAll()
        End Set
    End Property

    Public Property NoBeziers() As Boolean
        Get
            Return m_bNoBeziers
        End Get
        Set(ByVal Value As Boolean)
            Dim i As Int32
            m_bNoBeziers = Value
            ' Same pattern as LockLastAndFirstPoints: store the value, then copy it into contours
            ' 1 to UBound.
            For i = 1 To UBound(DrawingElements)
                DrawingElements(i).NoBeziers = Value
            Next
        End Set
    End Property

    ''' <summary>
    ''' Untyped (Object) property; the value is stored and handed unchanged to each contour.
    ''' </summary>
    Public Property BezierPointsCount()
        Get
            Return m_iBezierPointsCount
        End Get
        Set(ByVal Val)
            Dim i As Int32
            m_iBezierPointsCount = Val
            For i = 1 To UBound(DrawingElements)
                DrawingElements(i).BezierPointsCount = Val
            Next
        End Set
    End Property

    Private bCtrlKeyDown As Boolean = False
    ''' <summary>
    ''' Set by the host. In the Selection tool it is passed to every contour's ManageMouseDown
    ''' together with the click point.
    ''' </summary>
    Public Property CtrlKeyDown() As Boolean
        Get
            Return bCtrlKeyDown
        End Get
        Set(ByVal Val As Boolean)
            bCtrlKeyDown = Val
        End Set
    End Property

    Public Property DrawingWidth() As Integer
        Get
            Return m_iDrawingWidth
        End Get
        Set(ByVal Value As Integer)
            m_iDrawingWidth = Value
            ' ManageSize only recomputes the scroll bar ranges; it does not redraw.
            Call ManageSize()
        End Set
    End Property

    Public Property DrawingHeight() As Integer
        Get
            Return m_iDrawingHeight
        End Get
        Set(ByVal Value As Integer)
            m_iDrawingHeight = Value
            Call ManageSize()
        End Set
    End Property

    ''' <summary>
    ''' Both collections are 1-based stacks of snapshot arrays whose last item is the newest. The
    ''' current drawing is copied onto the redo stack before the newest undo snapshot becomes the
    ''' live array. Handlers on that snapshot's contours were already wired when it was saved.
    ''' </summary>
    Public Sub Undo()
        ' exit the sub if nothing to undo
        If m_UndoCollection.Count = 0 Then Exit Sub

        ' Save Current drawing for redo operations
        Call SaveDrawingForRedo()

        ' Restore the Drawing from tge undo collection
        m_DrawingElements = m_UndoCollection.Item(m_UndoCollection.Count)
        ' Popping the snapshot lets the next Undo go one step further back.
        Call m_UndoCollection.Remove(m_UndoCollection.Count)
        '   Réaffichage de la figure
        Call DrawAll()
    End Sub

    ''' <summary>
    ''' Mirror of Undo: the current drawing goes onto the undo stack so that a later Undo can come
    ''' back to it.
    ''' </summary>
    Public Sub Redo()
        ' exit the sub if nothing to redo
        If m_RedoCollection.Count = 0 Then Exit Sub

        ' Save Current drawing for undo operations
        Call SaveDrawingForUndo()

        ' Restore the Drawing from tge redo collection
        m_DrawingElements = m_RedoCollection.Item(m_RedoCollection.Count)
        Call m_RedoCollection.Remove(m_RedoCollection.Count)
        '   Réaffichage de la figure
        Call DrawAll()
    End Sub

    Public Sub SaveDrawingForRedo()
        ' Same size as the live array; slot 0 stays Nothing, so the snapshot keeps the
        ' unused-slot-0 layout when it is restored.
        Dim SaveDrawingElements(UBound(DrawingElements)) As CDrawingElement
        Dim i As Int32
        '   Transfert de la figure actuelle ( liste de courbes ) dans le tableau sauvegardé
        For i = 1 To UBound(DrawingElements)
            SaveDrawingElements(i) = CType(DrawingElements(i).Clone(), CDrawingElement)
            ' Wired now so that once Undo or Redo makes this snapshot live, changes to its
            ' contours redraw the control.
            AddHandler SaveDrawingElements(i).AppearanceChanged, AddressOf DrawingChange
        Next

        '   Transfert du tableau contenant la figure actuelle ( liste de courbes ) dans la collection
        Call m_RedoCollection.Add(SaveDrawingElements)
    End Sub

    ''' <summary>
    ''' Called by each editing method before it changes anything, and by Redo. Each call adds one
    ''' snapshot, even when the edit turns out to change nothing.
    ''' </summary>
    Public Sub SaveDrawingForUndo()
        Dim SaveDrawingElements(UBound(DrawingElements)) As CDrawingElement
        Dim i As Int32
        '   Transfert de la figure actuelle ( liste de courbes ) dans le tableau sauvegardé
        For i = 1 To UBound(DrawingElements)
            SaveDrawingElements(i) = CType(DrawingElements(i).Clone(), CDrawingElement)
            AddHandler SaveDrawingElements(i).AppearanceChanged, AddressOf DrawingChange
        Next

        '   Transfert du tableau contenant la figure actuelle ( liste de courbes ) dans la collection
        Call m_UndoCollection.Add(SaveDrawingElements)
    End Sub

    ''' <summary>
    ''' Grows the array by one and stores a new, unselected contour in the last slot. Callers then
    ''' fill it through DrawingElements(UBound(DrawingElements)).
    ''' </summary>
    Protected Overridable Sub NewFigure()
        If DrawingElements Is Nothing Then
            ReDim DrawingElements(0)
        Else
            ReDim Preserve DrawingElements(UBound(DrawingElements) + 1)
        End If
        ' -----------------------------------------------------------
        ' Be sure all properties are set on the new element
        ' -----------------------------------------------------------
        Dim NewDrawingElement As New CDrawingElement
        ' A new contour copies the editor's Bezier settings, lock setting and point-by-point mode.
        ' The property setters above push later changes to contours that already exist.
        NewDrawingElement.BezierPointsCount = BezierPointsCount
        NewDrawingElement.LockLastAndFirstPoints = m_bLockLastAndFirstPoints
        NewDrawingElement.NoBeziers = NoBeziers
        NewDrawingElement.PointParPoint = bPointParPoint
        NewDrawingElement.Selected = False

        ' Set the character type
        If Me.CharacterType = "TFFont. CCharacterPO2" Then
            NewDrawingElement.CharacterType = "TFFont.CCharacterPO2"
        ElseIf Me.CharacterType = "TFFont. CCharacterPO3" Then
            NewDrawingElement.CharacterType = "TFFont.CCharacterPO3"
        End If

        ' Ajout a la collection

        DrawingElements(UBound(DrawingElements)) = NewDrawingElement
        ' With this handler, any appearance change on the contour redraws the whole control
        ' through DrawingChange.
        AddHandler NewDrawingElement.AppearanceChanged, AddressOf DrawingChange

    End Sub

    ''' <summary>
    ''' Snapshot first, then each selected contour reverses itself; no DrawAll is called here.
    ''' </summary>
    Public Sub InverseParcours()
        Dim i As Integer
        Call SaveDrawingForUndo()
        For i = 1 To UBound(DrawingElements)
            If DrawingElements(i).Selected Then DrawingElements(i).InverseParcours()
        Next
    End Sub

    ''' <summary>
    ''' Appends all points of the second selected contour, in order, to the first selected one, then
    ''' removes the second. Exit For stops after one merge, so with three contours selected the
    ''' third stays separate until the next call. Example: with 5 contours and 2 and 4 selected,
    ''' contour 4's points go onto 2, contour 5 moves to slot 4 and UBound becomes 4.
    ''' </summary>
    Public Sub JoinContour()
        Dim i, j As Integer
        Dim nFirstSelectedFigure As Integer
        nFirstSelectedFigure = -1
        For i = 1 To UBound(DrawingElements)
            If DrawingElements(i).Selected Then
                If nFirstSelectedFigure < 0 Then
                    nFirstSelectedFigure = i
                Else
                    Dim ajoutPoints As Point() = DrawingElements(i).GetPoints()
                    For j = LBound(ajoutPoints) To UBound(ajoutPoints)
                        DrawingElements(nFirstSelectedFigure).AddPoint(ajoutPoints(j))
                    Next
                    ' Closes the gap: each later contour moves down one slot, then the
                    ' now-duplicate last slot is cleared and cut off.
                    For j = i To UBound(DrawingElements) - 1
                        DrawingElements(j) = DrawingElements(j + 1)
                    Next
                    DrawingElements(UBound(DrawingElements)) = Nothing
                    ReDim Preserve DrawingElements(UBound(DrawingElements) - 1)
                    Exit For
                End If
            End If
        Next
        Call DrawAll()
    End Sub

    ''' <summary>
    ''' Each selected contour with a point selection is cut at its first selected point; that point
    ''' ends the original contour and also starts the new one. Example: 6 points with point 2
    ''' selected: the new contour gets points 2 to 5, and the original keeps 0 to 2. The For bound
    ''' is fixed on entry, so contours appended here are not visited.
    ''' </summary>
    Public Sub SplitContour()
        Dim i, j, nPosition As Integer
        For i = 1 To UBound(DrawingElements)
            If DrawingElements(i).Selected Then
                If Not (DrawingElements(i).SelectedIndex Is Nothing) Then
                    '   Recherche de la position du premier point sélectionné
                    nPosition = DrawingElements(i).SelectedIndex(0)
                    '   Création d'un tableau de la taille de la selection
                    ReDim DrawingElements(i).SelectedIndex(DrawingElements(i).PointsCount - nPosition - 2)
                    '   Création d'une courbe
                    NewFigure()
                    '   Transfert des points sélectionnés de la courbe actuelle dans la nouvelle courbe
                    For j = nPosition To DrawingElements(i).PointsCount - 1
                        ' Copies every point from nPosition on into the new contour, which is the
                        ' last slot just added by NewFigure.
                        DrawingElements(UBound(DrawingElements)).AddPoint(New Point(DrawingElements(i).GetPoints()(j).X, DrawingElements(i).GetPoints()(j).Y))
                        ' Records every copied index except nPosition, so DeleteSelected keeps the
                        ' cut point in the original contour.
                        If (j <> nPosition) Then DrawingElements(i).SelectedIndex(j - nPosition - 1) = j
                    Next j
                    '   Effacement des points dans la courbe d'origine
                    DrawingElements(i).DeleteSelected()
                End If
            End If
        Next i
        Call DrawAll()
    End Sub

    Public Sub ZoomIn()
        ' Keeps growing while either side is under 8000 pixels. Example: 255 × 400 at Zoom 1
        ' becomes 383 × 600 at Zoom 1.5, with each side rounded to Integer.
        If m_iDrawingWidth < 8000 Or m_iDrawingHeight < 8000 Then
            Zoom *= 1.5
            m_iDrawingWidth *= 1.5
            m_iDrawingHeight *= 1.5
            ' The scroll positions are scaled by the same factor so the view stays over roughly
            ' the same part of the drawing; ManageSize clamps them to the new maximum.
            Call ManageSize(HScrollBar1.Value * 1.5, VScrollBar1.Value * 1.5)
            Call DrawAll()
        End If
    End Sub

    Public Sub ZoomOut()
        ' Keeps shrinking while either side is over 80. Example: 600 / 1.5 = 400; 400 / 1.5 =
        ' 266.67, stored as 267.
        If (m_iDrawingWidth > 80) Or (m_iDrawingHeight > 80) Then
            Zoom /= 1.5
            m_iDrawingWidth /= 1.5
            m_iDrawingHeight /= 1.5
            Call ManageSize(HScrollBar1.Value / 1.5, VScrollBar1.Value / 1.5)
            Call DrawAll()
        End If
    End Sub

    ''' <summary>
    ''' Each selected open contour with at least two points is closed by adding a mirror image of
    ''' its inner points across the line through its two ends. The mirrored points are added in
    ''' reverse order, followed by the first point, so the outline runs from the last end back to
    ''' the first. No snapshot is taken, and one redraw follows at the end.
    ''' </summary>
    Public Sub Symetric()
        Dim A As New PointF(), B As New PointF(), C As PointF
        Dim K1, K2, K3, NewAngle As Double
        Dim TabSelectedPoints(0) As Point, TabSelectedPointsPF() As Point
        Dim TabModifiedPoints(0) As PointF
        Dim NewPath As New System.Drawing.Drawing2D.GraphicsPath
        Dim M As New System.Drawing.Drawing2D.Matrix
        Dim i, j As Integer


        For i = 1 To UBound(DrawingElements)
            If DrawingElements(i).Selected And DrawingElements(i).PointsCount > 1 Then
                '  Recherche si la figure est fermée si oui, on n'a rien de plus à faire
                '  Sinon on ferme la figure en créant un segment joignant les deux extrémités
                TabSelectedPointsPF = DrawingElements(i).GetPoints()
                ' A contour whose two ends already coincide counts as closed and is skipped; later
                ' contours are still processed.
                If TabSelectedPointsPF(0).Equals(TabSelectedPointsPF(UBound(TabSelectedPointsPF))) Then Continue For
                ' A and B are the contour's two ends; they define the mirror axis. A is reused
                ' later as a scratch point.
                A.X = TabSelectedPointsPF(0).X
                A.Y = TabSelectedPointsPF(0).Y
                B.X = TabSelectedPointsPF(UBound(TabSelectedPointsPF)).X
                B.Y = TabSelectedPointsPF(UBound(TabSelectedPointsPF)).Y
                If A.Equals(B) Then Exit Sub
                ' Horizontal axis: y' = 2·A.Y − y. Example: ends at y = 10 and an inner point (10,
                ' 4) gives (10, 16).
                If (A.Y - B.Y) = 0 Then
                    '   si les deux extremités sont sur une horizontale
                    For j = UBound(TabSelectedPointsPF) - 1 To 1 Step -1
                        DrawingElements(i).AddPoint(New Point(TabSelectedPointsPF(j).X, A.Y + (A.Y - TabSelectedPointsPF(j).Y)))
                    Next j
                    DrawingElements(i).AddPoint(TabSelectedPointsPF(0))
                ElseIf (A.X - B.X) = 0 Then
                    '   si les deux extremités sont sur une verticale
                    For j = UBound(TabSelectedPointsPF) - 1 To 1 Step -1
                        ' Vertical axis: x' = 2·A.X − x, with y unchanged.
                        DrawingElements(i).AddPoint(New Point(A.X + (A.X - TabSelectedPointsPF(j).X), TabSelectedPointsPF(j).Y))
                    Next j
                    DrawingElements(i).AddPoint(TabSelectedPointsPF(0))
                Else
                    '   dans tous les autres cas
                    K2 = (B.Y - A.Y) / (B.X - A.X)
                    K1 = A.Y - K2 * A.X
                    C = New PointF(-K1 / K2, 0)
                    K3 = System.Math.Atan(K2)
                    For j = UBound(TabSelectedPointsPF) - 1 To 1 Step -1
                        A.X = TabSelectedPointsPF(j).X
                        A.Y = TabSelectedPointsPF(j).Y
                        ' θ (NewAngle) is the angle of the line from C to the point, set to ±π/2
                        ' when the point lies straight above or below C.
                        If (C.X - A.X) = 0 Then
                            If (C.Y > A.Y) Then
                                NewAngle = -PI / 2
                            Else
                                NewAngle = PI / 2
                            End If
                        Else
                            K2 = (A.Y - C.Y) / (A.X - C.X)
                            ' Atan gives the angle only up to π, but the rotation below uses twice
                            ' the angle difference, so an error of π turns into a full turn and
                            ' does not change the result.
                            NewAngle = System.Math.Atan(K2)
                        End If
                        ' A point already on the axis is its own mirror image and is kept
                        ' unchanged.
                        If ((K3 - NewAngle) = 0) Then
                            TabModifiedPoints(0) = New PointF(TabSelectedPointsPF(j).X, TabSelectedPointsPF(j).Y)
                        Else
                            M.Reset()
                            NewPath.Reset()
                            ' Rotating about C by 2·(K3 − θ), converted to degrees, reflects the
                            ' point across the axis. Example: ends (0, 0) and (10, 10) give K3 =
                            ' π/4 and C = (0, 0); the point (10, 0) has θ = 0, is rotated by 90°
                            ' and becomes (0, 10).
                            M.RotateAt(2 * (K3 - NewAngle) * 180 / PI, C)
                            TabSelectedPoints(0) = TabSelectedPointsPF(j)
                            ' The one-point path only carries the point through Transform; the
                            ' result is read back from PathPoints.
                            NewPath.AddLines(TabSelectedPoints)
                            NewPath.Transform(M)
                            TabModifiedPoints = NewPath.PathPoints
                        End If
                        ' Mirrored coordinates are rounded with CInt to whole drawing units.
                        DrawingElements(i).AddPoint(New Point(CInt(TabModifiedPoints(0).X), CInt(TabModifiedPoints(0).Y)))
                    Next j
                    DrawingElements(i).AddPoint(TabSelectedPointsPF(0))
                End If
            End If
        Next i
        DrawAll()
    End Sub

    ''' <summary>
    ''' Snapshot, then each selected contour rotates itself. This method, like ChangeScale,
    ''' MoveContour and MovePoints, does not call DrawAll.
    ''' </summary>
    Public Sub Rotate(ByVal Angle As Single)
        Dim i As Integer
        Call SaveDrawingForUndo()
        For i = 1 To UBound(DrawingElements)
            If DrawingElements(i).Selected Then DrawingElements(i).Rotate(Angle)
        Next
    End Sub

    ''' <summary>
    ''' Snapshot, then each selected contour scales itself by DeltaX and DeltaY.
    ''' </summary>
    Public Sub ChangeScale(ByVal DeltaX As Single, ByVal DeltaY As Single)
        Dim i As Integer
        Call SaveDrawingForUndo()
        For i = 1 To UBound(DrawingElements)
            If DrawingElements(i).Selected Then DrawingElements(i).Scale(DeltaX, DeltaY)
        Next
    End Sub

    ''' <summary>
    ''' Snapshot, then each selected contour moves as a whole by (DeltaX, DeltaY).
    ''' </summary>
    Public Sub MoveContour(ByVal DeltaX As Integer, ByVal DeltaY As Integer)
        Dim i As Integer
        Call SaveDrawingForUndo()
        For i = 1 To UBound(DrawingElements)
            If DrawingElements(i).Selected Then DrawingElements(i).Translate(DeltaX, DeltaY)
        Next
    End Sub

    ''' <summary>
    ''' Snapshot, then only the selected points of each selected contour move.
    ''' </summary>
    Public Sub MovePoints(ByVal DeltaX As Integer, ByVal DeltaY As Integer)
        Dim i As Integer
        Call SaveDrawingForUndo()
        For i = 1 To UBound(DrawingElements)
            If DrawingElements(i).Selected Then
                DrawingElements(i).MoveSelected(DeltaX, DeltaY)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Uses While instead of For because the array shrinks. i advances only when the current
    ''' contour is kept, so a contour shifted into slot i is checked next. A contour left with no
    ''' points is removed.
    ''' </summary>
    Public Sub DeletePoints()
        Dim i As Integer

        i = 1
        Call SaveDrawingForUndo()
        While i <= UBound(DrawingElements)
            If DrawingElements(i).Selected Then
                DrawingElements(i).DeleteSelected()
                If DrawingElements(i).IsEmpty Then
                    ' remove the current contour from the list of drawings elements
                    Dim j As Integer

                    For j = i To UBound(DrawingElements) - 1
                        DrawingElements(j) = DrawingElements(j + 1)
                    Next
                    DrawingElements(UBound(DrawingElements)) = Nothing
                    ReDim Preserve DrawingElements(UBound(DrawingElements) - 1)
                Else
                    i = i + 1
                End If
            Else
                i = i + 1
            End If
        End While
    End Sub

    ''' <summary>
    ''' Same shrinking loop as DeletePoints, applied to whole contours. Example: with 4 contours and
    ''' 2 and 3 selected, contour 4 moves to slot 2 and UBound becomes 2.
    ''' </summary>
    Public Sub DeleteContour()
        Dim i As Integer

        i = 1
        Call SaveDrawingForUndo()
        While i <= UBound(DrawingElements)
            If DrawingElements(i).Selected Then
                ' remove the current contour from the list of drawings elements
                Dim j As Integer

                For j = i To UBound(DrawingElements) - 1
                    DrawingElements(j) = DrawingElements(j + 1)
                Next
                DrawingElements(UBound(DrawingElements)) = Nothing
                ReDim Preserve DrawingElements(UBound(DrawingElements) - 1)
            Else
                i = i + 1
            End If
        End While
        Call DrawAll()
    End Sub

    ''' <summary>
    ''' Only the first selected contour found is moved forward, wrapping from the last slot to 1;
    ''' any other selected contours stay selected. When none is selected, contour 1 is selected if
    ''' there is one.
    ''' </summary>
    Public Sub SelectNextContour()
        Dim i As Integer

        '   Recherche du contour suivant
        For i = 1 To UBound(DrawingElements)
            If DrawingElements(i).Selected Then
                DrawingElements(i).Selected = False
                If i = UBound(DrawingElements) Then
                    DrawingElements(1).Selected = True
                Else
                    DrawingElements(i + 1).Selected = True
                End If
                Call DrawAll()
                Exit Sub
            End If
        Next

        '   Sélection du premier contour si aucun contour n'était selectionné
        If UBound(DrawingElements) > 0 Then
            DrawingElements(1).Selected = True
            Call DrawAll()
        End If
    End Sub

    ''' <summary>
    ''' Mirror of SelectNextContour: the selection steps backward and wraps from 1 to the last slot.
    ''' When none is selected, the last contour is chosen.
    ''' </summary>
    Public Sub SelectPrevContour()
        Dim i As Integer

        '   Recherche du contour précédent
        For i = 1 To UBound(DrawingElements)
            If DrawingElements(i).Selected Then
                DrawingElements(i).Selected = False
                If i = 1 Then
                    DrawingElements(UBound(DrawingElements)).Selected = True
                Else
                    DrawingElements(i - 1).Selected = True
                End If
                Call DrawAll()
                Exit Sub
            End If
        Next

        '   Sélection du dernier contour si aucun contour n'était selectionné
        If UBound(DrawingElements) > 0 Then
            DrawingElements(UBound(DrawingElements)).Selected = True
            Call DrawAll()
        End If
    End Sub

    ''' <summary>
    ''' Delegated to every selected contour; no redraw is triggered here.
    ''' </summary>
    Public Sub SelectNextPoint()
        Dim i As Integer

        '   Recherche du point suivant
        For i = 1 To UBound(DrawingElements)
            If DrawingElements(i).Selected Then
                DrawingElements(i).SelectNextPoint()
            End If
        Next
    End Sub

    Public Sub SelectPrevPoint()
        Dim i As Integer

        '   Recherche du point précédent
        For i = 1 To UBound(DrawingElements)
            If DrawingElements(i).Selected Then
                DrawingElements(i).SelectPrevPoint()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Snapshot, then each selected contour moves its own entry point.
    ''' </summary>
    Public Sub ShiftEntryPoint()
        Dim i As Integer
        Call SaveDrawingForUndo()
        For i = 1 To UBound(DrawingElements)
            If DrawingElements(i).Selected Then
                DrawingElements(i).ShiftEntryPoint()
            End If
        Next
    End Sub

    ''' <summary>
    ''' aTemp is 0-based with no empty slot and holds clones of the selected contours in drawing
    ''' order. When nothing is selected, the clipboard is left untouched.
    ''' </summary>
    Public Sub CopySelectionToClipBoard()
        Dim aTemp() As CDrawingElement
        Dim i As Integer

        For i = 1 To UBound(DrawingElements)
            If DrawingElements(i).Selected Then
                If Not (aTemp Is Nothing) Then
                    ReDim Preserve aTemp(UBound(aTemp) + 1)
                Else
                    ReDim aTemp(0)
                End If
                aTemp(UBound(aTemp)) = DrawingElements(i).Clone()
            End If
        Next
        ' The array object itself is placed on the clipboard; PasteFromClipBoard reads it back by
        ' the type CDrawingElement().
        If Not (aTemp Is Nothing) Then Clipboard.SetDataObject(aTemp)
    End Sub

    ''' <summary>
    ''' Clears the current selection, then appends a clone of each clipboard contour moved by one
    ''' unit in x and y, with its handler wired. It redraws only when clipboard data of that array
    ''' type is present, and takes no undo snapshot.
    ''' </summary>
    Public Sub PasteFromClipBoard()
        Dim i As Int32
        Dim NewElement As System.Windows.Forms.IDataObject
        Dim aTemp() As CDrawingElement

        For i = 1 To UBound(DrawingElements)
            DrawingElements(i).Selected = False
        Next

        NewElement = Clipboard.GetDataObject
        If NewElement.GetDataPresent(GetType(CDrawingElement())) Then
            aTemp = NewElement.GetData(GetType(CDrawingElement()))
            For i = LBound(aTemp) To UBound(aTemp)
                ReDim Preserve DrawingElements(UBound(DrawingElements) + 1)
                DrawingElements(UBound(DrawingElements)) = CType(aTemp(i).Clone(), CDrawingElement)
                DrawingElements(UBound(DrawingElements)).Translate(1.0, 1.0)
                AddHandler DrawingElements(UBound(DrawingElements)).AppearanceChanged, AddressOf DrawingChange
            Next
            Call DrawAll()
        End If
    End Sub

    ''' <summary>
    ''' Switches the tool and sets the matching cursor: arrow for Selection, cross for point and
    ''' shape tools, up-arrow for InsertPoints and I-beam for Text.
    ''' </summary>
    Public Sub ChangeTool(ByVal NewTool As CTools)
        CurrentTool = NewTool
        Select Case CurrentTool
            Case CTools.Selection
                PictureBox1.Cursor = Cursors.Arrow
            Case CTools.AddPoints, CTools.InsertEllipse, CTools.InsertRect, CTools.FreePen
                PictureBox1.Cursor = Cursors.Cross
            Case CTools.InsertPoints
                PictureBox1.Cursor = Cursors.UpArrow
            Case CTools.Text
                PictureBox1.Cursor = Cursors.IBeam
        End Select
    End Sub

    ''' <summary>
    ''' Chosen on a FreePen mouse down and fed points by MouseMove. It is reset to Nothing at every
    ''' mouse down.
    ''' </summary>
    Private FreePenSelectedElement As CDrawingElement
    Private PreviewPen As New System.Drawing.Pen(System.Drawing.Color.DarkGray)
    ''' <summary>
    ''' Kept in screen coordinates. It is the drag anchor for the rectangle and ellipse, and FreePen
    ''' moves it forward each time it adds a point.
    ''' </summary>
    Private MouseDownPos As System.Drawing.Point

    ''' <summary>
    ''' At most one text window is open; the field is Nothing when none is.
    ''' </summary>
    Private MyTextWindow As frmTextParameters

    Private Sub PictureBox1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseDown
        Dim i As Int32
        Dim bAdded As Boolean = False
        MouseDownPos.X = e.X
        MouseDownPos.Y = e.Y
        FreePenSelectedElement = Nothing
        Dim TempPoint As Point = ScreenToDrawing(e.X, e.Y)
        ' The event is raised with X and Y already converted to drawing coordinates.
        Dim myE As New System.Windows.Forms.MouseEventArgs(e.Button, e.Clicks, TempPoint.X, TempPoint.Y, e.Delta)
        RaiseEvent MouseDown(Me, myE)
        If e.Button = Windows.Forms.MouseButtons.Left Then
            ' The snapshot is taken on every left press, before the tool's effect is known.
            Call SaveDrawingForUndo()
            Select Case CurrentTool
                Case CTools.Selection
                    For i = 1 To UBound(DrawingElements)
                        ' Every contour receives the click and decides for itself how to react.
                        DrawingElements(i).ManageMouseDown(TempPoint, bCtrlKeyDown)
                    Next i
                Case CTools.AddPoints
                    ' In continuous mode the point goes onto the first selected contour with
                    ' PenDown set. Only if no contour is selected does a new, selected contour
                    ' start with this point and PenDown False.
                    If bPointParPoint = False Then
                        For i = 1 To UBound(DrawingElements)
                            If DrawingElements(i).Selected Then
                                DrawingElements(i).PenDown = True
                                DrawingElements(i).AddPoint(TempPoint)
                                bAdded = True
                                Exit For
                            End If
                        Next
                        If bAdded Then Exit Sub
                        NewFigure()
                        DrawingElements(UBound(DrawingElements)).Selected = True
                        DrawingElements(UBound(DrawingElements)).AddPoint(TempPoint)
                        DrawingElements(UBound(DrawingElements)).PenDown = False
                    Else
                        ' In point-by-point mode each click starts its own new contour.
                        NewFigure()
                        DrawingElements(UBound(DrawingElements)).Selected = True
                        DrawingElements(UBound(DrawingElements)).AddPoint(TempPoint)
                        DrawingElements(UBound(DrawingElements)).PenDown = False
                    End If
                Case CTools.InsertPoints
                    For i = 1 To UBound(DrawingElements)
                        ' Every contour is offered the point to insert.
                        DrawingElements(i).InsertPoint(TempPoint)
                    Next
                Case CTools.FreePen
                    For i = 1 To UBound(DrawingElements)
                        If DrawingElements(i).Selected Then
                            ' The first selected contour continues to receive freehand points;
                            ' otherwise a new, unselected contour does.
                            FreePenSelectedElement = DrawingElements(i)
                            bAdded = True
                            Exit For
                        End If
                    Next
                    If bAdded Then Exit Sub
                    NewFigure()
                    FreePenSelectedElement = DrawingElements(UBound(DrawingElements))
                Case CTools.Text
                    ' A second Text click while the window is open does nothing. The window starts
                    ' with the click position in drawing units, and contours are created only when
                    ' it closes.
                    If MyTextWindow Is Nothing Then
                        MyTextWindow = New frmTextParameters
                        AddHandler MyTextWindow.TextChanged, AddressOf HandleTextChanged
                        AddHandler MyTextWindow.Closed, AddressOf HandleTextWindowClosed
                        MyTextWindow.nudX.Value = TempPoint.X
                        MyTextWindow.nudY.Value = TempPoint.Y
                        MyTextWindow.Show()
                    End If
            End Select
        ElseIf e.Button = Windows.Forms.MouseButtons.Right Then
            ' This runs on mouse down, so by mouse up the tool is already Selection: a right click
            ' while drawing a rectangle or ellipse creates no shape.
            ChangeTool(CTools.Selection)
        End If
    End Sub

    ''' <summary>
    ''' Refresh erases the previous preview, then the text is drawn straight onto the picture box
    ''' surface. It is not part of the bitmap, so the next redraw removes it.
    ''' </summary>
    Private Sub HandleTextChanged()
        If MyTextWindow.MyFont.FontLoaded Then
            PictureBox1.Refresh()
            MyTextWindow.MyFont.DrawString(PictureBox1.CreateGraphics, MyTextWindow.txtText.Text, Convert.ToInt32(MyTextWindow.nudX.Value), Convert.ToInt32(MyTextWindow.nudY.Value), Convert.ToInt32(MyTextWindow.nudHeight.Value))
        End If
    End Sub

    ''' <summary>
    ''' Each inner collection of points from the font becomes one new contour. SuspendLayout stays
    ''' True while its points are added and is set back to False afterwards. One redraw follows, and
    ''' clearing MyTextWindow lets the next Text click open a new window.
    ''' </summary>
    Private Sub HandleTextWindowClosed(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim MyCollections As New Collection
        Dim MyCollection As Collection
        Dim MyPoint As Point
        MyTextWindow.MyFont.GetStringVectors(MyCollections, MyTextWindow.txtText.Text, Convert.ToInt32(MyTextWindow.nudX.Value), Convert.ToInt32(MyTextWindow.nudY.Value), Convert.ToSingle(MyTextWindow.nudHeight.Value))
        For Each MyCollection In MyCollections
            NewFigure()
            DrawingElements(UBound(DrawingElements)).SuspendLayout = True
            For Each MyPoint In MyCollection
                DrawingElements(UBound(DrawingElements)).AddPoint(MyPoint)
            Next
            DrawingElements(UBound(DrawingElements)).SuspendLayout = False
        Next
        DrawAll()
        MyTextWindow = Nothing
    End Sub

    Private Sub PictureBox1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseMove
        Dim i As Integer
        Dim PictureBoxGraphic As Graphics
        Dim TempPoint As Point = ScreenToDrawing(e.X, e.Y)
        Dim OldPoint As Point = ScreenToDrawing(MouseDownPos.X, MouseDownPos.Y)
        Dim myE As New System.Windows.Forms.MouseEventArgs(e.Button, e.Clicks, TempPoint.X, TempPoint.Y, e.Delta)
        RaiseEvent MouseMove(Me, myE)

        ' Every contour gets every move, whatever button is held.
        For i = 1 To UBound(DrawingElements)
            DrawingElements(i).ManageMouseMove(TempPoint)
        Next i

        If e.Button = Windows.Forms.MouseButtons.Left Then
            Select Case CurrentTool
                Case CTools.InsertEllipse
                    ' Refresh wipes the last preview, then a dotted outline is drawn in screen
                    ' coordinates from the anchor to the cursor. The contour itself is built in
                    ' MouseUp.
                    PictureBox1.Refresh()
                    PictureBoxGraphic = PictureBox1.CreateGraphics
                    PictureBoxGraphic.DrawEllipse(PreviewPen, Min(e.X, MouseDownPos.X), Min(e.Y, MouseDownPos.Y), Abs(e.X - MouseDownPos.X), Abs(e.Y - MouseDownPos.Y))
                    PictureBoxGraphic.Dispose()
                Case CTools.InsertRect
                    PictureBox1.Refresh()
                    PictureBoxGraphic = PictureBox1.CreateGraphics
                    PictureBoxGraphic.DrawRectangle(PreviewPen, Min(e.X, MouseDownPos.X), Min(e.Y, MouseDownPos.Y), Abs(e.X - MouseDownPos.X), Abs(e.Y - MouseDownPos.Y))
                    PictureBoxGraphic.Dispose()
                Case CTools.FreePen
                    ' A point is added only when the cursor is more than 2 drawing units from the
                    ' last one. Example: from (10, 10), (12, 11) is √5 ≈ 2.24 away and is added;
                    ' (11, 11) is 1.41 away and is skipped.
                    If Sqrt((Abs(TempPoint.X - OldPoint.X) ^ 2) + (Abs(TempPoint.Y - OldPoint.Y) ^ 2)) > 2 Then
                        FreePenSelectedElement.AddPoint(TempPoint)
                        ' The anchor follows the last added point, so distances are measured
                        ' between consecutive freehand points.
                        MouseDownPos.X = e.X
                        MouseDownPos.Y = e.Y
                    End If
            End Select
        End If
    End Sub

    Private Sub PictureBox1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseUp
        Dim i As Integer
        Dim fFinesse_Ellipse As Short
        Dim fRayon_base As Double
        Dim fAngle_ellipse, fecart_angul As Double
        Dim fvariation_fx, fvariation_fy As Double
        Dim fvariation_X, fvariation_Y As Single
        Dim origine_X, origine_Y As Single
        Dim fRayon_courant, origine_P_value As Double
        Dim fx1, fy1, fx2, fy2 As Single
        Dim PtArrivee, Ptdepart As Point
        Dim TempPoint As Point = ScreenToDrawing(e.X, e.Y)
        Dim OldPoint As Point = ScreenToDrawing(MouseDownPos.X, MouseDownPos.Y)
        Dim myE As New System.Windows.Forms.MouseEventArgs(e.Button, e.Clicks, TempPoint.X, TempPoint.Y, e.Delta)
        RaiseEvent MouseUp(Me, myE)

        ' Every contour gets the release before any shape is built from the anchor to the release
        ' point.
        For i = 1 To UBound(DrawingElements)
            DrawingElements(i).ManageMouseUp(TempPoint)
        Next i

        Select Case CurrentTool
            Case CTools.InsertRect
                ' A selected closed rectangle of five points, the last repeating the first.
                ' Example: a drag from (10, 10) to (30, 20) gives (10,10), (30,10), (30,20),
                ' (10,20), (10,10).
                NewFigure()
                DrawingElements(UBound(DrawingElements)).Selected = True
                DrawingElements(UBound(DrawingElements)).AddPoint(OldPoint)
                DrawingElements(UBound(DrawingElements)).AddPoint(New Point(TempPoint.X, OldPoint.Y))
                DrawingElements(UBound(DrawingElements)).AddPoint(New Point(TempPoint.X, TempPoint.Y))
                DrawingElements(UBound(DrawingElements)).AddPoint(New Point(OldPoint.X, TempPoint.Y))
                DrawingElements(UBound(DrawingElements)).AddPoint(OldPoint)
            Case CTools.InsertEllipse
                fFinesse_Ellipse = 64
                ' The base radius is half the shorter side of the drag box. When it is zero no
                ' figure is made; this also keeps the height/width ratio below from dividing by a
                ' zero width.
                fRayon_base = (Min(Abs(TempPoint.X - OldPoint.X), Abs(TempPoint.Y - OldPoint.Y)) / 2.0)
                If fRayon_base = 0 Then Exit Sub
                NewFigure()
                DrawingElements(UBound(DrawingElements)).Selected = True
                DrawingElements(UBound(DrawingElements)).SuspendLayout = True
                fAngle_ellipse = PI * 2
                fecart_angul = fAngle_ellipse / fFinesse_Ellipse
                ' The circle is stretched along the longer side. Example: a 100 × 50 box gives
                ' radius 25, ratio 0.5, X factor 2 and Y factor 1, so the outline is 100 wide and
                ' 50 tall.
                origine_P_value = Abs(TempPoint.Y - OldPoint.Y) / Abs(TempPoint.X - OldPoint.X)
                If origine_P_value < 1 Then
                    fvariation_X = 1.0! / origine_P_value
                    fvariation_Y = 1.0!
                Else
                    fvariation_X = 1.0!
                    fvariation_Y = origine_P_value
                End If
                ' Centre of the drag box, in drawing units.
                origine_X = Min(TempPoint.X, OldPoint.X) + Abs(TempPoint.X - OldPoint.X) / 2.0
                origine_Y = Min(TempPoint.Y, OldPoint.Y) + Abs(TempPoint.Y - OldPoint.Y) / 2.0
                ' The walk starts at the left end of the circle; fx2 and fy2 keep that start as
                ' the closing point.
                fx1 = origine_X - (fvariation_X * fRayon_base)
                fy1 = origine_Y
                fx2 = origine_X - (fvariation_X * fRayon_base)
                fy2 = origine_Y
                Ptdepart = New Point(Int(fx1 + 0.5), Int(fy1 + 0.5))
                DrawingElements(UBound(DrawingElements)).AddPoint(Ptdepart)
                Dim Pt As Point
                Dim PtPre As Point
                PtPre = Ptdepart
                ' The loop makes 63 steps. Each step adds a chord to the previous rounded point;
                ' fx1 and fy1 follow the unstretched circle so that Angle_absolu can aim each
                ' chord.
                For i = 1 To fFinesse_Ellipse - 1
                    ' fAngle_ellipse shrinks by 2π/64 per step while the divisor 65 − i shrinks by
                    ' 1, so the argument stays 2π/64 (i = 2: (2π − 2π/64) / 63 = 2π/64). Every
                    ' chord is therefore r·sin(2π/64), about 2.45 for r = 25.
                    fRayon_courant = fRayon_base * Math.Sin(fAngle_ellipse / (fFinesse_Ellipse + 1 - i))
                    fvariation_fx = fRayon_courant * Math.Cos(Angle_absolu(fx1, fy1, fx2, fy2, fAngle_ellipse, i, fFinesse_Ellipse))
                    fvariation_fy = fRayon_courant * Math.Sin(Angle_absolu(fx1, fy1, fx2, fy2, fAngle_ellipse, i, fFinesse_Ellipse))
                    Pt = New Point
                    Pt.X = Int(PtPre.X + (fvariation_X * fvariation_fx) + 0.5)
                    Pt.Y = Int(PtPre.Y + (fvariation_Y * fvariation_fy) + 0.5)
                    DrawingElements(UBound(DrawingElements)).AddPoint(Pt)
                    PtPre = Pt
                    fx1 = fx1 + fvariation_fx
                    fy1 = fy1 + fvariation_fy
                    fAngle_ellipse = fAngle_ellipse - fecart_angul
                Next i
                ' The closing point is the start point again. SuspendLayout is cleared before this
                ' last AddPoint.
                PtArrivee = New Point(Int(fx2 + 0.5), Int(fy2 + 0.5))
                DrawingElements(UBound(DrawingElements)).SuspendLayout = False
                DrawingElements(UBound(DrawingElements)).AddPoint(PtArrivee)
                Exit Sub
        End Select
    End Sub

    ''' <summary>
    ''' Returns the direction of the next chord from the current point (X1, Y1). It takes the angle
    ''' of the line back to the start (X2, Y2) and turns it by A, which depends on the remaining
    ''' angle teta and the steps left. At i = 1 the two points coincide, so the vertical branch
    ''' gives π/2 − π·63/64 = −31π/64: nearly straight up on screen, with a slight move to the
    ''' right.
    ''' </summary>
    Private Function Angle_absolu(ByVal X1 As Single, ByVal Y1 As Single, ByVal X2 As Single, ByVal Y2 As Single, ByVal teta As Single, ByVal i As Integer, ByVal Finesse_arc As Integer) As Single
        Dim A, Angle_alpha As Single
        A = (teta / 2) * (1 - (1 / (Finesse_arc + 1 - i)))
        If ((X1 - X2) = 0) Then
            If (Y1 > Y2) Then
                Angle_alpha = -(PI / 2) + A
            Else
                Angle_alpha = (PI / 2) - A
            End If
        Else
            ' Atan only returns angles between −π/2 and π/2, so which side of the start the
            ' current point lies on decides whether π is added.
            Dim LineAngle As Single = Math.Atan((Y1 - Y2) / (X1 - X2))
            If LineAngle > (PI / 2) Then
                If (X2 > X1) Then
                    Angle_alpha = LineAngle - PI + A
                Else
                    Angle_alpha = LineAngle + A
                End If
            Else
                If (X2 > X1) Then
                    Angle_alpha = LineAngle - A
                Else
                    Angle_alpha = LineAngle + PI - A
                End If
            End If
        End If
        Angle_absolu = Angle_alpha
    End Function

    ''' <summary>
    ''' Adds the scroll position, removes the margin and divides by Zoom. At x = 120, scroll 0 and
    ''' Zoom 2, the drawing x is (120 − 20) / 2 = 50.
    ''' </summary>
    Protected Overridable Function ScreenToDrawing(ByVal XPosition As Integer, ByVal YPosition As Integer) As Point
        Dim DeltaPoint As Point

        ' The results are rounded to whole units. Example: x = 100, scroll 0 and Zoom 1.5 give
        ' (100 − 20) / 1.5 = 53.33, stored as 53.
        DeltaPoint.X = ((XPosition + HScrollBar1.Value - OffsetWidth) / Zoom)
        DeltaPoint.Y = ((YPosition + VScrollBar1.Value - OffsetHeight) / Zoom)
        Return DeltaPoint
    End Function

    Private Sub ManageSize(Optional ByVal PositionX As Integer = 0, Optional ByVal PositionY As Integer = 0)
        ' A Graphics object is created only to read the visible size of the picture box; it is
        ' disposed at the end.
        Dim g As Graphics = PictureBox1.CreateGraphics()

        ' The bar is disabled when the view is wider than the drawing plus both margins.
        If (g.VisibleClipBounds.Width > m_iDrawingWidth + OffsetWidth * 2) Then
            HScrollBar1.Enabled = False
            HScrollBar1.Value = 0
        Else
            HScrollBar1.Enabled = True
            HScrollBar1.Minimum = 0
            ' Example: 600 wide plus 40 of margins at Zoom 1.5, with a 500-pixel view, gives 640 +
            ' 15 − 500 = 155. WinForms lets the user reach Maximum − LargeChange + 1, so with
            ' LargeChange 15 the bar stops at 141, just past the 140 pixels of overflow.
            HScrollBar1.Maximum = (m_iDrawingWidth + OffsetWidth * 2) + (10 * Zoom) - g.VisibleClipBounds.Width
            ' An out-of-range requested position is clamped to the maximum.
            If PositionX > HScrollBar1.Maximum Then
                HScrollBar1.Value = HScrollBar1.Maximum
            Else
                HScrollBar1.Value = PositionX
            End If
            HScrollBar1.SmallChange = 1
            HScrollBar1.LargeChange = (10 * Zoom)
        End If

        If (g.VisibleClipBounds.Height > m_iDrawingHeight + OffsetHeight * 2) Then
            VScrollBar1.Enabled = False
            VScrollBar1.Value = 0
        Else
            VScrollBar1.Enabled = True
            VScrollBar1.Minimum = 0
            VScrollBar1.Maximum = (m_iDrawingHeight + OffsetHeight * 2) + (10 * Zoom) - g.VisibleClipBounds.Height
            If PositionY > VScrollBar1.Maximum Then
                VScrollBar1.Value = VScrollBar1.Maximum
            Else
                VScrollBar1.Value = PositionY
            End If
            VScrollBar1.SmallChange = 1
            VScrollBar1.LargeChange = (10 * Zoom)
        End If
        g.Dispose()
    End Sub

    ''' <summary>
    ''' OffsetX and OffsetY are scroll value minus margin, so −OffsetX and −OffsetY are where the
    ''' drawing's origin falls on the bitmap.
    ''' </summary>
    Protected Overridable Sub DrawBackground(ByRef MyGraphic As Graphics, ByVal OffsetX As Integer, ByVal OffsetY As Integer, Optional ByVal bRedrawGrid As Boolean = True)
        Dim DeltaX, DeltaY As Integer

        Using WhiteBrush As New SolidBrush(Color.White)
            MyGraphic.FillRectangle(WhiteBrush, -OffsetX, -OffsetY, m_iDrawingWidth, m_iDrawingHeight)
        End Using

        ' The model image is drawn through ImgAttributes, scaled to the ImgRec size times Zoom.
        If Not (Me.ModelImage Is Nothing) Then
            Dim Dim_Image As New Rectangle
            Dim_Image.Height = Me.ImgRec.Height * Me.Zoom
            Dim_Image.Width = Me.ImgRec.Width * Me.Zoom
            Dim_Image.X = Me.ImgRec.X
            Dim_Image.Y = Me.ImgRec.Y
            MyGraphic.DrawImage(Me.ModelImage, Dim_Image, 0, 0, Me.ModelImage.Width, Me.ModelImage.Height, GraphicsUnit.Pixel, Me.ImgAttributes)
        End If

        '   Rafraichissement de la grille
        If (bDisplayGrid) Then
            '  grille ne doit apparaître que si le dessin est assez grand
            If ((m_iDrawingWidth > 2000) Or (m_iDrawingHeight > 2000)) Then
                ' When DrawAll passes False, the grid is skipped entirely; the white fill and the
                ' model image are still drawn.
                If (bRedrawGrid) Then

                    GridPathVertical.Reset()

                    ' The lines are one Zoom (one drawing unit) apart and joined as a down-then-up
                    ' zigzag, so each direction forms a single path. Step 2·Zoom is converted to
                    ' Integer, the type of the loop variable.
                    For DeltaX = -OffsetX To -OffsetX + m_iDrawingWidth Step (2 * Zoom)
                        GridPathVertical.AddLine(DeltaX, -OffsetY, DeltaX, -OffsetY + m_iDrawingHeight)
                        ' The return line is skipped when it would fall past the right edge of the
                        ' drawing.
                        If (DeltaX + Zoom > -OffsetX + m_iDrawingWidth) Then Continue For
                        GridPathVertical.AddLine(DeltaX + Zoom, -OffsetY + m_iDrawingHeight, DeltaX + Zoom, -OffsetY)
                    Next DeltaX
                    MyGraphic.DrawPath(GridPen, GridPathVertical)
                    GridPathHorizonatl.Reset()
                    For DeltaY = -OffsetY To -OffsetY + m_iDrawingHeight Step (2 * Zoom)
                        GridPathHorizonatl.AddLine(-OffsetX, DeltaY, -OffsetX + m_iDrawingWidth, DeltaY)
                        GridPathHorizonatl.AddLine(-OffsetX + m_iDrawingWidth, DeltaY + Zoom, -OffsetX, DeltaY + Zoom)
                    Next DeltaY
                    MyGraphic.DrawPath(GridPen, GridPathHorizonatl)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Handler wired to every contour's AppearanceChanged; any change on a contour redraws the
    ''' whole control.
    ''' </summary>
    Public Overridable Sub DrawingChange()
        DrawAll()
    End Sub

    ''' <summary>
    ''' Draws everything into a new bitmap assigned to PictureBox1.Image. Passing False leaves out
    ''' only the grid.
    ''' </summary>
    Public Overridable Sub DrawAll(Optional ByVal bDrawBackground As Boolean = True)
        Dim i As Integer
        Dim lOffsetX As Integer
        Dim lOffsetY As Integer
        Dim lPictureboxWidth As Integer
        Dim lPictureboxHeight As Integer
        '  Sortie rapide si dessin déjà en cours
        If bNoDrawing = True Then Exit Sub
        bNoDrawing = True
        '   Création de la zone de dessin
        Dim PictureBoxGraphic As Graphics = PictureBox1.CreateGraphics()
        ' The bitmap covers just the view plus one pixel when the drawing is wider than the view;
        ' otherwise it covers the whole drawing plus both margins. The height follows the same
        ' rule.
        If PictureBoxGraphic.VisibleClipBounds.Width < m_iDrawingWidth Then
            lPictureboxWidth = CInt(PictureBoxGraphic.VisibleClipBounds.Width) + 1
        Else
            lPictureboxWidth = m_iDrawingWidth + OffsetWidth * 2
        End If
        If PictureBoxGraphic.VisibleClipBounds.Height < m_iDrawingHeight Then
            lPictureboxHeight = CInt(PictureBoxGraphic.VisibleClipBounds.Height) + 1
        Else
            lPictureboxHeight = m_iDrawingHeight + OffsetHeight * 2
        End If
        ' The previous bitmap is disposed before a new one replaces it.
        If Not (PictureBox1.Image Is Nothing) Then PictureBox1.Image.Dispose()
        PictureBox1.Image = New System.Drawing.Bitmap(lPictureboxWidth, lPictureboxHeight)
        Dim DrawingGraphic As Graphics = Graphics.FromImage(PictureBox1.Image)

        ' Scroll value minus margin: at scroll 0 the offsets are (−20, −5), so the drawing lands
        ' at (20, 5).
        lOffsetX = HScrollBar1.Value - OffsetWidth
        lOffsetY = VScrollBar1.Value - OffsetHeight

        Call DrawBackground(DrawingGraphic, lOffsetX, lOffsetY, bDrawBackground)

        For i = 1 To UBound(DrawingElements)
            ' Each contour draws itself at the current Zoom, given the visible rectangle in offset
            ' coordinates.
            DrawingElements(i).Draw(DrawingGraphic, New Point(0, 0), False, New Rectangle(lOffsetX, lOffsetY, lPictureboxWidth, lPictureboxHeight), Zoom, False, Nothing)
        Next i

        DrawingGraphic.Dispose()
        PictureBoxGraphic.Dispose()

        ' Refresh shows the new bitmap, and it also erases any preview drawn straight onto the
        ' picture box.
        Me.Refresh()

        bNoDrawing = False
    End Sub

    Private Sub PictureBox1_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox1.SizeChanged
        ' Resizing the picture box only updates the scroll ranges; resizing the control itself
        ' triggers the redraw below.
        Call ManageSize()
    End Sub

    ''' <summary>
    ''' One handler serves both scroll bars; DrawAll reads both values when it computes its offsets.
    ''' </summary>
    Private Sub VScrollBar1_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles VScrollBar1.Scroll, HScrollBar1.Scroll
        '   Redessin du contour
        Call DrawAll()
    End Sub

    Private Sub CtrlDrawingEditor_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.SizeChanged
        '   Redessin du contour
        Call DrawAll()
    End Sub

    ''' <summary>
    ''' PreviewPen is made dotted for the rectangle and ellipse previews, and the empty drawing is
    ''' drawn once at construction.
    ''' </summary>
    Public Sub New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call.
        PreviewPen.DashStyle = System.Drawing.Drawing2D.DashStyle.Dot
        '   Dessin de la zone de dessin
        DrawAll()
    End Sub

    ''' <summary>
    ''' These three events are raised from the PictureBox1 handlers with X and Y already converted
    ''' to drawing coordinates.
    ''' </summary>
    Public Event MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
    Public Event MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
    Public Event MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

End Class
