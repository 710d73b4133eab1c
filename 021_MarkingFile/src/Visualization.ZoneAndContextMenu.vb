' Lays out and paints the marking area of the Visualization control and handles its context-menu
' commands for grid, zoom, rotation, picture overlay and undo/redo. CalculateCoordinates fills
' AxisPoints and the graduation point arrays from the course sizes. DrawMarkingZone reads those
' arrays to render the frame, ticks, labels, a background picture and an optional grid into the
' m_DrawingArea bitmap, then copies that bitmap to m_Graphics. The bitmap is rebuilt only while
' m_bDrawingAreaChanged is True, so the grid, zoom and picture handlers set that flag before
' calling Refresh. Picture settings live in the m_dtrFileInformation row: PictureProperties writes
' them from a dialog, and DisplayPicture reads them back and reloads the image from its path.
#Region " Imports "

Imports System.IO
Imports TorroZa

#End Region

Partial Public Class Visualization
    Inherits System.Windows.Forms.UserControl

#Region " Events "

#End Region

#Region " Controls "

#End Region

#Region " Private Const "

#End Region

#Region " Private Methods "

    ''' <summary>
    ''' Builds the frame corners and tick positions in pixels for a frame sngXCourse by sngYCourse,
    ''' shifted right by pnlBlockParameters.Width. DrawMarkingZone loops up to iXGraduations - 1 and
    ''' iYGraduations - 1 over these arrays, so the counts and arrays must be recalculated together.
    ''' </summary>
    Private Sub CalculateCoordinates()

        Dim iIndex As Integer

        ' Corners are stored in the order bottom-left, top-left, top-right, bottom-right, with
        ' screen Y growing downward; DrawMarkingZone reuses this order as the clip polygon.
        ReDim AxisPoints(3)

        ' Set Absisse Point
        AxisPoints(0).X = 0 + pnlBlockParameters.Width
        AxisPoints(0).Y = (sngYCourse)

        ' Set Ordinate Point
        AxisPoints(1).X = 0 + pnlBlockParameters.Width
        AxisPoints(1).Y = 0

        ' Set Max Point
        AxisPoints(2).X = (sngXCourse) + pnlBlockParameters.Width
        AxisPoints(2).Y = 0

        ' Set Other Point
        AxisPoints(3).X = (sngXCourse) + pnlBlockParameters.Width
        AxisPoints(3).Y = (sngYCourse)

        ' X Axis Calculation (Horizontal)
        iXGraduations = IIf(m_UC.m_Machine.Units = "mm", (Math.Round((sngXCourse) / sngGraduationValue)), Math.Floor((sngXCourse) / sngGraduationValue))
        ReDim XGraduationPoints(iXGraduations - 1)
        For iIndex = 0 To XGraduationPoints.GetUpperBound(0)
            ' Tick i sits (i + 1) steps from the left edge, so the first tick is one step in. Its
            ' Y is sngGraduationLength above the top edge, so the tick rectangle reaches down to
            ' the frame.
            XGraduationPoints(iIndex).X = (iIndex + 1) * sngGraduationValue + pnlBlockParameters.Width
            XGraduationPoints(iIndex).Y = AxisPoints(1).Y - sngGraduationLength
        Next

        ' Y Axis Calculation (Vertical)
        iYGraduations = IIf(m_UC.m_Machine.Units = "mm", (Math.Round((sngYCourse) / sngGraduationValue)), Math.Floor((sngYCourse) / sngGraduationValue))
        ReDim YGraduationPoints(iYGraduations - 1)
        For iIndex = 0 To YGraduationPoints.GetUpperBound(0)
            ' Y ticks start sngGraduationLength left of the frame and extend right to touch it.
            YGraduationPoints(iIndex).X = AxisPoints(0).X - sngGraduationLength
            ' With an inverted axis, tick i sits i steps down, so the first tick is at the top
            ' edge. Otherwise it sits i + 1 steps down: with step 10, the first tick is at Y 0 or
            ' at Y 10.
            If bInvertedAxis Then
                YGraduationPoints(iIndex).Y = iIndex * sngGraduationValue
            Else
                YGraduationPoints(iIndex).Y = (iIndex + 1) * sngGraduationValue
            End If
        Next

    End Sub

    ''' <summary>
    ''' Renders the whole zone into the m_DrawingArea bitmap and copies it to m_Graphics.
    ''' CalculateCoordinates must already have run for the current sizes. The flag is cleared at the
    ''' end, so later calls only copy the cached bitmap.
    ''' </summary>
    Private Sub DrawMarkingZone(Optional ByVal bResizeControl As Boolean = False)


        Dim bExistPicture As Boolean
        Dim iIndex As Integer
        Dim sGraduationText As String
        Dim drawPath As New System.Drawing.Drawing2D.GraphicsPath

        ' Si la zone de dessin n'a pas changée et si on ne veut pas forcer le changement
        ' de taille du contrôle on affiche l'image mémorisée
        If Not m_bDrawingAreaChanged Then
            m_Graphics.DrawImage(m_DrawingArea, New Point(0, 0))
            Exit Sub
        End If

        ' Nouvelle zone de dessin
        If m_DrawingArea IsNot Nothing Then m_DrawingArea.Dispose()
        ' The bitmap matches the control size and takes its resolution from a window Graphics,
        ' which is disposed right after.
        Using gWindow As Graphics = CreateGraphics()
            m_DrawingArea = New Bitmap(Width, Height, gWindow)
        End Using

        ' Zone de dessin avec lissage
        Dim DrawingAreaGraphics As Graphics = Graphics.FromImage(m_DrawingArea)
        DrawingAreaGraphics.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
        DrawingAreaGraphics.PageUnit = GraphicsUnit.Pixel
        DrawingAreaGraphics.PageScale = 1
        ' Y labels are drawn under this plain offset translation in both axis modes.
        DrawingAreaGraphics.TranslateTransform(iXPixelOffset, iYPixelOffset)

        ' Materialise Y Axis Name
        Dim rotateMatrix As Drawing2D.Matrix
        Dim sizMeasure As SizeF

        For iIndex = 0 To iYGraduations - 1

            If bInvertedAxis Then
                ' Inverted labels count down from the top: with 3 graduations, index 0 shows 3
                ' steps and index 2 shows 1 step. Label text uses m_sngGraduationValue, while
                ' positions use sngGraduationValue.
                sGraduationText = System.Convert.ToString(m_sngGraduationValue * (iYGraduations - iIndex))
            Else
                sGraduationText = System.Convert.ToString(m_sngGraduationValue * (iIndex + 1))
            End If

            sizMeasure = DrawingAreaGraphics.MeasureString(sGraduationText, drawFont)
            ' The label is right-aligned against the tick start and vertically centred on it.
            DrawingAreaGraphics.DrawString(sGraduationText, drawFont, drawBrush, YGraduationPoints(iIndex).X - sizMeasure.Width, YGraduationPoints(iIndex).Y - (sizMeasure.Height / 2))
            ' Once the label is placed, the point's Y becomes i + 1 steps; the tick and grid loops
            ' below read this value in both modes.
            YGraduationPoints(iIndex).Y = (iIndex + 1) * sngGraduationValue

        Next

        ' The transform is cleared so each X-label branch builds its own translation from scratch.
        DrawingAreaGraphics.ResetTransform()

        ' Materialise X Axis Name
        If bInvertedAxis Then

            ' Add Matrix
            Dim addMatrix As New Drawing2D.Matrix(1, 0, 0, -1, 0, 0)
            Dim additionMatrix As Drawing2D.Matrix
            Dim stringLocation As PointF

            DrawingAreaGraphics.TranslateTransform(iXPixelOffset, iYPixelOffset + sngYCourse)

            ' Azis Graduations Drawing
            For iIndex = 0 To iXGraduations - 1

                sGraduationText = System.Convert.ToString(m_sngGraduationValue * (iIndex + 1))
                sizMeasure = DrawingAreaGraphics.MeasureString(sGraduationText, drawFont)

                additionMatrix = New Drawing2D.Matrix
                stringLocation.X = XGraduationPoints(iIndex).X
                stringLocation.Y = XGraduationPoints(iIndex).Y
                ' Each label is rotated 270 degrees about its tick point. The 90-degree rotation
                ' about the same point afterwards cancels it, leaving the transform unchanged for
                ' the next label.
                additionMatrix.RotateAt(270, stringLocation)
                DrawingAreaGraphics.MultiplyTransform(additionMatrix)

                ' In the rotated frame, the text is moved back by its width, the tick length and 3
                ' pixels; the non-inverted branch instead starts the text at the tick point.
                DrawingAreaGraphics.DrawString(sGraduationText, drawFont, drawBrush, XGraduationPoints(iIndex).X - sngGraduationLength - sizMeasure.Width - 3, XGraduationPoints(iIndex).Y - (sizMeasure.Height / 2), StringFormat.GenericTypographic)

                rotateMatrix = New Drawing2D.Matrix
                rotateMatrix.RotateAt(90, stringLocation)
                DrawingAreaGraphics.MultiplyTransform(rotateMatrix)
            Next

            ' Back Add Matrix
            DrawingAreaGraphics.MultiplyTransform(addMatrix)

            If m_GraphicsSelectionRectangle IsNot Nothing Then m_GraphicsSelectionRectangle.Dispose()
            ' The selection Graphics is recreated with the same translation and mirror, so
            ' selection drawing lines up with this zone.
            m_GraphicsSelectionRectangle = CreateGraphics()

            m_GraphicsSelectionRectangle.TranslateTransform(iXPixelOffset, iYPixelOffset + sngYCourse)
            m_GraphicsSelectionRectangle.MultiplyTransform(addMatrix)

        Else

            DrawingAreaGraphics.TranslateTransform(iXPixelOffset, iYPixelOffset)

            ' Azis Graduations Drawing
            For iIndex = 0 To iXGraduations - 1

                sGraduationText = System.Convert.ToString(m_sngGraduationValue * (iIndex + 1))
                sizMeasure = DrawingAreaGraphics.MeasureString(sGraduationText, drawFont)

                Dim additionMatrix = New Drawing2D.Matrix
                Dim stringLocation As PointF
                stringLocation.X = XGraduationPoints(iIndex).X
                stringLocation.Y = XGraduationPoints(iIndex).Y
                additionMatrix.RotateAt(270, stringLocation)
                DrawingAreaGraphics.MultiplyTransform(additionMatrix)

                DrawingAreaGraphics.DrawString(sGraduationText, drawFont, drawBrush, XGraduationPoints(iIndex).X, XGraduationPoints(iIndex).Y - (sizMeasure.Height / 2), StringFormat.GenericTypographic)

                rotateMatrix = New Drawing2D.Matrix
                rotateMatrix.RotateAt(90, stringLocation)
                DrawingAreaGraphics.MultiplyTransform(rotateMatrix)

            Next

            If m_GraphicsSelectionRectangle IsNot Nothing Then m_GraphicsSelectionRectangle.Dispose()
            ' The selection Graphics is recreated with only the offset translation, matching the
            ' non-inverted zone.
            m_GraphicsSelectionRectangle = CreateGraphics()

            m_GraphicsSelectionRectangle.TranslateTransform(iXPixelOffset, iYPixelOffset)

        End If


        ' Draw Axis Lines
        drawPath.AddLine(AxisPoints(0), AxisPoints(1))
        drawPath.AddLine(AxisPoints(1), AxisPoints(2))
        drawPath.AddLine(AxisPoints(2), AxisPoints(3))
        drawPath.AddLine(AxisPoints(0), AxisPoints(3))
        DrawingAreaGraphics.DrawPath(AxisPen, drawPath)

        For iIndex = 0 To iXGraduations - 1
            ' Each tick is a filled rectangle sngGraduationWidth wide, centred on its point.
            DrawingAreaGraphics.FillRectangle(Brushes.Black, XGraduationPoints(iIndex).X - sngGraduationWidth / 2, XGraduationPoints(iIndex).Y, sngGraduationWidth, sngGraduationLength)
        Next
        For iIndex = 0 To iYGraduations - 1
            DrawingAreaGraphics.FillRectangle(Brushes.Black, YGraduationPoints(iIndex).X, YGraduationPoints(iIndex).Y - (sngGraduationWidth / 2), sngGraduationLength, sngGraduationWidth)
        Next

        ' Set Clipping Area
        Dim rgnPath As New System.Drawing.Drawing2D.GraphicsPath
        ' Clipping to the frame polygon lets Clear paint only the marking area white, leaving the
        ' labels and ticks outside it.
        rgnPath.AddLines(AxisPoints)
        DrawingAreaGraphics.Clip = New Region(rgnPath)

        ' Clearing Marking Area
        DrawingAreaGraphics.Clear(Color.White)

        ' Reset clipping area to whole control
        DrawingAreaGraphics.ResetClip()

        ' Draw Picture
        bExistPicture = DisplayPicture()
        If bExistPicture Then

            Dim recPicture As Rectangle
            ' The picture's X offset is the block parameters panel width, as for the marking
            ' area.
            recPicture.X = System.Convert.ToInt32(recImgTag.X * sngPixelConversion) + pnlBlockParameters.Width
            ' recImgTag.Y holds the dialog Y plus the height, so in normal mode subtracting the
            ' height gives back the dialog Y. For example, Y 30, height 20 and conversion 2 give a
            ' top of 20 pixels.
            If bInvertedAxis Then
                recPicture.Y = System.Convert.ToInt32((recImgTag.Y + recImgTag.Height) * sngPixelConversion)
            Else
                recPicture.Y = System.Convert.ToInt32((recImgTag.Y - recImgTag.Height) * sngPixelConversion)
            End If
            recPicture.Width = System.Convert.ToInt32(recImgTag.Width * sngPixelConversion)
            recPicture.Height = System.Convert.ToInt32(recImgTag.Height * sngPixelConversion)

            ' The picture is drawn through imgTagAttributes, whose color matrix DisplayPicture set
            ' from the stored opacity.
            DrawingAreaGraphics.DrawImage(imgTag, recPicture, 0, 0, imgTag.Width, imgTag.Height, GraphicsUnit.Pixel, imgTagAttributes)

        End If
        ' Delete and Properties are enabled only when a picture could be loaded.
        mnuDeletePicture.Enabled = bExistPicture
        mnuPictureProperties.Enabled = bExistPicture

        ' Draw Grid
        If m_FileStatus.Graphics.bDisplayGrid Then

            ' X Graduation
            For iIndex = 0 To iXGraduations - 1
                ' Grid lines run from the bottom of each tick across the full course and are drawn
                ' over the picture.
                DrawingAreaGraphics.DrawLine(GridPen, XGraduationPoints(iIndex).X, XGraduationPoints(iIndex).Y + sngGraduationLength, XGraduationPoints(iIndex).X, XGraduationPoints(iIndex).Y + sngGraduationLength + sngYCourse)
            Next

            ' Y Graduation
            For iIndex = 0 To iYGraduations - 1
                DrawingAreaGraphics.DrawLine(GridPen, YGraduationPoints(iIndex).X + sngGraduationLength, YGraduationPoints(iIndex).Y, YGraduationPoints(iIndex).X + sngGraduationLength + sngXCourse, YGraduationPoints(iIndex).Y)
            Next

        End If

        DrawingAreaGraphics.ResetTransform()
        ' draw drawing area
        m_Graphics.DrawImage(m_DrawingArea, New Point(0, 0))
        DrawingAreaGraphics.Dispose()

        ' La zone de dessin ne sera mise à jour que s'il y a un changement
        m_bDrawingAreaChanged = False

    End Sub

#End Region

#Region " Menu "

    ''' <summary>
    ''' Toggles the grid and keeps the menu item and toolbar button in step. The choice is stored in
    ''' the file status, and the cache is marked stale so the next draw adds or drops the grid
    ''' lines.
    ''' </summary>
    Private Sub mnuDisplayGrid_Click(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles mnuDisplayGrid.Click

        mnuDisplayGrid.Checked = Not mnuDisplayGrid.Checked
        btnGrid.Checked = mnuDisplayGrid.Checked

        m_FileStatus.Graphics.bDisplayGrid = mnuDisplayGrid.Checked

        m_bDrawingAreaChanged = True

        Refresh()
        RaiseEvent Grid(m_FileStatus.Graphics.bDisplayGrid)

    End Sub

    ''' <summary>
    ''' Divides the control size by the current zoom, so 800 by 600 at zoom 2 becomes 400 by 300.
    ''' The menu checks are set before the early exit, so they stay in sync even when zoom 1 is
    ''' already active.
    ''' </summary>
    Private Sub mnuZoomX1_Click(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles mnuZoomX1.Click

        Dim iIndex As Integer

        mnuZoomX1.Checked = True
        mnuZoomX2.Checked = False
        mnuZoomX4.Checked = False

        If m_FileStatus.Graphics.byteZoom = 1 Then Exit Sub

        ' bRefresh is held False while Height and Width change, and is set back to True before the
        ' explicit Refresh.
        bRefresh = False

        Height = Height / m_FileStatus.Graphics.byteZoom
        Width = Width / m_FileStatus.Graphics.byteZoom

        ' Set File Properties
        m_FileStatus.Graphics.iWidth = Width
        m_FileStatus.Graphics.iHeight = Height
        m_FileStatus.Graphics.byteZoom = 1

        ' Every block is flagged as modified after a zoom change.
        For iIndex = 0 To Block.GetUpperBound(0)
            Block(iIndex).Modified = True
        Next

        bRefresh = True

        m_bDrawingAreaChanged = True

        Refresh()
        RaiseEvent Zoomed(m_FileStatus.Graphics.byteZoom)
        RaiseEvent WidthChanged(m_FileStatus.Graphics.iWidth)
        RaiseEvent HeightChanged(m_FileStatus.Graphics.iHeight)

        ' The toolstrip and properties panel are hidden, moved back to the top-left with the panel
        ' just below the toolstrip, then shown again.
        tsPreview.Visible = False
        pnlProperties.Visible = False
        tsPreview.Top = 0
        tsPreview.Left = 0
        pnlProperties.Top = tsPreview.Height
        pnlProperties.Left = 0
        pnlProperties.Visible = True
        tsPreview.Visible = True

    End Sub

    Private Sub mnuZoomX2_Click(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles mnuZoomX2.Click

        Dim iIndex As Integer

        mnuZoomX1.Checked = False
        mnuZoomX2.Checked = True
        mnuZoomX4.Checked = False

        If m_FileStatus.Graphics.byteZoom = 2 Then Exit Sub

        bRefresh = False

        ' The size is scaled by 2 over the current zoom: 400 at zoom 1 or 1600 at zoom 4 becomes
        ' 800. The Double result is rounded on assignment to the Integer properties.
        Height = (Height * 2) / m_FileStatus.Graphics.byteZoom
        Width = (Width * 2) / m_FileStatus.Graphics.byteZoom

        ' Set File Properties
        m_FileStatus.Graphics.iWidth = Width
        m_FileStatus.Graphics.iHeight = Height
        m_FileStatus.Graphics.byteZoom = 2

        For iIndex = 0 To Block.GetUpperBound(0)
            Block(iIndex).Modified = True
        Next

        bRefresh = True

        m_bDrawingAreaChanged = True

        Refresh()
        RaiseEvent Zoomed(m_FileStatus.Graphics.byteZoom)
        RaiseEvent WidthChanged(m_FileStatus.Graphics.iWidth)
        RaiseEvent HeightChanged(m_FileStatus.Graphics.iHeight)

        tsPreview.Visible = False
        pnlProperties.Visible = False
        tsPreview.Top = 0
        tsPreview.Left = 0
        pnlProperties.Top = tsPreview.Height
        pnlProperties.Left = 0
        pnlProperties.Visible = True
        tsPreview.Visible = True

    End Sub

    Private Sub mnuZoomX4_Click(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles mnuZoomX4.Click

        Dim iIndex As Integer

        mnuZoomX1.Checked = False
        mnuZoomX2.Checked = False
        mnuZoomX4.Checked = True

        If m_FileStatus.Graphics.byteZoom = 4 Then Exit Sub

        bRefresh = False
        ' The size is scaled by 4 over the current zoom: 400 at zoom 1 or 800 at zoom 2 becomes
        ' 1600.
        Height = (Height * 4) / m_FileStatus.Graphics.byteZoom
        Width = (Width * 4) / m_FileStatus.Graphics.byteZoom

        ' Set File Properties
        m_FileStatus.Graphics.iWidth = Width
        m_FileStatus.Graphics.iHeight = Height
        m_FileStatus.Graphics.byteZoom = 4

        For iIndex = 0 To Block.GetUpperBound(0)
            Block(iIndex).Modified = True
        Next

        bRefresh = True

        m_bDrawingAreaChanged = True

        Refresh()
        RaiseEvent Zoomed(m_FileStatus.Graphics.byteZoom)
        RaiseEvent WidthChanged(m_FileStatus.Graphics.iWidth)
        RaiseEvent HeightChanged(m_FileStatus.Graphics.iHeight)

        tsPreview.Visible = False
        pnlProperties.Visible = False
        tsPreview.Top = 0
        tsPreview.Left = 0
        pnlProperties.Top = tsPreview.Height
        pnlProperties.Left = 0
        pnlProperties.Visible = True
        tsPreview.Visible = True

    End Sub

    ''' <summary>
    ''' Nothing changes if the file dialog is cancelled. The path is stored even if the properties
    ''' dialog is cancelled. The cache is marked stale only by PictureProperties on OK.
    ''' </summary>
    Private Sub mnuAddPicture_Click(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles mnuAddPicture.Click

        Dim sPicFileName As String

        If Not (OpenPictureDialog.ShowDialog() = DialogResult.OK) Then
            Exit Sub
        End If

        sPicFileName = OpenPictureDialog.FileName
        imgTag = System.Drawing.Image.FromFile(sPicFileName)
        PictureProperties()

        ' Set File Information
        m_dtrFileInformation.Item("Image") = sPicFileName
        RaiseEvent FileModified()

        ' traces
        Refresh()

    End Sub

    Private Sub mnuPictureProperties_Click(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles mnuPictureProperties.Click

        PictureProperties()
        Refresh()

    End Sub

    ''' <summary>
    ''' Clearing the path makes DisplayPicture return False on the rebuild forced here, which also
    ''' disables the picture menu items.
    ''' </summary>
    Private Sub mnuDeletePicture_Click(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles mnuDeletePicture.Click

        imgTag = Nothing
        m_bDrawingAreaChanged = True

        ' Set File Information
        m_dtrFileInformation.Item("Image") = ""
        RaiseEvent FileModified()

        ' traces
        Refresh()

    End Sub

    Private Sub mnuDisplaySegmentsStylusUp_Click(ByVal sender As System.Object, _
    ByVal e As System.EventArgs)

    End Sub

    Private Sub mnuDisplayBlocksNumber_Click(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles mnuDisplayBlocksNumber.Click

        mnuDisplayBlocksNumber.Checked = Not mnuDisplayBlocksNumber.Checked
        btnNumberLabel.Checked = mnuDisplayBlocksNumber.Checked

        m_FileStatus.Graphics.bDisplayBlocksNumbers = mnuDisplayBlocksNumber.Checked
        ' Turning the numbers on draws them through DisplayBlocksNumbers; turning them off
        ' repaints instead.
        If m_FileStatus.Graphics.bDisplayBlocksNumbers Then
            DisplayBlocksNumbers()
        Else
            Refresh()
        End If

        RaiseEvent BlocksNumbers(m_FileStatus.Graphics.bDisplayBlocksNumbers)

    End Sub

    Private Sub mnuRotate90_Click(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles mnuRotate90.Click

        ' This handler only sets sngRotation and repaints; m_bDrawingAreaChanged is left as is, so
        ' the cached zone bitmap is reused.
        sngRotation = 90
        Refresh()

    End Sub

    Private Sub mnuRotate0_Click(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles mnuRotate0.Click

        sngRotation = 0
        Refresh()

    End Sub

    Private Sub mnuRotate180_Click(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles mnuRotate180.Click

        sngRotation = 180
        Refresh()

    End Sub

    Private Sub mnuRotate270_Click(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles mnuRotate270.Click

        sngRotation = 270
        Refresh()

    End Sub

    Private Sub mnuUndo_Click(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles mnuUndo.Click

        ' Runs only when the undo list has entries, then refills the parameters for
        ' m_FileStatus.iBlockPosition and repaints.
        If _alUndo.Count > 0 Then

            Undo()
            RaiseEvent FileModified()
            FillBlockParams(m_FileStatus.iBlockPosition)
            Refresh()

        End If

    End Sub

    Private Sub mnuRedo_Click(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles mnuRedo.Click

        ' Runs only when the redo list has entries, then follows the same refill and repaint steps
        ' as undo.
        If _alRedo.Count > 0 Then

            Redo()
            RaiseEvent FileModified()
            FillBlockParams(m_FileStatus.iBlockPosition)
            Refresh()

        End If

    End Sub

#End Region

#Region " Picture "

    ''' <summary>
    ''' Reads the path, opacity and rectangle from m_dtrFileInformation and reloads the image from
    ''' disk, disposing the previous one. Returns True only when every step completes. A DBNull or
    ''' empty path, a missing file or any exception yields False.
    ''' </summary>
    Private Function DisplayPicture() As Boolean

        Dim bExistPicture As Boolean = False

        Try

            If m_dtrFileInformation.Item("Image") Is DBNull.Value Then Exit Function
            If m_dtrFileInformation.Item("Image") = "" Then Exit Function

            If File.Exists(m_dtrFileInformation.Item("Image")) Then

                If imgTag IsNot Nothing Then imgTag.Dispose()
                imgTag = System.Drawing.Image.FromFile(m_dtrFileInformation.Item("Image"))

                If bInvertedAxis Then
                    ' Rotate180FlipX amounts to a vertical flip, which offsets the Y mirror
                    ' DrawMarkingZone applies in inverted mode.
                    imgTag.RotateFlip(RotateFlipType.Rotate180FlipX)
                End If

                ' set picture opacity
                Dim imgColorMatrix As New System.Drawing.Imaging.ColorMatrix
                ' The matrix is the identity on colours, and Matrix33 scales alpha by the stored
                ' opacity, so 0.5 draws the picture half transparent.
                imgColorMatrix.Matrix00 = 1
                imgColorMatrix.Matrix11 = 1
                imgColorMatrix.Matrix22 = 1
                imgColorMatrix.Matrix33 = System.Convert.ToSingle(m_dtrFileInformation.Item("imgOpacity"))
                imgColorMatrix.Matrix44 = 1

                imgTagAttributes.SetColorMatrix(imgColorMatrix)

                ' set picture rectangle (setting picture is accurate)
                recImgTag = New RectangleF
                recImgTag.X = System.Convert.ToSingle(m_dtrFileInformation.Item("imgX"))
                recImgTag.Y = System.Convert.ToSingle(m_dtrFileInformation.Item("imgY"))
                recImgTag.Width = System.Convert.ToSingle(m_dtrFileInformation.Item("imgWidth"))
                recImgTag.Height = System.Convert.ToSingle(m_dtrFileInformation.Item("imgHeight"))

                bExistPicture = True
            End If

        Catch
        End Try

        DisplayPicture = bExistPicture

    End Function

    ''' <summary>
    ''' Shows frmPicture with the current placement and applies it on OK. The dialog works with Y
    ''' minus the height, while recImgTag.Y stores Y plus the height: dialog Y 10 with height 20 is
    ''' stored as 30. The trackbar shows opacity in tenths, so 0.7 appears as 7. On cancel, nothing
    ''' is stored and the cache is not marked stale.
    ''' </summary>
    Private Sub PictureProperties()

        Dim fPicture As New frmPicture(m_UC, imgTag)
        With fPicture
            ' set default value
            .X = recImgTag.X
            .Y = recImgTag.Y - recImgTag.Height
            .PicWidth = recImgTag.Width
            .PicHeight = recImgTag.Height
            .trckbarOpacity.Value = m_dtrFileInformation.Item("imgOpacity") * 10
            ' display dialog
            If .ShowDialog() = DialogResult.OK Then
                ' set picture rectangle (setting picture is accurate)
                recImgTag = New RectangleF
                recImgTag.X = .X
                recImgTag.Y = .Y + .PicHeight
                recImgTag.Width = .PicWidth
                recImgTag.Height = .PicHeight
                m_bDrawingAreaChanged = True

                ' set file information
                m_dtrFileInformation.Item("imgX") = recImgTag.X
                m_dtrFileInformation.Item("imgY") = recImgTag.Y
                m_dtrFileInformation.Item("imgWidth") = recImgTag.Width
                m_dtrFileInformation.Item("imgHeight") = recImgTag.Height
                m_dtrFileInformation.Item("imgOpacity") = .PictureOpacity
                RaiseEvent FileModified()
            End If
        End With

    End Sub

#End Region

End Class
