' Draws the marking file's blocks on this user control and turns mouse clicks and moves into block
' selection and tracker actions. The Paint handler runs only while bRefresh is set. It converts to
' pixels and draws the marking zone, then walks the Block array and the matching rows of
' m_tbBlocks, loading font and logo files into the FontsLoaded and LogosLoaded caches and calling
' a draw method for each block type. MouseDown hit-tests the blocks using the m_Graphics kept by
' the last paint, so a paint must come first, and it writes the selection into m_FileStatus.
' MouseMove and MouseDown share BlockTracker: MouseMove assigns it from SelectedBlocksTrackers and
' MouseDown asks it first whether a drag starts.
Partial Public Class Visualization
    Inherits System.Windows.Forms.UserControl

#Region " Declaration variables"




#End Region

#Region " Paint "
    Private Sub Visualization_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint


        ' When bRefresh is False the handler draws nothing, not even the marking zone, and the
        ' block list is left as it was.
        If bRefresh Then

            ' Kept in a field because the draw methods and MouseDown's IsOutlineVisible hit test
            ' use m_Graphics rather than a Graphics passed to them.
            m_Graphics = e.Graphics


            Me.PixelConversion()

            Me.DrawMarkingZone(False)

            ' The loop bound comes from Block, but each pass also reads m_tbBlocks.Rows with the
            ' same counter, so the table needs at least as many rows as Block has elements. An
            ' empty Block, with upper bound -1, skips the loop.
            Dim iLastBlockNumber As Integer = Block.GetUpperBound(0)

            Dim iBlockCounter As Integer

            ' sFontFilename and bFileExist are declared outside the loop, so a row that does not
            ' set them, such as a bypass or figure row, keeps the values from the last text block.
            Dim sFontFilename As String = Nothing

            Dim bFileExist As Boolean

            ' The list box and lExtendedPoint are rebuilt on every paint pass, so their entries do
            ' not pile up across repaints.
            lbBlocks.Items.Clear()
            lExtendedPoint = New List(Of CommonStructure.StructExtendedPoint())

            For iBlockCounter = 0 To iLastBlockNumber

                If lbBlocks.Visible Then
                    Me.AddToBlocksList(m_tbBlocks.Rows(iBlockCounter), iBlockCounter)
                End If

                Select Case System.Convert.ToString(m_tbBlocks.Rows(iBlockCounter).Item("BLOCKTYPE"))

                    Case CommonStructure.BLOCKTYPE.LINEAR, CommonStructure.BLOCKTYPE.CIRCULAR, CommonStructure.BLOCKTYPE.DMC

                        'Définition de l'objet police associé aux blocs linéaire, radial et datamatrice

                        Select Case m_UC.m_Machine.CUGeneration

                            ' This range covers every generation value that lies between UC200
                            ' and UC4G in the enumeration.
                            Case CommonStructure.CUGeneration.UC200 To CommonStructure.CUGeneration.UC4G

                                ' FONT is right-aligned to width three and the spaces become
                                ' zeros. For example "7" becomes "  7", then "007", giving
                                ' DataPath & "Fonts\007.pol", and "12" gives "012.pol". Values of
                                ' three or more characters are used unchanged.
                                sFontFilename = m_ApplicationParameters.DataPath & "Fonts\" & String.Format("{0,3}", System.Convert.ToString(m_tbBlocks.Rows(iBlockCounter).Item("FONT"))).Replace(" ", "0") & ".pol"

                            Case CommonStructure.CUGeneration.UC5G

                                ' No zero padding here: FONT "7" gives DataPath &
                                ' "Fonts\PO3\7.PO3".
                                sFontFilename = m_ApplicationParameters.DataPath & "Fonts\PO3\" & System.Convert.ToString(m_tbBlocks.Rows(iBlockCounter).Item("FONT")) & ".PO3"

                        End Select

                        ' Checked before the cache test because the draw step further down uses
                        ' bFileExist to skip linear and radial blocks whose font file is absent,
                        ' even when that font is already cached.
                        bFileExist = System.IO.File.Exists(sFontFilename)

                        ' A run of blocks with the same font costs only this string comparison.
                        ' CurrentFont must already hold a font object, because its FontFilename is
                        ' read unconditionally.
                        If Not CurrentFont.FontFilename = sFontFilename Then

                            ' If the file is missing, CurrentFont stays on the previous font and
                            ' nothing is loaded.
                            If bFileExist Then

                                Dim bFontAlreadyLoaded As Boolean = False

                                Dim iFontInstance As Integer

                                ' FontsLoaded is a grow-only cache keyed by file path and searched
                                ' linearly, so each font file is read at most once while the cache
                                ' lives.
                                If Not FontsLoaded Is Nothing Then

                                    Dim iLastFontNumber As Integer = FontsLoaded.GetUpperBound(0)

                                    Dim iFontCounter As Integer

                                    For iFontCounter = 0 To iLastFontNumber

                                        If FontsLoaded(iFontCounter).FontFilename = sFontFilename Then
                                            bFontAlreadyLoaded = True

                                            iFontInstance = iFontCounter
                                            Exit For
                                        End If

                                    Next

                                    If Not bFontAlreadyLoaded Then

                                        ' A new font is appended at the end. With three cached
                                        ' fonts (upper bound 2) it goes into index 3, and Preserve
                                        ' keeps the first three.
                                        iFontInstance = iLastFontNumber + 1
                                        ReDim Preserve FontsLoaded(iFontInstance)

                                    End If

                                Else

                                    ' The first font ever loaded creates a one-slot cache.
                                    iFontInstance = 0
                                    ReDim FontsLoaded(iFontInstance)

                                End If

                                If Not bFontAlreadyLoaded Then

                                    Cursor = Cursors.WaitCursor
                                    lblCCUNotConnected.Visible = False

                                    ' The font class follows the generation, in the same way as
                                    ' the file extension above: PO2 for UC200 through UC4G and
                                    ' PO3 for UC5G.
                                    Select Case m_UC.m_Machine.CUGeneration

                                        Case CommonStructure.CUGeneration.UC200 To CommonStructure.CUGeneration.UC4G

                                            FontsLoaded(iFontInstance) = New ValsaRia.CFontPO2

                                        Case CommonStructure.CUGeneration.UC5G

                                            FontsLoaded(iFontInstance) = New ValsaRia.CFontPO3

                                    End Select

                                    FontsLoaded(iFontInstance).LoadForT500W(sFontFilename)
                                    lblCCUNotConnected.Visible = Not m_UC.m_Machine.Connected

                                    Cursor = Cursors.Default


                                End If

                                ' Both the cached path and the freshly loaded path end here,
                                ' making the found instance the current font.
                                CurrentFont = FontsLoaded(iFontInstance)

                            End If

                        End If

                End Select

                'Définition de l'objet logo associé au bloc de type "logo"

                Dim logoExist As Boolean

                If System.Convert.ToString(m_tbBlocks.Rows(iBlockCounter).Item("BLOCKTYPE")) = CommonStructure.BLOCKTYPE.FIGURE Then

                    If System.Convert.ToString(m_tbBlocks.Rows(iBlockCounter).Item("FIGURETYPE")) = CommonStructure.FIGURETYPE.LOGO Then

                        Dim sLogoFilename As String = m_ApplicationParameters.DataPath & "Logos\LO3\" & System.Convert.ToString(m_tbBlocks.Rows(iBlockCounter).Item("LOGO")) & ".lo3"

                        ' Logos are only loaded and drawn for UC5G. For other generations
                        ' logoExist is False even when the .lo3 file exists, so logo blocks are
                        ' skipped.
                        logoExist = System.IO.File.Exists(sLogoFilename) AndAlso m_UC.m_Machine.CUGeneration = CommonStructure.CUGeneration.UC5G

                        ' Uses the same cache scheme as the fonts, keyed on LogoFileName, and is
                        ' skipped when the current logo already came from this path.
                        If logoExist AndAlso Not CurrentLogo.LogoFileName = sLogoFilename Then

                            Dim bLogoAlreadyLoaded As Boolean = False

                            Dim iLogoInstance As Integer

                            If Not LogosLoaded Is Nothing Then

                                Dim iLastLogoNumber As Integer = LogosLoaded.GetUpperBound(0)

                                Dim iLogoCounter As Integer

                                For iLogoCounter = 0 To iLastLogoNumber

                                    If LogosLoaded(iLogoCounter).LogoFileName = sLogoFilename Then
                                        bLogoAlreadyLoaded = True

                                        iLogoInstance = iLogoCounter
                                        Exit For
                                    End If

                                Next

                                If Not bLogoAlreadyLoaded Then

                                    iLogoInstance = iLastLogoNumber + 1
                                    ReDim Preserve LogosLoaded(iLogoInstance)

                                End If

                            Else

                                iLogoInstance = 0
                                ReDim LogosLoaded(iLogoInstance)

                            End If

                            ' logoExist already requires UC5G, so execution reaches this point
                            ' only for UC5G and the Select below always takes its single case.
                            If Not bLogoAlreadyLoaded Then

                                ' Only the UC5G generation creates a logo instance here.
                                Select Case m_UC.m_Machine.CUGeneration

                                    Case CommonStructure.CUGeneration.UC5G
                                        LogosLoaded(iLogoInstance) = New TFLogo.CLO3

                                End Select

                                LogosLoaded(iLogoInstance).Load(sLogoFilename)

                            End If

                            CurrentLogo = LogosLoaded(iLogoInstance)

                        End If


                    End If

                End If

                ' Second dispatch on the block type. At this point the font or logo that the block
                ' needs is current.
                Select Case System.Convert.ToString(m_tbBlocks.Rows(iBlockCounter).Item("BLOCKTYPE"))

                    Case CommonStructure.BLOCKTYPE.LINEAR

                        ' A linear or radial block whose font file is missing is silently left out
                        ' of the drawing.
                        If bFileExist Then

                            Me.DrawLinearBlock(iBlockCounter, False)

                        End If

                    Case CommonStructure.BLOCKTYPE.DMC


                    Case CommonStructure.BLOCKTYPE.CIRCULAR

                        If bFileExist Then

                            Me.DrawRadialBlock(iBlockCounter)

                        End If

                    Case CommonStructure.BLOCKTYPE.BYPASS

                        ' Bypass blocks need no font or logo file and are always drawn.
                        Me.DrawBypassBlock(iBlockCounter)

                    Case CommonStructure.BLOCKTYPE.FIGURE

                        Select Case System.Convert.ToString(m_tbBlocks.Rows(iBlockCounter).Item("FIGURETYPE"))

                            Case "LOGO"

                                If logoExist Then
                                    Me.DrawLogoBlock(iBlockCounter)
                                End If

                            Case "CIRCLE"

                                Me.DrawCircleBlock(iBlockCounter)

                            Case "LINE"

                                Me.DrawLineBlock(iBlockCounter)

                        End Select

                    Case CommonStructure.BLOCKTYPE.CODE2D

                        Select Case System.Convert.ToString(m_tbBlocks.Rows(iBlockCounter).Item("CODETYPE"))

                            Case CommonStructure.CODETYPE.DATAMATRIX, CommonStructure.CODETYPE.QRCODE, CommonStructure.CODETYPE.MQRCODE, CommonStructure.CODETYPE.IQRCODE, CommonStructure.CODETYPE.GRIDMATRIX

                                ' All five 2D code types go through the same draw method.
                                Me.DrawDatamatrixBlock(iBlockCounter)


                        End Select

                End Select

            Next

            Dim maxY As Single = 0

            For i As Integer = 0 To lExtendedPoint.Count - 1
                For j As Integer = 0 To lExtendedPoint(i).Length - 1
                    maxY = Math.Max(maxY, lExtendedPoint(i)(j).pt.Y)
                Next
            Next

            Dim tmp As String = ""

            For i As Integer = 0 To lExtendedPoint.Count - 1
                For j As Integer = 0 To lExtendedPoint(i).Length - 1
                    tmp &= IIf(lExtendedPoint(i)(j).type, "PD", "PU") & lExtendedPoint(i)(j).pt.X & " " & Format(maxY - lExtendedPoint(i)(j).pt.Y, "Fixed") & ";" & vbNewLine
                Next
            Next

            'Block Number and Segment Number must be drawn at the end, to write them on the top of the Logomarking
            If m_FileStatus.Graphics.bDisplayBlocksNumbers Then

                Me.DisplayBlocksNumbers()

            End If

            If m_FileStatus.Graphics.bDisplaySegmentsStylusUp Then

                Me.DisplaySegmentsStylusUp()

            End If

            If lbBlocks.Visible Then

                ' The handler is detached while SelectedIndex is set in code, so restoring the
                ' list selection during paint does not run lbBlocks_SelectedIndexChanged. It is
                ' attached again right after.
                RemoveHandler lbBlocks.SelectedIndexChanged, AddressOf lbBlocks_SelectedIndexChanged

                ' -1 means no block is selected, which is not a valid list index.
                If m_FileStatus.iBlockPosition >= 0 Then
                    lbBlocks.SelectedIndex = m_FileStatus.iBlockPosition
                End If

                AddHandler lbBlocks.SelectedIndexChanged, AddressOf lbBlocks_SelectedIndexChanged

            End If

        End If

    End Sub


    Private Sub Visualization_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged

        ' Refresh paints at once, so a resize redraws with the new size instead of waiting for a
        ' later paint.
        Me.Refresh()

    End Sub

#End Region

#Region " MouseDown & Move"

    Private Sub Visualization_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        ' Only the left button does anything; other buttons are ignored.
        If e.Button = MouseButtons.Left Then

            ' While a block is selected, its tracker gets the first chance at the click. If the
            ' tracker accepts it, a drag starts and the hit test on the blocks below is skipped.
            If Not BlockTracker Is Nothing And m_FileStatus.iBlockPosition <> -1 Then

                ' A temporary Graphics on the window handle, disposed when the Using block ends.
                Using gTracker As Graphics = Graphics.FromHwnd(Me.Handle)
                    If BlockTracker.MouseDown(gTracker, sender, e) Then

                        bMouseDown = True

                        OldPoint.X = e.X
                        OldPoint.Y = e.Y

                        OldMousePoint = OldPoint

                        Exit Sub

                    End If
                End Using

            End If

            Dim i As Integer
            Dim iLastBlockNumber As Integer = Block.GetUpperBound(0)
            ' Blocks are tested in index order against their stylus-down outline widened by
            ' SelectionPen, not their interior. When outlines overlap, the lower index wins.
            For i = 0 To iLastBlockNumber

                If Block(i).PathStylusDown.IsOutlineVisible(e.X, e.Y, SelectionPen, m_Graphics) Then

                    ' In multi-selection mode a click toggles the block in
                    ' iSelectedBlocksPositions, an array of block indexes where -1 marks a free
                    ' slot. SelectedBlocksTrackers is indexed by block index.
                    If chkMultiSelection.Checked Then

                        ' Slot 0 holding -1 means the selection is empty, and the first pick goes
                        ' there.
                        If m_FileStatus.iSelectedBlocksPositions(0) = -1 Then

                            m_FileStatus.iSelectedBlocksPositions(0) = i

                        Else

                            Dim iIndex As Integer = Array.IndexOf(m_FileStatus.iSelectedBlocksPositions, i)

                            ' A selected block is deselected only when its tracker is idle (action
                            ' None). Its tracker and slot are cleared, which leaves a -1 hole for
                            ' a later pick to reuse.
                            If iIndex <> -1 Then

                                If SelectedBlocksTrackers(m_FileStatus.iSelectedBlocksPositions(iIndex)).ActualAction = CTracker.CTracker.ActualActionEnumeration.None Then

                                    SelectedBlocksTrackers(m_FileStatus.iSelectedBlocksPositions(iIndex)) = Nothing
                                    m_FileStatus.iSelectedBlocksPositions(iIndex) = -1

                                End If

                            Else

                                ' A block not yet selected takes the first free slot. If there is
                                ' none, the array is grown below.
                                iIndex = Array.IndexOf(m_FileStatus.iSelectedBlocksPositions, -1)

                                If iIndex = -1 Then

                                    If i > SelectedBlocksTrackers.GetUpperBound(0) Then

                                        Dim iTarget As Integer = m_FileStatus.iSelectedBlocksPositions.Length

                                        ReDim Preserve m_FileStatus.iSelectedBlocksPositions(i)
                                        ReDim Preserve SelectedBlocksTrackers(i)

                                        For iStep As Integer = iTarget To m_FileStatus.iSelectedBlocksPositions.GetUpperBound(0)

                                            If SelectedBlocksTrackers(m_FileStatus.iSelectedBlocksPositions(iStep)) Is Nothing OrElse i Then
                                                m_FileStatus.iSelectedBlocksPositions(iStep) = -1

                                            End If

                                        Next

                                    Else

                                        Dim iTarget As Integer = m_FileStatus.iSelectedBlocksPositions.Length

                                        ReDim Preserve m_FileStatus.iSelectedBlocksPositions(SelectedBlocksTrackers.GetUpperBound(0))

                                        For iStep As Integer = iTarget To SelectedBlocksTrackers.GetUpperBound(0)

                                            m_FileStatus.iSelectedBlocksPositions(iStep) = -1

                                        Next

                                    End If

                                    m_FileStatus.iSelectedBlocksPositions(m_FileStatus.iSelectedBlocksPositions.GetUpperBound(0)) = i

                                Else

                                    m_FileStatus.iSelectedBlocksPositions(iIndex) = i

                                End If

                            End If

                        End If

                        ' Multi-selection makes the clicked block current and repaints, but it
                        ' starts no drag because bMouseDown is not set.
                        m_FileStatus.iBlockPosition = i
                        Block(i).Modified = True

                        Me.Refresh()

                        Exit Sub

                    End If

                    ' A single-selection click replaces the whole selection with this block and
                    ' resets SelectedBlocksTrackers to a single empty slot, dropping all trackers.
                    m_FileStatus.iBlockPosition = i

                    ReDim m_FileStatus.iSelectedBlocksPositions(0)
                    m_FileStatus.iSelectedBlocksPositions(0) = i

                    ReDim SelectedBlocksTrackers(0)

                    ' Starts a drag from this point; bMouseMoving is cleared so movement is
                    ' measured fresh from this press.
                    bMouseDown = True

                    OldPoint.X = e.X
                    OldPoint.Y = e.Y

                    OldMousePoint = OldPoint
                    bMouseMoving = False

                    Block(i).Modified = True
                    FillBlockParams(i)

                    If lbBlocks.Visible Then

                        ' Same detach and reattach as in Paint, so the mouse selection does not
                        ' re-enter the list handler.
                        RemoveHandler lbBlocks.SelectedIndexChanged, AddressOf lbBlocks_SelectedIndexChanged
                        lbBlocks.SelectedIndex = i
                        AddHandler lbBlocks.SelectedIndexChanged, AddressOf lbBlocks_SelectedIndexChanged

                    End If

                    Exit Sub


                End If

            Next

            ' A click that hits no block clears the selection and empties the parameter panel, but
            ' only outside multi-selection mode.
            If m_FileStatus.iBlockPosition <> -1 Then

                'avec le multiselect and lb_blocks visible si un block est selectionné alors que le user est sur la page macro allemande
                'le block reste selectionné!
                If Not Me.chkMultiSelection.Checked Then
                    m_FileStatus.iBlockPosition = -1
                    ReDim m_FileStatus.iSelectedBlocksPositions(0)
                    m_FileStatus.iSelectedBlocksPositions(0) = -1

                    pnlBlockParameters.Controls.Clear()

                    If lbBlocks.Visible Then

                        lbBlocks.ClearSelected()

                    End If

                    Me.Refresh()
                End If
            End If

        End If


    End Sub
    Private Sub Visualization_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove


        If e.Y >= iYPixelOffset AndAlso e.Y <= iYPixelOffset + YGraduationPoints(YGraduationPoints.GetUpperBound(0)).Y Then

            If e.X >= iXPixelOffset Then

                Dim fPhysicPositionX As Single = (e.X)

                Dim fRelativePositioneXFromOrigin As Single = (iXPixelOffset + XGraduationPoints(XGraduationPoints.GetUpperBound(0)).X)

            End If

        End If

        ' Each non-empty tracker in turn becomes BlockTracker and is given the move. The first one
        ' that reports an action sets its cursor and returns, so that tracker stays in
        ' BlockTracker for the next MouseDown. If all report None, the cursor ends as the arrow
        ' and BlockTracker is the last tracker visited.
        If Not BlockTracker Is Nothing AndAlso m_FileStatus.iBlockPosition <> -1 Then

            Dim i As Integer
            Dim iLastSelectedTracker As Integer = SelectedBlocksTrackers.GetUpperBound(0)
            For i = 0 To iLastSelectedTracker

                If Not SelectedBlocksTrackers(i) Is Nothing Then

                    BlockTracker = SelectedBlocksTrackers(i)

                    Using gTracker As Graphics = Graphics.FromHwnd(Me.Handle)
                        Select Case BlockTracker.MouseMove(gTracker, bMouseDown, sender, e)

                            Case CTracker.CTracker.ActualActionEnumeration.None

                                Me.Cursor = MyCursors.cursorArrow

                            Case CTracker.CTracker.ActualActionEnumeration.MoveBlock

                                Me.Cursor = MyCursors.cursorMoveBlock
                                Exit Sub

                            Case CTracker.CTracker.ActualActionEnumeration.ChangeBlockHeight, CTracker.CTracker.ActualActionEnumeration.BlockRadiusChange

                                Me.Cursor = MyCursors.cursorChangeBlockHeight

                                Exit Sub

                            Case CTracker.CTracker.ActualActionEnumeration.ChangeBlockHeightandLength

                                Me.Cursor = MyCursors.cursorChangeBlockHeightLength
                                Exit Sub

                            Case CTracker.CTracker.ActualActionEnumeration.ChangeBlockLength

                                Me.Cursor = MyCursors.cursorChangeBlockLength
                                Exit Sub

                            Case CTracker.CTracker.ActualActionEnumeration.BlockRotation, CTracker.CTracker.ActualActionEnumeration.LineAngleBeginChange, CTracker.CTracker.ActualActionEnumeration.LineAngleEndChange

                                Me.Cursor = MyCursors.cursorChangeBlockAngle
                                Exit Sub

                            Case CTracker.CTracker.ActualActionEnumeration.BlockStartPosition

                                ' Moving the block's start position shows the same cursor as a
                                ' height change.
                                Me.Cursor = MyCursors.cursorChangeBlockHeight
                                Exit Sub

                        End Select
                    End Using

                End If

            Next

        End If


    End Sub

#End Region

End Class
