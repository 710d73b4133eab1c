' Aligns the bottoms of selected marking blocks. The first selected slot is the reference. Each
' later selected block gets a new Y in its m_tbBlocks row, has its Block entry flagged Modified,
' and has Y clamped to 0..m_UC.m_Machine.CourseY. Each slot in
' m_FileStatus.iSelectedBlocksPositions holds a row index, or -1 when empty, and that index
' addresses both m_tbBlocks rows and Block. Once a reference exists, FileModified is raised and
' the control is refreshed.
Imports CommonStructure
Imports UCTranslation

Partial Public Class Visualization
    Inherits System.Windows.Forms.UserControl


#Region "Alignment Toolbar"
    Private Sub btnBottomAlign_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBottomAlign.Click
        Dim i As Integer
        Dim iBaseBlock As Integer = -1
        Dim blockType, diagType As String
        Dim bMoved As Boolean

        ' Takes the first slot not holding -1 as the reference. The i <> iBaseBlock test is always
        ' true here because iBaseBlock is still -1. With no selection, iBaseBlock stays -1 and
        ' only StoreData runs below.
        For i = 0 To m_FileStatus.iSelectedBlocksPositions.GetUpperBound(0)
            If m_FileStatus.iSelectedBlocksPositions(i) <> -1 AndAlso i <> iBaseBlock Then
                iBaseBlock = i
                Exit For
            End If
        Next

        StoreData()

        If iBaseBlock <> -1 Then
            ' Starts at the reference slot but skips it through i <> iBaseBlock, so only later
            ' slots move.
            For i = iBaseBlock To m_FileStatus.iSelectedBlocksPositions.GetUpperBound(0)
                If m_FileStatus.iSelectedBlocksPositions(i) <> -1 AndAlso i <> iBaseBlock Then
                    ' A DMC reference leaves every target's Y unchanged, though the clamping below
                    ' still applies.
                    If CStr(m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iBaseBlock))("BLOCKTYPE")) = CommonStructure.BLOCKTYPE.DMC(RENRENIAWritingMode.HumanReadable) Then
                        ' Do nothing.
                    Else
                        blockType = m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(i))("BLOCKTYPE")
                        bMoved = True
                        ' The first step places the target by its own shape. Linear, logo and
                        ' 2D-code targets take the reference Y. Circular targets take the
                        ' reference Y minus their own radius: RADIUS for CIRCULAR, YRADIUS for a
                        ' CIRCLE figure. Other types and figure kinds clear bMoved and stay put.
                        Select Case blockType
                            Case CommonStructure.BLOCKTYPE.LINEAR(RENRENIAWritingMode.HumanReadable)
                                m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(i))("Y") = m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iBaseBlock))("Y")
                                Block(m_FileStatus.iSelectedBlocksPositions(i)).Modified = True
                            Case CommonStructure.BLOCKTYPE.CIRCULAR(RENRENIAWritingMode.HumanReadable)
                                m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(i))("Y") = _
                                    CInt(m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iBaseBlock))("Y")) - _
                                    CInt(m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(i))("RADIUS"))
                                Block(m_FileStatus.iSelectedBlocksPositions(i)).Modified = True
                            Case CommonStructure.BLOCKTYPE.FIGURE(RENRENIAWritingMode.HumanReadable)
                                diagType = m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(i))("FIGURETYPE")
                                Select Case diagType
                                    Case FIGURETYPE.LOGO(RENRENIAWritingMode.HumanReadable)
                                        m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(i))("Y") = m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iBaseBlock))("Y")
                                        Block(m_FileStatus.iSelectedBlocksPositions(i)).Modified = True
                                    Case "CIRCLE"
                                        m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(i))("Y") = _
                                            CInt(m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iBaseBlock))("Y")) - _
                                            CInt(m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(i))("YRADIUS"))
                                        Block(m_FileStatus.iSelectedBlocksPositions(i)).Modified = True
                                    Case Else
                                        bMoved = False
                                End Select
                            Case CommonStructure.BLOCKTYPE.CODE2D(RENRENIAWritingMode.HumanReadable)
                                m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(i))("Y") = m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iBaseBlock))("Y")
                                Block(m_FileStatus.iSelectedBlocksPositions(i)).Modified = True
                            Case Else
                                bMoved = False
                        End Select

                        Dim [type] As String = m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iBaseBlock))("BLOCKTYPE")
                        ' The second step adds the reference's radius when the reference is
                        ' circular, so Y plus radius ends equal for both. Example: a CIRCULAR
                        ' reference with Y=100 and RADIUS=20, and a CIRCULAR target with RADIUS=5,
                        ' gives 100-5=95, then 95+20=115, and 115+5 equals 100+20. Blanking the
                        ' type skips this step for unmoved targets.
                        If Not bMoved Then [type] = ""
                        Select Case [type]
                            Case CommonStructure.BLOCKTYPE.CIRCULAR(RENRENIAWritingMode.HumanReadable)
                                m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(i))("Y") += CInt(m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iBaseBlock))("RADIUS"))
                            Case CommonStructure.BLOCKTYPE.FIGURE(RENRENIAWritingMode.HumanReadable)
                                If CStr(m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iBaseBlock))("FIGURETYPE")) = "CIRCLE" Then
                                    m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(i))("Y") += CInt(m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(iBaseBlock))("YRADIUS"))
                                End If
                        End Select
                    End If

                    ' Runs for every later selected target, even unmoved ones, and does not set
                    ' Modified itself.
                    If m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(i))("Y") < 0 Then
                        m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(i))("Y") = 0
                    End If
                    If m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(i))("Y") > m_UC.m_Machine.CourseY Then
                        m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(i))("Y") = m_UC.m_Machine.CourseY
                    End If
                End If
            Next

            ' Raised whenever a reference was found, even if no block changed.
            RaiseEvent FileModified()
            Refresh()
        End If
    End Sub

#End Region
End Class
