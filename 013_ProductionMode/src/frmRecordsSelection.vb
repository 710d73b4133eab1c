' Previews the records of an Access table, an Excel sheet or a delimited text file in a grid and
' lets the user mark which ones to process. On load, the rows are read according to the configured
' selection mode. The saved selection string then colours them: it is a comma list of zero-based
' record indexes, with a trailing "*" for records already processed. Double-clicks and the reinit
' button change only cell colours, so the colours are the whole selection state. OK turns the
' colours back into a selection string, exposed through Records.
Option Explicit On 

Imports System.IO
Imports NorteDor

Public Class frmRecordsSelection

    ''' <summary>
    ''' Supplies the localized form caption in SetInterfaceLanguage.
    ''' </summary>
    Private Globalizer As CGlobalize = New CGlobalize
    Private m_ProductionModeConfig As CommonStructure.ProductionModeConfiguration

    Private MyDataAdapter As New OleDb.OleDbDataAdapter
    Private MyDataSet As New DataSet
    Private MyCommand As OleDb.OleDbCommand
    ''' <summary>
    ''' Reused by every load; each database branch calls Reset first so no earlier schema or rows
    ''' remain.
    ''' </summary>
    Private MyDataTable As New DataTable

    ''' <summary>
    ''' The grid's own cell colour, captured on load; a cell with this colour counts as unselected
    ''' when double-clicked.
    ''' </summary>
    Private clrDefault As Color
    Private clrToBeProcessed As Color = Color.LightGreen
    Private clrAlreadyProcessed As Color = Color.CadetBlue

    ''' <summary>
    ''' Stays empty until OK is clicked, then holds the rebuilt selection, for example "0,2*,5".
    ''' </summary>
    Private strRecords As String

    ''' <summary>
    ''' Callers read this after the dialog returns OK; after Cancel it keeps its previous value.
    ''' </summary>
    Public ReadOnly Property Records() As String
        Get
            Return Me.strRecords
        End Get
    End Property

    ''' <summary>
    ''' The configuration supplies the source, field names and saved selection used by Load and
    ''' SetRecordsColor.
    ''' </summary>
    Public Sub New(ByVal pProductionModeConfig As CommonStructure.ProductionModeConfiguration)
        InitializeComponent()
        m_ProductionModeConfig = pProductionModeConfig

    End Sub

    Private Sub frmRecordsSelection_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.SetInterfaceLanguage()

        ' Captured before any colouring so it reflects the unmarked state.
        Me.clrDefault = Me.GridPreview.CellColor
        Me.pbToBeProcessed.BackColor = Me.clrToBeProcessed
        Me.pbAlreadyProcessed.BackColor = Me.clrAlreadyProcessed

        Dim MyCommand As OleDb.OleDbCommand
        Dim MyDataAdapter As New OleDb.OleDbDataAdapter

        Select Case m_ProductionModeConfig.iSelectionMode
            Case CommonStructure.SelectionModeEnum.Access

                ' Clears columns as well as rows, so a table with a different layout can be
                ' loaded.
                MyDataTable.Reset()

                MyCommand = New OleDb.OleDbCommand("SELECT * FROM " & m_ProductionModeConfig.strAccessTableName, m_ProductionModeConfig.MyAccessConnection)
                MyCommand.CommandTimeout = 30
                MyDataAdapter.SelectCommand = MyCommand
                ' AddWithKey also brings primary key information into the schema that Fill
                ' creates.
                MyDataAdapter.MissingSchemaAction = MissingSchemaAction.AddWithKey
                MyDataAdapter.MissingMappingAction = MissingMappingAction.Passthrough
                ' BeginLoadData turns off notifications, index upkeep and constraints while Fill
                ' adds the rows; EndLoadData turns them back on.
                MyDataTable.BeginLoadData()
                MyDataAdapter.Fill(MyDataTable)
                MyDataTable.EndLoadData()

                ' Row 0 is the header row, so grid row j shows DataTable row j - 1.
                GridPreview.FixedRowsCount = 1
                GridPreview.ColsCount = MyDataTable.Columns.Count
                ResizeGridPreview()

                GridPreview.AddRow()
                ' Header text comes from the configured field names in order, not from the
                ' DataTable column names.
                For i As Integer = 0 To m_ProductionModeConfig.strAccessFields.GetUpperBound(0)
                    GridPreview.Cell(0, i).Text = m_ProductionModeConfig.strAccessFields(i)
                Next
                For j As Integer = 1 To MyDataTable.Rows.Count
                    GridPreview.AddRow()
                    For i As Integer = 0 To MyDataTable.Columns.Count - 1
                        ' Null fields show as empty text; other values go through VB string
                        ' conversion.
                        If MyDataTable.Rows(j - 1)(i) IsNot DBNull.Value Then
                            GridPreview.Cell(j, i).Text = CType(MyDataTable.Rows(j - 1)(i), String)
                        Else
                            GridPreview.Cell(j, i).Text = ""
                        End If
                    Next
                Next

            Case CommonStructure.SelectionModeEnum.Excel

                MyDataTable.Reset()
                ' OLE DB addresses an Excel worksheet by its name plus "$", in brackets.
                MyCommand = New OleDb.OleDbCommand("SELECT * FROM [" & m_ProductionModeConfig.strExcelTableName & "$]", m_ProductionModeConfig.MyExcelConnection)
                MyCommand.CommandTimeout = 30
                MyDataAdapter.SelectCommand = MyCommand
                MyDataAdapter.MissingSchemaAction = MissingSchemaAction.AddWithKey
                MyDataAdapter.MissingMappingAction = MissingMappingAction.Passthrough
                MyDataTable.BeginLoadData()
                MyDataAdapter.Fill(MyDataTable)
                MyDataTable.EndLoadData()

                GridPreview.FixedRowsCount = 1
                GridPreview.ColsCount = MyDataTable.Columns.Count
                ResizeGridPreview()

                GridPreview.AddRow()
                For i As Integer = 0 To m_ProductionModeConfig.strExcelFields.GetUpperBound(0)
                    GridPreview.Cell(0, i).Text = m_ProductionModeConfig.strExcelFields(i)
                Next
                For j As Integer = 1 To MyDataTable.Rows.Count
                    GridPreview.AddRow()
                    For i As Integer = 0 To MyDataTable.Columns.Count - 1
                        If MyDataTable.Rows(j - 1)(i) IsNot DBNull.Value Then
                            GridPreview.Cell(j, i).Text = CType(MyDataTable.Rows(j - 1)(i), String)
                        Else
                            GridPreview.Cell(j, i).Text = ""
                        End If
                    Next
                Next

            Case CommonStructure.SelectionModeEnum.ASCII

                ' When the file has a header line it becomes the fixed row; otherwise the first
                ' line is shown as an ordinary row 0.
                GridPreview.FixedRowsCount = IIf(m_ProductionModeConfig.bASCIIHeader = True, 1, 0)

                Using sr As New StreamReader(m_ProductionModeConfig.strASCIIFilePath)
                    Dim str As String = sr.ReadLine()

                    If str IsNot Nothing Then
                        ' The first line sets the column count; for example, "a;b;c" with
                        ' separator ';' gives 3 columns.
                        GridPreview.ColsCount = str.Split(New Char() {m_ProductionModeConfig.cASCIISeparator}).Length
                        Me.ResizeGridPreview()
                    End If

                    Do While Not (str Is Nothing)
                        GridPreview.AddRow()
                        Dim tabResult As String() = str.Split(New Char() {m_ProductionModeConfig.cASCIISeparator})

                        ' Math.Min drops extra fields: a 5-field line in a 3-column grid fills
                        ' only columns 0 to 2. Shorter lines leave the remaining cells blank.
                        For i As Integer = 0 To Math.Min(tabResult.GetUpperBound(0), GridPreview.ColsCount - 1)
                            GridPreview.Cell(GridPreview.RowsCount - 1, i).Text = tabResult(i)
                        Next

                        str = sr.ReadLine()
                    Loop

                End Using
        End Select


        ' Runs after all rows exist, since it colours rows by index.
        Me.SetRecordsColor()
    End Sub

    Private Sub SetInterfaceLanguage()
        Globalizer.Globalize(Me)
        Me.Text = Globalizer.GetString("mnuSelectionRecords")
    End Sub

    Private Sub ResizeGridPreview()
        For i As Integer = 0 To (Me.GridPreview.ColsCount - 1)
            Me.GridPreview.Col(i).Width = (CType(Me.Width / Me.GridPreview.ColsCount, Integer)) - 10
        Next
    End Sub

    ''' <summary>
    ''' Reapplies the saved selection. Entry "3" colours grid row 4 with clrToBeProcessed. Entry
    ''' "3*" is trimmed to "3" and colours row 4 with clrAlreadyProcessed. The +1 skips row 0.
    ''' Indexes past the last row are ignored by the RowsCount test, and a non-numeric entry makes
    ''' CInt throw.
    ''' </summary>
    Private Sub SetRecordsColor()

        Select Case Me.m_ProductionModeConfig.iSelectionMode
            Case CommonStructure.SelectionModeEnum.Access

                If Me.m_ProductionModeConfig.strAccessFreeSelectionRecords <> "" Then
                    ' An empty setting skips colouring, so every row keeps the default colour.
                    Dim tabRecords() As String = Me.m_ProductionModeConfig.strAccessFreeSelectionRecords.Split(New String() {","}, StringSplitOptions.None)
                    For i As Integer = 0 To tabRecords.GetUpperBound(0)
                        Dim intRowNumber As Integer
                        If tabRecords(i).EndsWith("*") Then
                            intRowNumber = CInt(tabRecords(i).Trim(New Char() {"*"c})) + 1
                            If Me.GridPreview.RowsCount > intRowNumber Then
                                For j As Integer = 0 To (Me.GridPreview.ColsCount - 1)
                                    Me.GridPreview.Cell(intRowNumber, j).BackColor = Me.clrAlreadyProcessed
                                Next
                            End If
                        Else
                            intRowNumber = CInt(tabRecords(i)) + 1
                            If Me.GridPreview.RowsCount > intRowNumber Then
                                For j As Integer = 0 To (Me.GridPreview.ColsCount - 1)
                                    Me.GridPreview.Cell(intRowNumber, j).BackColor = Me.clrToBeProcessed
                                Next
                            End If
                        End If
                    Next
                End If

            ' Same parsing as the Access case, applied to the Excel selection setting.
            Case CommonStructure.SelectionModeEnum.Excel

                If Me.m_ProductionModeConfig.strExcelFreeSelectionRecords <> "" Then
                    Dim tabRecords() As String = Me.m_ProductionModeConfig.strExcelFreeSelectionRecords.Split(New String() {","}, StringSplitOptions.None)
                    For i As Integer = 0 To tabRecords.GetUpperBound(0)
                        Dim intRowNumber As Integer
                        If tabRecords(i).EndsWith("*") Then
                            intRowNumber = CInt(tabRecords(i).Trim(New Char() {"*"c})) + 1
                            If Me.GridPreview.RowsCount > intRowNumber Then
                                For j As Integer = 0 To (Me.GridPreview.ColsCount - 1)
                                    Me.GridPreview.Cell(intRowNumber, j).BackColor = Me.clrAlreadyProcessed
                                Next
                            End If
                        Else
                            intRowNumber = CInt(tabRecords(i)) + 1
                            If Me.GridPreview.RowsCount > intRowNumber Then
                                For j As Integer = 0 To (Me.GridPreview.ColsCount - 1)
                                    Me.GridPreview.Cell(intRowNumber, j).BackColor = Me.clrToBeProcessed
                                Next
                            End If
                        End If
                    Next
                End If

            ' Same parsing as the Access case, applied to the text file selection setting.
            Case CommonStructure.SelectionModeEnum.ASCII

                If Me.m_ProductionModeConfig.strASCIIFreeSelectionRecords <> "" Then
                    Dim tabRecords() As String = Me.m_ProductionModeConfig.strASCIIFreeSelectionRecords.Split(New String() {","}, StringSplitOptions.None)
                    For i As Integer = 0 To tabRecords.GetUpperBound(0)
                        Dim intRowNumber As Integer
                        If tabRecords(i).EndsWith("*") Then
                            intRowNumber = CInt(tabRecords(i).Trim(New Char() {"*"c})) + 1
                            If Me.GridPreview.RowsCount > intRowNumber Then
                                For j As Integer = 0 To (Me.GridPreview.ColsCount - 1)
                                    Me.GridPreview.Cell(intRowNumber, j).BackColor = Me.clrAlreadyProcessed
                                Next
                            End If
                        Else
                            intRowNumber = CInt(tabRecords(i)) + 1
                            If Me.GridPreview.RowsCount > intRowNumber Then
                                For j As Integer = 0 To (Me.GridPreview.ColsCount - 1)
                                    Me.GridPreview.Cell(intRowNumber, j).BackColor = Me.clrToBeProcessed
                                Next
                            End If
                        End If
                    Next
                End If

        End Select

    End Sub

    ''' <summary>
    ''' Only the cell in column 0 decides each row's state. Scanning starts at row 1, and grid row i
    ''' becomes index i - 1. For example, row 1 in clrToBeProcessed and row 3 in clrAlreadyProcessed
    ''' give "0,2*". Rows in any other colour are left out.
    ''' </summary>
    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Me.strRecords = ""
        For i As Integer = 1 To (Me.GridPreview.RowsCount - 1)
            ' Colours are compared by their ToString text, so a cell matches only when its colour
            ' prints exactly like the field's colour.
            If Me.GridPreview.Cell(i, 0).BackColor.ToString = Me.clrToBeProcessed.ToString Then
                If Me.strRecords <> "" Then Me.strRecords &= ","
                Me.strRecords &= (i - 1).ToString
            End If

            If Me.GridPreview.Cell(i, 0).BackColor.ToString = Me.clrAlreadyProcessed.ToString Then
                If Me.strRecords <> "" Then Me.strRecords &= ","
                Me.strRecords &= (i - 1).ToString & "*"
            End If
        Next
        ' Tells the caller to read Records; btnCancel_Click closes with Cancel and leaves
        ' strRecords untouched.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Toggles every cell of CurrentRow, not of the Row argument. A default cell becomes
    ''' clrToBeProcessed, and any other colour goes back to default. So a double-click clears an
    ''' already processed row rather than reselecting it.
    ''' </summary>
    Private Sub GridPreview_CellDoubleClick(ByVal Row As Integer, ByVal Col As Integer, ByVal Header As LameGrid.HeaderInfo) Handles GridPreview.CellDoubleClick
        For i As Integer = 0 To (Me.GridPreview.ColsCount - 1)
            ' Each cell is tested on its own, so a row whose cells differ in colour toggles cell
            ' by cell.
            If Me.GridPreview.Cell(Me.GridPreview.CurrentRow, i).BackColor.ToString = Me.clrDefault.ToString Then
                Me.GridPreview.Cell(Me.GridPreview.CurrentRow, i).BackColor = Me.clrToBeProcessed
            Else
                Me.GridPreview.Cell(Me.GridPreview.CurrentRow, i).BackColor = Me.clrDefault
            End If
        Next
    End Sub

    ''' <summary>
    ''' Turns rows marked already processed back to clrToBeProcessed across all columns, so OK
    ''' writes them without "*". Only the colour of column 0 is checked, starting from row 1.
    ''' </summary>
    Private Sub btnReinitSelection_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReinitSelection.Click
        For i As Integer = 1 To (Me.GridPreview.RowsCount - 1)
            If Me.GridPreview.Cell(i, 0).BackColor.ToString = Me.clrAlreadyProcessed.ToString Then
                For j As Integer = 0 To (Me.GridPreview.ColsCount - 1)
                    Me.GridPreview.Cell(i, j).BackColor = Me.clrToBeProcessed
                Next
            End If
        Next
    End Sub
End Class
