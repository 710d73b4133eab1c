' Vertically centre-aligns the selected blocks of the marking layout on the first selected one by
' rewriting the "Y" column of their rows in m_tbBlocks. A block's drawn vertical middle is the
' average of the Y values of ExtremPoints(0) and ExtremPoints(3), in pixels. Pixel differences are
' turned back into table units by dividing by sngPixelConversion. Circular blocks and "CIRCLE"
' figures use another rule: their table Y stands for a pixel middle of Y * sngPixelConversion +
' iYPixelOffset. Each processed row is clamped to 0..m_UC.m_Machine.CourseY, then FileModified is
' raised and the control repainted.
Imports System.Drawing.Drawing2D
Imports CTracker
Imports System.Math
Imports UCTranslation.Translate
Imports CommonStructure
Imports Database
Imports UCConfiguration
Imports BlocksUC
Imports TorroZa
Imports CommonStructure.CommonDeclaration
Imports Datamatrix.DMDecoding
Imports Communication

Partial Public Class Visualization
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Handles the middle-align button. Each entry of m_FileStatus.iSelectedBlocksPositions is one
    ''' selection slot, and -1 marks an empty slot. A non-negative entry is used both as a row index
    ''' into m_tbBlocks and as an index into Me.Block, so those two collections must stay in the
    ''' same order. The reference row is never written. Every other selected block gets a new Y and
    ''' is flagged Modified.
    ''' </summary>
    Private Sub btnMiddleAlign_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMiddleAlign.Click

        'DIRECTION GOING DOWN => FROM UP TO DOWN

        Dim iRefBlock As Integer = -1

        'Choose Fix Direction
        For iIndex As Integer = 0 To m_FileStatus.iSelectedBlocksPositions.GetUpperBound(0)
            ' The first non-empty slot becomes the reference. With slots {-1, 4, 2}, the reference
            ' is slot 1 (row 4) and row 2 is aligned to it. If every slot is -1, iRefBlock stays
            ' -1 and nothing below changes.
            If m_FileStatus.iSelectedBlocksPositions(iIndex) <> -1 Then
                iRefBlock = iIndex
                Exit For
            End If
        Next iIndex

        ' StoreData runs once, before any Y is rewritten, and it runs even when no reference is
        ' found.
        StoreData()

        ' Without a reference there are no row changes, no FileModified event and no repaint.
        If iRefBlock <> -1 Then

            Dim strRefBlockType As String
            Dim strBlockType As String

            ' Starting at the reference slot loses nothing, because every earlier slot is -1. The
            ' reference slot itself is skipped by the check below.
            For iSelectedIndex As Integer = iRefBlock To m_FileStatus.iSelectedBlocksPositions.GetUpperBound(0)

                If m_FileStatus.iSelectedBlocksPositions(iSelectedIndex) <> -1 Then

                    ' Only non-reference blocks are processed, so the reference row keeps its
                    ' values for the whole loop and every block is aligned to the same middle.
                    If iSelectedIndex <> iRefBlock Then

                        'Get block Market
                        strRefBlockType = m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iRefBlock))("BLOCKTYPE")

                        'Branch on linear block type
                        If strRefBlockType = BLOCKTYPE.LINEAR(RENRENIAWritingMode.HumanReadable) Then
                            ' For a linear reference, the middle comes from its drawn points:
                            ' ExtremPoints(3).Y + (ExtremPoints(0).Y - ExtremPoints(3).Y) / 2.
                            ' This equals the average of the two Y values, e.g. 80 and 120 give
                            ' 100.
                            strBlockType = m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iSelectedIndex))("BLOCKTYPE")
                            If strBlockType = BLOCKTYPE.LINEAR(RENRENIAWritingMode.HumanReadable) Then
                                ' For a linear target, Y is shifted by the pixel distance between
                                ' the target's middle and the reference's middle, converted to
                                ' table units. With a reference middle of 100, a target middle of
                                ' 200 and sngPixelConversion 4, Y drops by (200 - 100) / 4 = 25,
                                ' e.g. from 50 to 25.
                                m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iSelectedIndex))("Y") -= (Me.Block(m_FileStatus.iSelectedBlocksPositions(iSelectedIndex)).ExtremPoints(3).Y + (Me.Block(m_FileStatus.iSelectedBlocksPositions(iSelectedIndex)).ExtremPoints(0).Y - Me.Block(m_FileStatus.iSelectedBlocksPositions(iSelectedIndex)).ExtremPoints(3).Y) / 2 - (Me.Block(m_FileStatus.iSelectedBlocksPositions(iRefBlock)).ExtremPoints(3).Y + (Me.Block(m_FileStatus.iSelectedBlocksPositions(iRefBlock)).ExtremPoints(0).Y - Me.Block(m_FileStatus.iSelectedBlocksPositions(iRefBlock)).ExtremPoints(3).Y) / 2)) / sngPixelConversion
                            ElseIf strBlockType = BLOCKTYPE.CIRCULAR(RENRENIAWritingMode.HumanReadable) Then
                                ' For a circular target, Y is set outright rather than shifted: it
                                ' becomes the reference middle minus iYPixelOffset, in table
                                ' units. With a reference middle of 100, iYPixelOffset 20 and
                                ' sngPixelConversion 4, the new Y is (100 - 20) / 4 = 20.
                                m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iSelectedIndex))("Y") = (Me.Block(m_FileStatus.iSelectedBlocksPositions(iRefBlock)).ExtremPoints(3).Y + (Me.Block(m_FileStatus.iSelectedBlocksPositions(iRefBlock)).ExtremPoints(0).Y - Me.Block(m_FileStatus.iSelectedBlocksPositions(iRefBlock)).ExtremPoints(3).Y) / 2 - iYPixelOffset) / sngPixelConversion
                            ElseIf strBlockType = BLOCKTYPE.FIGURE(RENRENIAWritingMode.HumanReadable) Then
                                ' Figure targets are split on their own FIGURETYPE. A LOGO is
                                ' shifted like a linear block and a "CIRCLE" is set like a
                                ' circular one. Any other figure type keeps its Y but is still
                                ' flagged Modified below.
                                Dim strFigureType As String = m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iSelectedIndex))("FIGURETYPE")
                                If strFigureType = FIGURETYPE.LOGO(RENRENIAWritingMode.HumanReadable) Then
                                    m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iSelectedIndex))("Y") -= (Me.Block(m_FileStatus.iSelectedBlocksPositions(iSelectedIndex)).ExtremPoints(3).Y + (Me.Block(m_FileStatus.iSelectedBlocksPositions(iSelectedIndex)).ExtremPoints(0).Y - Me.Block(m_FileStatus.iSelectedBlocksPositions(iSelectedIndex)).ExtremPoints(3).Y) / 2 - (Me.Block(m_FileStatus.iSelectedBlocksPositions(iRefBlock)).ExtremPoints(3).Y + (Me.Block(m_FileStatus.iSelectedBlocksPositions(iRefBlock)).ExtremPoints(0).Y - Me.Block(m_FileStatus.iSelectedBlocksPositions(iRefBlock)).ExtremPoints(3).Y) / 2)) / sngPixelConversion
                                ElseIf strFigureType = "CIRCLE" Then
                                    m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iSelectedIndex))("Y") = (Me.Block(m_FileStatus.iSelectedBlocksPositions(iRefBlock)).ExtremPoints(3).Y + (Me.Block(m_FileStatus.iSelectedBlocksPositions(iRefBlock)).ExtremPoints(0).Y - Me.Block(m_FileStatus.iSelectedBlocksPositions(iRefBlock)).ExtremPoints(3).Y) / 2 - iYPixelOffset) / sngPixelConversion
                                End If
                            ElseIf strBlockType = BLOCKTYPE.CODE2D(RENRENIAWritingMode.HumanReadable) Then
                                ' A 2D-code target gets the same relative shift between drawn
                                ' middles as a linear target.
                                m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iSelectedIndex))("Y") -= (Me.Block(m_FileStatus.iSelectedBlocksPositions(iSelectedIndex)).ExtremPoints(3).Y + (Me.Block(m_FileStatus.iSelectedBlocksPositions(iSelectedIndex)).ExtremPoints(0).Y - Me.Block(m_FileStatus.iSelectedBlocksPositions(iSelectedIndex)).ExtremPoints(3).Y) / 2 - (Me.Block(m_FileStatus.iSelectedBlocksPositions(iRefBlock)).ExtremPoints(3).Y + (Me.Block(m_FileStatus.iSelectedBlocksPositions(iRefBlock)).ExtremPoints(0).Y - Me.Block(m_FileStatus.iSelectedBlocksPositions(iRefBlock)).ExtremPoints(3).Y) / 2)) / sngPixelConversion
                            End If

                            ' This flag is set for every target in the linear-reference branch,
                            ' including block types that matched none of the cases above.
                            Me.Block(m_FileStatus.iSelectedBlocksPositions(iSelectedIndex)).Modified = True

                            'Branch on circular block type
                        ElseIf strRefBlockType = BLOCKTYPE.CIRCULAR(RENRENIAWritingMode.HumanReadable) Then
                            ' For a circular reference, the pixel middle is not read from its
                            ' points. It is rebuilt from its table row as Y * sngPixelConversion +
                            ' iYPixelOffset, which is the inverse of how circular targets are set
                            ' in the other branches.
                            strBlockType = m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iSelectedIndex))("BLOCKTYPE")
                            If strBlockType = BLOCKTYPE.LINEAR(RENRENIAWritingMode.HumanReadable) Then
                                ' The target is shifted so its drawn middle lands on that rebuilt
                                ' middle. With reference Y 30, sngPixelConversion 4 and
                                ' iYPixelOffset 20, the reference middle is 140. A target middle
                                ' of 200 then gives Y -= (200 - 30 * 4 - 20) / 4 = 15.
                                m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iSelectedIndex))("Y") -= ((Me.Block(m_FileStatus.iSelectedBlocksPositions(iSelectedIndex)).ExtremPoints(3).Y + (Me.Block(m_FileStatus.iSelectedBlocksPositions(iSelectedIndex)).ExtremPoints(0).Y - Me.Block(m_FileStatus.iSelectedBlocksPositions(iSelectedIndex)).ExtremPoints(3).Y) / 2) - m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iRefBlock))("Y") * sngPixelConversion - iYPixelOffset) / sngPixelConversion
                            ElseIf strBlockType = BLOCKTYPE.CIRCULAR(RENRENIAWritingMode.HumanReadable) Then
                                ' Two circular shapes share the same Y rule, so copying the
                                ' reference Y lines up their middles with no pixel arithmetic.
                                m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iSelectedIndex))("Y") = m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iRefBlock))("Y")
                            ElseIf strBlockType = BLOCKTYPE.FIGURE(RENRENIAWritingMode.HumanReadable) Then
                                Dim strFigureType As String = m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iSelectedIndex))("FIGURETYPE")
                                If strFigureType = FIGURETYPE.LOGO(RENRENIAWritingMode.HumanReadable) Then
                                    ' A LOGO target gets the same shift as a linear target against
                                    ' the rebuilt middle.
                                    m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iSelectedIndex))("Y") -= ((Me.Block(m_FileStatus.iSelectedBlocksPositions(iSelectedIndex)).ExtremPoints(3).Y + (Me.Block(m_FileStatus.iSelectedBlocksPositions(iSelectedIndex)).ExtremPoints(0).Y - Me.Block(m_FileStatus.iSelectedBlocksPositions(iSelectedIndex)).ExtremPoints(3).Y) / 2) - m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iRefBlock))("Y") * sngPixelConversion - iYPixelOffset) / sngPixelConversion
                                ElseIf strFigureType = "CIRCLE" Then
                                    ' A CIRCLE figure copies the reference Y, as a circular target
                                    ' does.
                                    m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iSelectedIndex))("Y") = m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iRefBlock))("Y")
                                End If
                            ElseIf strBlockType = BLOCKTYPE.CODE2D(RENRENIAWritingMode.HumanReadable) Then
                                ' A 2D-code target is shifted the same way as a linear target.
                                m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iSelectedIndex))("Y") -= ((Me.Block(m_FileStatus.iSelectedBlocksPositions(iSelectedIndex)).ExtremPoints(3).Y + (Me.Block(m_FileStatus.iSelectedBlocksPositions(iSelectedIndex)).ExtremPoints(0).Y - Me.Block(m_FileStatus.iSelectedBlocksPositions(iSelectedIndex)).ExtremPoints(3).Y) / 2) - m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iRefBlock))("Y") * sngPixelConversion - iYPixelOffset) / sngPixelConversion
                            End If

                            ' This flag is set even when the target type matched no case in this
                            ' branch.
                            Me.Block(m_FileStatus.iSelectedBlocksPositions(iSelectedIndex)).Modified = True

                            'Branch on figure block type
                        ElseIf strRefBlockType = BLOCKTYPE.FIGURE(RENRENIAWritingMode.HumanReadable) Then

                            ' A figure reference is dispatched on its own FIGURETYPE: a LOGO acts
                            ' like a linear reference and a "CIRCLE" like a circular one. Any
                            ' other reference figure type moves and flags nothing, though the
                            ' clamp below still runs on the target's current Y.
                            Dim strFigureType As String = m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iRefBlock))("FIGURETYPE")

                            If strFigureType = FIGURETYPE.LOGO(RENRENIAWritingMode.HumanReadable) Then
                                strBlockType = m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iSelectedIndex))("BLOCKTYPE")
                                If strBlockType = BLOCKTYPE.LINEAR(RENRENIAWritingMode.HumanReadable) Then
                                    ' This is the same relative shift between drawn middles as
                                    ' under a linear reference.
                                    m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iSelectedIndex))("Y") -= (Me.Block(m_FileStatus.iSelectedBlocksPositions(iSelectedIndex)).ExtremPoints(3).Y + (Me.Block(m_FileStatus.iSelectedBlocksPositions(iSelectedIndex)).ExtremPoints(0).Y - Me.Block(m_FileStatus.iSelectedBlocksPositions(iSelectedIndex)).ExtremPoints(3).Y) / 2 - (Me.Block(m_FileStatus.iSelectedBlocksPositions(iRefBlock)).ExtremPoints(3).Y + (Me.Block(m_FileStatus.iSelectedBlocksPositions(iRefBlock)).ExtremPoints(0).Y - Me.Block(m_FileStatus.iSelectedBlocksPositions(iRefBlock)).ExtremPoints(3).Y) / 2)) / sngPixelConversion
                                ElseIf strBlockType = BLOCKTYPE.CIRCULAR(RENRENIAWritingMode.HumanReadable) Then
                                    ' A circular target is set from the logo's drawn middle minus
                                    ' iYPixelOffset, converted to table units.
                                    m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iSelectedIndex))("Y") = (Me.Block(m_FileStatus.iSelectedBlocksPositions(iRefBlock)).ExtremPoints(3).Y + (Me.Block(m_FileStatus.iSelectedBlocksPositions(iRefBlock)).ExtremPoints(0).Y - Me.Block(m_FileStatus.iSelectedBlocksPositions(iRefBlock)).ExtremPoints(3).Y) / 2 - iYPixelOffset) / sngPixelConversion
                                ElseIf strBlockType = BLOCKTYPE.FIGURE(RENRENIAWritingMode.HumanReadable) Then
                                    ' The target's own figure type chooses between a shift for a
                                    ' LOGO and an absolute set for a "CIRCLE". Other figure types
                                    ' are left unchanged.
                                    Dim strFigureType2 As String = m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iSelectedIndex))("FIGURETYPE")

                                    If strFigureType2 = FIGURETYPE.LOGO(RENRENIAWritingMode.HumanReadable) Then
                                        m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iSelectedIndex))("Y") -= (Me.Block(m_FileStatus.iSelectedBlocksPositions(iSelectedIndex)).ExtremPoints(3).Y + (Me.Block(m_FileStatus.iSelectedBlocksPositions(iSelectedIndex)).ExtremPoints(0).Y - Me.Block(m_FileStatus.iSelectedBlocksPositions(iSelectedIndex)).ExtremPoints(3).Y) / 2 - (Me.Block(m_FileStatus.iSelectedBlocksPositions(iRefBlock)).ExtremPoints(3).Y + (Me.Block(m_FileStatus.iSelectedBlocksPositions(iRefBlock)).ExtremPoints(0).Y - Me.Block(m_FileStatus.iSelectedBlocksPositions(iRefBlock)).ExtremPoints(3).Y) / 2)) / sngPixelConversion
                                    ElseIf strFigureType2 = "CIRCLE" Then
                                        m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iSelectedIndex))("Y") = (Me.Block(m_FileStatus.iSelectedBlocksPositions(iRefBlock)).ExtremPoints(3).Y + (Me.Block(m_FileStatus.iSelectedBlocksPositions(iRefBlock)).ExtremPoints(0).Y - Me.Block(m_FileStatus.iSelectedBlocksPositions(iRefBlock)).ExtremPoints(3).Y) / 2 - iYPixelOffset) / sngPixelConversion
                                    End If
                                ElseIf strBlockType = BLOCKTYPE.CODE2D(RENRENIAWritingMode.HumanReadable) Then
                                    m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iSelectedIndex))("Y") -= (Me.Block(m_FileStatus.iSelectedBlocksPositions(iSelectedIndex)).ExtremPoints(3).Y + (Me.Block(m_FileStatus.iSelectedBlocksPositions(iSelectedIndex)).ExtremPoints(0).Y - Me.Block(m_FileStatus.iSelectedBlocksPositions(iSelectedIndex)).ExtremPoints(3).Y) / 2 - (Me.Block(m_FileStatus.iSelectedBlocksPositions(iRefBlock)).ExtremPoints(3).Y + (Me.Block(m_FileStatus.iSelectedBlocksPositions(iRefBlock)).ExtremPoints(0).Y - Me.Block(m_FileStatus.iSelectedBlocksPositions(iRefBlock)).ExtremPoints(3).Y) / 2)) / sngPixelConversion
                                End If

                                ' This flag is set for every target under a LOGO reference,
                                ' whatever its type.
                                Me.Block(m_FileStatus.iSelectedBlocksPositions(iSelectedIndex)).Modified = True

                            ElseIf strFigureType = "CIRCLE" Then
                                ' A CIRCLE reference uses its table Y rather than its drawn
                                ' points, exactly as in the circular-reference branch.
                                strBlockType = m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iSelectedIndex))("BLOCKTYPE")
                                If strBlockType = BLOCKTYPE.LINEAR(RENRENIAWritingMode.HumanReadable) Then
                                    ' The target's drawn middle is moved onto reference Y *
                                    ' sngPixelConversion + iYPixelOffset, using the same
                                    ' arithmetic as the worked example in the circular branch.
                                    m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iSelectedIndex))("Y") -= ((Me.Block(m_FileStatus.iSelectedBlocksPositions(iSelectedIndex)).ExtremPoints(3).Y + (Me.Block(m_FileStatus.iSelectedBlocksPositions(iSelectedIndex)).ExtremPoints(0).Y - Me.Block(m_FileStatus.iSelectedBlocksPositions(iSelectedIndex)).ExtremPoints(3).Y) / 2) - m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iRefBlock))("Y") * sngPixelConversion - iYPixelOffset) / sngPixelConversion
                                ElseIf strBlockType = BLOCKTYPE.CIRCULAR(RENRENIAWritingMode.HumanReadable) Then
                                    ' Circular shapes share the same Y rule, so the reference Y is
                                    ' copied directly.
                                    m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iSelectedIndex))("Y") = m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iRefBlock))("Y")
                                ElseIf strBlockType = BLOCKTYPE.FIGURE(RENRENIAWritingMode.HumanReadable) Then
                                    ' A LOGO target is shifted against the rebuilt middle, and a
                                    ' CIRCLE target copies the reference Y.
                                    Dim strFigureType2 As String = m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iSelectedIndex))("FIGURETYPE")
                                    If strFigureType2 = FIGURETYPE.LOGO(RENRENIAWritingMode.HumanReadable) Then
                                        m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iSelectedIndex))("Y") -= ((Me.Block(m_FileStatus.iSelectedBlocksPositions(iSelectedIndex)).ExtremPoints(3).Y + (Me.Block(m_FileStatus.iSelectedBlocksPositions(iSelectedIndex)).ExtremPoints(0).Y - Me.Block(m_FileStatus.iSelectedBlocksPositions(iSelectedIndex)).ExtremPoints(3).Y) / 2) - m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iRefBlock))("Y") * sngPixelConversion - iYPixelOffset) / sngPixelConversion
                                    ElseIf strFigureType2 = "CIRCLE" Then
                                        m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iSelectedIndex))("Y") = m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iRefBlock))("Y")
                                    End If
                                ElseIf strBlockType = BLOCKTYPE.CODE2D(RENRENIAWritingMode.HumanReadable) Then
                                    ' A 2D-code target is shifted like a linear one against the
                                    ' rebuilt middle.
                                    m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iSelectedIndex))("Y") -= ((Me.Block(m_FileStatus.iSelectedBlocksPositions(iSelectedIndex)).ExtremPoints(3).Y + (Me.Block(m_FileStatus.iSelectedBlocksPositions(iSelectedIndex)).ExtremPoints(0).Y - Me.Block(m_FileStatus.iSelectedBlocksPositions(iSelectedIndex)).ExtremPoints(3).Y) / 2) - m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iRefBlock))("Y") * sngPixelConversion - iYPixelOffset) / sngPixelConversion
                                End If

                                ' This flag is set for every target under a CIRCLE reference,
                                ' whatever its type.
                                Me.Block(m_FileStatus.iSelectedBlocksPositions(iSelectedIndex)).Modified = True

                            End If

                            'Branch to code 2D block type
                        ElseIf strRefBlockType = BLOCKTYPE.CODE2D(RENRENIAWritingMode.HumanReadable) Then
                            ' For a 2D-code reference, the middle comes from its drawn points, as
                            ' for a linear reference.
                            strBlockType = m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iSelectedIndex))("BLOCKTYPE")

                            If strBlockType = BLOCKTYPE.LINEAR(RENRENIAWritingMode.HumanReadable) Then
                                ' The target's middle is written here as ExtremPoints(0).Y +
                                ' (ExtremPoints(3).Y - ExtremPoints(0).Y) / 2. With 220 and 180
                                ' this gives 200, the same value as the (3)-first form used for
                                ' the reference, so the shift equals the one in the linear branch.
                                m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iSelectedIndex))("Y") -= (Me.Block(m_FileStatus.iSelectedBlocksPositions(iSelectedIndex)).ExtremPoints(0).Y + (Me.Block(m_FileStatus.iSelectedBlocksPositions(iSelectedIndex)).ExtremPoints(3).Y - Me.Block(m_FileStatus.iSelectedBlocksPositions(iSelectedIndex)).ExtremPoints(0).Y) / 2 - (Me.Block(m_FileStatus.iSelectedBlocksPositions(iRefBlock)).ExtremPoints(3).Y + (Me.Block(m_FileStatus.iSelectedBlocksPositions(iRefBlock)).ExtremPoints(0).Y - Me.Block(m_FileStatus.iSelectedBlocksPositions(iRefBlock)).ExtremPoints(3).Y) / 2)) / sngPixelConversion
                            ElseIf strBlockType = BLOCKTYPE.CIRCULAR(RENRENIAWritingMode.HumanReadable) Then
                                ' A circular target is set outright to the reference's drawn
                                ' middle minus iYPixelOffset, in table units.
                                m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iSelectedIndex))("Y") = (Me.Block(m_FileStatus.iSelectedBlocksPositions(iRefBlock)).ExtremPoints(3).Y + (Me.Block(m_FileStatus.iSelectedBlocksPositions(iRefBlock)).ExtremPoints(0).Y - Me.Block(m_FileStatus.iSelectedBlocksPositions(iRefBlock)).ExtremPoints(3).Y) / 2 - iYPixelOffset) / sngPixelConversion
                            ElseIf strBlockType = BLOCKTYPE.FIGURE(RENRENIAWritingMode.HumanReadable) Then
                                Dim strFigureType As String = m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iSelectedIndex))("FIGURETYPE")
                                If strFigureType = FIGURETYPE.LOGO(RENRENIAWritingMode.HumanReadable) Then
                                    ' A LOGO target is shifted by the difference of the two drawn
                                    ' middles.
                                    m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iSelectedIndex))("Y") -= (Me.Block(m_FileStatus.iSelectedBlocksPositions(iSelectedIndex)).ExtremPoints(0).Y + (Me.Block(m_FileStatus.iSelectedBlocksPositions(iSelectedIndex)).ExtremPoints(3).Y - Me.Block(m_FileStatus.iSelectedBlocksPositions(iSelectedIndex)).ExtremPoints(0).Y) / 2 - (Me.Block(m_FileStatus.iSelectedBlocksPositions(iRefBlock)).ExtremPoints(3).Y + (Me.Block(m_FileStatus.iSelectedBlocksPositions(iRefBlock)).ExtremPoints(0).Y - Me.Block(m_FileStatus.iSelectedBlocksPositions(iRefBlock)).ExtremPoints(3).Y) / 2)) / sngPixelConversion
                                ElseIf strFigureType = "CIRCLE" Then
                                    ' A CIRCLE figure is set the same way as a circular target.
                                    m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iSelectedIndex))("Y") = (Me.Block(m_FileStatus.iSelectedBlocksPositions(iRefBlock)).ExtremPoints(3).Y + (Me.Block(m_FileStatus.iSelectedBlocksPositions(iRefBlock)).ExtremPoints(0).Y - Me.Block(m_FileStatus.iSelectedBlocksPositions(iRefBlock)).ExtremPoints(3).Y) / 2 - iYPixelOffset) / sngPixelConversion
                                End If
                            ElseIf strBlockType = BLOCKTYPE.CODE2D(RENRENIAWritingMode.HumanReadable) Then
                                ' A 2D-code target is shifted by the difference of the two drawn
                                ' middles.
                                m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iSelectedIndex))("Y") -= (Me.Block(m_FileStatus.iSelectedBlocksPositions(iSelectedIndex)).ExtremPoints(0).Y + (Me.Block(m_FileStatus.iSelectedBlocksPositions(iSelectedIndex)).ExtremPoints(3).Y - Me.Block(m_FileStatus.iSelectedBlocksPositions(iSelectedIndex)).ExtremPoints(0).Y) / 2 - (Me.Block(m_FileStatus.iSelectedBlocksPositions(iRefBlock)).ExtremPoints(3).Y + (Me.Block(m_FileStatus.iSelectedBlocksPositions(iRefBlock)).ExtremPoints(0).Y - Me.Block(m_FileStatus.iSelectedBlocksPositions(iRefBlock)).ExtremPoints(3).Y) / 2)) / sngPixelConversion
                            End If

                            ' This flag is set for every target under a 2D-code reference,
                            ' whatever its type.
                            Me.Block(m_FileStatus.iSelectedBlocksPositions(iSelectedIndex)).Modified = True

                        End If

                        ' The clamp runs for every non-reference selected block, whether or not a
                        ' branch changed it, so a Y that was already out of range is also pulled
                        ' back. A result of -3, for example, becomes 0.
                        If m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iSelectedIndex))("Y") < 0 Then

                            m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iSelectedIndex))("Y") = 0

                        End If


                        ' The upper bound is m_UC.m_Machine.CourseY, and any larger value is
                        ' replaced by it. Together with the check above, this keeps each processed
                        ' Y within 0..CourseY, even if that breaks the alignment.
                        If m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iSelectedIndex))("Y") > m_UC.m_Machine.CourseY Then
                            m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iSelectedIndex))("Y") = m_UC.m_Machine.CourseY
                        End If
                    End If
                End If
            Next

            ' This event is raised once after the loop, even if only the reference was selected
            ' and no row changed.
            RaiseEvent FileModified()
            ' The control is repainted once, after all rows have been rewritten.
            Me.Refresh()

        End If


    End Sub

End Class
