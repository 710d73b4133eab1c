' Runs the toolbar of the Visualization control: centring and size matching of the selected
' blocks, zoom steps, picture and display commands, and a timer that keeps each button's Enabled
' state in step with the selection and the menus. The selection lives in
' m_FileStatus.iSelectedBlocksPositions, where -1 marks an empty slot and any other value is used
' as an index both into the m_tbBlocks rows and into the Block array. Each geometry handler calls
' StoreData, writes new values into the matching m_tbBlocks rows, sets Block(...).Modified, raises
' FileModified and refreshes the control. Width and height matching copy from the first selected
' block to the others, and several buttons just forward to a menu item through PerformClick, so
' the toolbar and the menu share one handler.
Imports TechniforGlobalization.Translation
Imports UCConfiguration
Imports ctracker.DiaryTracker
Imports UCTranslation
Imports CommonStructure
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Drawing.Printing
Imports TFFontConversion
Imports Datamatrix

Partial Public Class Visualization
    Inherits System.Windows.Forms.UserControl


#Region "Varibles"


#End Region

#Region "Events"

#End Region

#Region "Toolba Buttons handling"
    ''' <summary>
    ''' Centres every selected block horizontally on the machine travel. The new X is half of
    ''' m_UC.m_Machine.CourseX minus half the block's width. The width is measured in pixels between
    ''' two extreme points and divided by sngPixelConversion to get machine units.
    ''' </summary>
    Private Sub btnHorizontalCentered_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHorizontalCentered.Click
        ' The handler runs only when iBlockPosition shows a current block. Without one, clicking
        ' it does nothing.
        If Not m_FileStatus.iBlockPosition = -1 Then

            ' Runs before any row is read or changed, so it comes ahead of the edits below.
            StoreData()

            For iBlock = 0 To m_FileStatus.iSelectedBlocksPositions.GetUpperBound(0)
                ' Empty slots (-1) are skipped, so the selection array may contain gaps.
                If Not m_FileStatus.iSelectedBlocksPositions(iBlock) = -1 Then
                    ' Blocks are told apart by the text of their BLOCKTYPE column. A type that
                    ' matches none of the cases keeps its X, but it is still flagged Modified and
                    ' still raises FileModified below.
                    Select Case CStr(m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iBlock)).Item("BLOCKTYPE"))

                        Case BLOCKTYPE.LINEAR
                            ' Example: with CourseX = 100, ExtremPoints(1).X - ExtremPoints(3).X =
                            ' 40 pixels and sngPixelConversion = 2, the width is 20 units and X =
                            ' 50 - 10 = 40, which puts the block's middle at 50.
                            m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iBlock)).Item("X") = _
                            (m_UC.m_Machine.CourseX / 2 - ((Block(m_FileStatus.iSelectedBlocksPositions(iBlock)).ExtremPoints(1).X - Block(m_FileStatus.iSelectedBlocksPositions(iBlock)).ExtremPoints(3).X) / 2 / sngPixelConversion))
                        ' For circular blocks, X is set straight to the middle of the travel, with
                        ' no half-width subtracted.
                        Case BLOCKTYPE.CIRCULAR
                            m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iBlock)).Item("X") = _
                            (m_UC.m_Machine.CourseX / 2)
                        Case BLOCKTYPE.FIGURE
                            Select Case CStr(m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iBlock)).Item("FIGURETYPE"))
                                Case FIGURETYPE.LOGO
                                    m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iBlock)).Item("X") = _
                                    (m_UC.m_Machine.CourseX / 2 - ((Block(m_FileStatus.iSelectedBlocksPositions(iBlock)).ExtremPoints(1).X - Block(m_FileStatus.iSelectedBlocksPositions(iBlock)).ExtremPoints(3).X) / 2 / sngPixelConversion))
                                ' A CIRCLE figure is placed like a circular block, with X at the
                                ' middle of the travel. Other figure types keep their X.
                                Case "CIRCLE"
                                    m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iBlock)).Item("X") = _
                                    (m_UC.m_Machine.CourseX / 2)
                            End Select

                        ' 2D codes measure their width between extreme points 2 and 0 instead of 1
                        ' and 3.
                        Case BLOCKTYPE.CODE2D
                            m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iBlock)).Item("X") = _
                            (m_UC.m_Machine.CourseX / 2 - ((Block(m_FileStatus.iSelectedBlocksPositions(iBlock)).ExtremPoints(2).X - Block(m_FileStatus.iSelectedBlocksPositions(iBlock)).ExtremPoints(0).X) / 2 / sngPixelConversion))
                    End Select

                    Block(m_FileStatus.iSelectedBlocksPositions(iBlock)).Modified = True

                    ' FileModified is raised inside the loop, so it fires once for each selected
                    ' block, not once per click.
                    RaiseEvent FileModified()
                End If
            Next
            ' One repaint after the loop shows all the moved blocks together.
            Me.Refresh()
        End If
    End Sub

    ''' <summary>
    ''' Centres every selected block vertically. Unlike the horizontal case, the middle here comes
    ''' from AxisPoints(0).Y in pixels rather than from a machine course. The whole pixel sum is
    ''' divided by sngPixelConversion at the end.
    ''' </summary>
    Private Sub btnVerticalCentered_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVerticalCentered.Click
        If Not m_FileStatus.iBlockPosition = -1 Then
            StoreData()

            For iBlock = 0 To m_FileStatus.iSelectedBlocksPositions.GetUpperBound(0)
                If Not m_FileStatus.iSelectedBlocksPositions(iBlock) = -1 Then
                    Select Case CStr(m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iBlock)).Item("BLOCKTYPE"))
                        Case BLOCKTYPE.LINEAR
                            ' Example: AxisPoints(0).Y = 400, ExtremPoints(3).Y -
                            ' ExtremPoints(1).Y = 60 pixels and sngPixelConversion = 2 give Y =
                            ' (200 + 30) / 2 = 115. Half the height is added here, where the
                            ' horizontal case subtracts it.
                            m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iBlock)).Item("Y") = _
                            (((AxisPoints(0).Y) / 2 + ((Block(m_FileStatus.iSelectedBlocksPositions(iBlock)).ExtremPoints(3).Y - Block(m_FileStatus.iSelectedBlocksPositions(iBlock)).ExtremPoints(1).Y) / 2)) / sngPixelConversion)

                        ' Circular blocks take the bare midpoint, with no height correction.
                        Case BLOCKTYPE.CIRCULAR
                            m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iBlock)).Item("Y") = _
                            ((AxisPoints(0).Y) / 2) / sngPixelConversion
                        Case BLOCKTYPE.FIGURE
                            Select Case CStr(m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iBlock)).Item("FIGURETYPE"))
                                Case FIGURETYPE.LOGO
                                    m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iBlock)).Item("Y") = _
                                    (((AxisPoints(0).Y) / 2 + ((Block(m_FileStatus.iSelectedBlocksPositions(iBlock)).ExtremPoints(3).Y - Block(m_FileStatus.iSelectedBlocksPositions(iBlock)).ExtremPoints(1).Y) / 2))) / sngPixelConversion

                                Case "CIRCLE"
                                    m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iBlock)).Item("Y") = _
                                    ((AxisPoints(0).Y) / 2) / sngPixelConversion
                            End Select
                        Case BLOCKTYPE.CODE2D
                            ' 2D codes measure their height between extreme points 0 and 2.
                            m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iBlock)).Item("Y") = _
                            (((AxisPoints(0).Y) / 2 + ((Block(m_FileStatus.iSelectedBlocksPositions(iBlock)).ExtremPoints(0).Y - Block(m_FileStatus.iSelectedBlocksPositions(iBlock)).ExtremPoints(2).Y) / 2))) / sngPixelConversion
                    End Select

                    Block(m_FileStatus.iSelectedBlocksPositions(iBlock)).Modified = True

                    ' As in horizontal centring, this event fires once for each selected block.
                    RaiseEvent FileModified()


                End If
            Next
            Me.Refresh()

        End If
    End Sub

    ''' <summary>
    ''' Matches the width of the later selected blocks to the first selected block, which serves as
    ''' the reference. Only circle targets change: they receive an XRADIUS. Other pairs of block
    ''' types are left as they are.
    ''' </summary>
    Private Sub btnStandardizeWidth_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStandardizeWidth.Click
        Dim iFirstSelectedBlock As Integer = -1, sSourceBlockType As String, sSourceFigureType As String, sTargetBlockType As String, sTargetFigureType As String

        ' Finds the first slot that is not -1. If every slot is -1, iFirstSelectedBlock stays -1
        ' and nothing is changed.
        For y = 0 To m_FileStatus.iSelectedBlocksPositions.GetUpperBound(0)
            If Not m_FileStatus.iSelectedBlocksPositions(y) = -1 Then
                iFirstSelectedBlock = y
                Exit For
            End If
        Next
        ' StoreData is called even when nothing is selected, because it comes before the selection
        ' test.
        StoreData()

        If Not iFirstSelectedBlock = -1 Then
            For iBlock = iFirstSelectedBlock To m_FileStatus.iSelectedBlocksPositions.GetUpperBound(0)

                If Not m_FileStatus.iSelectedBlocksPositions(iBlock) = -1 Then
                    ' The reference block itself is skipped, so it never changes.
                    If Not iBlock = iFirstSelectedBlock Then
                        ' The reference type is read again on each pass. It stays the same,
                        ' because the loop never writes to the reference row.
                        sSourceBlockType = m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iFirstSelectedBlock)).Item("BLOCKTYPE")

                        Select Case sSourceBlockType
                            Case BLOCKTYPE.LINEAR
                                Select Case CStr(m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iBlock)).Item("BLOCKTYPE"))
                                    Case BLOCKTYPE.FIGURE
                                        sTargetFigureType = m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iBlock)).Item("FIGURETYPE")

                                        Select Case sTargetFigureType
                                            Case "CIRCLE"
                                                ' A circle's radius is half the reference width.
                                                ' Example: extremes 1 and 3 are 60 pixels apart and
                                                ' sngPixelConversion = 3, which gives a width of 20
                                                ' units and XRADIUS = 10.
                                                m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iBlock)).Item("XRADIUS") = _
                                                (((Block(m_FileStatus.iSelectedBlocksPositions(iFirstSelectedBlock)).ExtremPoints(1).X - Block(m_FileStatus.iSelectedBlocksPositions(iFirstSelectedBlock)).ExtremPoints(3).X)) / sngPixelConversion) / 2
                                        End Select
                                End Select
                                ' The target is flagged Modified for any target type, even when no
                                ' column was written.
                                Block(m_FileStatus.iSelectedBlocksPositions(iBlock)).Modified = True

                            Case BLOCKTYPE.FIGURE
                                sSourceFigureType = m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iFirstSelectedBlock)).Item("FIGURETYPE")

                                Select Case sSourceFigureType
                                    Case FIGURETYPE.LOGO
                                        Select Case CStr(m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iBlock)).Item("BLOCKTYPE"))
                                            Case BLOCKTYPE.FIGURE
                                                sTargetFigureType = m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iBlock)).Item("FIGURETYPE")

                                                Select Case sTargetFigureType
                                                    Case "CIRCLE"
                                                        m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iBlock)).Item("XRADIUS") = _
                                                        (((Block(m_FileStatus.iSelectedBlocksPositions(iFirstSelectedBlock)).ExtremPoints(1).X - Block(m_FileStatus.iSelectedBlocksPositions(iFirstSelectedBlock)).ExtremPoints(3).X)) / sngPixelConversion) / 2
                                                End Select
                                        End Select
                                        Block(m_FileStatus.iSelectedBlocksPositions(iBlock)).Modified = True

                                    ' With a circle as the reference, only circle targets change,
                                    ' and they get the reference XRADIUS unchanged.
                                    Case "CIRCLE"
                                        Select Case CStr(m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iBlock)).Item("BLOCKTYPE"))

                                            Case BLOCKTYPE.FIGURE
                                                sTargetFigureType = m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iBlock)).Item("FIGURETYPE")

                                                Select Case sTargetFigureType
                                                    Case "CIRCLE"
                                                        m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iBlock)).Item("XRADIUS") = m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iFirstSelectedBlock)).Item("XRADIUS")
                                                End Select

                                        End Select
                                        Block(m_FileStatus.iSelectedBlocksPositions(iBlock)).Modified = True


                                End Select

                        End Select

                    End If


                End If
            Next

            ' Unlike centring, this event is raised once after the whole loop.
            RaiseEvent FileModified()
            Me.Refresh()
        End If
    End Sub


    ''' <summary>
    ''' Matches heights to the first selected block, converting between a HEIGHT column and a
    ''' circle's YRADIUS. A height maps to a radius of half its value, and a radius maps back to
    ''' twice its value. 2D codes are never changed, whether they are the reference or the target.
    ''' </summary>
    Private Sub btnStandardizeHeight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStandardizeHeight.Click
        Dim iFirstSelectedBlock As Integer = -1, sSourceBlockType As String, sSourceFigureType As String, sTargetBlockType As String, sTargetFigureType As String
        For y = 0 To m_FileStatus.iSelectedBlocksPositions.GetUpperBound(0)
            If Not m_FileStatus.iSelectedBlocksPositions(y) = -1 Then
                iFirstSelectedBlock = y
                Exit For
            End If
        Next
        StoreData()

        ' Nothing happens when no slot is selected, although StoreData has already run.
        If Not iFirstSelectedBlock = -1 Then
            For iBlock = iFirstSelectedBlock To m_FileStatus.iSelectedBlocksPositions.GetUpperBound(0)

                If Not m_FileStatus.iSelectedBlocksPositions(iBlock) = -1 Then
                    If Not iBlock = iFirstSelectedBlock Then
                        sSourceBlockType = m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iFirstSelectedBlock)).Item("BLOCKTYPE")
                        Select Case sSourceBlockType
                            ' A 2D code as the reference leaves every target unchanged and
                            ' unflagged.
                            Case BLOCKTYPE.CODE2D

                            Case BLOCKTYPE.FIGURE
                                sSourceFigureType = m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iFirstSelectedBlock)).Item("FIGURETYPE")

                                Select Case sSourceFigureType
                                    ' A logo reference copies its HEIGHT to logos and to
                                    ' non-figure blocks, and gives circles half of it.
                                    Case FIGURETYPE.LOGO
                                        Select Case CStr(m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iBlock)).Item("BLOCKTYPE"))
                                            Case BLOCKTYPE.CODE2D

                                            Case BLOCKTYPE.FIGURE
                                                sTargetFigureType = m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iBlock)).Item("FIGURETYPE")

                                                Select Case sTargetFigureType
                                                    Case FIGURETYPE.LOGO
                                                        m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iBlock)).Item("HEIGHT") = _
                                                                        m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iFirstSelectedBlock)).Item("HEIGHT")

                                                    ' Example: a reference HEIGHT of 12 gives a circle
                                                    ' YRADIUS of 6.
                                                    Case "CIRCLE"
                                                        m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iBlock)).Item("YRADIUS") = _
                                                        m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iFirstSelectedBlock)).Item("HEIGHT") / 2
                                                End Select

                                            ' Non-figure targets, other than 2D codes, take the
                                            ' HEIGHT column directly.
                                            Case Else
                                                m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iBlock)).Item("HEIGHT") = _
                                                        m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iFirstSelectedBlock)).Item("HEIGHT")
                                        End Select
                                        Block(m_FileStatus.iSelectedBlocksPositions(iBlock)).Modified = True

                                    ' A circle reference turns its YRADIUS into a height of twice
                                    ' that value. Example: YRADIUS 5 gives HEIGHT 10 on a logo or
                                    ' a linear block.
                                    Case "CIRCLE"
                                        Select Case CStr(m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iBlock)).Item("BLOCKTYPE"))

                                            Case BLOCKTYPE.CODE2D

                                            Case BLOCKTYPE.FIGURE
                                                sTargetFigureType = m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iBlock)).Item("FIGURETYPE")

                                                Select Case sTargetFigureType
                                                    Case FIGURETYPE.LOGO
                                                        m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iBlock)).Item("HEIGHT") = _
                                                            m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iFirstSelectedBlock)).Item("YRADIUS") * 2

                                                    Case "CIRCLE"
                                                        m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iBlock)).Item("YRADIUS") = _
                                                            m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iFirstSelectedBlock)).Item("YRADIUS")
                                                End Select
                                            ' Same doubling for non-figure targets.
                                            Case Else
                                                m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iBlock)).Item("HEIGHT") = _
                                            m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iFirstSelectedBlock)).Item("YRADIUS") * 2
                                        End Select
                                        Block(m_FileStatus.iSelectedBlocksPositions(iBlock)).Modified = True


                                End Select

                            ' Any other reference type, such as linear or circular, is treated as
                            ' having a HEIGHT column and is handled like a logo reference. Figure
                            ' references of other figure types fall through the inner Select and
                            ' change nothing.
                            Case Else
                                Select Case CStr(m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iBlock)).Item("BLOCKTYPE"))
                                    Case BLOCKTYPE.CODE2D
                                    Case BLOCKTYPE.FIGURE
                                        sTargetFigureType = m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iBlock)).Item("FIGURETYPE")

                                        Select Case sTargetFigureType
                                            Case FIGURETYPE.LOGO
                                                m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iBlock)).Item("HEIGHT") = _
                                                        m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iFirstSelectedBlock)).Item("HEIGHT")

                                            Case "CIRCLE"
                                                m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iBlock)).Item("YRADIUS") = m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iFirstSelectedBlock)).Item("HEIGHT") / 2
                                        End Select
                                    Case Else
                                        m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iBlock)).Item("HEIGHT") = _
                                                        m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iFirstSelectedBlock)).Item("HEIGHT")
                                End Select
                                ' This flag is set on every target here, including 2D codes that
                                ' were left unchanged.
                                Block(m_FileStatus.iSelectedBlocksPositions(iBlock)).Modified = True
                        End Select

                    End If
                End If
            Next

            RaiseEvent FileModified()
            Me.Refresh()
        End If
    End Sub


    ''' <summary>
    ''' Runs height matching first and width matching second, each through its own button. Each pass
    ''' calls StoreData and raises FileModified on its own.
    ''' </summary>
    Private Sub btnStandardizeSize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStandardizeSize.Click
        btnStandardizeHeight.PerformClick()
        btnStandardizeWidth.PerformClick()
    End Sub

    ''' <summary>
    ''' Polls the control state on each tick and sets which toolbar buttons are usable. Button
    ''' states therefore change at the next tick rather than right after a selection.
    ''' </summary>
    Private Sub tmrRefreshToolbar_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrRefreshToolbar.Tick
        Dim iSelectedCounter As Integer = 0
        Dim bGreaterThan1 As Boolean = False

        ' Zoom out is unavailable at x1 and zoom in at x4, the two ends of the range.
        btnZoomOut.Enabled = Not mnuZoomX1.Checked
        btnZoomIn.Enabled = Not mnuZoomX4.Checked

        ' These buttons copy the Enabled state of their menu items, so the menu logic decides when
        ' a picture can be deleted or edited.
        btnDeletePicture.Enabled = mnuDeletePicture.Enabled
        btnPictureProperties.Enabled = mnuPictureProperties.Enabled
        ' Centring needs only a current block, while the group below needs at least two selected
        ' blocks.
        btnHorizontalCentered.Enabled = Not m_FileStatus.iBlockPosition = -1
        btnVerticalCentered.Enabled = Not m_FileStatus.iBlockPosition = -1

        ' If the selection array is Nothing, the alignment and standardize buttons keep whatever
        ' state they had before.
        If Not m_FileStatus.iSelectedBlocksPositions Is Nothing Then
            For i = 0 To m_FileStatus.iSelectedBlocksPositions.GetUpperBound(0)
                ' Counts the real entries. Slots of -1, or any negative value, are not counted.
                If m_FileStatus.iSelectedBlocksPositions(i) >= 0 Then
                    iSelectedCounter = iSelectedCounter + 1
                End If
            Next

            bGreaterThan1 = (iSelectedCounter > 1)
            ' Enabled only when two or more blocks are selected. An array of length 0 or 1 cannot
            ' hold two entries.
            btnLeftAlign.Enabled = If(m_FileStatus.iSelectedBlocksPositions.Length <= 1, False, bGreaterThan1)

            ' All alignment and standardize buttons follow the left-align state.
            btnCenterAlign.Enabled = btnLeftAlign.Enabled
            btnRightAlign.Enabled = btnLeftAlign.Enabled
            btnTopAlign.Enabled = btnLeftAlign.Enabled
            btnMiddleAlign.Enabled = btnLeftAlign.Enabled
            btnBottomAlign.Enabled = btnLeftAlign.Enabled

            btnStandardizeHeight.Enabled = btnLeftAlign.Enabled
            btnStandardizeWidth.Enabled = btnLeftAlign.Enabled
            btnStandardizeSize.Enabled = btnLeftAlign.Enabled
        End If
    End Sub

    ''' <summary>
    ''' Steps down one zoom level. The x2 test comes before the x4 test, so a click that moves x4 to
    ''' x2 is not then also taken on to x1, as long as the menu click updates Checked when it runs.
    ''' </summary>
    Private Sub btnZoomOut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnZoomOut.Click
        If mnuZoomX2.Checked Then mnuZoomX1.PerformClick()
        If mnuZoomX4.Checked Then mnuZoomX2.PerformClick()
    End Sub

    ''' <summary>
    ''' Steps up one level. The x2 test comes first for the same reason, so going from x1 to x2 does
    ''' not carry on to x4 in the same click.
    ''' </summary>
    Private Sub btnZoomIn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnZoomIn.Click
        If mnuZoomX2.Checked Then mnuZoomX4.PerformClick()
        If mnuZoomX1.Checked Then mnuZoomX2.PerformClick()
    End Sub

    ''' <summary>
    ''' This and the following buttons only forward to their menu items, so each command is handled
    ''' by the menu's Click handler alone.
    ''' </summary>
    Private Sub btnGrid_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGrid.Click
        mnuDisplayGrid.PerformClick()
    End Sub

    Private Sub btnAddPicture_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddPicture.Click
        mnuAddPicture.PerformClick()
    End Sub

    Private Sub btnDeletePicture_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeletePicture.Click
        mnuDeletePicture.PerformClick()
    End Sub

    Private Sub btnPictureProperties_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPictureProperties.Click
        mnuPictureProperties.PerformClick()
    End Sub

    Private Sub btnNumberLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNumberLabel.Click
        mnuDisplayBlocksNumber.PerformClick()
    End Sub

#End Region


End Class
