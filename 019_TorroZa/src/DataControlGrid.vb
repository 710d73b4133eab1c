''' <summary>
''' A user control that shows a table of editable cells inside a panel, built as a list of column
''' objects that each hold one cell per row. Fill loads a DataTable by creating one column per table
''' column and one row per table row. UpdateDatatable writes the cell values back, and DeleteRow
''' removes a row from both the grid and the source table. Events from each column reach handlers
''' wired in AddColumn and are raised again as grid events that carry the column's number. Row
''' numbers passed between these methods start at 1 and column numbers start at 0. The row counter,
''' the column collection and the selector button array must stay in step.
''' </summary>
Public Class DataControlGrid
    Inherits UserControl
    ''' <summary>
    ''' Display order; a column's position here is the column number given to it in AddColumn and
    ''' reported in its events.
    ''' </summary>
    Public Columns As New DataControlGridColumnCollection
    ''' <summary>
    ''' Stays Nothing until Fill runs; DeleteRow checks for it before deleting a source row.
    ''' </summary>
    Private mDatatableSource As DataTable  'Set by the Fill() function
    Private mShowColumnsCaption As Boolean = True
    Private m_RowSelector As Boolean = False
    Private m_RowSelectorWidth As Integer = 20
    ''' <summary>
    ''' -1 means no row is selected; otherwise the 1-based row picked by SelectRow, cleared by any
    ''' cell click or when the last row is deleted.
    ''' </summary>
    Private m_iSelectedRow As Integer = -1

    Private mMinCellWidth As Single = 100
    ''' <summary>
    ''' Grid row count; AddRow and DeleteRow change it one at a time, and every row loop runs from 1
    ''' to this value.
    ''' </summary>
    Private m_iRowCount As Integer = 0
    Private m_bAdjustHeight As Boolean = True
    Private m_bAdjustWidth As Boolean = False

    ''' <summary>
    ''' One button per row while row selectors are on; slot N-1 belongs to row N, whose number is
    ''' stored as text in the button's Tag.
    ''' </summary>
    Private btnRowSelection() As Button

    'Events'
    Public Event CellEnter(ByVal RowNumber As Integer, ByVal ColNumber As Integer)
    Public Event CellLeave(ByVal RowNumber As Integer, ByVal ColNumber As Integer)
    Public Event CellClick(ByVal RowNumber As Integer, ByVal ColNumber As Integer)
    Public Event GridKeyPress()

#Region " Properties "
    ''' <summary>
    ''' Sets both resize flags at once; there is no getter, so read AdjustHeight or AdjustWidth
    ''' instead.
    ''' </summary>
    Public WriteOnly Property AdjustSize() As Boolean
        Set(ByVal Value As Boolean)
            m_bAdjustHeight = Value : m_bAdjustWidth = Value
        End Set
    End Property

    Public Property AdjustHeight() As Boolean
        Get
            Return m_bAdjustHeight
        End Get
        Set(ByVal Value As Boolean)
            m_bAdjustHeight = Value
        End Set
    End Property

    Public Property AdjustWidth() As Boolean
        Get
            Return m_bAdjustWidth
        End Get
        Set(ByVal Value As Boolean)
            m_bAdjustWidth = Value
        End Set
    End Property

    ''' <summary>
    ''' Typed as Object, so the setter accepts anything CBool can convert. AddColumn copies the
    ''' value into each new column, and columns created earlier keep their old setting.
    ''' </summary>
    Public Property ShowColumnsCaption() As Object
        Get
            Return mShowColumnsCaption
        End Get
        Set(ByVal Value As Object)
            mShowColumnsCaption = CBool(Value)
        End Set
    End Property

    ''' <summary>
    ''' Read by AddColumn, which shifts columns right, and by AddRow, which creates buttons; set it
    ''' before Fill so columns and buttons agree.
    ''' </summary>
    Public Property ShowRowSelector() As Boolean
        Get
            Return m_RowSelector
        End Get
        Set(ByVal Value As Boolean)
            m_RowSelector = Value
        End Set
    End Property
    ''' <summary>
    ''' Used both as the button width and as the left offset of the first column, so changing it
    ''' after columns exist misaligns them.
    ''' </summary>
    Public Property SelectorWidth() As Object
        Get
            Return m_RowSelectorWidth
        End Get
        Set(ByVal Value As Object)
            m_RowSelectorWidth = CInt(Value)
        End Set
    End Property

    Public Property MinCellWidth() As Object
        Get
            Return mMinCellWidth
        End Get
        Set(ByVal Value As Object)
            mMinCellWidth = CSng(Value)
        End Set
    End Property

    Public ReadOnly Property GetSelectedRow() As Integer
        Get
            Return m_iSelectedRow
        End Get
    End Property

    ''' <summary>
    ''' Scans the columns in order and returns the first selected cell row any column reports, or -1
    ''' when none does.
    ''' </summary>
    Public ReadOnly Property GetCurrentRow() As Object
        Get
            Dim iColumn As Integer, iCurrentRow As Integer

            For iColumn = 0 To Columns.Count - 1
                iCurrentRow = CInt(Columns(iColumn).GetSelectedCell)
                If iCurrentRow <> -1 Then Return iCurrentRow
            Next

            Return -1
        End Get
    End Property

    ''' <summary>
    ''' Same scan as GetCurrentRow, but returns the index of the first column with a selected cell.
    ''' </summary>
    Public ReadOnly Property GetCurrentCol() As Object
        Get
            Dim iColumn As Integer

            For iColumn = 0 To Columns.Count - 1
                If CInt(Columns(iColumn).GetSelectedCell) <> -1 Then Return iColumn
            Next

            Return -1
        End Get
    End Property

    Public ReadOnly Property GetRowsCount() As Integer
        Get
            Return m_iRowCount
        End Get
    End Property

    Public ReadOnly Property GetColsCount() As Integer
        Get
            Return (Columns.Count)
        End Get
    End Property
#End Region
    Public Sub New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub
    ''' <summary>
    ''' Disposes the selector buttons and drops the column collection; nearly every other method
    ''' reads Columns, so the grid cannot be used afterwards.
    ''' </summary>
    Private Sub ReleaseControls()
        Dim iButton As Integer

        If Not IsNothing(btnRowSelection) Then
            For iButton = 0 To btnRowSelection.GetUpperBound(0)
                btnRowSelection(iButton).Dispose()
            Next
        End If
        Me.Columns = Nothing
    End Sub

#Region " Events "
    Private Sub ColumnCellEnter(ByVal sender As DataControlGridColumn, ByVal rownumber As Integer)
        RaiseEvent CellEnter(rownumber, CInt(sender.ColNumber))
    End Sub

    Private Sub ColumnCellLeave(ByVal sender As DataControlGridColumn, ByVal rownumber As Integer)
        RaiseEvent CellLeave(rownumber, CInt(sender.ColNumber))
    End Sub

    ''' <summary>
    ''' Clears a whole-row highlight made by SelectRow before passing the click on, so a row
    ''' selection and a cell click never stay active together.
    ''' </summary>
    Private Sub ColumnCellClick(ByVal sender As DataControlGridColumn, ByVal rownumber As Integer)
        Dim i As Integer

        If m_iSelectedRow <> -1 Then
            For i = 0 To Columns.Count - 1
                Columns(i).UnSelectCell(m_iSelectedRow)
            Next
            m_iSelectedRow = -1
        End If
        RaiseEvent CellClick(rownumber, CInt(sender.ColNumber))
    End Sub

    Private Sub ColumnKeyPress()
        RaiseEvent GridKeyPress()
    End Sub
#End Region
    Private Sub Panel1_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Panel.SizeChanged

    End Sub

    'CUSTOM METHODS'
    Public Sub Fill(ByRef DataTableSource As DataTable)

        Dim DataRow As DataRow, DataColumn As DataColumn
        Dim scType As String

        m_iRowCount = 0
        If Not IsNothing(btnRowSelection) Then
            For Each btn As Button In btnRowSelection
                btn.Dispose()
            Next
            btnRowSelection = Nothing
        End If
        mDatatableSource = DataTableSource
        ' Always removes index 0 until the collection is empty, so shifting indexes cannot skip a
        ' column.
        While Columns.Count > 0
            Columns(0).Dispose()
            Columns.Remove(0)
        End While

        Me.SuspendLayout()

        ' Only System.String columns become Alphabetical; every other data type, dates and
        ' booleans included, becomes Numerical.
        For Each DataColumn In DataTableSource.Columns
            scType = DataColumn.DataType.FullName
            If scType = "System.String" Then
                Call Me.AddColumn(DataColumn.Caption, ColumnType.Alphabetical)
            Else
                Call Me.AddColumn(DataColumn.Caption, ColumnType.Numerical)
            End If
        Next

        ' ItemArray gives DBNull.Value for database nulls, which still has a type, so AddRow's
        ' GetType call succeeds.
        For Each DataRow In DataTableSource.Rows
            Call Me.AddRow(DataRow.ItemArray)
        Next

        If m_bAdjustHeight Then
            ' Replaces the per-row growth AddRow applied. For example, Y 0, CellHeight 20 and 3
            ' rows give 62, or 82 with captions shown. This line needs at least one column.
            Me.Height = CInt(Columns(0).Y + m_iRowCount * Columns(0).CellHeight + 2)
            If mShowColumnsCaption Then Me.Height += Columns(0).CellHeight
        End If

        Me.ResumeLayout()

    End Sub
    Public Sub UpdateDatatable()
        Dim i As Integer, iCol As Integer
        Dim values() As Object

        ' Edits are written back by position: grid column N fills table column N, and grid row R
        ' maps to the R-th table row not marked Deleted. Without a primary key that row is
        ' overwritten in place; otherwise LoadDataRow with False matches rows by primary key (or
        ' adds new ones). Rows are left Modified or Added, not accepted.
        If mDatatableSource Is Nothing Then Throw New Exception("Error in UpdateDataTable : no datatable to update")
        ' Fill makes exactly one grid column per table column, so the counts match; any extra
        ' column added later with AddColumn would not fit in this array.
        ReDim values(mDatatableSource.Columns.Count - 1)

        ' BeginLoadData suspends notifications, index upkeep and constraints until EndLoadData.
        mDatatableSource.BeginLoadData()
        For i = 1 To m_iRowCount
            For iCol = 0 To Columns.Count - 1
                values(iCol) = Columns(iCol).GetCellValue(i)
            Next
            Dim row As DataRow = Nothing
            If mDatatableSource.PrimaryKey.Length = 0 Then row = SourceRow(i)
            If row Is Nothing Then
                mDatatableSource.LoadDataRow(values, False)
            Else
                row.ItemArray = values
            End If
        Next
        mDatatableSource.EndLoadData()
    End Sub

    ''' <summary>
    ''' Counts only rows not marked Deleted, from 1. For rows A, B (deleted) and C, gridRow 2
    ''' returns C. Returns Nothing when there are fewer live rows.
    ''' </summary>
    Private Function SourceRow(ByVal gridRow As Integer) As DataRow
        Dim iLive As Integer = 0
        For Each r As DataRow In mDatatableSource.Rows
            If r.RowState <> DataRowState.Deleted Then
                iLive += 1
                If iLive = gridRow Then Return r
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Numbers the cells row by row. With 2 rows and 3 columns, row 1 gets 0, 1, 2 and row 2 gets
    ''' 3, 4, 5. Call it again after rows change.
    ''' </summary>
    Public Sub SetTabIndexes()
        Dim i As Integer, iCol As Integer
        Dim iTabIndex As Integer = 0

        For i = 1 To m_iRowCount
            For iCol = 0 To Columns.Count - 1
                Columns(iCol).SetTabIndex(i, iTabIndex)
                iTabIndex += 1
            Next
        Next

    End Sub
    Public Sub AddRowSelector()
        ' Must run after AddRow has raised m_iRowCount, because the new slot is count-1 and ReDim
        ' Preserve grows the array by exactly one.
        ReDim Preserve btnRowSelection(m_iRowCount - 1)

        btnRowSelection(m_iRowCount - 1) = New Button

        With btnRowSelection(m_iRowCount - 1)
            .Left = 0
            .Width = m_RowSelectorWidth
            .Height = CInt(Columns(0).CellHeight)
            ' Places each button one 21-pixel step lower than the row before; row 1 sits at 21 and
            ' row 2 at 42.
            .Top = m_iRowCount * 21
            .Tag = CStr(m_iRowCount)
        End With

        AddHandler btnRowSelection(m_iRowCount - 1).Click, AddressOf Me.RowSelectorClick

        Panel.Controls.Add(btnRowSelection(m_iRowCount - 1))

    End Sub

    Public Sub AddRow(Optional ByVal Values() As Object = Nothing)

        If Not Values Is Nothing Then
            ' Extra values beyond the column count are ignored; passing Nothing adds a row of
            ' empty cells.
            If Values.GetLength(0) < Me.Columns.Count Then Throw New Exception("Not enougth values")
        End If

        m_iRowCount += 1

        If m_RowSelector Then Call AddRowSelector()

        For I As Integer = 0 To Columns.Count - 1
            If Values Is Nothing Then
                Columns(I).AddCell(Nothing, Nothing)
            Else
                Columns(I).AddCell(Values(I), Values(I).GetType)
            End If
        Next

        'Adjust height of the form
        If m_bAdjustHeight Then Me.Height += Columns(0).CellHeight

    End Sub

    ''' <summary>
    ''' Swaps the two rows cell by cell in every column, with no other state moved. MoveRow(2,3)
    ''' exchanges rows 2 and 3. It returns False for equal positions, a source of -1, moving down
    ''' from the last row or moving up from row 1.
    ''' </summary>
    Public Function MoveRow(ByVal ActualPosition As Integer, ByVal NewPosition As Integer) As Boolean
        Dim iColumn As Integer

        If ActualPosition = NewPosition Or ActualPosition = -1 Then Return False

        If ActualPosition <= NewPosition Then
            If ActualPosition = m_iRowCount Then Return False
        Else
            If mShowColumnsCaption Then
                If ActualPosition = 1 Then Return False
            Else
                If ActualPosition = 1 Then Return False
            End If
        End If

        Dim ActualValue, NewValue As Object
        For iColumn = 0 To Columns.Count - 1
            ActualValue = Columns(iColumn).GetCellValue(ActualPosition)
            NewValue = Columns(iColumn).GetCellValue(NewPosition)
            Columns(iColumn).SetCellValue(ActualPosition, NewValue)
            Columns(iColumn).SetCellValue(NewPosition, ActualValue)
        Next

        Return True
    End Function

    Public Sub DeleteRow(ByVal index As Integer)
        Dim iColumn As Integer

        If index = -1 Or m_iRowCount = 0 Then Exit Sub
        ' Writes pending edits back first, while grid row numbers still line up with live table
        ' rows. It throws if Fill was never called.
        Call UpdateDatatable()

        'Remove the button from the datagrid (rowselector)
        If m_RowSelector Then btnRowSelection(m_iRowCount - 1).Dispose()

        For iColumn = 0 To Columns.Count - 1
            ' Deletes only in columns that hold at least index cells.
            If index <= Columns(iColumn).GetCellsCount() Then Columns(iColumn).DeleteCell(index)
        Next

        ' Delete marks the row Deleted, or removes it if it was Added, and later SourceRow counts
        ' skip it in both cases. That keeps the grid and the table aligned.
        If Not mDatatableSource Is Nothing Then SourceRow(index).Delete()

        m_iRowCount -= 1
        ' A selection is reset only once the grid is empty.
        If m_iRowCount = 0 Then m_iSelectedRow = -1

        'Adjust the height of the control
        If m_bAdjustHeight Then Me.Height -= Columns(0).CellHeight

    End Sub

    Public Sub AddColumn(ByVal Caption As String, ByVal Type As ColumnType, Optional ByVal ComboItemsList() As String = Nothing)

        ' The left edge is the selector width, if shown, plus the widths of all existing columns.
        ' With a selector of 20 and two columns of 100, the new column starts at Panel.Left + 220.
        Dim ColumnOffset As Single = 0

        If Me.m_RowSelector Then
            ColumnOffset = m_RowSelectorWidth
        End If

        For Each Col As DataControlGridColumn In Me.Columns
            ColumnOffset += Col.CellWidth
        Next Col


        ' CType converts by the underlying value, so this enum's Alphabetical and Numerical must
        ' match the column class's enum in order.
        Dim c As DataControlGridColumn = New DataControlGridColumn(Panel.Left + ColumnOffset, Panel.Top, Caption, CType(Type, TorroZa.DataControlGridColumn.ColumnType), Panel, Columns.Count)

        If m_bAdjustWidth Then
            c.FixedSize = True
        End If
        ' The control is widened to the new column's right edge plus one pixel.
        Me.Width = CInt(c.X + c.CellWidth + 1)

        AddHandler c.CellEnter, AddressOf Me.ColumnCellEnter
        AddHandler c.CellLeave, AddressOf Me.ColumnCellLeave
        AddHandler c.CellClick, AddressOf Me.ColumnCellClick
        AddHandler c.ControlKeyPress, AddressOf Me.ColumnKeyPress

        'Copy user properties to the cell
        c.ShowCaption = ShowColumnsCaption

        'Add the column to the collection
        Me.Columns.Add(c)

    End Sub
    Private Sub RowSelectorClick(ByVal sender As Object, ByVal e As EventArgs)
        ' Tag holds the text set in AddRowSelector and is read late-bound.
        Me.SelectRow(CInt(sender.tag))
    End Sub
    Public Sub SelectRow(ByVal Index As Integer)
        Dim iColumn As Integer

        ' The old selection is cleared only if that row still exists.
        If m_iSelectedRow <> -1 Then
            If m_iSelectedRow <= m_iRowCount Then
                For iColumn = 0 To Columns.Count - 1
                    Columns(iColumn).UnSelectCell(m_iSelectedRow)
                Next
            End If
        End If

        ' Rows above the count are ignored, so m_iSelectedRow keeps its earlier value.
        If Index <= m_iRowCount Then
            m_iSelectedRow = Index
            For iColumn = 0 To Columns.Count - 1
                Columns(iColumn).SelectCell(m_iSelectedRow)
            Next
        End If

    End Sub
    ''' <summary>
    ''' Fill chooses Alphabetical only for string data; AddColumn passes this value to the column by
    ''' its number.
    ''' </summary>
    Public Enum ColumnType
        Alphabetical
        Numerical
    End Enum
End Class
