' Shows an editor panel for the block picked in the block list, writes that panel's edits back
' into the block table, and draws the list itself. Picking a list entry sets
' m_FileStatus.iBlockPosition and a one-block selection, then FillBlockParams builds a panel bound
' to that block's row. The panel's events write into the row at m_FileStatus.iBlockPosition, so
' that position must equal the row the panel was built for. A parameter change flags the block as
' modified, repaints the control and raises FileModified. Multi-selection mode empties the
' parameter area and locks the list.
Imports System.Text
Imports System.Drawing.Drawing2D
Imports CommonStructure
Imports CTracker
Imports NorteDor
Imports TorroZa
Imports BlocksUC5G
Imports ValsaRia
Imports UCTranslation
Imports System.Data.SqlClient
Imports TFLogo

Partial Public Class Visualization
    Inherits System.Windows.Forms.UserControl

#Region "Show block params"

    ''' <summary>
    ''' Builds and shows the editor for row iIndex, but only when OldT500WVersion is at least 2.1
    ''' and multi-selection is off; otherwise it does nothing and any panel already shown stays. The
    ''' panel type depends on the BLOCKTYPE column and, for figures and 2D codes, on a second
    ''' column.
    ''' </summary>
    Public Sub FillBlockParams(ByVal iIndex As Integer)

        If m_ApplicationParameters.OldT500WVersion >= 2.1 Then

            If chkMultiSelection.Checked = False Then

                ' The Paint handler is detached while the panel is swapped, and every path inside
                ' this block reaches the ending label, which attaches it again.
                RemoveHandler Me.Paint, AddressOf Visualization_Paint

                ' Types are compared as strings against the human-readable names. FX, DMC and
                ' ZAXIS blocks, which the list does show, land in Case Else, so they get an empty
                ' parameter area.
                Select Case CStr(m_tbBlocks.Rows(iIndex)("BLOCKTYPE"))
                    Case BLOCKTYPE.LINEAR(RENRENIAWritingMode.HumanReadable)
                        BlockParamsPanel = New LinearBlockPreviewParameters()
                    Case BLOCKTYPE.CIRCULAR(RENRENIAWritingMode.HumanReadable)
                        BlockParamsPanel = New RadialBlockPreviewParameters()
                    Case BLOCKTYPE.FIGURE(RENRENIAWritingMode.HumanReadable)
                        Select Case CStr(m_tbBlocks.Rows(iIndex)("FIGURETYPE"))
                            Case FIGURETYPE.LOGO(RENRENIAWritingMode.HumanReadable)
                                BlockParamsPanel = New LogoBlockPreviewParameters()
                            ' Circle and line figures are matched by literal strings, not by
                            ' FIGURETYPE values, so the stored text must be exactly "CIRCLE" or
                            ' "LINE".
                            Case "CIRCLE"
                                BlockParamsPanel = New CircleBlockPreviewParameters()
                            Case "LINE"
                                BlockParamsPanel = New LineBlockPreviewParameters()
                            Case Else
                                pnlBlockParameters.Controls.Clear()
                                GoTo ending
                        End Select
                    Case BLOCKTYPE.CODE2D(RENRENIAWritingMode.HumanReadable)
                        Select Case CStr(m_tbBlocks.Rows(iIndex)("CODETYPE"))
                            ' Each symbology case accepts two spellings. All of them build the
                            ' same panel class, which is told the symbology by the name passed in,
                            ' and all hook CellSizeChanged.
                            Case CODETYPE.DATAMATRIX(RENRENIAWritingMode.HumanReadable), CODETYPE.DATAMATRIX(RENRENIAWritingMode.Compact)
                                BlockParamsPanel = New DataMatrixBlockPreviewParameters(BLOCKTYPE.DATAMATRIX(RENRENIAWritingMode.HumanReadable))
                                ' Cell-size edits take the separate CellSizeParamChanged path,
                                ' which only writes the CELLSIZE column.
                                AddHandler BlockParamsPanel.CellSizeChanged, AddressOf CellSizeParamChanged
                            Case BLOCKTYPE.QRCODE(RENRENIAWritingMode.HumanReadable), CODETYPE.QRCODE(RENRENIAWritingMode.Compact)
                                BlockParamsPanel = New DataMatrixBlockPreviewParameters(BLOCKTYPE.QRCODE(RENRENIAWritingMode.HumanReadable))
                                AddHandler BlockParamsPanel.CellSizeChanged, AddressOf CellSizeParamChanged
                            Case BLOCKTYPE.MQRCODE(RENRENIAWritingMode.HumanReadable), CODETYPE.MQRCODE(RENRENIAWritingMode.Compact)
                                BlockParamsPanel = New DataMatrixBlockPreviewParameters(BLOCKTYPE.MQRCODE(RENRENIAWritingMode.HumanReadable))
                                AddHandler BlockParamsPanel.CellSizeChanged, AddressOf CellSizeParamChanged
                            Case BLOCKTYPE.IQRCODE(RENRENIAWritingMode.HumanReadable), CODETYPE.IQRCODE(RENRENIAWritingMode.Compact)
                                BlockParamsPanel = New DataMatrixBlockPreviewParameters(BLOCKTYPE.IQRCODE(RENRENIAWritingMode.HumanReadable))
                                AddHandler BlockParamsPanel.CellSizeChanged, AddressOf CellSizeParamChanged
                            Case BLOCKTYPE.GRIDMATRIX(RENRENIAWritingMode.HumanReadable), CODETYPE.GRIDMATRIX(RENRENIAWritingMode.Compact)
                                BlockParamsPanel = New DataMatrixBlockPreviewParameters(BLOCKTYPE.GRIDMATRIX(RENRENIAWritingMode.HumanReadable))
                                AddHandler BlockParamsPanel.CellSizeChanged, AddressOf CellSizeParamChanged
                            Case Else
                                pnlBlockParameters.Controls.Clear()
                                GoTo ending
                        End Select
                    ' An unrecognised block type, like an unrecognised figure or code type, empties the
                    ' parameter area before exiting.
                    Case Else
                        pnlBlockParameters.Controls.Clear()
                        GoTo ending
                End Select

                ' The panel gets the row together with its index, the shared objects and the file
                ' counters table before it is shown.
                BlockParamsPanel.BlockParams = m_tbBlocks.Rows(iIndex)
                BlockParamsPanel.UC = m_UC
                BlockParamsPanel.ApplicationParams = m_ApplicationParameters
                BlockParamsPanel.BlockIndex = iIndex
                BlockParamsPanel.dtFileCounters = m_dtFileCounters
                BlockParamsPanel.Dock = DockStyle.Fill
                ' ParamChanged writes into the row at m_FileStatus.iBlockPosition, not into
                ' BlockIndex, so callers must set that position before calling, as
                ' lbBlocks_SelectedIndexChanged does.
                AddHandler BlockParamsPanel.ParamChanged, AddressOf BlockParamChanged
                AddHandler BlockParamsPanel.KeyDown, AddressOf Visualization_KeyDown
                ' Clearing first leaves the new panel as the only child of the parameter area.
                pnlBlockParameters.Controls.Clear()
                pnlBlockParameters.Controls.Add(BlockParamsPanel)
                pnlBlockParameters.BackColor = m_ApplicationParameters.MainColor
                pnlBlockParameters.Visible = True

ending:

                AddHandler Me.Paint, AddressOf Visualization_Paint

            End If

        End If

    End Sub

#End Region

#Region "Block parameter changed"

    ''' <summary>
    ''' Applies one edit raised by the panel: strParam is the column name and oValue its new value.
    ''' StoreData runs before the row changes, so it sees the values from before the edit. For
    ''' example, ("TEXT", "ABC") sets TEXT to "ABC", runs DataEvaluation on that block, flags it
    ''' modified, repaints, then raises FileModified.
    ''' </summary>
    Private Sub BlockParamChanged(ByVal strParam As String, ByVal oValue As Object)

        StoreData()

        m_tbBlocks.Rows(m_FileStatus.iBlockPosition).Item(strParam) = oValue

        ' Only the TEXT column needs DataEvaluation again; other columns skip it.
        If strParam = "TEXT" Then
            DataEvaluation(m_FileStatus.iBlockPosition)
        End If

        RefreshAfterBlockParametersChanges()

        RaiseEvent FileModified()

    End Sub

    ''' <summary>
    ''' Unlike BlockParamChanged, this calls neither StoreData nor a repaint, does not flag the
    ''' block as modified and raises no FileModified. The new cell size only shows on a later
    ''' repaint.
    ''' </summary>
    Private Sub CellSizeParamChanged(ByVal dValue As Double)

        m_tbBlocks.Rows(m_FileStatus.iBlockPosition).Item("CELLSIZE") = dValue

    End Sub

    ''' <summary>
    ''' Sets the current block's Modified flag before Refresh, so the repaint that follows sees the
    ''' block as changed.
    ''' </summary>
    Private Sub RefreshAfterBlockParametersChanges()

        Block(m_FileStatus.iBlockPosition).Modified = True
        Refresh()

    End Sub

#End Region

    ''' <summary>
    ''' Checking the box empties the parameter area and disables the list. Unchecking only enables
    ''' the list again; no panel comes back until the selection changes.
    ''' </summary>
    Private Sub chkMultiSelection_Click(ByVal sender As Object, ByVal e As EventArgs) Handles chkMultiSelection.Click

        If chkMultiSelection.Checked Then
            pnlBlockParameters.Controls.Clear()
        End If

        lbBlocks.Enabled = Not chkMultiSelection.Checked

    End Sub

    Private Sub lbBlocks_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbBlocks.SelectedIndexChanged

        ' SelectedIndex is -1 when nothing is selected, and then the selection state is left
        ' alone.
        Dim tempPosition As Integer = lbBlocks.SelectedIndex

        If tempPosition <> -1 Then 'jic
            m_FileStatus.iBlockPosition = tempPosition

            ' A list pick always replaces any multiple selection with this single block. ReDim
            ' without Preserve drops the old trackers and leaves a one-element array.
            m_FileStatus.iSelectedBlocksPositions = New Integer() {tempPosition}
            ReDim SelectedBlocksTrackers(0)

            ' iBlockPosition is already set at this point, so edits from the new panel reach this
            ' same row.
            FillBlockParams(tempPosition)

            Me.Refresh()

        End If


    End Sub

#Region "Update Blocks' List"

    ''' <summary>
    ''' Adds one list entry for a block row. SelectedIndexChanged uses the list index as the row
    ''' index, so the two match only if every earlier row also added an entry. Unknown types add
    ''' nothing here, and 2D code types match only their human-readable spelling.
    ''' </summary>
    Private Sub AddToBlocksList(ByVal dtr As DataRow, ByVal iBlock As Integer)

        Select Case CStr(dtr("BLOCKTYPE"))

            Case BLOCKTYPE.LINEAR(RENRENIAWritingMode.HumanReadable)
                lbBlocks.Items.Add(BlocksListString(iBlock, Globalizer.GetString("Linear"), dtr))

            Case BLOCKTYPE.CIRCULAR(RENRENIAWritingMode.HumanReadable)
                lbBlocks.Items.Add(BlocksListString(iBlock, Globalizer.GetString("Radial"), dtr))

            Case BLOCKTYPE.FIGURE(RENRENIAWritingMode.HumanReadable)

                Select Case CStr(dtr("FIGURETYPE"))
                    Case FIGURETYPE.LOGO(RENRENIAWritingMode.HumanReadable)
                        lbBlocks.Items.Add(BlocksListString(iBlock, Globalizer.GetString("Logo"), dtr))
                    Case "CIRCLE"
                        lbBlocks.Items.Add(BlocksListString(iBlock, Globalizer.GetString("Circle"), dtr))
                    Case "LINE"
                        lbBlocks.Items.Add(BlocksListString(iBlock, Globalizer.GetString("Line"), dtr))
                End Select

            Case BLOCKTYPE.FX(RENRENIAWritingMode.HumanReadable)

                ' The raw FUNCTIONTYPE text is appended; BlocksListString later uppercases the
                ' whole type text.
                lbBlocks.Items.Add(BlocksListString(iBlock, Globalizer.GetString("Function") & " " & CStr(dtr("FUNCTIONTYPE")), dtr))

            Case BLOCKTYPE.CODE2D(RENRENIAWritingMode.HumanReadable)

                Select Case CStr(dtr("CODETYPE"))
                    Case CODETYPE.DATAMATRIX(RENRENIAWritingMode.HumanReadable)
                        lbBlocks.Items.Add(BlocksListString(iBlock, Globalizer.GetString("Datamatrix"), dtr))
                    Case CODETYPE.QRCODE(RENRENIAWritingMode.HumanReadable)
                        lbBlocks.Items.Add(BlocksListString(iBlock, Globalizer.GetString("QRCode"), dtr))
                    Case CODETYPE.MQRCODE(RENRENIAWritingMode.HumanReadable)
                        lbBlocks.Items.Add(BlocksListString(iBlock, Globalizer.GetString("MicroQRCode"), dtr))
                    Case CODETYPE.IQRCODE(RENRENIAWritingMode.HumanReadable)
                        lbBlocks.Items.Add(BlocksListString(iBlock, Globalizer.GetString("IQRCode"), dtr))
                    Case CODETYPE.GRIDMATRIX(RENRENIAWritingMode.HumanReadable)
                        lbBlocks.Items.Add(BlocksListString(iBlock, Globalizer.GetString("GridMatrix"), dtr))
                End Select

            Case BLOCKTYPE.DMC(RENRENIAWritingMode.HumanReadable)
                lbBlocks.Items.Add(BlocksListString(iBlock, Globalizer.GetString("DMC"), dtr))

            Case BLOCKTYPE.ZAXIS(RENRENIAWritingMode.HumanReadable)
                lbBlocks.Items.Add(BlocksListString(iBlock, Globalizer.GetString("ZAxis"), dtr))

        End Select

    End Sub

    ''' <summary>
    ''' Builds a 1-based label with an optional suffix. If the type text is "Linear" and LABEL is
    ''' "Main", block 0 gives "#1 - LINEAR (Main)"; with an empty LABEL it gives "#1 - LINEAR".
    ''' </summary>
    Private Function BlocksListString(ByVal iBlock As Integer, ByVal strType As String, ByVal dtr As DataRow) As String

        Dim strLabel As String = dtr("LABEL")

        Return "#" & (iBlock + 1).ToString & " - " & strType.ToUpper & IIf(strLabel <> "", " (" & strLabel & ")", "")

    End Function

    ''' <summary>
    ''' Owner-draws each list entry. Selected entries get SecondaryColor and the rest get white,
    ''' text is always black, and the text sits at the item rectangle's top-left.
    ''' </summary>
    Private Sub lbBlocks_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles lbBlocks.DrawItem

        e.DrawBackground()

        Dim isItemSelected As Boolean = ((e.State And DrawItemState.Selected) = DrawItemState.Selected)

        ' Get the item index.
        Dim index As Integer = e.Index
        ' DrawItem can arrive with index -1, for example on an empty list, so only the background
        ' and focus rectangle are drawn then.
        If index >= 0 AndAlso index < lbBlocks.Items.Count Then

            ' IIf returns Object, so the chosen colour is converted to Color at run time for the
            ' brush.
            Dim backColorBrush As SolidBrush = New SolidBrush(IIf(isItemSelected, m_ApplicationParameters.SecondaryColor, System.Drawing.Color.White))
            e.Graphics.FillRectangle(backColorBrush, e.Bounds)

            Dim strText As String = lbBlocks.Items(index).ToString()
            Dim TextBrush As SolidBrush = New SolidBrush(IIf(isItemSelected, Color.Black, Color.Black))

            e.Graphics.DrawString(strText, e.Font, TextBrush, lbBlocks.GetItemRectangle(index).Location)

            ' The brushes are created for each item, so they are disposed here after drawing.
            backColorBrush.Dispose()
            TextBrush.Dispose()

        End If

        ' The focus rectangle is drawn even when the index is out of range.
        e.DrawFocusRectangle()

    End Sub

#End Region

    ''' <summary>
    ''' Holds one block's drawing geometry: start points, pen-down, pen-up and combined paths,
    ''' selection and tracker paths, arc angles and lengths. The Modified flag is set by
    ''' RefreshAfterBlockParametersChanges.
    ''' </summary>
    Private Structure BlockStruct
        Public BeginPoint As PointF
        Public RealBeginPoint As PointF
        Public PathStylusDown As GraphicsPath
        Public PathStylusUp As GraphicsPath
        Public TotalPath As GraphicsPath
        Public ExtremPoints() As PointF
        Public StartAngle As Single
        Public SweepAngle As Single
        Public Length As Single
        Public RealLength As Single
        Public bInLimits As Boolean
        Public recSelection As GraphicsPath
        Public PathHeightTrackers As GraphicsPath
        Public PathAngleTracker As GraphicsPath
        Public recBeginPoint As GraphicsPath
        Public Modified As Boolean
        Public bDpDFont As Boolean
    End Structure

    Public Delegate Sub BlocksNumbersEventHandler(ByVal bDisplayBlocksNumbers As Boolean)

    Public Delegate Sub FileModifiedEventHandler()
    Public Delegate Sub GridEventHandler(ByVal bDisplayGrid As Boolean)
    Public Delegate Sub HeightChangedEventHandler(ByVal iHeight As Integer)
    Public Delegate Sub RefreshedEventHandler()
    Public Delegate Sub StylusPenUpEventHandler(ByVal bDisplayStylusPenUp As Boolean)
    Public Delegate Sub WidthChangedEventHandler(ByVal iWidth As Integer)
    Public Delegate Sub ZoomedEventHandler(ByVal byteZoom As Byte)

    ''' <summary>
    ''' Pairs a block position with a DataRow.
    ''' </summary>
    Private Structure structUndo
        Public iBlockPosition As Integer
        Public dtrCurrent As DataRow
    End Structure

End Class
