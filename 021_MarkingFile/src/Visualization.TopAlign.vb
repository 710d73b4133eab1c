' Aligns the tops of the selected marking blocks to the top of the first selected block when the
' top-align button is clicked. The first slot of m_FileStatus.iSelectedBlocksPositions that isn't
' -1 gives the reference row, and every later selected slot names a row of m_tbBlocks whose Y
' column is rewritten in table units. The tops of linear blocks, logos and 2D codes are read in
' screen pixels from Block(...).ExtremPoints. Circular blocks and circle figures keep their top in
' the table as Y minus RADIUS or YRADIUS. The code treats pixel Y as table Y times
' sngPixelConversion plus iYPixelOffset and converts between the two that way. StoreData runs
' before any change; afterwards the handled blocks are flagged Modified, FileModified is raised
' and the control is repainted.
Option Strict Off
Option Explicit On 

Imports Datamatrix.DataMatrix
Imports TorroZa
Imports PictureStamping
Imports PictureMicroAdjust
Imports System.Math
Imports System.Windows.Forms
Imports MarkingFile.Management
Imports CommonStructure
Imports CTracker
Imports Communication
Imports MarkingFile.Tables
Imports UCTranslation

Partial Public Class Visualization
    Inherits System.Windows.Forms.UserControl


#Region "Variables"
    ' Pixel Values

    ' Block Variables
#End Region


#Region "Alignment Tool Bar Functions"

    ''' <summary>
    ''' Each slot of iSelectedBlocksPositions holds a row position used both in m_tbBlocks.Rows and
    ''' in the Block array. With no block selected, Index stays -1, so nothing moves and no event is
    ''' raised, though StoreData still runs.
    ''' </summary>
    Private Sub btnTopAlign_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTopAlign.Click
        Dim Index As Integer
        Dim i As Integer
        Index = -1
        ' The scan stops at the first selected slot. With slots {-1, 7, -1, 3}, Index becomes 1
        ' and row 7 is the reference that block 3 is aligned to.
        For i = 0 To m_FileStatus.iSelectedBlocksPositions.GetUpperBound(0)
            If Not m_FileStatus.iSelectedBlocksPositions(i) = -1 Then
                Index = i
                Exit For
            End If
        Next
        'Only if there are some blocks selected
        StoreData()
        If Not Index = -1 Then
            ' Slots before Index all hold -1, so starting here skips nothing.
            For i = Index To m_FileStatus.iSelectedBlocksPositions.GetUpperBound(0)
                'Only consider the blocks selected and different to the first block
                If Not m_FileStatus.iSelectedBlocksPositions(i) = -1 AndAlso i <> Index Then
                    ' The reference type is the human-readable BLOCKTYPE string of the reference
                    ' row, so each branch below is chosen by string comparison. The reference
                    ' row's Y is never written inside this loop because i <> Index, and no
                    ' ExtremPoints are updated in this method, so every target is aligned to the
                    ' same reference top.
                    Dim firstBlockType As String = m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(Index))("BLOCKTYPE")

                    ' For a linear reference, its top in pixels is ExtremPoints(0).Y. Targets
                    ' whose top is also a pixel point are shifted by the pixel gap, while circular
                    ' targets get an absolute centre computed from the reference top.
                    If firstBlockType = BLOCKTYPE.LINEAR(RENRENIAWritingMode.HumanReadable) Then
                        Select Case CStr(m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(i))("BLOCKTYPE"))
                            Case BLOCKTYPE.LINEAR(RENRENIAWritingMode.HumanReadable)
                                ' This shifts Y by the pixel gap between the two tops, converted
                                ' to table units. For example, with a target top of 140 px, a
                                ' reference top of 100 px, sngPixelConversion 4 and Y 30, Y
                                ' becomes 30 - 40 / 4 = 20.
                                m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(i))("Y") = m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(i))("Y") - ((Block(m_FileStatus.iSelectedBlocksPositions(i)).ExtremPoints(0).Y - Block(m_FileStatus.iSelectedBlocksPositions(Index)).ExtremPoints(0).Y) / sngPixelConversion)
                            Case BLOCKTYPE.CIRCULAR(RENRENIAWritingMode.HumanReadable)
                                ' For a circular target, the reference pixel top is turned back
                                ' into table units by removing iYPixelOffset and dividing by
                                ' sngPixelConversion. RADIUS is then added, because the circle's Y
                                ' is its centre and its top is Y - RADIUS. For example, a top of
                                ' 100 px, offset 20, conversion 4 and radius 5 give Y = 80 / 4 + 5
                                ' = 25.
                                m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(i))("Y") = ((Block(m_FileStatus.iSelectedBlocksPositions(Index)).ExtremPoints(0).Y - iYPixelOffset) / sngPixelConversion) + m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(i))("RADIUS")
                            Case BLOCKTYPE.FIGURE(RENRENIAWritingMode.HumanReadable)
                                Select Case CStr(m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(i))("FIGURETYPE"))
                                    Case FIGURETYPE.LOGO(RENRENIAWritingMode.HumanReadable)
                                        m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(i))("Y") = m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(i))("Y") - ((Block(m_FileStatus.iSelectedBlocksPositions(i)).ExtremPoints(0).Y - Block(m_FileStatus.iSelectedBlocksPositions(Index)).ExtremPoints(0).Y) / sngPixelConversion)
                                    Case "CIRCLE"
                                        ' Circle figures use their YRADIUS column in the same way
                                        ' that circular blocks use RADIUS.
                                        m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(i))("Y") = ((Block(m_FileStatus.iSelectedBlocksPositions(Index)).ExtremPoints(0).Y - iYPixelOffset) / sngPixelConversion) + m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(i))("YRADIUS")
                                End Select
                            Case BLOCKTYPE.CODE2D(RENRENIAWritingMode.HumanReadable)
                                ' A 2D code's top is taken from ExtremPoints(3) rather than
                                ' ExtremPoints(0), so its pixel gap is measured from that corner.
                                m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(i))("Y") = m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(i))("Y") - ((Block(m_FileStatus.iSelectedBlocksPositions(i)).ExtremPoints(3).Y - Block(m_FileStatus.iSelectedBlocksPositions(Index)).ExtremPoints(0).Y) / sngPixelConversion)
                        End Select
                        ' Modified is set for every target in this branch, including a figure
                        ' whose FIGURETYPE matched neither case and whose Y therefore stayed
                        ' unchanged.
                        Block(m_FileStatus.iSelectedBlocksPositions(i)).Modified = True
                    ElseIf firstBlockType = BLOCKTYPE.CIRCULAR(RENRENIAWritingMode.HumanReadable) Then
                        ' For a circular reference, the top is read from the table as Y - RADIUS
                        ' instead of from pixel points.
                        Select Case CStr(m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(i))("BLOCKTYPE"))
                            Case BLOCKTYPE.LINEAR(RENRENIAWritingMode.HumanReadable)
                                ' Expanded, the bracket is (target pixel top - iYPixelOffset) /
                                ' sngPixelConversion - (reference Y - reference RADIUS). That is
                                ' the target's top minus the reference top, both in table units,
                                ' so the target moves up by exactly that gap. The multiplication
                                ' binds before the subtractions.
                                m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(i))("Y") = m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(i))("Y") - (((Block(m_FileStatus.iSelectedBlocksPositions(i)).ExtremPoints(0).Y - m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(Index))("Y") * sngPixelConversion - iYPixelOffset) / sngPixelConversion) + m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(Index))("RADIUS"))
                            Case BLOCKTYPE.CIRCULAR(RENRENIAWritingMode.HumanReadable)
                                ' Both circles are in table units, so no conversion is needed: the
                                ' new centre is the reference top plus the target's own radius.
                                ' For example, a reference Y of 50 with RADIUS 10 and an own
                                ' RADIUS of 5 gives 50 - 10 + 5 = 45.
                                m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(i))("Y") = (m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(Index))("Y") - m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(Index))("RADIUS")) + m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(i))("RADIUS")
                            Case BLOCKTYPE.FIGURE(RENRENIAWritingMode.HumanReadable)
                                Select Case CStr(m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(i))("FIGURETYPE"))
                                    Case FIGURETYPE.LOGO(RENRENIAWritingMode.HumanReadable)
                                        m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(i))("Y") = m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(i))("Y") - (((Block(m_FileStatus.iSelectedBlocksPositions(i)).ExtremPoints(0).Y - m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(Index))("Y") * sngPixelConversion - iYPixelOffset) / sngPixelConversion) + m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(Index))("RADIUS"))
                                    Case "CIRCLE"
                                        ' A circle figure aligned to a circular block adds its own
                                        ' YRADIUS to the reference top in table units.
                                        m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(i))("Y") = m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(Index))("Y") - m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(Index))("RADIUS") + m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(i))("YRADIUS")
                                End Select
                            Case BLOCKTYPE.CODE2D(RENRENIAWritingMode.HumanReadable)
                                m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(i))("Y") = m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(i))("Y") - (((Block(m_FileStatus.iSelectedBlocksPositions(i)).ExtremPoints(3).Y - m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(Index))("Y") * sngPixelConversion - iYPixelOffset) / sngPixelConversion) + m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(Index))("RADIUS"))
                        End Select
                        Block(m_FileStatus.iSelectedBlocksPositions(i)).Modified = True
                    ElseIf firstBlockType = BLOCKTYPE.FIGURE(RENRENIAWritingMode.HumanReadable) Then
                        ' For a figure reference, the branch depends on its FIGURETYPE. A logo is
                        ' measured by pixel points like a linear block, and a circle by table Y -
                        ' YRADIUS like a circular block. Any other figure type moves nothing and
                        ' sets no Modified flag.
                        Select Case CStr(m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(Index))("FIGURETYPE"))
                            Case FIGURETYPE.LOGO(RENRENIAWritingMode.HumanReadable)
                                Select Case CStr(m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(i))("BLOCKTYPE"))
                                    Case BLOCKTYPE.LINEAR(RENRENIAWritingMode.HumanReadable)
                                        m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(i))("Y") = m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(i))("Y") - ((Block(m_FileStatus.iSelectedBlocksPositions(i)).ExtremPoints(0).Y - Block(m_FileStatus.iSelectedBlocksPositions(Index)).ExtremPoints(0).Y) / sngPixelConversion)
                                    Case BLOCKTYPE.CIRCULAR(RENRENIAWritingMode.HumanReadable)
                                        m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(i))("Y") = ((Block(m_FileStatus.iSelectedBlocksPositions(Index)).ExtremPoints(0).Y - iYPixelOffset) / sngPixelConversion) + m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(i))("RADIUS")
                                    Case BLOCKTYPE.FIGURE(RENRENIAWritingMode.HumanReadable)
                                        Select Case CStr(m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(i))("FIGURETYPE"))
                                            Case FIGURETYPE.LOGO(RENRENIAWritingMode.HumanReadable)
                                                m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(i))("Y") = m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(i))("Y") - ((Block(m_FileStatus.iSelectedBlocksPositions(i)).ExtremPoints(0).Y - Block(m_FileStatus.iSelectedBlocksPositions(Index)).ExtremPoints(0).Y) / sngPixelConversion)
                                            Case "CIRCLE"
                                                m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(i))("Y") = ((Block(m_FileStatus.iSelectedBlocksPositions(Index)).ExtremPoints(0).Y - iYPixelOffset) / sngPixelConversion) + m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(i))("YRADIUS")
                                        End Select
                                    Case BLOCKTYPE.CODE2D(RENRENIAWritingMode.HumanReadable)
                                        m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(i))("Y") = m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(i))("Y") - ((Block(m_FileStatus.iSelectedBlocksPositions(i)).ExtremPoints(3).Y - Block(m_FileStatus.iSelectedBlocksPositions(Index)).ExtremPoints(0).Y) / sngPixelConversion)
                                End Select
                                Block(m_FileStatus.iSelectedBlocksPositions(i)).Modified = True
                            Case "CIRCLE"
                                Select Case CStr(m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(i))("BLOCKTYPE"))
                                    Case BLOCKTYPE.LINEAR(RENRENIAWritingMode.HumanReadable)
                                        ' This is the same shift as for a circular reference, with
                                        ' the reference's YRADIUS in place of RADIUS.
                                        m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(i))("Y") = m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(i))("Y") - (((Block(m_FileStatus.iSelectedBlocksPositions(i)).ExtremPoints(0).Y - m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(Index))("Y") * sngPixelConversion - iYPixelOffset) / sngPixelConversion) + m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(Index))("YRADIUS"))
                                    Case BLOCKTYPE.CIRCULAR(RENRENIAWritingMode.HumanReadable)
                                        ' The reference circle's top is Y - YRADIUS, and the
                                        ' circular target's centre lies its own RADIUS below that.
                                        m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(i))("Y") = m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(Index))("Y") - m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(Index))("YRADIUS") + m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(i))("RADIUS")
                                    Case BLOCKTYPE.FIGURE(RENRENIAWritingMode.HumanReadable)
                                        Select Case CStr(m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(i))("FIGURETYPE"))
                                            Case FIGURETYPE.LOGO(RENRENIAWritingMode.HumanReadable)
                                                m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(i))("Y") = m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(i))("Y") - (((Block(m_FileStatus.iSelectedBlocksPositions(i)).ExtremPoints(0).Y - m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(Index))("Y") * sngPixelConversion - iYPixelOffset) / sngPixelConversion) + m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(Index))("YRADIUS"))
                                            Case "CIRCLE"
                                                m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(i))("Y") = m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(Index))("Y") - m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(Index))("YRADIUS") + m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(i))("YRADIUS")
                                        End Select
                                    Case BLOCKTYPE.CODE2D(RENRENIAWritingMode.HumanReadable)
                                        m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(i))("Y") = m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(i))("Y") - (((Block(m_FileStatus.iSelectedBlocksPositions(i)).ExtremPoints(3).Y - m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(Index))("Y") * sngPixelConversion - iYPixelOffset) / sngPixelConversion) + m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(Index))("YRADIUS"))
                                End Select
                                Block(m_FileStatus.iSelectedBlocksPositions(i)).Modified = True
                        End Select

                    ElseIf firstBlockType = BLOCKTYPE.CODE2D(RENRENIAWritingMode.HumanReadable) Then
                        ' For a 2D-code reference, every target is measured against its
                        ' ExtremPoints(3).Y top; otherwise the formulas match those for a linear
                        ' reference.
                        Select Case CStr(m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(i))("BLOCKTYPE"))
                            Case BLOCKTYPE.LINEAR(RENRENIAWritingMode.HumanReadable)
                                ' With a 2D code as reference, its top is ExtremPoints(3), and
                                ' linear blocks and logos are measured from their ExtremPoints(0)
                                ' as with every other reference.
                                m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(i))("Y") = m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(i))("Y") - ((Block(m_FileStatus.iSelectedBlocksPositions(i)).ExtremPoints(0).Y - Block(m_FileStatus.iSelectedBlocksPositions(Index)).ExtremPoints(3).Y) / sngPixelConversion)
                            Case BLOCKTYPE.CIRCULAR(RENRENIAWritingMode.HumanReadable)
                                ' For a circular target, the reference's ExtremPoints(3).Y is
                                ' converted to table units and the target's RADIUS is added to
                                ' give its centre.
                                m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(i))("Y") = ((Block(m_FileStatus.iSelectedBlocksPositions(Index)).ExtremPoints(3).Y - iYPixelOffset) / sngPixelConversion) + m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(i))("RADIUS")
                            Case BLOCKTYPE.FIGURE(RENRENIAWritingMode.HumanReadable)
                                Select Case CStr(m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(i))("FIGURETYPE"))
                                    Case FIGURETYPE.LOGO(RENRENIAWritingMode.HumanReadable)
                                        m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(i))("Y") = m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(i))("Y") - ((Block(m_FileStatus.iSelectedBlocksPositions(i)).ExtremPoints(0).Y - Block(m_FileStatus.iSelectedBlocksPositions(Index)).ExtremPoints(3).Y) / sngPixelConversion)
                                    Case "CIRCLE"
                                        m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(i))("Y") = ((Block(m_FileStatus.iSelectedBlocksPositions(Index)).ExtremPoints(3).Y - iYPixelOffset) / sngPixelConversion) + m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(i))("YRADIUS")
                                End Select
                            Case BLOCKTYPE.CODE2D(RENRENIAWritingMode.HumanReadable)
                                ' When both are 2D codes, their ExtremPoints(3) corners are
                                ' compared directly.
                                m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(i))("Y") = m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(i))("Y") - ((Block(m_FileStatus.iSelectedBlocksPositions(i)).ExtremPoints(3).Y - Block(m_FileStatus.iSelectedBlocksPositions(Index)).ExtremPoints(3).Y) / sngPixelConversion)
                        End Select
                        Block(m_FileStatus.iSelectedBlocksPositions(i)).Modified = True

                    End If
                    ' The result is clamped to the range 0 to m_UC.m_Machine.CourseY for every
                    ' selected target, whichever branch ran. For circular blocks this limits the
                    ' centre, not the top, and a clamped block no longer lines up with the
                    ' reference. Y is late bound under Option Strict Off, so these comparisons
                    ' work on whatever the column holds.
                    If m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(i))("Y") < 0 Then
                        m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(i))("Y") = 0
                    End If

                    ' The upper limit comes from the machine's CourseY, so any block pushed past
                    ' it is set to CourseY.
                    If m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(i))("Y") > m_UC.m_Machine.CourseY Then
                        m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(i))("Y") = m_UC.m_Machine.CourseY
                    End If
                End If
            Next
            ' FileModified is raised and the control repainted once after the loop, even when only
            ' one block was selected and no Y changed.
            RaiseEvent FileModified()
            Me.Refresh()
        End If
    End Sub


#End Region

End Class
