' Draws the three kinds of program block (bypass marker, logo text and datamatrix) onto the shared
' m_Graphics surface, each identified by its row index in m_tbBlocks and the matching Block()
' entry. Each draw method rebuilds a block's cached GraphicsPath objects only while its Modified
' flag is set, converting the row's X and Y by sngPixelConversion and the panel offsets, then
' clears the flag so later redraws just repaint the cached paths. Pen and brush are then chosen
' from the row's STATE, the block's bInLimits flag and the operator access settings. When the
' block is the current or a selected one, a tracker is built; for logo and datamatrix blocks the
' shared CTracker.CTracker edit-right flags are set first, and the tracker is stored in
' SelectedBlocksTrackers at the block's own index.
Imports CTracker
Imports TFLogo.CLO3
Imports Datamatrix

Partial Public Class Visualization

    Inherits UserControl

#Region "DrawingProgramBlockObjects"

#Region "ByPass"

    ''' <summary>
    ''' A bypass block is drawn as a 6 by 6 pixel maroon square centred on its start point; the
    ''' STATE column is not checked here, so it is drawn whether the row is on or off.
    ''' </summary>
    Private Sub DrawBypassBlock(ByVal iBlock As Integer)

        ' ByPass block
        ' Do only it if block was modified
        If Block(iBlock).Modified Then

            ' Reset empties the cached path so the new square replaces the old one; without it
            ' each modification would add another square to the same path.
            Block(iBlock).PathStylusDown.Reset()

            ' BeginPoint is not local, so it is overwritten for every block drawn; it holds the
            ' row's X and Y scaled to pixels without panel offsets, e.g. X = 10 with
            ' sngPixelConversion = 4 gives 40.
            BeginPoint.X = Convert.ToSingle(m_tbBlocks.Rows(iBlock).Item("X")) * sngPixelConversion
            BeginPoint.Y = Convert.ToSingle(m_tbBlocks.Rows(iBlock).Item("Y")) * sngPixelConversion
            Block(iBlock).BeginPoint = BeginPoint

            ' RealBeginPoint is the on-screen position: the same scaled values, to which the panel
            ' offsets are added below.
            Block(iBlock).RealBeginPoint.X = Convert.ToSingle(m_tbBlocks.Rows(iBlock).Item("X")) * sngPixelConversion
            Block(iBlock).RealBeginPoint.Y = Convert.ToSingle(m_tbBlocks.Rows(iBlock).Item("Y")) * sngPixelConversion

            Block(iBlock).RealBeginPoint.X += iXPixelOffset

            ' With inverted axis the Y value is mirrored against sngYCourse, e.g. iYPixelOffset
            ' 20, sngYCourse 400 and a scaled Y of 40 give 20 + 400 - 40 = 380; otherwise the
            ' offset is simply added.
            If bInvertedAxis Then

                Block(iBlock).RealBeginPoint.Y = iYPixelOffset + sngYCourse - Block(iBlock).RealBeginPoint.Y

            Else

                Block(iBlock).RealBeginPoint.Y += iYPixelOffset

            End If

            Dim recBeginPoint As Rectangle = New Rectangle

            ' Shifting by 3 and using a size of 6 centres the square on the start point; CInt
            ' rounds the Single coordinates to whole pixels.
            recBeginPoint.X = CInt(Block(iBlock).RealBeginPoint.X - 3)
            recBeginPoint.Y = CInt(Block(iBlock).RealBeginPoint.Y - 3)
            recBeginPoint.Width = 6
            recBeginPoint.Height = 6

            Block(iBlock).PathStylusDown.AddRectangle(recBeginPoint)

            ' Clearing Modified makes later calls skip the rebuild and only refill the cached
            ' path, so any change to the row must set Modified again to be seen.
            Block(iBlock).Modified = False

        End If

        ' The fill runs on every call, whether or not the path was rebuilt.
        m_Graphics.FillPath(Brushes.Maroon, Block(iBlock).PathStylusDown)

        ' Only the block at m_FileStatus.iBlockPosition gets a bypass tracker, held in
        ' BlockTracker alone and not added to SelectedBlocksTrackers.
        If m_FileStatus.iBlockPosition = iBlock Then

            BlockTracker = New CByPass(m_Graphics, Block(iBlock).RealBeginPoint)

        End If

    End Sub

#End Region

#Region "Logo block"

    ''' <summary>
    ''' Rows whose STATE is "OFF" are skipped unless DisplayDeactivatedBlocks is set. Path building
    ''' is handed to CurrentLogo, which receives the block's paths, in-limits flag, start point,
    ''' extreme points and angles along with the data row.
    ''' </summary>
    Private Sub DrawLogoBlock(ByVal iBlock As Integer)

        ' Do only if block is ON or if we allowed the displayed of deactivated blocks
        If m_ApplicationParameters.DisplayDeactivatedBlocks OrElse Not (m_tbBlocks.Rows(iBlock).Item("STATE") = "OFF") Then

            ' If block was modified ...
            If Block(iBlock).Modified Then

                ' New path
                Block(iBlock).PathStylusDown.Reset()
                ' Every cached shape is emptied and ExtremPoints becomes a fresh four-element
                ' array (indices 0 to 3) before the path call refills them.
                Block(iBlock).PathStylusUp.Reset()
                Block(iBlock).TotalPath.Reset()
                Block(iBlock).recSelection.Reset()
                Block(iBlock).recBeginPoint.Reset()
                Block(iBlock).ExtremPoints = New PointF(3) {}

                BeginPoint.X = Convert.ToSingle(m_tbBlocks.Rows(iBlock).Item("X")) * sngPixelConversion
                BeginPoint.Y = Convert.ToSingle(m_tbBlocks.Rows(iBlock).Item("Y")) * sngPixelConversion
                Block(iBlock).BeginPoint = BeginPoint

                ' CurrentLogo is not local, so its axis settings are copied in on every rebuild,
                ' before GetRealPathsFromDatarow uses them; the X offset here includes
                ' pnlBlockParameters.Width, while the bypass square uses iXPixelOffset alone.
                CurrentLogo.AxisConfiguration.bInvertedAxis = bInvertedAxis
                ' Since I invert the x, y co-ordinates , the offset should be on x.
                CurrentLogo.AxisConfiguration.iXPixelOffset = iXPixelOffset + pnlBlockParameters.Width
                CurrentLogo.AxisConfiguration.iYPixelOffset = iYPixelOffset
                CurrentLogo.AxisConfiguration.sngXCourse = sngXCourse
                CurrentLogo.AxisConfiguration.sngYCourse = sngYCourse
                CurrentLogo.AxisConfiguration.sngPixelConversion = sngPixelConversion
                CurrentLogo.AxisConfiguration.iZoom = m_FileStatus.Graphics.byteZoom

                ' The returned value is kept as the block's length in pixels; the block's own
                ' paths and fields are passed for the call to fill, and the final argument is an
                ' empty string.
                Block(iBlock).Length = CurrentLogo.GetRealPathsFromDatarow(Block(iBlock).PathStylusDown, Block(iBlock).PathStylusUp, Block(iBlock).TotalPath, m_tbBlocks.Rows(iBlock), False, Block(iBlock).bInLimits, Block(iBlock).RealBeginPoint, Block(iBlock).ExtremPoints, Block(iBlock).StartAngle, Block(iBlock).SweepAngle, "")
                ' RealLength turns the pixel length back into file units, e.g. 200 pixels at
                ' sngPixelConversion 4 gives 50.
                Block(iBlock).RealLength = Block(iBlock).Length / sngPixelConversion
                Block(iBlock).Modified = False

            End If

            ' For "ON" rows in limits, the operator-enabled colours are used only outside admin
            ' mode when the operator may edit text and the rights cover all blocks or this is
            ' block 0; every other in-limits case uses normal colours and out-of-limits rows use
            ' the off-limits pair. A STATE other than "ON" or "OFF" leaves TextPen and TextBrush
            ' as the previously drawn block set them.
            Select Case CStr(m_tbBlocks.Rows(iBlock).Item("STATE"))

                Case "ON"

                    If Block(iBlock).bInLimits Then

                        If Not m_ApplicationParameters.AdminMode Then

                            If m_ApplicationParameters.OperatorAccess.Text Then

                                If Not m_ApplicationParameters.OperatorAccess.ApplyOnFirstBlockOnly Then

                                    TextPen = OpEnabledTextPen
                                    TextBrush = OpEnabledTextBrush

                                Else

                                    If iBlock = 0 Then

                                        TextPen = OpEnabledTextPen
                                        TextBrush = OpEnabledTextBrush

                                    Else

                                        TextPen = NormalTextPen
                                        TextBrush = NormalTextBrush

                                    End If

                                End If

                            Else

                                TextPen = NormalTextPen
                                TextBrush = NormalTextBrush

                            End If

                        Else

                            TextPen = NormalTextPen
                            TextBrush = NormalTextBrush

                        End If

                    Else

                        TextPen = OffLimitsTextPen
                        TextBrush = OffLimitsTextBrush

                    End If

                Case "OFF"

                    TextPen = DeactivatedTextPen
                    TextBrush = DeactivatedTextBrush

            End Select

            ' Display it either filled or with lines according to the font type
            If CurrentLogo.LogoType = eLogoType.TTF_Font Then

                'Just ignore the text pen, fill the polygon in TTF in case the font type is true-type.
                m_Graphics.FillPath(TextBrush, Block(iBlock).PathStylusDown)

            Else

                ' Non-TrueType logos are drawn as outlines with TextPen, so TextBrush is not used
                ' for them.
                m_Graphics.DrawPath(TextPen, Block(iBlock).PathStylusDown)

            End If

            ' Draw a tracker in case it is a selected block OR rectangle of selected block in case of multi selected blocks
            If Not (m_FileStatus.iSelectedBlocksPositions Is Nothing) Then

                ' iSelectedBlocksPositions lists the selected row indices; the loop stops at the
                ' first match, so a repeated index still yields one tracker.
                For i As Integer = 0 To m_FileStatus.iSelectedBlocksPositions.GetUpperBound(0)

                    If m_FileStatus.iSelectedBlocksPositions(i) = iBlock Then

                        ' Control permission according to file status and user mode
                        If Not m_ApplicationParameters.AdminMode Then

                            ' Edit rights go into flags reached through the CTracker.CTracker
                            ' type, so they are shared by all trackers and overwritten for each
                            ' selected block drawn; they are set just before the tracker is
                            ' created.
                            If Not m_ApplicationParameters.OperatorAccess.ApplyOnFirstBlockOnly Then

                                CTracker.CTracker.XCoordinateCanChange = m_ApplicationParameters.OperatorAccess.X
                                CTracker.CTracker.YCoordinateCanChange = m_ApplicationParameters.OperatorAccess.Y
                                CTracker.CTracker.HeightCanChange = m_ApplicationParameters.OperatorAccess.Height
                                CTracker.CTracker.LengthCanChange = m_ApplicationParameters.OperatorAccess.Compression
                                CTracker.CTracker.AngleCanChange = m_ApplicationParameters.OperatorAccess.Angle

                            Else

                                ' When operator rights apply to the first block only, every other
                                ' block has all its edits disabled for operators.
                                If iBlock = 0 Then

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

                            End If

                        Else

                            ' Admin mode grants every right, though X, Y and angle are still
                            ' narrowed below by the interpreted columns.
                            CTracker.CTracker.XCoordinateCanChange = True
                            CTracker.CTracker.YCoordinateCanChange = True
                            CTracker.CTracker.HeightCanChange = True
                            CTracker.CTracker.LengthCanChange = True
                            CTracker.CTracker.AngleCanChange = True

                        End If

                        ' According to x/y variable interpretation, change
                        ' the properties of  the tracker
                        CTracker.CTracker.XCoordinateCanChange = CTracker.CTracker.XCoordinateCanChange AndAlso Not (m_tbBlocks.Rows(iBlock).Item("XINTERPRETED") = "YES") AndAlso Not (m_tbBlocks.Rows(iBlock).Item("YINTERPRETED") = "YES")

                        ' These assignments narrow the X and Y rights set by the mode branches
                        ' above; if either coordinate
                        ' is interpreted, both X and Y are locked.
                        CTracker.CTracker.YCoordinateCanChange = CTracker.CTracker.YCoordinateCanChange AndAlso Not (m_tbBlocks.Rows(iBlock).Item("XINTERPRETED") = "YES") AndAlso Not (m_tbBlocks.Rows(iBlock).Item("YINTERPRETED") = "YES")

                        ' Angle rights are likewise locked when ANGLEINTERPRETED is set, on top of
                        ' the mode rights. Height and Length keep their mode-based values.
                        CTracker.CTracker.AngleCanChange = CTracker.CTracker.AngleCanChange AndAlso CBool(Not (m_tbBlocks.Rows(iBlock).Item("ANGLEINTERPRETED") = "YES"))

                        ' The tracker is built from the stroke-down path, the on-screen start
                        ' point and the row's JUSTIFICATION, ANGLE and EFFECT; logo blocks pass
                        ' False as the last argument where datamatrix blocks pass True.
                        BlockTracker = New CRectangle(m_Graphics, Block(iBlock).PathStylusDown, Block(iBlock).RealBeginPoint, Convert.ToString(m_tbBlocks.Rows(iBlock).Item("JUSTIFICATION")), Convert.ToSingle(m_tbBlocks.Rows(iBlock).Item("ANGLE")), Convert.ToString(m_tbBlocks.Rows(iBlock).Item("EFFECT")), False)

                        ' Both ReDim forms set the upper bound to iBlock so the tracker sits at
                        ' the block's own index, e.g. iBlock 5 gives slots 0 to 5; Preserve keeps
                        ' earlier trackers for multi-selection, while plain ReDim drops them all.
                        If chkMultiSelection.Checked Then

                            ' Resize, keeping the existing trackers
                            ReDim Preserve SelectedBlocksTrackers(iBlock)

                        Else

                            ' It is a new selection (out of a multiselect mode)
                            ReDim SelectedBlocksTrackers(iBlock)

                        End If

                        SelectedBlocksTrackers(iBlock) = BlockTracker

                        Exit For

                    End If

                Next

            End If

        End If

    End Sub

#End Region

#Region "Datamatrix block"

    ''' <summary>
    ''' Same flow as the logo block, but the text is evaluated first and the paths come from a new
    ''' CTecIT object. On either failure the method returns before drawing, with Modified still set,
    ''' so the next redraw tries the rebuild again.
    ''' </summary>
    Private Sub DrawDatamatrixBlock(ByVal iBlock As Integer)
        ' Do only if block is ON or if we allowed the displayed of deactivated blocks
        If m_ApplicationParameters.DisplayDeactivatedBlocks OrElse Not (m_tbBlocks.Rows(iBlock).Item("STATE") = "OFF") Then

            ' strText is only assigned during a rebuild; an unmodified block is repainted from its
            ' cached path without it.
            Dim strText As String

            ' If block was modified ...
            If Block(iBlock).Modified Then

                ' Exiting here happens before the paths are reset, so the old cached shape stays
                ' in the block but is not painted on this call.
                strText = strTextEvaluation(iBlock)
                ' If the evaluation of the datamatrix was unsuccessful, do not draw the block
                If strText Is Nothing Then Exit Sub

                ' New path
                Block(iBlock).PathStylusDown.Reset()
                ' As for logos, all cached shapes are emptied and ExtremPoints is replaced by a
                ' four-element array before the path call.
                Block(iBlock).PathStylusUp.Reset()
                Block(iBlock).TotalPath.Reset()
                Block(iBlock).recSelection.Reset()
                Block(iBlock).recBeginPoint.Reset()
                Block(iBlock).ExtremPoints = New PointF(3) {}

                BeginPoint.X = Convert.ToSingle(m_tbBlocks.Rows(iBlock).Item("X")) * sngPixelConversion
                BeginPoint.Y = Convert.ToSingle(m_tbBlocks.Rows(iBlock).Item("Y")) * sngPixelConversion
                Block(iBlock).BeginPoint = BeginPoint

                ' A new CTecIT is created on each rebuild and given the same axis settings as the
                ' logo path, including the pnlBlockParameters.Width X offset.
                Dim oDatamatrix As CTecIT = New CTecIT()
                oDatamatrix.AxisConfiguration.bInvertedAxis = bInvertedAxis
                ' Since I invert the x, y co-ordinates , the offset should be on x.
                oDatamatrix.AxisConfiguration.iXPixelOffset = iXPixelOffset + pnlBlockParameters.Width
                oDatamatrix.AxisConfiguration.iYPixelOffset = iYPixelOffset
                oDatamatrix.AxisConfiguration.sngXCourse = sngXCourse
                oDatamatrix.AxisConfiguration.sngYCourse = sngYCourse
                oDatamatrix.AxisConfiguration.sngPixelConversion = sngPixelConversion
                oDatamatrix.AxisConfiguration.iZoom = m_FileStatus.Graphics.byteZoom

                ' If path building fails the paths have already been reset, so nothing is drawn
                ' for this block and Modified stays set for a retry.
                If Not oDatamatrix.GetRealPathsFromDatarow(m_UC, Block(iBlock).PathStylusDown, Block(iBlock).PathStylusUp, Block(iBlock).TotalPath, m_tbBlocks.Rows(iBlock), False, Block(iBlock).bInLimits, Block(iBlock).RealBeginPoint, Block(iBlock).ExtremPoints, Block(iBlock).StartAngle, Block(iBlock).SweepAngle, strText) Then

                    Exit Sub

                End If

                Block(iBlock).RealLength = Block(iBlock).Length / sngPixelConversion
                Block(iBlock).Modified = False

            End If

            ' The fill colour depends only on STATE and bInLimits: normal brush for in-limits "ON"
            ' rows, off-limits brush for out-of-limits ones, deactivated brush for "OFF".
            Select Case CStr(m_tbBlocks.Rows(iBlock).Item("STATE"))

                Case "ON"

                    If Block(iBlock).bInLimits Then

                        If Not m_ApplicationParameters.AdminMode Then

                            If m_ApplicationParameters.OperatorAccess.Text Then

                                If Not m_ApplicationParameters.OperatorAccess.ApplyOnFirstBlockOnly Then

                                    TextPen = OpEnabledTextPen

                                Else

                                    If iBlock = 0 Then

                                        TextPen = OpEnabledTextPen

                                    Else

                                        TextPen = NormalTextPen

                                    End If

                                End If

                            Else

                                TextPen = NormalTextPen

                            End If

                        Else

                            TextPen = NormalTextPen

                        End If

                        DatamatrixBrush = NormalTextBrush

                    Else

                        DatamatrixBrush = OffLimitsTextBrush

                    End If

                Case "OFF"

                    DatamatrixBrush = DeactivatedTextBrush

            End Select

            ' Fill the datamatrix path
            m_Graphics.FillPath(DatamatrixBrush, Block(iBlock).PathStylusDown)

            ' Draw a tracker in case it is a selected block OR
            ' rectangle of selected block in case of multi selected blocks
            If Not (m_FileStatus.iSelectedBlocksPositions Is Nothing) Then

                ' Same selection search as for logos: the first matching index creates the tracker
                ' and ends the loop.
                For i As Integer = 0 To m_FileStatus.iSelectedBlocksPositions.GetUpperBound(0)

                    If m_FileStatus.iSelectedBlocksPositions(i) = iBlock Then

                        ' Control permission according to file status and user mode
                        If Not m_ApplicationParameters.AdminMode Then

                            ' The operator rights follow the logo rules for X, Y, height and
                            ' angle; length is handled separately below.
                            If Not m_ApplicationParameters.OperatorAccess.ApplyOnFirstBlockOnly Then

                                CTracker.CTracker.XCoordinateCanChange = m_ApplicationParameters.OperatorAccess.X
                                CTracker.CTracker.YCoordinateCanChange = m_ApplicationParameters.OperatorAccess.Y
                                CTracker.CTracker.HeightCanChange = m_ApplicationParameters.OperatorAccess.Height
                                CTracker.CTracker.AngleCanChange = m_ApplicationParameters.OperatorAccess.Angle

                            Else

                                If iBlock = 0 Then

                                    CTracker.CTracker.XCoordinateCanChange = m_ApplicationParameters.OperatorAccess.X
                                    CTracker.CTracker.YCoordinateCanChange = m_ApplicationParameters.OperatorAccess.Y
                                    CTracker.CTracker.HeightCanChange = m_ApplicationParameters.OperatorAccess.Height
                                    CTracker.CTracker.AngleCanChange = m_ApplicationParameters.OperatorAccess.Angle

                                Else

                                    CTracker.CTracker.XCoordinateCanChange = False
                                    CTracker.CTracker.YCoordinateCanChange = False
                                    CTracker.CTracker.HeightCanChange = False
                                    CTracker.CTracker.AngleCanChange = False

                                End If

                            End If

                        Else

                            CTracker.CTracker.XCoordinateCanChange = True
                            CTracker.CTracker.YCoordinateCanChange = True
                            CTracker.CTracker.HeightCanChange = True
                            CTracker.CTracker.AngleCanChange = True

                        End If

                        ' Length (compression) can never be changed on a datamatrix tracker, in
                        ' any mode, because it is forced off after the mode branches.
                        CTracker.CTracker.LengthCanChange = False
                        ' According to x/y variable interpretation, change
                        ' the properties of  the tracker
                        CTracker.CTracker.XCoordinateCanChange = CTracker.CTracker.XCoordinateCanChange AndAlso Not (m_tbBlocks.Rows(iBlock).Item("XINTERPRETED") = "YES") AndAlso Not (m_tbBlocks.Rows(iBlock).Item("YINTERPRETED") = "YES")

                        ' These narrow the X and Y rights chosen above, in admin mode too; an
                        ' interpreted X or Y locks both axes.
                        CTracker.CTracker.YCoordinateCanChange = CTracker.CTracker.YCoordinateCanChange AndAlso Not (m_tbBlocks.Rows(iBlock).Item("XINTERPRETED") = "YES") AndAlso Not (m_tbBlocks.Rows(iBlock).Item("YINTERPRETED") = "YES")

                        ' Angle is locked whenever ANGLEINTERPRETED is "YES", on top of the mode
                        ' rights; height keeps its mode-based value.
                        CTracker.CTracker.AngleCanChange = CTracker.CTracker.AngleCanChange AndAlso CBool(Not (m_tbBlocks.Rows(iBlock).Item("ANGLEINTERPRETED") = "YES"))

                        ' Show a rectangle around the selected block
                        BlockTracker = New CRectangle(m_Graphics, Block(iBlock).PathStylusDown, Block(iBlock).RealBeginPoint, Convert.ToString(m_tbBlocks.Rows(iBlock).Item("JUSTIFICATION")), Convert.ToSingle(m_tbBlocks.Rows(iBlock).Item("ANGLE")), Convert.ToString(m_tbBlocks.Rows(iBlock).Item("EFFECT")), True)

                        ' As for logos, the array is sized to upper bound iBlock, keeping earlier
                        ' trackers only while multi-selection is checked.
                        If chkMultiSelection.Checked Then

                            ' Resize, keeping the existing trackers
                            ReDim Preserve SelectedBlocksTrackers(iBlock)

                        Else

                            ' It is a new selection (out of a multiselect mode)
                            ReDim SelectedBlocksTrackers(iBlock)

                        End If

                        Me.SelectedBlocksTrackers(iBlock) = BlockTracker

                        Exit For

                    End If

                Next

            End If

        End If

    End Sub

#End Region

#End Region

End Class
