' Handles the right-align button. The first selected block is the reference and stays where it is.
' Every later selected block has its "X" column in m_tbBlocks rewritten so that its right edge
' meets the reference's right edge. Rendered blocks report their edges in pixels through
' ExtremPoints, while table rows hold X in table units, and the code converts between the two with
' iXPosition and sngPixelConversion. Each moved X is then clamped to the machine course, the block
' is flagged Modified, FileModified is raised and the control repaints.
#Region "Imports"

Imports System.IO
Imports CommonStructure.Utilities
Imports System.Resources
Imports CommonStructure
Imports UCTranslation
Imports Communication
Imports Blocks
Imports Tracker
Imports Font
Imports CommonStructure.ViewSynchro.Course
Imports UCConfiguration


#End Region


Partial Public Class Visualization
    Inherits System.Windows.Forms.UserControl

#Region "Events Declaration"

#End Region ' Events Declaration

#Region "Variables Declaration"

    'Add flag to detect the sequence of file's Modification

#End Region 'Variables Declaration


    Private Sub btnRightAlign_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnRightAlign.Click

        ' Slot index of the first selected entry in iSelectedBlocksPositions, or -1 if nothing is
        ' selected. Its block is the alignment reference.
        Dim iWFirstBlockPosition As Integer
        ' Pixel origin of the drawing area, used so that pixel = X * sngPixelConversion +
        ' iXPosition.
        Dim iXPosition As Integer
        Dim i, j As Integer
        Dim element As DataRow
        Dim sBlockType As String
        Dim sBlockType2 As String
        Dim sFigureType2 As String


        ' Upper bound of the selection array. Slots holding -1 are unselected, and any other value
        ' is a row index into m_tbBlocks and Block.
        j = m_FileStatus.iSelectedBlocksPositions.GetUpperBound(0)

        iWFirstBlockPosition = -1


        ' Only the lowest selected slot is wanted, so the loop exits on the first hit.
        For i = 0 To j

            If m_FileStatus.iSelectedBlocksPositions(i) <> -1 Then

                iWFirstBlockPosition = i
                Exit For
            End If
        Next

        'Store
        StoreData()

        ' The origin shifts right by the panel width while the block parameter panel is visible.
        ' Pixel positions from ExtremPoints include that shift, so table X must subtract it.
        iXPosition = iXPixelOffset
        If pnlBlockParameters.Visible Then iXPosition += pnlBlockParameters.Width


        ' With no selection nothing is moved, no event is raised and there is no repaint.
        ' StoreData above has still run.
        If iWFirstBlockPosition <> -1 Then

            ' The loop starts at the reference slot, but the test below skips it, so only later
            ' selected slots are moved.
            For i = iWFirstBlockPosition To m_FileStatus.iSelectedBlocksPositions.GetUpperBound(0)

                ' when I right align the first selected block I want to do nothing
                'so i l'up is the index of the selected block 
                'that is not the first selected

                If m_FileStatus.iSelectedBlocksPositions(i) <> -1 AndAlso i <> iWFirstBlockPosition Then

                    ' The reference's block type picks the outer branch. It is read again on every
                    ' pass but does not change.
                    sBlockType = m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iWFirstBlockPosition))("BLOCKTYPE")

                    ' Linear reference: its edge is read in pixels from
                    ' Block(...).ExtremPoints(1).X, and each target type then shifts or sets its
                    ' own X.
                    If sBlockType = BLOCKTYPE.LINEAR(RENRENIAWritingMode.HumanReadable) Then

                        sBlockType2 = m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(i))("BLOCKTYPE")

                        If sBlockType2 = BLOCKTYPE.LINEAR(RENRENIAWritingMode.HumanReadable) Then

                            element = m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(i))

                            ' Shift by the pixel gap between the two blocks' ExtremPoints(1).X,
                            ' converted to table units. Example: target 500 px, reference 400 px,
                            ' sngPixelConversion 2, so X drops by 50 and the target's edge lands
                            ' on 400 px.
                            element("X") -= (Block(m_FileStatus.iSelectedBlocksPositions(i)).ExtremPoints(1).X - Block(m_FileStatus.iSelectedBlocksPositions(iWFirstBlockPosition)).ExtremPoints(1).X) / sngPixelConversion

                        ElseIf sBlockType2 = BLOCKTYPE.CIRCULAR(RENRENIAWritingMode.HumanReadable) Then

                            ' A circular target is set absolutely rather than shifted. The
                            ' reference edge is converted to table units and the target's RADIUS
                            ' is taken off, so X + RADIUS equals the edge. Example: edge 400 px,
                            ' iXPosition 20, conversion 2, RADIUS 15 gives X = 190 - 15 = 175.
                            m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(i))("X") = (Block(m_FileStatus.iSelectedBlocksPositions(iWFirstBlockPosition)).ExtremPoints(1).X - iXPosition) / sngPixelConversion - m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(i))("RADIUS")

                        ElseIf sBlockType2 = BLOCKTYPE.FIGURE(RENRENIAWritingMode.HumanReadable) Then

                            ' Figures split again by FIGURETYPE. A figure type other than LOGO or
                            ' "CIRCLE" is left unmoved, though it is still flagged Modified and
                            ' clamped.
                            sFigureType2 = m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(i))("FIGURETYPE")

                            If sFigureType2 = FIGURETYPE.LOGO(RENRENIAWritingMode.HumanReadable) Then

                                element = m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(i))

                                ' For a logo target the reference edge here is taken from
                                ' ExtremPoints(2), not ExtremPoints(1).
                                element("X") -= (Block(m_FileStatus.iSelectedBlocksPositions(i)).ExtremPoints(1).X - Block(m_FileStatus.iSelectedBlocksPositions(iWFirstBlockPosition)).ExtremPoints(2).X) / sngPixelConversion

                            ElseIf sFigureType2 = "CIRCLE" Then

                                ' Same as the circular case above, but a circle figure keeps its
                                ' horizontal extent in XRADIUS instead of RADIUS.
                                m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(i))("X") = (Block(m_FileStatus.iSelectedBlocksPositions(iWFirstBlockPosition)).ExtremPoints(1).X - iXPosition) / sngPixelConversion - m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(i))("XRADIUS")

                            End If

                        ElseIf sBlockType2 = BLOCKTYPE.CODE2D(RENRENIAWritingMode.HumanReadable) Then

                            element = m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(i))

                            element("X") -= (Block(m_FileStatus.iSelectedBlocksPositions(i)).ExtremPoints(1).X - Block(m_FileStatus.iSelectedBlocksPositions(iWFirstBlockPosition)).ExtremPoints(2).X) / sngPixelConversion

                        End If

                        ' Set for every target under a linear reference, including a target type
                        ' that matched no branch.
                        Block(m_FileStatus.iSelectedBlocksPositions(i)).Modified = True

                    ElseIf sBlockType = BLOCKTYPE.CIRCULAR(RENRENIAWritingMode.HumanReadable) Then

                        ' Circular reference: its edge is not taken from Block but rebuilt from
                        ' its own row as X + RADIUS in table units.
                        sBlockType2 = m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(i))("BLOCKTYPE")

                        If sBlockType2 = BLOCKTYPE.LINEAR(RENRENIAWritingMode.HumanReadable) Then

                            element = m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(i))

                            ' For a circular reference, its edge is rebuilt from its table row:
                            ' X * sngPixelConversion + iXPosition in pixels, plus its RADIUS. It
                            ' is not read from the reference's ExtremPoints.
                            element("X") -= (Block(m_FileStatus.iSelectedBlocksPositions(i)).ExtremPoints(1).X - (m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iWFirstBlockPosition))("X") * sngPixelConversion) - iXPosition) / sngPixelConversion - m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iWFirstBlockPosition))("RADIUS")

                        ElseIf sBlockType2 = BLOCKTYPE.CIRCULAR(RENRENIAWritingMode.HumanReadable) Then

                            ' Circular onto circular works entirely in table units: X_i = X_ref +
                            ' RADIUS_ref - RADIUS_i. Example: 100 + 30 - 10 = 120, so both rows
                            ' give X + RADIUS = 130. CInt rounds each operand first.
                            m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(i))("X") = CInt(m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iWFirstBlockPosition))("X")) + CInt(m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iWFirstBlockPosition))("RADIUS")) - CInt(m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(i))("RADIUS"))

                        ElseIf sBlockType2 = BLOCKTYPE.FIGURE(RENRENIAWritingMode.HumanReadable) Then

                            sFigureType2 = m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(i))("FIGURETYPE")

                            If sFigureType2 = FIGURETYPE.LOGO(RENRENIAWritingMode.HumanReadable) Then

                                element = m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(i))

                                ' A logo target measures its own edge from ExtremPoints(2), while
                                ' linear and 2D-code targets use ExtremPoints(1).
                                element("X") -= (Block(m_FileStatus.iSelectedBlocksPositions(i)).ExtremPoints(2).X - (m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iWFirstBlockPosition))("X") * sngPixelConversion) - iXPosition) / sngPixelConversion - m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iWFirstBlockPosition))("RADIUS")

                            ElseIf sFigureType2 = "CIRCLE" Then

                                ' Here the target's XRADIUS is not passed through CInt, unlike the
                                ' two reference operands.
                                m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(i))("X") = CInt(m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iWFirstBlockPosition))("X")) + CInt(m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iWFirstBlockPosition))("RADIUS")) - m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(i))("XRADIUS")

                            End If

                        ElseIf sBlockType2 = BLOCKTYPE.CODE2D(RENRENIAWritingMode.HumanReadable) Then

                            element = m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(i))

                            ' The edge used is the same rebuilt X + RADIUS as for a linear target,
                            ' so a 2D code lines up by its ExtremPoints(1) point.
                            element("X") -= (Block(m_FileStatus.iSelectedBlocksPositions(i)).ExtremPoints(1).X - (m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iWFirstBlockPosition))("X") * sngPixelConversion) - iXPosition) / sngPixelConversion - m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iWFirstBlockPosition))("RADIUS")

                        End If

                        Block(m_FileStatus.iSelectedBlocksPositions(i)).Modified = True


                    ElseIf sBlockType = BLOCKTYPE.FIGURE(RENRENIAWritingMode.HumanReadable) Then

                        ' Figure reference: this reads the reference's figure type into
                        ' sFigureType2. It must be re-read on every pass because the nested target
                        ' branches below overwrite the same variable with the target's figure
                        ' type.
                        sFigureType2 = m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iWFirstBlockPosition))("FIGURETYPE")

                        ' Logo reference: its edge is read in pixels from ExtremPoints(1).X, the
                        ' same as a linear reference, except for the 2D-code target.
                        If sFigureType2 = FIGURETYPE.LOGO(RENRENIAWritingMode.HumanReadable) Then

                            sBlockType2 = m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(i))("BLOCKTYPE")

                            If sBlockType2 = BLOCKTYPE.LINEAR(RENRENIAWritingMode.HumanReadable) Then

                                element = m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(i))

                                element("X") -= (Block(m_FileStatus.iSelectedBlocksPositions(i)).ExtremPoints(1).X - Block(m_FileStatus.iSelectedBlocksPositions(iWFirstBlockPosition)).ExtremPoints(1).X) / sngPixelConversion

                            ElseIf sBlockType2 = BLOCKTYPE.CIRCULAR(RENRENIAWritingMode.HumanReadable) Then

                                ' The circular target is set so that X + RADIUS equals the logo's
                                ' edge converted to table units.
                                m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(i))("X") = (Block(m_FileStatus.iSelectedBlocksPositions(iWFirstBlockPosition)).ExtremPoints(1).X - iXPosition) / sngPixelConversion - m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(i))("RADIUS")

                            ElseIf sBlockType2 = BLOCKTYPE.FIGURE(RENRENIAWritingMode.HumanReadable) Then

                                sFigureType2 = m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(i))("FIGURETYPE")

                                If sFigureType2 = FIGURETYPE.LOGO(RENRENIAWritingMode.HumanReadable) Then

                                    element = m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(i))

                                    element("X") -= (Block(m_FileStatus.iSelectedBlocksPositions(i)).ExtremPoints(1).X - Block(m_FileStatus.iSelectedBlocksPositions(iWFirstBlockPosition)).ExtremPoints(1).X) / sngPixelConversion

                                ElseIf sFigureType2 = "CIRCLE" Then

                                    m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(i))("X") = (Block(m_FileStatus.iSelectedBlocksPositions(iWFirstBlockPosition)).ExtremPoints(1).X - iXPosition) / sngPixelConversion - m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(i))("XRADIUS")

                                End If

                            ElseIf sBlockType2 = BLOCKTYPE.CODE2D(RENRENIAWritingMode.HumanReadable) Then

                                element = m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(i))

                                ' For a 2D-code target it is the target's ExtremPoints(2) that is
                                ' matched to the reference's ExtremPoints(1).
                                element("X") -= (Block(m_FileStatus.iSelectedBlocksPositions(i)).ExtremPoints(2).X - Block(m_FileStatus.iSelectedBlocksPositions(iWFirstBlockPosition)).ExtremPoints(1).X) / sngPixelConversion

                            End If

                            ' Flagged for a logo reference whatever the target type. A figure
                            ' reference of any other type reaches no Modified assignment.
                            Block(m_FileStatus.iSelectedBlocksPositions(i)).Modified = True

                        ElseIf sFigureType2 = "CIRCLE" Then

                            ' Circle-figure reference: its edge is rebuilt from its row as (X +
                            ' XRADIUS) * sngPixelConversion + iXPosition pixels.
                            sBlockType2 = m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(i))("BLOCKTYPE")

                            If sBlockType2 = BLOCKTYPE.LINEAR(RENRENIAWritingMode.HumanReadable) Then

                                element = m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(i))

                                ' Example: reference X 100, XRADIUS 20, conversion 2, iXPosition
                                ' 20 gives an edge of 260 px. A target at 300 px then has X
                                ' reduced by (300 - 260) / 2 = 20.
                                element("X") -= ((Block(m_FileStatus.iSelectedBlocksPositions(i)).ExtremPoints(1).X - (m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iWFirstBlockPosition))("X") * sngPixelConversion) - (m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iWFirstBlockPosition))("XRADIUS") * sngPixelConversion) - iXPosition) / sngPixelConversion)

                            ElseIf sBlockType2 = BLOCKTYPE.CIRCULAR(RENRENIAWritingMode.HumanReadable) Then

                                ' Table-unit alignment: the target's X + RADIUS is made equal to
                                ' the reference's X + XRADIUS.
                                m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(i))("X") = CInt(m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iWFirstBlockPosition))("X")) + CInt(m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iWFirstBlockPosition))("XRADIUS")) - CInt(m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(i))("RADIUS"))

                            ElseIf sBlockType2 = BLOCKTYPE.FIGURE(RENRENIAWritingMode.HumanReadable) Then

                                sFigureType2 = m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(i))("FIGURETYPE")

                                If sFigureType2 = FIGURETYPE.LOGO(RENRENIAWritingMode.HumanReadable) Then

                                    element = m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(i))

                                    ' A logo target again uses its ExtremPoints(2) against the
                                    ' rebuilt circle edge.
                                    element("X") -= ((Block(m_FileStatus.iSelectedBlocksPositions(i)).ExtremPoints(2).X - (m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iWFirstBlockPosition))("X") * sngPixelConversion) - (m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iWFirstBlockPosition))("XRADIUS") * sngPixelConversion) - iXPosition) / sngPixelConversion)

                                ElseIf sFigureType2 = "CIRCLE" Then

                                    ' Circle onto circle: X_i + XRADIUS_i is made equal to X_ref +
                                    ' XRADIUS_ref, each operand rounded by CInt.
                                    m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(i))("X") = CInt(m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iWFirstBlockPosition))("X")) + CInt(m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iWFirstBlockPosition))("XRADIUS")) - CInt(m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(i))("XRADIUS"))

                                End If

                            ElseIf sBlockType2 = BLOCKTYPE.CODE2D(RENRENIAWritingMode.HumanReadable) Then

                                element = m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(i))

                                element("X") -= ((Block(m_FileStatus.iSelectedBlocksPositions(i)).ExtremPoints(1).X - (m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iWFirstBlockPosition))("X") * sngPixelConversion) - (m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iWFirstBlockPosition))("XRADIUS") * sngPixelConversion) - iXPosition) / sngPixelConversion)

                            End If

                            ' Set for every target under a circle-figure reference.
                            Block(m_FileStatus.iSelectedBlocksPositions(i)).Modified = True

                        End If

                    ElseIf sBlockType = BLOCKTYPE.CODE2D(RENRENIAWritingMode.HumanReadable) Then

                        ' 2D-code reference: its pixel edge is ExtremPoints(1).X for every target
                        ' kind, including 2D-code targets.
                        sBlockType2 = m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(i))("BLOCKTYPE")

                        If sBlockType2 = BLOCKTYPE.LINEAR(RENRENIAWritingMode.HumanReadable) Then

                            element = m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(i))

                            ' Linear, logo and 2D-code targets are shifted by the pixel gap
                            ' between ExtremPoints(1) values, divided by sngPixelConversion.
                            element("X") -= (Block(m_FileStatus.iSelectedBlocksPositions(i)).ExtremPoints(1).X - Block(m_FileStatus.iSelectedBlocksPositions(iWFirstBlockPosition)).ExtremPoints(1).X) / sngPixelConversion

                        ElseIf sBlockType2 = BLOCKTYPE.CIRCULAR(RENRENIAWritingMode.HumanReadable) Then

                            ' Circular and circle-figure targets are instead set so that X plus
                            ' their radius column equals the converted edge.
                            m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(i))("X") = (Block(m_FileStatus.iSelectedBlocksPositions(iWFirstBlockPosition)).ExtremPoints(1).X - iXPosition) / sngPixelConversion - m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(i))("RADIUS")

                        ElseIf sBlockType2 = BLOCKTYPE.FIGURE(RENRENIAWritingMode.HumanReadable) Then

                            sFigureType2 = m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(i))("FIGURETYPE")

                            If sFigureType2 = FIGURETYPE.LOGO(RENRENIAWritingMode.HumanReadable) Then

                                element = m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(i))

                                element("X") -= (Block(m_FileStatus.iSelectedBlocksPositions(i)).ExtremPoints(1).X - Block(m_FileStatus.iSelectedBlocksPositions(iWFirstBlockPosition)).ExtremPoints(1).X) / sngPixelConversion

                            ElseIf sFigureType2 = "CIRCLE" Then

                                m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(i))("X") = (Block(m_FileStatus.iSelectedBlocksPositions(iWFirstBlockPosition)).ExtremPoints(1).X - iXPosition) / sngPixelConversion - m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(i))("XRADIUS")

                            End If

                        ElseIf sBlockType2 = BLOCKTYPE.CODE2D(RENRENIAWritingMode.HumanReadable) Then

                            element = m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(i))

                            element("X") -= (Block(m_FileStatus.iSelectedBlocksPositions(i)).ExtremPoints(1).X - Block(m_FileStatus.iSelectedBlocksPositions(iWFirstBlockPosition)).ExtremPoints(1).X) / sngPixelConversion

                        End If

                        ' A DMC reference, or any other block type, falls through without moving
                        ' or flagging the target, but the clamps below still apply to it.
                        Block(m_FileStatus.iSelectedBlocksPositions(i)).Modified = True

                    ElseIf sBlockType = BLOCKTYPE.DMC(RENRENIAWritingMode.HumanReadable) Then
                    End If

                    ' Adding some modifications in selected blocks

                    ' check if the block is not left of the machine out

                    If m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(i))("X") < 0 Then

                        ' Clamping acts on the stored X only. A block whose X is pulled back to 0
                        ' no longer lines up with the reference.
                        m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(i))("X") = 0

                    End If

                    ' check if the block is not right of the machine out

                    If m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(i))("X") > m_UC.m_Machine.CourseX Then

                        ' The upper bound is the machine course length, CourseX from
                        ' m_UC.m_Machine. Only X itself is bounded, not the block's right edge.
                        m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(i))("X") = m_UC.m_Machine.CourseX

                    End If

                End If

            Next i

            ' Raised once after the whole selection is processed, not once per block. It is raised
            ' even when the only selected block was the reference.
            RaiseEvent FileModified()

            ' Repaints so that the blocks are drawn at their new X values.
            Me.Refresh()

        End If

    End Sub

End Class
