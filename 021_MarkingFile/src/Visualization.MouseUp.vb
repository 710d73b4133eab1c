' Applies the result of a mouse drag on the visualization control to the block table when the
' button is released. Each selected block tracker becomes the current BlockTracker in turn, and
' the action it records picks the field to change: point or line coordinates, X/Y position,
' height, compression, rotation angle, circle begin/end angles or radius. Pixel offsets from the
' tracker are divided by sngPixelConversion, rounded to the machine's decimal places and kept
' inside the machine's course or characteristic limits. The new values are written into m_tbBlocks
' rows, affected blocks are flagged Modified, and FileModified is raised. It relies on bMouseDown
' having been set by the press and on a current block position, then repaints and clears
' bMouseDown.
#Region " Imports "

Imports System.Drawing.Drawing2D
Imports CTracker.CTracker
Imports System.Math
Imports CommonStructure
Imports System.Drawing.Printing
Imports System.Drawing.Imaging

Imports System.Windows.Forms.ToolBarButton
Imports Datalogic
Imports Datalogic.Datamatrix
Imports System.Drawing.Drawing2D.Matrix
Imports System.Drawing.PointF
Imports System.Convert
Imports MarkingFile.TFThermo


#End Region

Partial Public Class Visualization
    Inherits System.Windows.Forms.UserControl


    ''' <summary>
    ''' Runs once per release and reads shared state prepared elsewhere: m_FileStatus.iBlockPosition
    ''' (the primary block), m_FileStatus.iSelectedBlocksPositions (row indexes of the selection,
    ''' with -1 for empty slots) and SelectedBlocksTrackers (one tracker per slot). Every change
    ''' goes to m_tbBlocks rows, and the Block objects are only flagged Modified.
    ''' </summary>
    Private Sub Visualization_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp

        ' A release with no matching press, or with no current block, changes nothing and also
        ' skips the final Refresh.
        If Not bMouseDown Then Exit Sub
        If m_FileStatus.iBlockPosition = -1 Then Exit Sub
        ' The primary block is always flagged, even when the drag is later rejected by a range
        ' check.
        Block(m_FileStatus.iBlockPosition).Modified = True
        If Me.BlockTracker IsNot Nothing Then

            ' Walks every tracker slot. Empty slots are skipped, and each filled slot is made the
            ' current BlockTracker, so every later BlockTracker.MouseUp call in this pass reads
            ' that tracker's drag.
            For i As Integer = 0 To SelectedBlocksTrackers.GetUpperBound(0)
                If SelectedBlocksTrackers(i) Is Nothing Then Continue For
                Dim location As Point
                BlockTracker = SelectedBlocksTrackers(i)
                Call StoreData()
                ' In multi-selection, a secondary tracker takes over the action of the tracker at
                ' the index stored in its own selection slot, so all selected blocks follow the
                ' same kind of drag.
                If i <> m_FileStatus.iBlockPosition AndAlso chkMultiSelection.Checked AndAlso i < m_FileStatus.iSelectedBlocksPositions.GetUpperBound(0) Then
                    If m_FileStatus.iSelectedBlocksPositions(i) <> -1 Then
                        SelectedBlocksTrackers(i).ActualAction = SelectedBlocksTrackers(m_FileStatus.iSelectedBlocksPositions(i)).ActualAction
                    End If
                End If

                '------------------------------ mark point
                Select Case SelectedBlocksTrackers(i).ActualAction
                    Case ActualActionEnumeration.acMovingPt
                        ' location is a pixel offset. Below it is converted to machine units by
                        ' dividing by sngPixelConversion.
                        location = (BlockTracker.MouseUp(sender, e))
                        ' Only admin mode moves the point. In other modes the LINES text below is
                        ' still rebuilt from the unchanged Points and FileModified is still
                        ' raised.
                        If m_ApplicationParameters.AdminMode Then
                            'recalc coordinate/point
                            Dim x As Single = Math.Round(Points(BlockTracker.iCurrentPoint).X + (location.X / sngPixelConversion), m_UC.m_Machine.NumberOfDecimalPlaces)
                            Dim y As Single
                            ' With an inverted axis, screen Y grows opposite to machine Y, so the
                            ' pixel offset is subtracted instead of added.
                            If Me.bInvertedAxis Then
                                y = Math.Round(Points(BlockTracker.iCurrentPoint).Y - (location.Y / sngPixelConversion), m_UC.m_Machine.NumberOfDecimalPlaces)
                            Else
                                y = Math.Round(Points(BlockTracker.iCurrentPoint).Y + (location.Y / sngPixelConversion), m_UC.m_Machine.NumberOfDecimalPlaces)
                            End If

                            ' A point pushed outside 0..CourseX or 0..CourseY leaves the whole
                            ' Select. LINES is not rewritten and FileModified is not raised for
                            ' this tracker.
                            If x < 0 OrElse x > m_UC.m_Machine.CourseX Then Exit Select
                            If y < 0 OrElse y > m_UC.m_Machine.CourseY Then Exit Select

                            Points(BlockTracker.iCurrentPoint).X = x
                            Points(BlockTracker.iCurrentPoint).Y = y
                        End If

                        Dim i2 As Integer
                        Dim tmpstr As String = ""
                        ' Serialises every point as "x,y," pairs. The trailing comma is then cut,
                        ' so Points needs at least one entry for the Remove call to get a valid
                        ' index.
                        For i2 = 0 To Points.GetUpperBound(0)
                            tmpstr &= Points(i2).X.ToString & "," & Points(i2).Y.ToString & ","
                        Next
                        tmpstr = tmpstr.Remove(tmpstr.Length - 1, 1)
                        ' The rebuilt list is stored on the primary block's row, not on the row of
                        ' the tracker being handled.
                        m_tbBlocks.Rows(m_FileStatus.iBlockPosition)("LINES") = tmpstr
                        RaiseEvent FileModified()
                    Case ActualActionEnumeration.acMovingBlock
                        ' Applies one drag offset to every selected row. BlockTracker.MouseUp is
                        ' called again for each slot and reads the current tracker each time.
                        For ii As Integer = 0 To m_FileStatus.iSelectedBlocksPositions.GetUpperBound(0)
                            location = (BlockTracker.MouseUp(sender, e))

                            Dim LineFlag As Boolean = False
                            ' Figure blocks of type LINE store their geometry in the LINES text
                            ' rather than in X/Y, so they are moved point by point here.
                            If CStr(m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(ii))("BLOCKTYPE")) = BLOCKTYPE.FIGURE(RENRENIAWritingMode.HumanReadable) AndAlso _
                                m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(ii))("FIGURETYPE") = "LINE" Then

                                ' Line points are moved when in admin mode, or for an operator
                                ' granted X or Y access. Both coordinates are shifted even if only
                                ' one access flag is set.
                                If m_ApplicationParameters.AdminMode OrElse Not m_ApplicationParameters.AdminMode AndAlso (m_ApplicationParameters.OperatorAccess.X OrElse _
                                                                                                                       m_ApplicationParameters.OperatorAccess.Y) Then
                                    ' Set before any point is checked, so the X/Y branch below is
                                    ' skipped for this row even if the line move is abandoned.
                                    LineFlag = True
                                    Dim l_sngPnts() As String = Convert.ToString(m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(ii))("LINES")).Split(",")
                                    Dim remainder As Integer
                                    ' LINES must hold an even count of at least four numbers. For
                                    ' example, "1,2,3,4" gives 2 points with remainder 0 and is
                                    ' accepted, while "1,2,3" (remainder 1) or "1,2" (one point)
                                    ' shows the message.
                                    Dim dim_div As Integer = Math.DivRem(l_sngPnts.GetUpperBound(0) + 1, 2, remainder)
                                    If dim_div < 2 OrElse _
                                        remainder <> 0 Then
                                        MsgBox("Wrong definition of your lines!")
                                        ' Leaves the handler at once. Remaining selected blocks
                                        ' and trackers are not processed, the control is not
                                        ' refreshed and bMouseDown stays True.
                                        Exit Sub
                                    End If

                                    ' nextPoint is the last point index, and tmpPoints is sized
                                    ' with it.
                                    Dim nextPoint As Integer = dim_div - 1
                                    Dim tmpPoints(nextPoint) As PointF
                                    Dim x As Single
                                    Dim y As Single
                                    Dim tmpstr As String = ""
                                    For i1 As Integer = 0 To nextPoint
                                        ' Point i1 takes its X from element i1*2 and its Y from
                                        ' element i1*2+1 of the split text.
                                        x = Math.Round(ToSingle(l_sngPnts(i1 * 2)) + (location.X / sngPixelConversion), m_UC.m_Machine.NumberOfDecimalPlaces)
                                        ' One coordinate outside the course abandons the whole
                                        ' line. The partly built tmpstr is dropped and LINES keeps
                                        ' its old value.
                                        If x < 0 OrElse x > m_UC.m_Machine.CourseX Then GoTo LineDone
                                        tmpstr &= x.ToString & ","
                                        If Me.bInvertedAxis Then
                                            y = Math.Round(ToSingle(l_sngPnts(i1 * 2 + 1)) - (location.Y / sngPixelConversion), m_UC.m_Machine.NumberOfDecimalPlaces)
                                        Else
                                            y = Math.Round(ToSingle(l_sngPnts(i1 * 2 + 1)) + (location.Y / sngPixelConversion), m_UC.m_Machine.NumberOfDecimalPlaces)
                                        End If
                                        If y < 0 OrElse y > m_UC.m_Machine.CourseY Then GoTo LineDone
                                        tmpstr &= y.ToString & ","
                                    Next
                                    ' Cuts the trailing comma left by the last y before the text
                                    ' is stored.
                                    tmpstr = tmpstr.Substring(0, tmpstr.Length - 1)
                                    m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(ii))("LINES") = tmpstr
                                End If

                            End If
' Reached both after a normal line move and from an out-of-range line point. In both cases
' LineFlag is already True for lines, so only non-line rows are moved by X/Y.
LineDone:
                            If m_FileStatus.iSelectedBlocksPositions(ii) <> -1 Then
                                If Not LineFlag Then

                                    ' X moves in admin mode, or for an operator with X access.
                                    ' Without that access the X column keeps its value while Y may
                                    ' still move.
                                    If m_ApplicationParameters.AdminMode OrElse Not m_ApplicationParameters.AdminMode AndAlso m_ApplicationParameters.OperatorAccess.X Then
                                        ' Worked example: X 30 with a drag of -20 px at
                                        ' sngPixelConversion 4 gives 30 - 5 = 25.
                                        Dim x As Single = Math.Round(Convert.ToSingle(m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(ii))("X")) + (location.X / sngPixelConversion), m_UC.m_Machine.NumberOfDecimalPlaces)
                                        ' The range test uses the type of the row being moved, so
                                        ' only circular blocks may leave the course. An X out of
                                        ' range skips this block entirely, including its Y and its
                                        ' Modified flag.
                                        If CStr(m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(ii))("BLOCKTYPE")) <> BLOCKTYPE.CIRCULAR(RENRENIAWritingMode.HumanReadable) AndAlso (x < 0 OrElse x > m_UC.m_Machine.CourseX) Then Continue For
                                        m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(ii))("X") = x
                                    End If
                                    ' Y is handled the same way as X, gated by OperatorAccess.Y.
                                    ' An out-of-range Y skips the Y write and the Modified flag,
                                    ' but an X already written to the row stays.
                                    If m_ApplicationParameters.AdminMode OrElse Not m_ApplicationParameters.AdminMode AndAlso m_ApplicationParameters.OperatorAccess.Y Then
                                        Dim y As Single
                                        If Me.bInvertedAxis Then
                                            y = Math.Round(Convert.ToSingle(m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(ii))("Y")) - (location.Y / sngPixelConversion), m_UC.m_Machine.NumberOfDecimalPlaces)
                                        Else
                                            y = Math.Round(Convert.ToSingle(m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(ii))("Y")) + (location.Y / sngPixelConversion), m_UC.m_Machine.NumberOfDecimalPlaces)
                                        End If

                                        If CStr(m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(ii))("BLOCKTYPE")) <> BLOCKTYPE.CIRCULAR(RENRENIAWritingMode.HumanReadable) AndAlso (y < 0 OrElse y > m_UC.m_Machine.CourseY) Then Continue For
                                        m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(ii))("Y") = y
                                    End If
                                End If
                                ' In single selection only the primary block, flagged at the
                                ' start, is marked Modified.
                                If chkMultiSelection.Checked Then Block(m_FileStatus.iSelectedBlocksPositions(ii)).Modified = True
                            End If
                        Next ii
                        RaiseEvent FileModified()
                    Case ActualActionEnumeration.acTreatmentHeight
                        For ii As Integer = 0 To m_FileStatus.iSelectedBlocksPositions.GetUpperBound(0)
                            If m_FileStatus.iSelectedBlocksPositions(ii) <> -1 Then

                                ' This drag offset is treated as a height change. Dividing by
                                ' sngPixelConversion turns pixels into machine units.
                                Dim sngLocY As Single = BlockTracker.MouseUp(sender, e)
                                sngLocY = ToSingle(sngLocY / sngPixelConversion)
                                Dim deltaY As Single
                                Dim previousHeight As Single

                                ' Most block types keep their size in HEIGHT. 2D codes derive a
                                ' comparable height from their cell size, depending on the code
                                ' type.
                                If Not m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(ii))("BLOCKTYPE") = BLOCKTYPE.CODE2D(RENRENIAWritingMode.HumanReadable) Then
                                    previousHeight = ToSingle(m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(ii))("HEIGHT"))
                                Else
                                    Select Case CStr(m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(ii))("CODETYPE"))
                                        Case CommonStructure.CODETYPE.DATAMATRIX(RENRENIAWritingMode.HumanReadable), CommonStructure.CODETYPE.DATAMATRIX(RENRENIAWritingMode.Compact)
                                            ' A dimensions value of "0" means the cell size itself
                                            ' is the height. Otherwise the cell size is multiplied
                                            ' by a count taken from the start of the dimension
                                            ' text, the first IndexOf("*") - 1 characters.
                                            If m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(ii))("DATAMATRIXDIMENSIONS") = "0" Then
                                                previousHeight = CSng(m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(ii))("CELLSIZE")) 'CellSize
                                            Else
                                                Dim strValue As String = m_UC.strDatamatrixDimensions(m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(ii))("DATAMATRIXDIMENSIONS"))
                                                previousHeight = CSng(m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(ii))("CELLSIZE") * Mid(strValue, 1, strValue.IndexOf("*") - 1))
                                            End If
                                        Case CommonStructure.CODETYPE.QRCODE(RENRENIAWritingMode.HumanReadable), CommonStructure.CODETYPE.QRCODE(RENRENIAWritingMode.Compact)
                                            If m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(ii))("DATAMATRIXDIMENSIONS") = "0" Then
                                                previousHeight = CSng(m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(ii))("CELLSIZE")) ' CellSize 
                                            Else
                                                Dim strValue As String = m_UC.strQRCodeDimensions(m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(ii))("DATAMATRIXDIMENSIONS"))
                                                previousHeight = CSng(m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(ii))("CELLSIZE") * Mid(strValue, 1, strValue.IndexOf("*") - 1))
                                            End If
                                        Case CommonStructure.CODETYPE.MQRCODE(RENRENIAWritingMode.HumanReadable), CommonStructure.CODETYPE.MQRCODE(RENRENIAWritingMode.Compact)
                                            If m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(ii))("DATAMATRIXDIMENSIONS") = "0" Then
                                                previousHeight = CSng(m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(ii))("CELLSIZE")) ' CellSize 
                                            Else
                                                Dim strValue As String = m_UC.strMQRCodeDimensions(m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(ii))("DATAMATRIXDIMENSIONS"))
                                                previousHeight = CSng(m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(ii))("CELLSIZE") * Mid(strValue, 1, strValue.IndexOf("*") - 1))
                                            End If
                                        Case CommonStructure.CODETYPE.IQRCODE(RENRENIAWritingMode.HumanReadable), CommonStructure.CODETYPE.IQRCODE(RENRENIAWritingMode.Compact)
                                            ' IQR codes use HEIGHT directly, like ordinary blocks.
                                            previousHeight = ToSingle(m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(ii))("HEIGHT"))
                                        Case CommonStructure.CODETYPE.GRIDMATRIX(RENRENIAWritingMode.HumanReadable), CommonStructure.CODETYPE.GRIDMATRIX(RENRENIAWritingMode.Compact)
                                            ' A grid matrix height is taken as 18 cells. The same
                                            ' factor is divided out again when writing back, so
                                            ' the height and GMCELLSIZE stay consistent.
                                            previousHeight = ToSingle(m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(ii))("GMCELLSIZE")) * 18
                                    End Select
                                End If

                                ' Worked example: previous height 2 with a drag of 0.5 gives 2.5.
                                ' That value is then clamped to the machine height limits through
                                ' Decimal and back to Single.
                                Dim dNewHeight As Single = Math.Round(previousHeight + sngLocY, m_UC.m_Machine.NumberOfDecimalPlaces)
                                dNewHeight = Max(ToDecimal(dNewHeight), m_UC.m_Machine.HeightCharacteristics.decMinimum).ToString
                                dNewHeight = Min(ToDecimal(dNewHeight), m_UC.m_Machine.HeightCharacteristics.decMaximum).ToString

                                ' deltaY is the scale factor of the height. With 2 going to 2.5 it
                                ' is 1.25.
                                deltaY = dNewHeight / previousHeight

                                Dim sngCompression As Single
                                Dim bCompressionStatus As Boolean = True

                                ' Compression is divided by the height scale so the visual length
                                ' stays the same. For example, 100 / 1.25 = 80, rounded to two
                                ' decimals.
                                sngCompression = Math.Round(Convert.ToSingle(m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(ii))("COMPRESSION")) / deltaY, 2)
                                ' If that compression falls outside the machine limits it is
                                ' clamped, and the height is recomputed from it below instead of
                                ' using the dragged height.
                                If sngCompression > CType(m_UC.m_Machine.CompressionCharacteristics.decMaximum, Single) OrElse
                                    sngCompression < CType(m_UC.m_Machine.CompressionCharacteristics.decMinimum, Single) Then
                                    sngCompression = Max(ToDecimal(sngCompression), m_UC.m_Machine.CompressionCharacteristics.decMinimum).ToString
                                    sngCompression = Min(ToDecimal(sngCompression), m_UC.m_Machine.CompressionCharacteristics.decMaximum).ToString
                                    bCompressionStatus = False
                                End If

                                If Not bCompressionStatus Then
                                    ' Worked example: with a minimum compression of 90, 80 is
                                    ' clamped to 90, deltaY becomes 100 / 90 and the height
                                    ' becomes 2 × 1.111 = 2.222. This recomputed height is not
                                    ' rounded again.
                                    deltaY = ToSingle(m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(ii))("COMPRESSION")) / sngCompression
                                    dNewHeight = previousHeight * deltaY
                                End If

                                ' The write-back mirrors the read above. Where a cell size applies
                                ' it is set from the new height, and HEIGHT is set too.
                                If m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(ii))("BLOCKTYPE") = BLOCKTYPE.CODE2D(RENRENIAWritingMode.HumanReadable) Then
                                    Select Case CStr(m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(ii))("CODETYPE"))
                                        Case CommonStructure.CODETYPE.DATAMATRIX(RENRENIAWritingMode.HumanReadable), CommonStructure.CODETYPE.DATAMATRIX(RENRENIAWritingMode.Compact)
                                            If m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(ii))("DATAMATRIXDIMENSIONS") = "0" Then
                                                m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(ii))("HEIGHT") = dNewHeight
                                                m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(ii))("CELLSIZE") = dNewHeight 'CellSize
                                            Else
                                                Dim strValue As String = m_UC.strDatamatrixDimensions(m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(ii))("DATAMATRIXDIMENSIONS"))
                                                ' The cell size is the new height divided by the
                                                ' same leading count that was multiplied in when the
                                                ' previous height was read.
                                                m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(ii))("CELLSIZE") = dNewHeight / Mid(strValue, 1, strValue.IndexOf("*") - 1)
                                                m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(ii))("HEIGHT") = dNewHeight ' CellSize * nr_elementsX
                                            End If
                                        Case CommonStructure.CODETYPE.QRCODE(RENRENIAWritingMode.HumanReadable), CommonStructure.CODETYPE.QRCODE(RENRENIAWritingMode.Compact)
                                            If m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(ii))("DATAMATRIXDIMENSIONS") = "0" Then
                                                m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(ii))("HEIGHT") = dNewHeight
                                                m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(ii))("CELLSIZE") = dNewHeight 'CellSize
                                            Else
                                                Dim strValue As String = m_UC.strQRCodeDimensions(m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(ii))("DATAMATRIXDIMENSIONS"))
                                                m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(ii))("CELLSIZE") = dNewHeight / Mid(strValue, 1, strValue.IndexOf("*") - 1)
                                                m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(ii))("HEIGHT") = dNewHeight ' CellSize * nr_elementsX
                                            End If
                                        Case CommonStructure.CODETYPE.MQRCODE(RENRENIAWritingMode.HumanReadable), CommonStructure.CODETYPE.MQRCODE(RENRENIAWritingMode.Compact)
                                            If m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(ii))("DATAMATRIXDIMENSIONS") = "0" Then
                                                m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(ii))("HEIGHT") = dNewHeight
                                                m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(ii))("CELLSIZE") = dNewHeight 'CellSize
                                            Else
                                                Dim strValue As String = m_UC.strMQRCodeDimensions(m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(ii))("DATAMATRIXDIMENSIONS"))
                                                m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(ii))("CELLSIZE") = dNewHeight / Mid(strValue, 1, strValue.IndexOf("*") - 1)
                                                m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(ii))("HEIGHT") = dNewHeight ' CellSize * nr_elementsX
                                            End If
                                        Case CommonStructure.CODETYPE.IQRCODE(RENRENIAWritingMode.HumanReadable), CommonStructure.CODETYPE.IQRCODE(RENRENIAWritingMode.Compact)
                                            m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(ii))("HEIGHT") = dNewHeight
                                            m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(ii))("CELLSIZE") = dNewHeight 'CellSize
                                        Case CommonStructure.CODETYPE.GRIDMATRIX(RENRENIAWritingMode.HumanReadable), CommonStructure.CODETYPE.GRIDMATRIX(RENRENIAWritingMode.Compact)
                                            m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(ii))("HEIGHT") = dNewHeight
                                            m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(ii))("GMCELLSIZE") = dNewHeight / 18
                                    End Select
                                Else
                                    ' Ordinary and circular blocks get the new height directly.
                                    m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(ii))("HEIGHT") = dNewHeight
                                    'modify the compression like in circular case - the visual length and the compression remains the same
                                    If Not m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(ii))("BLOCKTYPE") = BLOCKTYPE.CIRCULAR(RENRENIAWritingMode.HumanReadable) Then
                                        ' The adjusted compression is written only for
                                        ' non-circular blocks. A circular block keeps its stored
                                        ' compression.
                                        m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(ii))("COMPRESSION") = sngCompression
                                    End If

                                End If

                                If chkMultiSelection.Checked Then Block(m_FileStatus.iSelectedBlocksPositions(ii)).Modified = True
                            End If

                        Next ii
                        RaiseEvent FileModified()
                    Case ActualActionEnumeration.acTreatmentCompression
                        For ii As Integer = 0 To m_FileStatus.iSelectedBlocksPositions.GetUpperBound(0)
                            If m_FileStatus.iSelectedBlocksPositions(ii) <> -1 Then
                                Dim strBlockType As String = m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(ii))("BLOCKTYPE")
                                ' Compression drags only affect blocks that are not circular and
                                ' not 2D codes, and whose figure type is not CIRCLE or LINE. Other
                                ' selected blocks are only flagged Modified.
                                If strBlockType <> BLOCKTYPE.CIRCULAR(RENRENIAWritingMode.HumanReadable) AndAlso strBlockType <> BLOCKTYPE.CODE2D(RENRENIAWritingMode.HumanReadable) _
                                    AndAlso CStr(m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(ii))("FIGURETYPE")) <> "CIRCLE" _
                                    AndAlso CStr(m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(ii))("FIGURETYPE")) <> "LINE" Then
                                    ' The offset is used as a length change without pixel
                                    ' conversion. Every selected block is scaled by the ratio of
                                    ' the primary block's Length.
                                    Dim dLocY As Single = CSng(BlockTracker.MouseUp(sender, e))
                                    Dim originalLength As Single = Block(m_FileStatus.iBlockPosition).Length
                                    ' Worked example: a primary length of 50 with a drag of 10
                                    ' gives a ratio of 1.2, so compression 80 becomes 96.
                                    Dim lengthRatio As Single = (dLocY + originalLength) / originalLength
                                    ' Rounding depends on the control unit generation: two
                                    ' decimals for UC200, UC201 and UC4G, and whole numbers for
                                    ' UC5G. Other generations keep the old value before
                                    ' clamping.
                                    Select Case m_UC.m_Machine.CUGeneration
                                        Case CUGeneration.UC200, CUGeneration.UC201, CUGeneration.UC4G
                                            m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(ii))("COMPRESSION") = Math.Round(ToSingle(m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(ii))("COMPRESSION")) * lengthRatio, 2)
                                        Case CUGeneration.UC5G
                                            m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(ii))("COMPRESSION") = Math.Round(ToSingle(m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(ii))("COMPRESSION")) * lengthRatio, 0)
                                    End Select
                                    ' The result is clamped to the machine compression limits
                                    ' through Decimal, whichever rounding applied above.
                                    m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(ii))("COMPRESSION") = Max(ToDecimal(m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(ii))("COMPRESSION")), m_UC.m_Machine.CompressionCharacteristics.decMinimum).ToString
                                    m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(ii))("COMPRESSION") = Min(ToDecimal(m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(ii))("COMPRESSION")), m_UC.m_Machine.CompressionCharacteristics.decMaximum).ToString
                                End If

                                If chkMultiSelection.Checked Then Block(m_FileStatus.iSelectedBlocksPositions(ii)).Modified = True
                            End If

                        Next ii
                        RaiseEvent FileModified()
                    Case ActualActionEnumeration.acTreatmentFont
                        For ii As Integer = 0 To m_FileStatus.iSelectedBlocksPositions.GetUpperBound(0)
                            If m_FileStatus.iSelectedBlocksPositions(ii) <> -1 Then
                                Dim strBlockType As String = m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(ii))("BLOCKTYPE")
                                If strBlockType <> BLOCKTYPE.CIRCULAR(RENRENIAWritingMode.HumanReadable) AndAlso strBlockType <> BLOCKTYPE.CODE2D(RENRENIAWritingMode.HumanReadable) _
                                    AndAlso CStr(m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(ii))("FIGURETYPE")) <> "CIRCLE" _
                                    AndAlso CStr(m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(ii))("FIGURETYPE")) <> "LINE" Then
                                    location = (BlockTracker.MouseUp(sender, e))
                                    ' In font treatment the horizontal drag changes the character
                                    ' height and the vertical drag changes the overall length.
                                    Dim sngLocX As Single = location.X / sngPixelConversion
                                    Dim originalHeight As Single = ToSingle(m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(ii))("HEIGHT"))
                                    Dim newHeight As Single = originalHeight + sngLocX
                                    ' The new height is rounded and then clamped to the machine
                                    ' height limits before it is stored.
                                    m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(ii))("HEIGHT") = Math.Round(newHeight, m_UC.m_Machine.NumberOfDecimalPlaces)
                                    m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(ii))("HEIGHT") = Max(ToDecimal(m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(ii))("HEIGHT")), m_UC.m_Machine.HeightCharacteristics.decMinimum).ToString
                                    m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(ii))("HEIGHT") = Min(ToDecimal(m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(ii))("HEIGHT")), m_UC.m_Machine.HeightCharacteristics.decMaximum).ToString
                                    ' The ratio uses the unclamped newHeight, so a clamped height
                                    ' does not reduce the compression correction below.
                                    Dim ratio As Single = newHeight / originalHeight
                                    Dim sngLocY As Single = location.Y / sngPixelConversion
                                    Dim realLength As Single = Block(m_FileStatus.iSelectedBlocksPositions(ii)).RealLength
                                    Dim scaledLength As Single = realLength * ratio
                                    ' Compression is set so the length matches the real length
                                    ' plus the vertical drag after the height scaling. For
                                    ' example, height 2 to 2.5 (ratio 1.25) with real length 40
                                    ' and a drag of 10 gives 50 / 50 = 1, so compression is
                                    ' unchanged.
                                    ratio = (realLength + sngLocY) / scaledLength
                                    ' The new compression is rounded to two decimals and clamped
                                    ' to the machine limits, like the other compression edits.
                                    m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(ii))("COMPRESSION") = Math.Round(ToSingle(m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(ii))("COMPRESSION")) * ratio, 2)
                                    m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(ii))("COMPRESSION") = Max(ToDecimal(m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(ii))("COMPRESSION")), m_UC.m_Machine.CompressionCharacteristics.decMinimum).ToString
                                    m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(ii))("COMPRESSION") = Min(ToDecimal(m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(ii))("COMPRESSION")), m_UC.m_Machine.CompressionCharacteristics.decMaximum).ToString
                                End If

                                If chkMultiSelection.Checked Then Block(m_FileStatus.iSelectedBlocksPositions(ii)).Modified = True
                            End If
                        Next ii

                        RaiseEvent FileModified()
                    Case ActualActionEnumeration.acTreatmentRotation
                        For ii As Integer = 0 To m_FileStatus.iSelectedBlocksPositions.GetUpperBound(0)
                            If m_FileStatus.iSelectedBlocksPositions(ii) <> -1 Then
                                Dim strBlockType As String = m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(ii))("BLOCKTYPE")
                                ' DMC blocks are never rotated by this drag, but they are still
                                ' flagged Modified below.
                                If strBlockType <> BLOCKTYPE.DMC(RENRENIAWritingMode.HumanReadable) Then
                                    If strBlockType = BLOCKTYPE.CIRCULAR(RENRENIAWritingMode.HumanReadable) Then
                                        Dim dLocAngle As Single = CSng(BlockTracker.MouseUp(sender, e))
                                        ' For circular blocks the tracker's bClockwiseRotation
                                        ' flag flips the sign of the angle change, so the stored
                                        ' angle follows the drawn direction.
                                        Dim NewAngle As Single = CSng(ToSingle(m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(ii))("ANGLE")) + IIf(DirectCast(BlockTracker, CTracker.CCircular).bClockwiseRotation, -dLocAngle, dLocAngle))
                                        ' Only one wrap step is applied. For example, -30 becomes
                                        ' 330 and 370 becomes 10, while exactly 360 is kept as it
                                        ' is.
                                        If NewAngle < 0 Then
                                            NewAngle += 360
                                        ElseIf NewAngle > 360 Then
                                            NewAngle -= 360
                                        End If
                                        m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(ii))("ANGLE") = Math.Round(NewAngle, 1)
                                    Else 'any other figure
                                        Dim dLocAngle As Single = CSng(BlockTracker.MouseUp(sender, e))
                                        ' Other blocks add the tracker angle as it is, with the
                                        ' same single wrap.
                                        Dim NewAngle As Single = ToSingle(m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(ii))("ANGLE")) + dLocAngle
                                        If NewAngle < 0 Then
                                            NewAngle += 360
                                        ElseIf NewAngle > 360 Then
                                            NewAngle -= 360
                                        End If
                                        m_tbBlocks.Rows(m_FileStatus.iSelectedBlocksPositions(ii))("ANGLE") = Math.Round(NewAngle, 1)
                                    End If
                                End If
                                If chkMultiSelection.Checked Then Block(m_FileStatus.iSelectedBlocksPositions(ii)).Modified = True
                            End If
                        Next ii
                        RaiseEvent FileModified()
                    Case ActualActionEnumeration.acCircleBeginAngle
                        ' Circle begin and end angles change only in admin mode and only on the
                        ' primary block's row. FileModified is raised in either case.
                        If m_ApplicationParameters.AdminMode Then
                            Dim dLocAngleBegin As Single = CSng(BlockTracker.MouseUp(sender, e))
                            ' The begin angle uses the same single wrap into 0..360 as rotation
                            ' and is rounded to one decimal.
                            Dim NewAngleBegin As Single = ToSingle(m_tbBlocks.Rows(m_FileStatus.iBlockPosition)("CIRCLEBEGINANGLE")) + dLocAngleBegin
                            If NewAngleBegin < 0 Then
                                NewAngleBegin += 360
                            ElseIf NewAngleBegin > 360 Then
                                NewAngleBegin -= 360
                            End If
                            m_tbBlocks.Rows(m_FileStatus.iBlockPosition)("CIRCLEBEGINANGLE") = Math.Round(NewAngleBegin, 1)
                        End If

                        RaiseEvent FileModified()
                    Case ActualActionEnumeration.acCircleEndAngle
                        If m_ApplicationParameters.AdminMode Then
                            Dim dLocAngleEnd As Single = CSng(BlockTracker.MouseUp(sender, e))
                            ' The end angle is adjusted independently of the begin angle, with the
                            ' same wrap and rounding.
                            Dim NewAngleEnd As Single = ToSingle(m_tbBlocks.Rows(m_FileStatus.iBlockPosition)("CIRCLEENDANGLE")) + dLocAngleEnd
                            If NewAngleEnd < 0 Then
                                NewAngleEnd += 360
                            ElseIf NewAngleEnd > 360 Then
                                NewAngleEnd -= 360
                            End If
                            m_tbBlocks.Rows(m_FileStatus.iBlockPosition)("CIRCLEENDANGLE") = Math.Round(NewAngleEnd, 1)
                        End If

                        RaiseEvent FileModified()
                    Case ActualActionEnumeration.acMovingRadius
                        ' Radius changes depend on the shared CTracker.RadiusCanChange flag. When
                        ' it is off, nothing is written but FileModified is still raised.
                        If CTracker.CTracker.RadiusCanChange Then
                            Dim dLocRadius As Single = CSng(BlockTracker.MouseUp(sender, e))
                            ' A zero result converts to False and leaves RADIUS unchanged. Any
                            ' non-zero value is converted from pixels, rounded and clamped to the
                            ' machine diameter limits.
                            If dLocRadius Then
                                m_tbBlocks.Rows(m_FileStatus.iBlockPosition)("RADIUS") = Math.Round(dLocRadius / sngPixelConversion, m_UC.m_Machine.NumberOfDecimalPlaces)
                                m_tbBlocks.Rows(m_FileStatus.iBlockPosition)("RADIUS") = Max(ToDecimal(m_tbBlocks.Rows(m_FileStatus.iBlockPosition)("RADIUS")), m_UC.m_Machine.DiameterCharacteristics.decMinimum).ToString
                                m_tbBlocks.Rows(m_FileStatus.iBlockPosition)("RADIUS") = Min(ToDecimal(m_tbBlocks.Rows(m_FileStatus.iBlockPosition)("RADIUS")), m_UC.m_Machine.DiameterCharacteristics.decMaximum).ToString
                            End If
                        End If

                        RaiseEvent FileModified()
                End Select
                '---if IMPORTANT PANEL IS ON REFRESH IT
                If pnlProperties.Visible AndAlso Not chkMultiSelection.Checked AndAlso SelectedBlocksTrackers(i) IsNot Nothing Then
                    If SelectedBlocksTrackers(i).ActualAction <> ActualActionEnumeration.acNone Then
                        BlockParamsPanel.LoadData()
                    End If
                End If
            Next
        End If
        ' Repaints once after all trackers are handled, then clears bMouseDown so a stray release
        ' without a new press is ignored.
        Me.Refresh()
        bMouseDown = False
    End Sub


End Class
