' Stand-in for the outside "LameGrid" grid control, a library that no package registry serves.
' Written from what 013_ProductionMode and 019_TorroZa call on it: a grid of text cells whose
' first rows/columns may be fixed (headers), with its columns, cell colours and alignment, current
' cell, selection and the CellDoubleClick(Row, Col, HeaderInfo) event. It is a UserControl that
' holds a WinForms DataGridView, which does the drawing, scrolling, editing and selecting.

Imports System.ComponentModel

''' <summary>Which lines are drawn between cells: bit 1 horizontal, bit 2 vertical.</summary>
Public Enum GridLinesType
    Both = 3
    glBoth = 3
End Enum

''' <summary>Which scroll bars the grid shows.</summary>
Public Enum ScrollBarType
    Both = 0
    Vertical = 1
    ''' <summary>Both bars; the cells follow the thumb while it is dragged.</summary>
    ScrollBarTrack = 2
End Enum

''' <summary>What a click selects.</summary>
Public Enum SelectionModeType
    ''' <summary>Any cells, one or several.</summary>
    Free = 0
    FreeSelection = 0
    glSelectionFree = 0
    ''' <summary>One whole row.</summary>
    RowFree = 1
    ''' <summary>One cell.</summary>
    C2 = 2
    ''' <summary>Whole rows, one or several.</summary>
    Multiple = 3
End Enum

''' <summary>How the selection is coloured.</summary>
Public Enum SelectedColorModeEnum
    ''' <summary>Selected cells in SelectedBackColor/SelectedForeColor.</summary>
    Color = 0
    ''' <summary>The whole row of the current cell in SelectedBackColor/SelectedForeColor.</summary>
    RowColor = 1
    ''' <summary>Only the current cell in SelectedBackColor/SelectedForeColor.</summary>
    ActiveCell = 2
    ''' <summary>Selected cells with their own colours inverted.</summary>
    Invert = 3
    ''' <summary>Selected cells in the system's highlight colours.</summary>
    XPStyle = 4
End Enum

''' <summary>Whether a cell lies in a fixed (header) row and/or a fixed column.</summary>
<Flags()> Public Enum HeaderInfo
    None = 0
    FixedRow = 1
    FixedCol = 2
End Enum

''' <summary>One cell of a Grid.</summary>
Public Class GridCell
    Private ReadOnly m_Grid As Grid
    Private ReadOnly m_Cell As DataGridViewCell

    Friend Sub New(ByVal oGrid As Grid, ByVal oCell As DataGridViewCell)
        m_Grid = oGrid
        m_Cell = oCell
    End Sub

    Public Property Text() As String
        Get
            If m_Cell.Value Is Nothing Then Return ""
            Return m_Cell.Value.ToString()
        End Get
        Set(ByVal value As String)
            m_Cell.Value = value
        End Set
    End Property

    ''' <summary>The cell's own colour, else the grid's colour for fixed or plain cells.</summary>
    Public Property BackColor() As Color
        Get
            If Not m_Cell.Style.BackColor.IsEmpty Then Return m_Cell.Style.BackColor
            Return m_Grid.DefaultCellBackColor(m_Cell.RowIndex, m_Cell.ColumnIndex)
        End Get
        Set(ByVal value As Color)
            m_Cell.Style.BackColor = value
        End Set
    End Property

    ''' <summary>Horizontal (Alignment) and vertical (LineAlignment) placement of the text.</summary>
    Public Property StringFormat() As StringFormat
        Get
            If TypeOf m_Cell.Tag Is StringFormat Then Return DirectCast(m_Cell.Tag, StringFormat)
            Return Grid.CellFormatType(StringAlignment.Near, StringAlignment.Center)
        End Get
        Set(ByVal value As StringFormat)
            m_Cell.Tag = value
            ' DataGridViewContentAlignment: TopLeft = 1, TopCenter = 2, TopRight = 4, then the
            ' middle row shifted by 4 bits and the bottom row by 8.
            m_Cell.Style.Alignment = CType((1 << CInt(value.Alignment)) << (4 * CInt(value.LineAlignment)), DataGridViewContentAlignment)
        End Set
    End Property
End Class

''' <summary>One column of a Grid.</summary>
Public Class GridColumn
    Private ReadOnly m_Column As DataGridViewColumn

    Friend Sub New(ByVal oColumn As DataGridViewColumn)
        m_Column = oColumn
    End Sub

    ''' <summary>Width in pixels; a width under the column's minimum gives the minimum.</summary>
    Public Property Width() As Integer
        Get
            Return m_Column.Width
        End Get
        Set(ByVal value As Integer)
            m_Column.Width = Math.Max(value, m_Column.MinimumWidth)
        End Set
    End Property
End Class

''' <summary>A grid of text cells; the first FixedRowsCount rows and FixedColsCount columns are headers.</summary>
Public Class Grid
    Inherits UserControl

    ''' <summary>Raised when a cell is double-clicked, with its row, its column and whether it is a header.</summary>
    Public Event CellDoubleClick(ByVal Row As Integer, ByVal Col As Integer, ByVal Header As HeaderInfo)

    Private WithEvents m_View As New DataGridView

    Private m_AutoRedraw As Boolean = True
    Private m_CellColor As Color = Color.White
    Private m_FixedBackColor As Color = SystemColors.Control
    Private m_FixedForeColor As Color = SystemColors.ControlText
    Private m_SelectedBackColor As Color = SystemColors.Highlight
    Private m_SelectedForeColor As Color = SystemColors.HighlightText
    Private m_FixedRowsCount As Integer
    Private m_FixedColsCount As Integer
    Private m_Editable As Boolean = True
    Private m_GridLines As GridLinesType = GridLinesType.Both
    Private m_SelectionMode As SelectionModeType = SelectionModeType.Free
    Private m_SelectedColorMode As SelectedColorModeEnum = SelectedColorModeEnum.Color
    Private m_ShowScrollBar As ScrollBarType = ScrollBarType.Both

    Public Sub New()
        m_View.Dock = DockStyle.Fill
        m_View.BorderStyle = BorderStyle.None
        m_View.AllowUserToAddRows = False
        m_View.AllowUserToDeleteRows = False
        m_View.AllowUserToResizeRows = False
        m_View.AllowUserToResizeColumns = False
        m_View.RowHeadersVisible = False
        m_View.ColumnHeadersVisible = False
        Me.Controls.Add(m_View)
        ApplySelectionMode()
    End Sub

#Region " Cells, rows and columns "

    ''' <summary>The cell at (Row, Col), both counted from 0, fixed rows and columns included.</summary>
    Default Public ReadOnly Property Item(ByVal Row As Integer, ByVal Col As Integer) As GridCell
        Get
            Return Cell(Row, Col)
        End Get
    End Property

    Public Function Cell(ByVal Row As Integer, ByVal Col As Integer) As GridCell
        Return New GridCell(Me, m_View.Rows(Row).Cells(Col))
    End Function

    Public Function Col(ByVal Index As Integer) As GridColumn
        Return New GridColumn(m_View.Columns(Index))
    End Function

    ''' <summary>A text placement for GridCell.StringFormat.</summary>
    Public Shared Function CellFormatType(ByVal HorizontalAlignment As StringAlignment, ByVal VerticalAlignment As StringAlignment) As StringFormat
        Dim oFormat As New StringFormat
        oFormat.Alignment = HorizontalAlignment
        oFormat.LineAlignment = VerticalAlignment
        Return oFormat
    End Function

    Public Property ColsCount() As Integer
        Get
            Return m_View.ColumnCount
        End Get
        Set(ByVal value As Integer)
            m_View.ColumnCount = value
            For Each oColumn As DataGridViewColumn In m_View.Columns
                oColumn.SortMode = DataGridViewColumnSortMode.NotSortable
            Next
            ApplyFixed()
        End Set
    End Property

    Public Property RowsCount() As Integer
        Get
            Return m_View.RowCount
        End Get
        Set(ByVal value As Integer)
            m_View.RowCount = value
            ApplyFixed()
        End Set
    End Property

    ''' <summary>Adds an empty row at the end.</summary>
    Public Sub AddRow()
        m_View.Rows.Add()
        ApplyFixed()
    End Sub

    ''' <summary>Removes the given row, or the last one when none is given.</summary>
    Public Sub RemoveRow(Optional ByVal Row As Integer = -1)
        If Row < 0 Then Row = m_View.RowCount - 1
        If Row >= 0 AndAlso Row < m_View.RowCount Then m_View.Rows.RemoveAt(Row)
    End Sub

    Public Property FixedRowsCount() As Integer
        Get
            Return m_FixedRowsCount
        End Get
        Set(ByVal value As Integer)
            m_FixedRowsCount = value
            ApplyFixed()
        End Set
    End Property

    Public Property FixedColsCount() As Integer
        Get
            Return m_FixedColsCount
        End Get
        Set(ByVal value As Integer)
            m_FixedColsCount = value
            ApplyFixed()
        End Set
    End Property

    ''' <summary>Row of the current cell, -1 when there is none.</summary>
    Public Property CurrentRow() As Integer
        Get
            If m_View.CurrentCell Is Nothing Then Return -1
            Return m_View.CurrentCell.RowIndex
        End Get
        Set(ByVal value As Integer)
            If value >= 0 AndAlso value < m_View.RowCount AndAlso m_View.ColumnCount > 0 Then
                m_View.CurrentCell = m_View.Rows(value).Cells(Math.Max(CurrentCol, 0))
            End If
        End Set
    End Property

    ''' <summary>Column of the current cell, -1 when there is none.</summary>
    Public Property CurrentCol() As Integer
        Get
            If m_View.CurrentCell Is Nothing Then Return -1
            Return m_View.CurrentCell.ColumnIndex
        End Get
        Set(ByVal value As Integer)
            If value >= 0 AndAlso value < m_View.ColumnCount AndAlso m_View.RowCount > 0 Then
                m_View.CurrentCell = m_View.Rows(Math.Max(CurrentRow, 0)).Cells(value)
            End If
        End Set
    End Property

    Friend Function DefaultCellBackColor(ByVal Row As Integer, ByVal Col As Integer) As Color
        If HeaderOf(Row, Col) <> HeaderInfo.None Then Return m_FixedBackColor
        Return m_CellColor
    End Function

    Private Function HeaderOf(ByVal Row As Integer, ByVal Col As Integer) As HeaderInfo
        Dim eHeader As HeaderInfo = HeaderInfo.None
        If Row < m_FixedRowsCount Then eHeader = eHeader Or HeaderInfo.FixedRow
        If Col < m_FixedColsCount Then eHeader = eHeader Or HeaderInfo.FixedCol
        Return eHeader
    End Function

    ''' <summary>Fixed rows and columns stay in place while the others scroll.</summary>
    Private Sub ApplyFixed()
        For i As Integer = 0 To m_View.ColumnCount - 1
            m_View.Columns(i).Frozen = i < m_FixedColsCount
        Next
        For i As Integer = 0 To Math.Min(m_FixedRowsCount, m_View.RowCount) - 1
            m_View.Rows(i).Frozen = True
        Next
        If m_AutoRedraw Then m_View.Invalidate()
    End Sub

#End Region

#Region " Look and behaviour "

    ''' <summary>When False, changes are not drawn until it is set back to True.</summary>
    Public Property AutoRedraw() As Boolean
        Get
            Return m_AutoRedraw
        End Get
        Set(ByVal value As Boolean)
            m_AutoRedraw = value
            If value Then m_View.Invalidate()
        End Set
    End Property

    Public Property CellColor() As Color
        Get
            Return m_CellColor
        End Get
        Set(ByVal value As Color)
            m_CellColor = value
            m_View.Invalidate()
        End Set
    End Property

    Public Property FixedBackColor() As Color
        Get
            Return m_FixedBackColor
        End Get
        Set(ByVal value As Color)
            m_FixedBackColor = value
            m_View.Invalidate()
        End Set
    End Property

    Public Property FixedForeColor() As Color
        Get
            Return m_FixedForeColor
        End Get
        Set(ByVal value As Color)
            m_FixedForeColor = value
            m_View.Invalidate()
        End Set
    End Property

    Public Property SelectedBackColor() As Color
        Get
            Return m_SelectedBackColor
        End Get
        Set(ByVal value As Color)
            m_SelectedBackColor = value
            m_View.Invalidate()
        End Set
    End Property

    Public Property SelectedForeColor() As Color
        Get
            Return m_SelectedForeColor
        End Get
        Set(ByVal value As Color)
            m_SelectedForeColor = value
            m_View.Invalidate()
        End Set
    End Property

    Public Property GridLinesColor() As Color
        Get
            Return m_View.GridColor
        End Get
        Set(ByVal value As Color)
            m_View.GridColor = value
        End Set
    End Property

    Public Property GridLines() As GridLinesType
        Get
            Return m_GridLines
        End Get
        Set(ByVal value As GridLinesType)
            m_GridLines = value
            Select Case CInt(value) And 3
                Case 3
                    m_View.CellBorderStyle = DataGridViewCellBorderStyle.Single
                Case 2
                    m_View.CellBorderStyle = DataGridViewCellBorderStyle.SingleVertical
                Case 1
                    m_View.CellBorderStyle = DataGridViewCellBorderStyle.SingleHorizontal
                Case Else
                    m_View.CellBorderStyle = DataGridViewCellBorderStyle.None
            End Select
        End Set
    End Property

    ''' <summary>Whether the user may drag the cells' borders.</summary>
    Public Property ResizableCells() As Boolean
        Get
            Return m_View.AllowUserToResizeColumns
        End Get
        Set(ByVal value As Boolean)
            m_View.AllowUserToResizeColumns = value
            m_View.AllowUserToResizeRows = value
        End Set
    End Property

    ''' <summary>Whether the user may type in the cells; fixed cells never take typing.</summary>
    Public Property Editable() As Boolean
        Get
            Return m_Editable
        End Get
        Set(ByVal value As Boolean)
            m_Editable = value
            m_View.ReadOnly = Not value
        End Set
    End Property

    Public Property ShowScrollBar() As ScrollBarType
        Get
            Return m_ShowScrollBar
        End Get
        Set(ByVal value As ScrollBarType)
            m_ShowScrollBar = value
            If value = ScrollBarType.Vertical Then
                m_View.ScrollBars = ScrollBars.Vertical
            Else
                m_View.ScrollBars = ScrollBars.Both
            End If
        End Set
    End Property

    Public Property SelectionMode() As SelectionModeType
        Get
            Return m_SelectionMode
        End Get
        Set(ByVal value As SelectionModeType)
            m_SelectionMode = value
            ApplySelectionMode()
        End Set
    End Property

    Public Property SelectedColorMode() As SelectedColorModeEnum
        Get
            Return m_SelectedColorMode
        End Get
        Set(ByVal value As SelectedColorModeEnum)
            m_SelectedColorMode = value
            m_View.Invalidate()
        End Set
    End Property

    Private Sub ApplySelectionMode()
        Select Case m_SelectionMode
            Case SelectionModeType.RowFree
                m_View.SelectionMode = DataGridViewSelectionMode.FullRowSelect
                m_View.MultiSelect = False
            Case SelectionModeType.Multiple
                m_View.SelectionMode = DataGridViewSelectionMode.FullRowSelect
                m_View.MultiSelect = True
            Case SelectionModeType.C2
                m_View.SelectionMode = DataGridViewSelectionMode.CellSelect
                m_View.MultiSelect = False
            Case Else
                m_View.SelectionMode = DataGridViewSelectionMode.CellSelect
                m_View.MultiSelect = True
        End Select
    End Sub

    Protected Overrides Sub OnBackColorChanged(ByVal e As EventArgs)
        MyBase.OnBackColorChanged(e)
        m_View.BackgroundColor = Me.BackColor
    End Sub

#End Region

#Region " DataGridView events "

    Private Sub m_View_CellFormatting(ByVal sender As Object, ByVal e As DataGridViewCellFormattingEventArgs) Handles m_View.CellFormatting
        If e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then Return
        Dim bFixed As Boolean = HeaderOf(e.RowIndex, e.ColumnIndex) <> HeaderInfo.None
        If m_View.Rows(e.RowIndex).Cells(e.ColumnIndex).Style.BackColor.IsEmpty Then
            e.CellStyle.BackColor = DefaultCellBackColor(e.RowIndex, e.ColumnIndex)
        End If
        If bFixed Then e.CellStyle.ForeColor = m_FixedForeColor

        Dim bCurrent As Boolean = m_View.CurrentCell IsNot Nothing AndAlso m_View.CurrentCell.RowIndex = e.RowIndex _
            AndAlso m_View.CurrentCell.ColumnIndex = e.ColumnIndex
        Dim bCurrentRow As Boolean = m_View.CurrentCell IsNot Nothing AndAlso m_View.CurrentCell.RowIndex = e.RowIndex
        Select Case m_SelectedColorMode
            Case SelectedColorModeEnum.RowColor
                If bCurrentRow Then
                    e.CellStyle.BackColor = m_SelectedBackColor
                    e.CellStyle.ForeColor = m_SelectedForeColor
                End If
                e.CellStyle.SelectionBackColor = e.CellStyle.BackColor
                e.CellStyle.SelectionForeColor = e.CellStyle.ForeColor
            Case SelectedColorModeEnum.ActiveCell
                If bCurrent Then
                    e.CellStyle.SelectionBackColor = m_SelectedBackColor
                    e.CellStyle.SelectionForeColor = m_SelectedForeColor
                Else
                    e.CellStyle.SelectionBackColor = e.CellStyle.BackColor
                    e.CellStyle.SelectionForeColor = e.CellStyle.ForeColor
                End If
            Case SelectedColorModeEnum.Invert
                e.CellStyle.SelectionBackColor = Drawing.Color.FromArgb(255 - e.CellStyle.BackColor.R, 255 - e.CellStyle.BackColor.G, 255 - e.CellStyle.BackColor.B)
                e.CellStyle.SelectionForeColor = Drawing.Color.FromArgb(255 - e.CellStyle.ForeColor.R, 255 - e.CellStyle.ForeColor.G, 255 - e.CellStyle.ForeColor.B)
            Case SelectedColorModeEnum.XPStyle
                e.CellStyle.SelectionBackColor = SystemColors.Highlight
                e.CellStyle.SelectionForeColor = SystemColors.HighlightText
            Case Else
                e.CellStyle.SelectionBackColor = m_SelectedBackColor
                e.CellStyle.SelectionForeColor = m_SelectedForeColor
        End Select
    End Sub

    Private Sub m_View_CellBeginEdit(ByVal sender As Object, ByVal e As DataGridViewCellCancelEventArgs) Handles m_View.CellBeginEdit
        If Not m_Editable OrElse HeaderOf(e.RowIndex, e.ColumnIndex) <> HeaderInfo.None Then e.Cancel = True
    End Sub

    Private Sub m_View_CurrentCellChanged(ByVal sender As Object, ByVal e As EventArgs) Handles m_View.CurrentCellChanged
        ' The row and active-cell colourings follow the current cell.
        m_View.Invalidate()
    End Sub

    Private Sub m_View_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles m_View.CellDoubleClick
        If e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then Return
        RaiseEvent CellDoubleClick(e.RowIndex, e.ColumnIndex, HeaderOf(e.RowIndex, e.ColumnIndex))
    End Sub

#End Region

End Class
