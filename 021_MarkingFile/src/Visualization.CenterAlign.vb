' Aligns selected marking blocks on their horizontal centers when the center-align button is
' clicked. The lowest slot of the selection list that holds a selection becomes the reference, and
' each later selected block has its "X" column in m_tbBlocks rewritten. Which formula runs depends
' on the reference's type and the target's type. Linear, logo and 2D code targets get the
' reference center minus half their own width. Circular and circle targets get a center value,
' either computed from on-screen ExtremPoints or copied from the reference's X. Pixels and stored
' X are linked through iMoveOffset and sngPixelConversion, each result is clamped to the machine's
' CourseX range, and the control then raises FileModified and repaints.
Imports CommonStructure
Imports System.Math

Partial Public Class Visualization
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Each entry of m_FileStatus.iSelectedBlocksPositions is either -1 for an empty slot or a row
    ''' index that serves both m_tbBlocks.Rows and Block(). Only the X column is ever written here,
    ''' never Y.
    ''' </summary>
    Private Sub btnCenterAlign_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCenterAlign.Click
        Dim i As Integer
        ' Stays -1 when no slot holds a selection. In that case nothing after StoreData happens:
        ' no event is raised and there is no repaint.
        Dim FirstSelected As Integer = -1
        Dim iMoveOffset As Integer

        ' The reference is the lowest array slot that is not -1, whatever row index it holds.
        For i = 0 To m_FileStatus.iSelectedBlocksPositions.GetUpperBound(0)
            If m_FileStatus.iSelectedBlocksPositions(i) <> -1 Then
                FirstSelected = i
                Exit For
            End If
        Next

        ' StoreData runs before any row is read or written, and it runs even when nothing is
        ' selected.
        StoreData()

        ' The formulas treat a stored X as pixel = X * sngPixelConversion + iMoveOffset. Turning a
        ' pixel center back into X therefore subtracts this offset and divides by
        ' sngPixelConversion. The parameter panel's width is part of the offset only while the
        ' panel is visible.
        iMoveOffset = Me.iXPixelOffset
        If Me.pnlBlockParameters.Visible = True Then iMoveOffset += Me.pnlBlockParameters.Width

        If FirstSelected <> -1 Then
            For i = FirstSelected To m_FileStatus.iSelectedBlocksPositions.GetUpperBound(0)
                ' The loop starts at the reference slot but skips it and skips -1 slots, so the
                ' reference block itself is never moved.
                If m_FileStatus.iSelectedBlocksPositions(i) <> -1 AndAlso i <> FirstSelected Then
                    ' The reference type is read as BLOCKTYPE text and compared with the
                    ' human-readable names from CommonStructure.BLOCKTYPE. A reference type that
                    ' matches no case writes no X, yet the clamping below still runs for each
                    ' target.
                    Select Case CType(m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(FirstSelected))("BLOCKTYPE"), String)
                        ' For a linear reference, its pixel center is the midpoint of
                        ' ExtremPoints(3).X and ExtremPoints(1).X. Every matched target below gets
                        ' an absolute X computed from that center rather than a shift.
                        Case CommonStructure.BLOCKTYPE.LINEAR(RENRENIAWritingMode.HumanReadable)
                            Select Case CType(m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(i))("BLOCKTYPE"), String)
                                Case CommonStructure.BLOCKTYPE.LINEAR(RENRENIAWritingMode.HumanReadable)
                                    ' Linear target: half of its own width (ExtremPoints 1 minus
                                    ' 3) is subtracted so its middle lands on the reference
                                    ' center. Example: reference points 100 and 300 give center
                                    ' 200. A target 60 wide gives 200 - 30 = 170. With iMoveOffset
                                    ' 20 and sngPixelConversion 4, the stored X is (170 - 20) / 4
                                    ' = 37.5.
                                    m_tbBlocks.Rows(Me.m_FileStatus.iSelectedBlocksPositions(i))("X") = (Block(m_FileStatus.iSelectedBlocksPositions(FirstSelected)).ExtremPoints(3).X + (Block(m_FileStatus.iSelectedBlocksPositions(FirstSelected)).ExtremPoints(1).X - Block(Me.m_FileStatus.iSelectedBlocksPositions(FirstSelected)).ExtremPoints(3).X) / 2 - (Block(Me.m_FileStatus.iSelectedBlocksPositions(i)).ExtremPoints(1).X - Block(Me.m_FileStatus.iSelectedBlocksPositions(i)).ExtremPoints(3).X) / 2 - iMoveOffset) / sngPixelConversion
                                Case CommonStructure.BLOCKTYPE.CIRCULAR(RENRENIAWritingMode.HumanReadable)
                                    ' Circular target: no half-width is subtracted, so the value
                                    ' written is the reference center itself converted back to X.
                                    m_tbBlocks.Rows(Me.m_FileStatus.iSelectedBlocksPositions(i))("X") = (Block(m_FileStatus.iSelectedBlocksPositions(FirstSelected)).ExtremPoints(3).X + (Block(m_FileStatus.iSelectedBlocksPositions(FirstSelected)).ExtremPoints(1).X - Block(Me.m_FileStatus.iSelectedBlocksPositions(FirstSelected)).ExtremPoints(3).X) / 2 - iMoveOffset) / sngPixelConversion
                                Case CommonStructure.BLOCKTYPE.FIGURE(RENRENIAWritingMode.HumanReadable)
                                    ' Figure targets branch again on FIGURETYPE. Logo figures are
                                    ' placed like linear marks and "CIRCLE" figures like circular
                                    ' ones; any other figure type keeps its X.
                                    Select Case CType(m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(i))("FIGURETYPE"), String)
                                        Case CommonStructure.FIGURETYPE.LOGO(RENRENIAWritingMode.HumanReadable)
                                            m_tbBlocks.Rows(Me.m_FileStatus.iSelectedBlocksPositions(i))("X") = (Block(m_FileStatus.iSelectedBlocksPositions(FirstSelected)).ExtremPoints(3).X + (Block(m_FileStatus.iSelectedBlocksPositions(FirstSelected)).ExtremPoints(1).X - Block(Me.m_FileStatus.iSelectedBlocksPositions(FirstSelected)).ExtremPoints(3).X) / 2 - (Block(Me.m_FileStatus.iSelectedBlocksPositions(i)).ExtremPoints(1).X - Block(Me.m_FileStatus.iSelectedBlocksPositions(i)).ExtremPoints(3).X) / 2 - iMoveOffset) / sngPixelConversion
                                        Case "CIRCLE"
                                            m_tbBlocks.Rows(Me.m_FileStatus.iSelectedBlocksPositions(i))("X") = (Block(m_FileStatus.iSelectedBlocksPositions(FirstSelected)).ExtremPoints(3).X + (Block(m_FileStatus.iSelectedBlocksPositions(FirstSelected)).ExtremPoints(1).X - Block(Me.m_FileStatus.iSelectedBlocksPositions(FirstSelected)).ExtremPoints(3).X) / 2 - iMoveOffset) / sngPixelConversion
                                    End Select
                                Case CommonStructure.BLOCKTYPE.CODE2D(RENRENIAWritingMode.HumanReadable)
                                    ' 2D code target: its half-width comes from ExtremPoints(2)
                                    ' and ExtremPoints(0), not from the 3 and 1 pair used for
                                    ' linear marks.
                                    m_tbBlocks.Rows(Me.m_FileStatus.iSelectedBlocksPositions(i))("X") = (Block(m_FileStatus.iSelectedBlocksPositions(FirstSelected)).ExtremPoints(3).X + (Block(m_FileStatus.iSelectedBlocksPositions(FirstSelected)).ExtremPoints(1).X - Block(Me.m_FileStatus.iSelectedBlocksPositions(FirstSelected)).ExtremPoints(3).X) / 2 - (Block(Me.m_FileStatus.iSelectedBlocksPositions(i)).ExtremPoints(2).X - Block(Me.m_FileStatus.iSelectedBlocksPositions(i)).ExtremPoints(0).X) / 2 - iMoveOffset) / sngPixelConversion
                            End Select
                            ' Set after every target, even one whose type or figure type matched
                            ' no case and whose X was left as it was.
                            Block(Me.m_FileStatus.iSelectedBlocksPositions(i)).Modified = True
                        ' For a circular reference, its stored X is taken as its center. Converted
                        ' to pixels as X * sngPixelConversion + iMoveOffset, it is compared with
                        ' the target's center, the midpoint of the target's ExtremPoints(0).X and
                        ' ExtremPoints(1).X.
                        Case CommonStructure.BLOCKTYPE.CIRCULAR(RENRENIAWritingMode.HumanReadable)
                            Select Case CType(m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(i))("BLOCKTYPE"), String)
                                Case CommonStructure.BLOCKTYPE.LINEAR(RENRENIAWritingMode.HumanReadable)
                                    ' The target is shifted by the pixel gap divided by
                                    ' sngPixelConversion instead of being placed absolutely.
                                    ' Example: reference X 50, conversion 4 and offset 20 give 220
                                    ' px. A target centered at 240 px is 20 px too far right, so
                                    ' its X drops by 5.
                                    m_tbBlocks.Rows(Me.m_FileStatus.iSelectedBlocksPositions(i))("X") = m_tbBlocks.Rows(Me.m_FileStatus.iSelectedBlocksPositions(i))("X") - ((Block(Me.m_FileStatus.iSelectedBlocksPositions(i)).ExtremPoints(0).X + (Block(Me.m_FileStatus.iSelectedBlocksPositions(i)).ExtremPoints(1).X - Block(Me.m_FileStatus.iSelectedBlocksPositions(i)).ExtremPoints(0).X) / 2 - m_tbBlocks.Rows(Me.m_FileStatus.iSelectedBlocksPositions(FirstSelected))("X") * sngPixelConversion - iMoveOffset) / sngPixelConversion)
                                Case CommonStructure.BLOCKTYPE.CIRCULAR(RENRENIAWritingMode.HumanReadable)
                                    ' Circular onto circular: both X values are centers, so the
                                    ' reference X is copied directly with no pixel round trip.
                                    m_tbBlocks.Rows(Me.m_FileStatus.iSelectedBlocksPositions(i))("X") = m_tbBlocks.Rows(Me.m_FileStatus.iSelectedBlocksPositions(FirstSelected))("X")
                                Case CommonStructure.BLOCKTYPE.FIGURE(RENRENIAWritingMode.HumanReadable)
                                    Select Case CType(m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(i))("FIGURETYPE"), String)
                                        Case CommonStructure.FIGURETYPE.LOGO(RENRENIAWritingMode.HumanReadable)
                                            ' A logo figure target is shifted with the same
                                            ' formula as a linear target.
                                            m_tbBlocks.Rows(Me.m_FileStatus.iSelectedBlocksPositions(i))("X") = m_tbBlocks.Rows(Me.m_FileStatus.iSelectedBlocksPositions(i))("X") - ((Block(Me.m_FileStatus.iSelectedBlocksPositions(i)).ExtremPoints(0).X + (Block(Me.m_FileStatus.iSelectedBlocksPositions(i)).ExtremPoints(1).X - Block(Me.m_FileStatus.iSelectedBlocksPositions(i)).ExtremPoints(0).X) / 2 - m_tbBlocks.Rows(Me.m_FileStatus.iSelectedBlocksPositions(FirstSelected))("X") * sngPixelConversion - iMoveOffset) / sngPixelConversion)
                                        Case "CIRCLE"
                                            ' A circle figure target copies the reference X, just
                                            ' like a circular target.
                                            m_tbBlocks.Rows(Me.m_FileStatus.iSelectedBlocksPositions(i))("X") = m_tbBlocks.Rows(Me.m_FileStatus.iSelectedBlocksPositions(FirstSelected))("X")
                                    End Select
                                Case CommonStructure.BLOCKTYPE.CODE2D(RENRENIAWritingMode.HumanReadable)
                                    m_tbBlocks.Rows(Me.m_FileStatus.iSelectedBlocksPositions(i))("X") = m_tbBlocks.Rows(Me.m_FileStatus.iSelectedBlocksPositions(i))("X") - ((Block(Me.m_FileStatus.iSelectedBlocksPositions(i)).ExtremPoints(0).X + (Block(Me.m_FileStatus.iSelectedBlocksPositions(i)).ExtremPoints(1).X - Block(Me.m_FileStatus.iSelectedBlocksPositions(i)).ExtremPoints(0).X) / 2 - m_tbBlocks.Rows(Me.m_FileStatus.iSelectedBlocksPositions(FirstSelected))("X") * sngPixelConversion - iMoveOffset) / sngPixelConversion) 'alignment in the center of a Circular mark
                            End Select
                            Block(Me.m_FileStatus.iSelectedBlocksPositions(i)).Modified = True
                        ' A figure reference branches on its own FIGURETYPE. A figure that is
                        ' neither a logo nor "CIRCLE" moves nothing and sets no Modified flag.
                        Case CommonStructure.BLOCKTYPE.FIGURE(RENRENIAWritingMode.HumanReadable)
                            Select Case CType(m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(FirstSelected))("FIGURETYPE"), String)
                                Case CommonStructure.FIGURETYPE.LOGO(RENRENIAWritingMode.HumanReadable)
                                    Select Case CType(m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(i))("BLOCKTYPE"), String)
                                        Case CommonStructure.BLOCKTYPE.LINEAR(RENRENIAWritingMode.HumanReadable)
                                            ' For a logo reference, both centers are midpoints of
                                            ' ExtremPoints(0).X and (1).X in pixels. iMoveOffset
                                            ' cancels out of the difference, so only
                                            ' sngPixelConversion scales the shift. Example: 240 px
                                            ' against 200 px with conversion 4 lowers X by 10.
                                            m_tbBlocks.Rows(Me.m_FileStatus.iSelectedBlocksPositions(i))("X") = m_tbBlocks.Rows(Me.m_FileStatus.iSelectedBlocksPositions(i))("X") - ((Block(Me.m_FileStatus.iSelectedBlocksPositions(i)).ExtremPoints(0).X + (Block(Me.m_FileStatus.iSelectedBlocksPositions(i)).ExtremPoints(1).X - Block(Me.m_FileStatus.iSelectedBlocksPositions(i)).ExtremPoints(0).X) / 2 - (Block(Me.m_FileStatus.iSelectedBlocksPositions(FirstSelected)).ExtremPoints(0).X + (Block(Me.m_FileStatus.iSelectedBlocksPositions(FirstSelected)).ExtremPoints(1).X - Block(Me.m_FileStatus.iSelectedBlocksPositions(FirstSelected)).ExtremPoints(0).X) / 2)) / sngPixelConversion) 'alignment in the center of a Logo mark
                                        Case CommonStructure.BLOCKTYPE.CIRCULAR(RENRENIAWritingMode.HumanReadable)
                                            ' A circular target gets an absolute X from the logo's
                                            ' pixel center. The offset is removed here because a
                                            ' position is being converted, not a difference.
                                            m_tbBlocks.Rows(Me.m_FileStatus.iSelectedBlocksPositions(i))("X") = (Block(m_FileStatus.iSelectedBlocksPositions(FirstSelected)).ExtremPoints(0).X + (Block(m_FileStatus.iSelectedBlocksPositions(FirstSelected)).ExtremPoints(1).X - Block(Me.m_FileStatus.iSelectedBlocksPositions(FirstSelected)).ExtremPoints(0).X) / 2 - iMoveOffset) / sngPixelConversion
                                        Case CommonStructure.BLOCKTYPE.FIGURE(RENRENIAWritingMode.HumanReadable)
                                            Select Case CType(m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(i))("FIGURETYPE"), String)
                                                Case CommonStructure.FIGURETYPE.LOGO(RENRENIAWritingMode.HumanReadable)
                                                    m_tbBlocks.Rows(Me.m_FileStatus.iSelectedBlocksPositions(i))("X") = m_tbBlocks.Rows(Me.m_FileStatus.iSelectedBlocksPositions(i))("X") - ((Block(Me.m_FileStatus.iSelectedBlocksPositions(i)).ExtremPoints(0).X + (Block(Me.m_FileStatus.iSelectedBlocksPositions(i)).ExtremPoints(1).X - Block(Me.m_FileStatus.iSelectedBlocksPositions(i)).ExtremPoints(0).X) / 2 - (Block(Me.m_FileStatus.iSelectedBlocksPositions(FirstSelected)).ExtremPoints(0).X + (Block(Me.m_FileStatus.iSelectedBlocksPositions(FirstSelected)).ExtremPoints(1).X - Block(Me.m_FileStatus.iSelectedBlocksPositions(FirstSelected)).ExtremPoints(0).X) / 2)) / sngPixelConversion)
                                                Case "CIRCLE"
                                                    ' A circle figure target is placed absolutely, like
                                                    ' a circular target.
                                                    m_tbBlocks.Rows(Me.m_FileStatus.iSelectedBlocksPositions(i))("X") = (Block(m_FileStatus.iSelectedBlocksPositions(FirstSelected)).ExtremPoints(0).X + (Block(m_FileStatus.iSelectedBlocksPositions(FirstSelected)).ExtremPoints(1).X - Block(Me.m_FileStatus.iSelectedBlocksPositions(FirstSelected)).ExtremPoints(0).X) / 2 - iMoveOffset) / sngPixelConversion
                                            End Select
                                        Case CommonStructure.BLOCKTYPE.CODE2D(RENRENIAWritingMode.HumanReadable)
                                            m_tbBlocks.Rows(Me.m_FileStatus.iSelectedBlocksPositions(i))("X") = m_tbBlocks.Rows(Me.m_FileStatus.iSelectedBlocksPositions(i))("X") - ((Block(Me.m_FileStatus.iSelectedBlocksPositions(i)).ExtremPoints(0).X + (Block(Me.m_FileStatus.iSelectedBlocksPositions(i)).ExtremPoints(1).X - Block(Me.m_FileStatus.iSelectedBlocksPositions(i)).ExtremPoints(0).X) / 2 - (Block(Me.m_FileStatus.iSelectedBlocksPositions(FirstSelected)).ExtremPoints(0).X + (Block(Me.m_FileStatus.iSelectedBlocksPositions(FirstSelected)).ExtremPoints(1).X - Block(Me.m_FileStatus.iSelectedBlocksPositions(FirstSelected)).ExtremPoints(0).X) / 2)) / sngPixelConversion)
                                    End Select
                                    Block(Me.m_FileStatus.iSelectedBlocksPositions(i)).Modified = True
                                ' A circle-figure reference is handled exactly like a circular
                                ' reference: its stored X is treated as its center, and circular
                                ' or circle targets copy it.
                                Case "CIRCLE"
                                    Select Case CType(m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(i))("BLOCKTYPE"), String)
                                        Case CommonStructure.BLOCKTYPE.LINEAR(RENRENIAWritingMode.HumanReadable)
                                            m_tbBlocks.Rows(Me.m_FileStatus.iSelectedBlocksPositions(i))("X") = m_tbBlocks.Rows(Me.m_FileStatus.iSelectedBlocksPositions(i))("X") - ((Block(Me.m_FileStatus.iSelectedBlocksPositions(i)).ExtremPoints(0).X + (Block(Me.m_FileStatus.iSelectedBlocksPositions(i)).ExtremPoints(1).X - Block(Me.m_FileStatus.iSelectedBlocksPositions(i)).ExtremPoints(0).X) / 2 - m_tbBlocks.Rows(Me.m_FileStatus.iSelectedBlocksPositions(FirstSelected))("X") * sngPixelConversion - iMoveOffset) / sngPixelConversion) 'alignment in the center of a Circular mark
                                        Case CommonStructure.BLOCKTYPE.CIRCULAR(RENRENIAWritingMode.HumanReadable)
                                            m_tbBlocks.Rows(Me.m_FileStatus.iSelectedBlocksPositions(i))("X") = m_tbBlocks.Rows(Me.m_FileStatus.iSelectedBlocksPositions(FirstSelected))("X")
                                        Case CommonStructure.BLOCKTYPE.FIGURE(RENRENIAWritingMode.HumanReadable)
                                            Select Case CType(m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(i))("FIGURETYPE"), String)
                                                Case CommonStructure.FIGURETYPE.LOGO(RENRENIAWritingMode.HumanReadable)
                                                    m_tbBlocks.Rows(Me.m_FileStatus.iSelectedBlocksPositions(i))("X") = m_tbBlocks.Rows(Me.m_FileStatus.iSelectedBlocksPositions(i))("X") - ((Block(Me.m_FileStatus.iSelectedBlocksPositions(i)).ExtremPoints(0).X + (Block(Me.m_FileStatus.iSelectedBlocksPositions(i)).ExtremPoints(1).X - Block(Me.m_FileStatus.iSelectedBlocksPositions(i)).ExtremPoints(0).X) / 2 - m_tbBlocks.Rows(Me.m_FileStatus.iSelectedBlocksPositions(FirstSelected))("X") * sngPixelConversion - iMoveOffset) / sngPixelConversion)
                                                Case "CIRCLE"
                                                    m_tbBlocks.Rows(Me.m_FileStatus.iSelectedBlocksPositions(i))("X") = m_tbBlocks.Rows(Me.m_FileStatus.iSelectedBlocksPositions(FirstSelected))("X")
                                            End Select
                                        Case CommonStructure.BLOCKTYPE.CODE2D(RENRENIAWritingMode.HumanReadable)
                                            m_tbBlocks.Rows(Me.m_FileStatus.iSelectedBlocksPositions(i))("X") = m_tbBlocks.Rows(Me.m_FileStatus.iSelectedBlocksPositions(i))("X") - ((Block(Me.m_FileStatus.iSelectedBlocksPositions(i)).ExtremPoints(0).X + (Block(Me.m_FileStatus.iSelectedBlocksPositions(i)).ExtremPoints(1).X - Block(Me.m_FileStatus.iSelectedBlocksPositions(i)).ExtremPoints(0).X) / 2 - m_tbBlocks.Rows(Me.m_FileStatus.iSelectedBlocksPositions(FirstSelected))("X") * sngPixelConversion - iMoveOffset) / sngPixelConversion) 'alignment in the center of a Circular mark
                                    End Select
                                    Block(Me.m_FileStatus.iSelectedBlocksPositions(i)).Modified = True
                            End Select
                        ' For a 2D code reference, shifted targets compare against the midpoint of
                        ' its ExtremPoints 0 and 1. Circular and circle targets are instead placed
                        ' at the midpoint of points 3 and 1, so the two kinds of target follow
                        ' different reference centers whenever those points differ.
                        Case CommonStructure.BLOCKTYPE.CODE2D(RENRENIAWritingMode.HumanReadable)
                            Select Case CType(m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(i))("BLOCKTYPE"), String)
                                Case CommonStructure.BLOCKTYPE.LINEAR(RENRENIAWritingMode.HumanReadable)
                                    ' The shift is the difference of the two pixel midpoints
                                    ' divided by sngPixelConversion. The offset cancels as in the
                                    ' logo case.
                                    m_tbBlocks.Rows(Me.m_FileStatus.iSelectedBlocksPositions(i))("X") = m_tbBlocks.Rows(Me.m_FileStatus.iSelectedBlocksPositions(i))("X") - ((Block(Me.m_FileStatus.iSelectedBlocksPositions(i)).ExtremPoints(0).X + (Block(Me.m_FileStatus.iSelectedBlocksPositions(i)).ExtremPoints(1).X - Block(Me.m_FileStatus.iSelectedBlocksPositions(i)).ExtremPoints(0).X) / 2 - (Block(Me.m_FileStatus.iSelectedBlocksPositions(FirstSelected)).ExtremPoints(0).X + (Block(Me.m_FileStatus.iSelectedBlocksPositions(FirstSelected)).ExtremPoints(1).X - Block(Me.m_FileStatus.iSelectedBlocksPositions(FirstSelected)).ExtremPoints(0).X) / 2)) / sngPixelConversion)
                                Case CommonStructure.BLOCKTYPE.CIRCULAR(RENRENIAWritingMode.HumanReadable)
                                    m_tbBlocks.Rows(Me.m_FileStatus.iSelectedBlocksPositions(i))("X") = (Block(m_FileStatus.iSelectedBlocksPositions(FirstSelected)).ExtremPoints(3).X + (Block(m_FileStatus.iSelectedBlocksPositions(FirstSelected)).ExtremPoints(1).X - Block(Me.m_FileStatus.iSelectedBlocksPositions(FirstSelected)).ExtremPoints(3).X) / 2 - iMoveOffset) / sngPixelConversion 'alignment in the center of a Circular mark
                                Case CommonStructure.BLOCKTYPE.FIGURE(RENRENIAWritingMode.HumanReadable)
                                    Select Case CType(m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(i))("FIGURETYPE"), String)
                                        Case CommonStructure.FIGURETYPE.LOGO(RENRENIAWritingMode.HumanReadable)
                                            m_tbBlocks.Rows(Me.m_FileStatus.iSelectedBlocksPositions(i))("X") = m_tbBlocks.Rows(Me.m_FileStatus.iSelectedBlocksPositions(i))("X") - ((Block(Me.m_FileStatus.iSelectedBlocksPositions(i)).ExtremPoints(0).X + (Block(Me.m_FileStatus.iSelectedBlocksPositions(i)).ExtremPoints(1).X - Block(Me.m_FileStatus.iSelectedBlocksPositions(i)).ExtremPoints(0).X) / 2 - (Block(Me.m_FileStatus.iSelectedBlocksPositions(FirstSelected)).ExtremPoints(0).X + (Block(Me.m_FileStatus.iSelectedBlocksPositions(FirstSelected)).ExtremPoints(1).X - Block(Me.m_FileStatus.iSelectedBlocksPositions(FirstSelected)).ExtremPoints(0).X) / 2)) / sngPixelConversion)
                                        Case "CIRCLE"
                                            m_tbBlocks.Rows(Me.m_FileStatus.iSelectedBlocksPositions(i))("X") = (Block(m_FileStatus.iSelectedBlocksPositions(FirstSelected)).ExtremPoints(3).X + (Block(m_FileStatus.iSelectedBlocksPositions(FirstSelected)).ExtremPoints(1).X - Block(Me.m_FileStatus.iSelectedBlocksPositions(FirstSelected)).ExtremPoints(3).X) / 2 - iMoveOffset) / sngPixelConversion 'alignment in the center of a Circular mark
                                    End Select
                                Case CommonStructure.BLOCKTYPE.CODE2D(RENRENIAWritingMode.HumanReadable)
                                    m_tbBlocks.Rows(Me.m_FileStatus.iSelectedBlocksPositions(i))("X") = m_tbBlocks.Rows(Me.m_FileStatus.iSelectedBlocksPositions(i))("X") - ((Block(Me.m_FileStatus.iSelectedBlocksPositions(i)).ExtremPoints(0).X + (Block(Me.m_FileStatus.iSelectedBlocksPositions(i)).ExtremPoints(1).X - Block(Me.m_FileStatus.iSelectedBlocksPositions(i)).ExtremPoints(0).X) / 2 - (Block(Me.m_FileStatus.iSelectedBlocksPositions(FirstSelected)).ExtremPoints(0).X + (Block(Me.m_FileStatus.iSelectedBlocksPositions(FirstSelected)).ExtremPoints(1).X - Block(Me.m_FileStatus.iSelectedBlocksPositions(FirstSelected)).ExtremPoints(0).X) / 2)) / sngPixelConversion)
                            End Select
                            Block(Me.m_FileStatus.iSelectedBlocksPositions(i)).Modified = True
                        Case CommonStructure.BLOCKTYPE.DMC(RENRENIAWritingMode.HumanReadable)
                            'dmc alignment is not ready yet
                    End Select

                    ' Clamping runs for every target, including targets whose X was not changed in
                    ' this pass. A block pushed below 0 or past the machine's CourseX stops at
                    ' that limit and is then no longer centered.
                    If m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(i))("X") < 0 Then
                        m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(i))("X") = 0
                    End If
                    If m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(i))("X") > m_UC.m_Machine.CourseX Then
                        m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(i))("X") = m_UC.m_Machine.CourseX
                    End If
                End If
            Next
            ' Raised once after the loop, only when a reference existed, whether or not any X
            ' actually changed. Refresh then repaints the control so the new positions show.
            RaiseEvent FileModified()
            Me.Refresh()
        End If
    End Sub

End Class
