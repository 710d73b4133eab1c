Partial Public Class Visualization
    Inherits System.Windows.Forms.UserControl

#Region " File loading, evaluation and undo "

    ''' <summary>
    ''' Builds the drawing data for every row of the block table (tbData): one entry per block,
    ''' all flagged as modified so the next paint rebuilds their paths, evaluates the texts, and
    ''' repaints. The undo and redo lists start empty.
    ''' </summary>
    Public Sub LoadMarkingFile()

        Dim iLastBlock As Integer = m_tbBlocks.Rows.Count - 1

        ReDim Block(iLastBlock)
        For i As Integer = 0 To iLastBlock
            Block(i).PathStylusDown = New System.Drawing.Drawing2D.GraphicsPath
            Block(i).PathStylusUp = New System.Drawing.Drawing2D.GraphicsPath
            Block(i).TotalPath = New System.Drawing.Drawing2D.GraphicsPath
            Block(i).recSelection = New System.Drawing.Drawing2D.GraphicsPath
            Block(i).recBeginPoint = New System.Drawing.Drawing2D.GraphicsPath
            Block(i).PathHeightTrackers = New System.Drawing.Drawing2D.GraphicsPath
            Block(i).PathAngleTracker = New System.Drawing.Drawing2D.GraphicsPath
            Block(i).ExtremPoints = New PointF(3) {}
            Block(i).Modified = True
        Next

        If SelectedBlocksTrackers Is Nothing Then ReDim SelectedBlocksTrackers(0)
        If m_FileStatus.iSelectedBlocksPositions Is Nothing Then
            m_FileStatus.iSelectedBlocksPositions = New Integer() {m_FileStatus.iBlockPosition}
        End If

        _alUndo.Clear()
        _alRedo.Clear()

        DataEvaluation(-1)

        bRefresh = True
        Me.Refresh()

    End Sub

    ''' <summary>
    ''' Evaluates the text of one block (or of all blocks with -1) as the unit will mark it, for
    ''' the preview: variables, counters and functions are resolved by the unit controller.
    ''' </summary>
    Private Sub DataEvaluation(ByVal iBlock As Integer)

        Dim iLastBlock As Integer = m_tbBlocks.Rows.Count - 1
        If strTextEvaluation Is Nothing OrElse strTextEvaluation.GetUpperBound(0) <> iLastBlock Then
            ReDim Preserve strTextEvaluation(iLastBlock)
        End If
        ReDim m_UC.iCountersEOBIncrement(9)

        Dim iFirst As Integer = If(iBlock = -1, 0, iBlock)
        Dim iLast As Integer = If(iBlock = -1, iLastBlock, iBlock)

        For i As Integer = iFirst To iLast
            Dim colData As Collection = CommonStructure.MethodsProvider.GetDataCollectionFromString(Convert.ToString(m_tbBlocks.Rows(i).Item("TEXT")), True)
            If m_UC.m_Machine.CUGeneration = CommonStructure.CUGeneration.UC200 Then
                m_UC.TextEvaluation(colData, True, strTextEvaluation(i), m_dtFileVariables, m_dtFileCounters)
            Else
                m_UC.TextEvaluation(colData, True, strTextEvaluation(i), Nothing, Nothing)
            End If
            If Block IsNot Nothing AndAlso i <= Block.GetUpperBound(0) Then Block(i).Modified = True
        Next

    End Sub

    ''' <summary>
    ''' Keeps a copy of the current block's row on the undo list (newest first) before it is
    ''' changed; a new change empties the redo list.
    ''' </summary>
    Private Sub StoreData()

        If m_FileStatus.iBlockPosition < 0 OrElse m_FileStatus.iBlockPosition >= m_tbBlocks.Rows.Count Then Exit Sub

        _UndoData.iBlockPosition = m_FileStatus.iBlockPosition
        _UndoData.dtrCurrent = m_tbBlocks.NewRow
        _UndoData.dtrCurrent.ItemArray = m_tbBlocks.Rows(m_FileStatus.iBlockPosition).ItemArray
        _alUndo.Insert(0, _UndoData)
        _alRedo.Clear()

    End Sub

#End Region

#Region " Linear and radial text blocks "

    ''' <summary>
    ''' Draws a text block written on a line with the current font, and its tracker when the
    ''' block is selected.
    ''' </summary>
    Private Sub DrawLinearBlock(ByVal iBlock As Integer, ByVal bCharacterCase As Boolean)

        If Not m_ApplicationParameters.DisplayDeactivatedBlocks AndAlso CStr(m_tbBlocks.Rows(iBlock).Item("STATE")) = "OFF" Then Exit Sub

        If Block(iBlock).Modified Then
            BuildTextBlockPaths(iBlock, bCharacterCase)
        End If

        DrawTextBlockPath(iBlock)

        If IsSelected(iBlock) Then
            SetTrackerRights(iBlock)
            BlockTracker = New CTracker.CRectangle(m_Graphics, Block(iBlock).PathStylusDown, Block(iBlock).RealBeginPoint, Convert.ToString(m_tbBlocks.Rows(iBlock).Item("JUSTIFICATION")), Convert.ToSingle(m_tbBlocks.Rows(iBlock).Item("ANGLE")), Convert.ToString(m_tbBlocks.Rows(iBlock).Item("EFFECT")), False)
            KeepTracker(iBlock)
        End If

    End Sub

    ''' <summary>
    ''' Draws a text block written round a circle (centre X, Y and RADIUS of the row) with the
    ''' current font, and its tracker when the block is selected.
    ''' </summary>
    Private Sub DrawRadialBlock(ByVal iBlock As Integer)

        If Not m_ApplicationParameters.DisplayDeactivatedBlocks AndAlso CStr(m_tbBlocks.Rows(iBlock).Item("STATE")) = "OFF" Then Exit Sub

        If Block(iBlock).Modified Then
            BuildTextBlockPaths(iBlock, False)
        End If

        DrawTextBlockPath(iBlock)

        If IsSelected(iBlock) Then
            SetTrackerRights(iBlock)
            BlockTracker = New CTracker.CCircular(m_Graphics, Block(iBlock).PathStylusDown, Block(iBlock).RealBeginPoint, Convert.ToSingle(m_tbBlocks.Rows(iBlock).Item("RADIUS")) * sngPixelConversion, Convert.ToSingle(m_tbBlocks.Rows(iBlock).Item("ANGLE")))
            KeepTracker(iBlock)
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds the pixel paths of a text block with the current font, placed like the other
    ''' blocks: right of the parameter panel, below the top offset. The centre/begin point is
    ''' the row's X, Y.
    ''' </summary>
    Private Sub BuildTextBlockPaths(ByVal iBlock As Integer, ByVal bCharacterCase As Boolean)

        Block(iBlock).PathStylusDown.Reset()
        Block(iBlock).PathStylusUp.Reset()
        Block(iBlock).TotalPath.Reset()
        Block(iBlock).recSelection.Reset()
        Block(iBlock).recBeginPoint.Reset()
        Block(iBlock).ExtremPoints = New PointF(3) {}

        BeginPoint.X = Convert.ToSingle(m_tbBlocks.Rows(iBlock).Item("X")) * sngPixelConversion
        BeginPoint.Y = Convert.ToSingle(m_tbBlocks.Rows(iBlock).Item("Y")) * sngPixelConversion
        Block(iBlock).BeginPoint = BeginPoint
        Block(iBlock).RealBeginPoint.X = BeginPoint.X + iXPixelOffset + pnlBlockParameters.Width
        Block(iBlock).RealBeginPoint.Y = BeginPoint.Y + iYPixelOffset

        CurrentFont.AxisConfiguration.bInvertedAxis = bInvertedAxis
        CurrentFont.AxisConfiguration.iXPixelOffset = iXPixelOffset + pnlBlockParameters.Width
        CurrentFont.AxisConfiguration.iYPixelOffset = iYPixelOffset
        CurrentFont.AxisConfiguration.sngXCourse = sngXCourse
        CurrentFont.AxisConfiguration.sngYCourse = sngYCourse
        CurrentFont.AxisConfiguration.sngPixelConversion = sngPixelConversion
        CurrentFont.AxisConfiguration.iZoom = m_FileStatus.Graphics.byteZoom

        Dim strText As String = ""
        If strTextEvaluation IsNot Nothing AndAlso iBlock <= strTextEvaluation.GetUpperBound(0) AndAlso strTextEvaluation(iBlock) IsNot Nothing Then
            strText = strTextEvaluation(iBlock)
        End If

        CurrentFont.mExtendedPoint = Nothing
        Block(iBlock).Length = CurrentFont.GetRealPathsFromDatarow(Block(iBlock).PathStylusDown, Block(iBlock).PathStylusUp, Block(iBlock).TotalPath, m_tbBlocks.Rows(iBlock), bCharacterCase, Block(iBlock).bInLimits, Block(iBlock).RealBeginPoint, Block(iBlock).ExtremPoints, Block(iBlock).StartAngle, Block(iBlock).SweepAngle, strText, Block(iBlock).bDpDFont)
        Block(iBlock).RealLength = Block(iBlock).Length / sngPixelConversion
        If CurrentFont.mExtendedPoint IsNot Nothing Then lExtendedPoint.Add(CurrentFont.mExtendedPoint)

        Block(iBlock).Modified = False

    End Sub

    ''' <summary>
    ''' Draws the block's path in the colour of its state: deactivated, out of the marking zone,
    ''' editable by the operator, or normal. Dot-per-dot fonts are filled.
    ''' </summary>
    Private Sub DrawTextBlockPath(ByVal iBlock As Integer)

        If CStr(m_tbBlocks.Rows(iBlock).Item("STATE")) = "OFF" Then
            TextPen = DeactivatedTextPen
            TextBrush = DeactivatedTextBrush
        ElseIf Not Block(iBlock).bInLimits Then
            TextPen = OffLimitsTextPen
            TextBrush = OffLimitsTextBrush
        ElseIf Not m_ApplicationParameters.AdminMode AndAlso m_ApplicationParameters.OperatorAccess.Text AndAlso (Not m_ApplicationParameters.OperatorAccess.ApplyOnFirstBlockOnly OrElse iBlock = 0) Then
            TextPen = OpEnabledTextPen
            TextBrush = OpEnabledTextBrush
        Else
            TextPen = NormalTextPen
            TextBrush = NormalTextBrush
        End If

        If Block(iBlock).bDpDFont Then
            m_Graphics.FillPath(TextBrush, Block(iBlock).PathStylusDown)
        Else
            m_Graphics.DrawPath(TextPen, Block(iBlock).PathStylusDown)
        End If

    End Sub

    Private Function IsSelected(ByVal iBlock As Integer) As Boolean
        Return m_FileStatus.iSelectedBlocksPositions IsNot Nothing AndAlso Array.IndexOf(m_FileStatus.iSelectedBlocksPositions, iBlock) <> -1
    End Function

    ''' <summary>
    ''' Tracker rights as for the other selected blocks: all in admin mode, the operator's access
    ''' otherwise (on block 0 only with ApplyOnFirstBlockOnly); interpreted coordinates or angle
    ''' lock their handles.
    ''' </summary>
    Private Sub SetTrackerRights(ByVal iBlock As Integer)

        If m_ApplicationParameters.AdminMode Then
            CTracker.CTracker.XCoordinateCanChange = True
            CTracker.CTracker.YCoordinateCanChange = True
            CTracker.CTracker.HeightCanChange = True
            CTracker.CTracker.LengthCanChange = True
            CTracker.CTracker.AngleCanChange = True
        ElseIf Not m_ApplicationParameters.OperatorAccess.ApplyOnFirstBlockOnly OrElse iBlock = 0 Then
            CTracker.CTracker.XCoordinateCanChange = m_ApplicationParameters.OperatorAccess.X
            CTracker.CTracker.YCoordinateCanChange = m_ApplicationParameters.OperatorAccess.Y
            CTracker.CTracker.HeightCanChange = m_ApplicationParameters.OperatorAccess.Height
            CTracker.CTracker.LengthCanChange = m_ApplicationParameters.OperatorAccess.Compression
            CTracker.CTracker.AngleCanChange = m_ApplicationParameters.OperatorAccess.Angle
        Else
            CTracker.CTracker.XCoordinateCanChange = False
            CTracker.CTracker.YCoordinateCanChange = False
            CTracker.CTracker.HeightCanChange = False
            CTracker.CTracker.LengthCanChange = False
            CTracker.CTracker.AngleCanChange = False
        End If

        If m_tbBlocks.Rows(iBlock).Item("XINTERPRETED") = "YES" OrElse m_tbBlocks.Rows(iBlock).Item("YINTERPRETED") = "YES" Then
            CTracker.CTracker.XCoordinateCanChange = False
            CTracker.CTracker.YCoordinateCanChange = False
        End If
        If m_tbBlocks.Rows(iBlock).Item("ANGLEINTERPRETED") = "YES" Then CTracker.CTracker.AngleCanChange = False

    End Sub

    ''' <summary>
    ''' Stores BlockTracker at the block's index, keeping the other trackers in multi-selection.
    ''' </summary>
    Private Sub KeepTracker(ByVal iBlock As Integer)

        If SelectedBlocksTrackers Is Nothing OrElse Not chkMultiSelection.Checked Then
            ReDim SelectedBlocksTrackers(iBlock)
        ElseIf SelectedBlocksTrackers.GetUpperBound(0) < iBlock Then
            ReDim Preserve SelectedBlocksTrackers(iBlock)
        End If
        SelectedBlocksTrackers(iBlock) = BlockTracker

    End Sub

#End Region

End Class
