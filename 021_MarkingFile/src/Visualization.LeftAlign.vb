' Aligns the selected marking blocks horizontally to the first selected block, which serves as the
' reference, when the left-align button is clicked. Each selection slot holds a row index shared
' by the m_tbBlocks table and the Block array, or -1 when the slot is empty. Each other block's X
' is set from the reference X according to both block types. The result is then clamped to the
' machine's X travel, after which FileModified is raised and the control is redrawn.
Imports System.Math
Imports System.Drawing.Bitmap
Imports System.Drawing.Graphics
Imports System.Drawing.Drawing2D
Imports System.Drawing.Pen
Imports System.Drawing.Text
Imports System.Drawing.Brush
Imports System.Drawing.Font
Imports VB = Microsoft.VisualBasic
Imports System.Drawing.Printing

Imports BrinoDex
Imports CommonStructure
Imports UCTranslation.Uc
Imports System.IO.Ports

Partial Public Class Visualization
    Inherits System.Windows.Forms.UserControl





    Private Sub btnLeftAlign_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLeftAlign.Click

        Dim iIndex, iRef As Integer
        Dim ActualBlockType, strFigureType, strRefBlockType As String
        Dim bMoved As Boolean

        ' The -1 sentinel means no reference has been found; if every slot is -1 it stays -1 and
        ' nothing is moved, raised or redrawn.
        iRef = -1

        ' The reference is the lowest-numbered slot whose value is not -1.
        For iIndex = 0 To m_FileStatus.iSelectedBlocksPositions.GetUpperBound(0)
            If m_FileStatus.iSelectedBlocksPositions(iIndex) <> -1 Then
                iRef = iIndex
                Exit For
            End If
        Next iIndex

        StoreData()

        If iRef <> -1 Then
            ' The loop starts at the reference slot, so the iIndex <> iRef test is what keeps the
            ' reference itself from being moved or clamped.
            For iIndex = iRef To m_FileStatus.iSelectedBlocksPositions.GetUpperBound(0)
                If (m_FileStatus.iSelectedBlocksPositions(iIndex) <> -1) AndAlso (iIndex <> iRef) Then
                    ' When the reference is a DMC block no X is copied, but the clamping further
                    ' down still runs for each selected block.
                    If CStr(m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iRef))("BLOCKTYPE")) <> BLOCKTYPE.DMC Then

                        ActualBlockType = m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iIndex))("BLOCKTYPE")

                        bMoved = True

                        Select Case ActualBlockType

                            Case BLOCKTYPE.LINEAR
                                m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iIndex))("X") = m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iRef))("X")

                                Block(m_FileStatus.iSelectedBlocksPositions(iIndex)).Modified = True

                            Case BLOCKTYPE.CIRCULAR
                                ' Circular blocks add their own RADIUS, so that X minus the
                                ' block's radius equals the reference X before the reference
                                ' correction below.
                                m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iIndex))("X") = CInt(m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iRef))("X")) + CInt(m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iIndex))("RADIUS"))

                                Block(m_FileStatus.iSelectedBlocksPositions(iIndex)).Modified = True

                            Case BLOCKTYPE.FIGURE
                                strFigureType = m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iIndex))("FIGURETYPE")

                                Select Case strFigureType

                                    Case FIGURETYPE.LOGO
                                        m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iIndex))("X") = m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iRef))("X")

                                        Block(m_FileStatus.iSelectedBlocksPositions(iIndex)).Modified = True

                                    ' Circle figures are handled like circular blocks but use
                                    ' XRADIUS.
                                    Case "CIRCLE"
                                        m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iIndex))("X") = CInt(m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iRef))("X")) + CInt(m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iIndex))("XRADIUS"))

                                        Block(m_FileStatus.iSelectedBlocksPositions(iIndex)).Modified = True

                                    ' Other figure types keep their X, and clearing bMoved stops
                                    ' the reference-radius correction from shifting them.
                                    Case Else
                                        bMoved = False

                                End Select

                            Case BLOCKTYPE.CODE2D
                                m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iIndex))("X") = m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iRef))("X")

                                Block(m_FileStatus.iSelectedBlocksPositions(iIndex)).Modified = True

                            Case Else
                                bMoved = False

                        End Select

                        strRefBlockType = m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iRef))("BLOCKTYPE")

                        ' A round reference has its radius removed, so the moved block's X minus
                        ' its own radius equals the reference X minus the reference radius.
                        ' Example: reference X=100, RADIUS=20 and target RADIUS=10 give 110, then
                        ' 90, so both sides equal 80.
                        If bMoved AndAlso strRefBlockType = BLOCKTYPE.CIRCULAR Then
                            m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iIndex))("X") -= m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iRef))("RADIUS")
                        ElseIf bMoved AndAlso (strRefBlockType = BLOCKTYPE.FIGURE) AndAlso (CStr(m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iRef))("FIGURETYPE")) = "CIRCLE") Then
                            m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iIndex))("X") -= m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iRef))("XRADIUS")
                        End If

                    End If

                    ' Clamping to 0..CourseX applies to every non-reference selected block,
                    ' including ones that were not moved.
                    If (m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iIndex))("X") < 0) Then
                        m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iIndex))("X") = 0
                    End If

                    If (m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iIndex))("X") > m_UC.m_Machine.CourseX) Then
                        m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iIndex))("X") = m_UC.m_Machine.CourseX
                    End If

                End If

            Next iIndex

            ' This is raised whenever a reference exists, even if no X value actually changed.
            RaiseEvent FileModified()

            Me.Refresh()

        End If

    End Sub


End Class
