Imports System.Data.OleDb
Imports System.IO
Imports LameGrid
Imports CommonStructure
Imports NorteDor

''' <summary>
''' Preview grid of a marking source, with a legend for processed and unprocessed rows.
''' </summary>
Public Class frmFilePreview
    Inherits System.Windows.Forms.Form

    'NorteDor
    Private Globalizer As New CGlobalize

    'Configuration parameters
    Private m_ProductionModeConfig As ProductionModeConfiguration
    Private m_Mode As SelectionModeEnum

    'Actual Colors of the cells, according to their status
    Private clrNotProcessed As Color = Color.CadetBlue
    ''' <summary>
    ''' These fields colour both the grid cells and the legend boxes, so changing one keeps them in
    ''' step.
    ''' </summary>
    Private clrAlreadyProcessed As Color = Color.LightGreen

    'Table name
    Private strTableName As String = ""

    'MyDataAdapter, DataSet, MyCommand, MyDataTable
    Private MyDataAdapter As New OleDbDataAdapter
    Private MyDataSet As New DataSet
    Private MyCommand As OleDbCommand
    Private MyDataTable As New DataTable

    ''' <summary>
    ''' pTablename is a table name for ACCESS, a sheet name for EXCEL and a file path for ASCII.
    ''' </summary>
    Public Sub New(ByVal pTablename As String, ByVal pProductionModeConfig As ProductionModeConfiguration, ByVal pMode As SelectionModeEnum)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        strTableName = pTablename
        m_ProductionModeConfig = pProductionModeConfig
        m_Mode = pMode

    End Sub

    Private Sub frmFilePreview_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


        'Sets the minimum size for the form so not occur errors while resizing
        Me.MinimumSize = Me.Size

        'NorteDor
        Globalizer.Globalize(Me)

        ' Colors initialization
        pctNotProcessed.BackColor = clrNotProcessed
        pctAlreadyProcessed.BackColor = clrAlreadyProcessed
        Me.GridPreview.CellColor = clrNotProcessed

        ' Any other mode leaves the grid with no rows.
        Select Case m_Mode

            Case SelectionModeEnum.ACCESS

                '*** Reset fields and data
                MyDataTable.Reset()

                'Set the Data Adapter object and the Select ....
                Dim adapter As New OleDb.OleDbDataAdapter
                Dim selectCMD As New OleDb.OleDbCommand("SELECT * FROM " & strTableName, m_ProductionModeConfig.MyAccessConnection)
                selectCMD.CommandTimeout = 30

                adapter.SelectCommand = selectCMD
                ' AddWithKey also loads primary key information; Passthrough keeps the source
                ' column names.
                adapter.MissingSchemaAction = MissingSchemaAction.AddWithKey
                adapter.MissingMappingAction = MissingMappingAction.Passthrough

                'Fill the Temp DataTable with the results from the Access Query
                MyDataTable.BeginLoadData()
                adapter.Fill(MyDataTable)
                MyDataTable.EndLoadData()

                'Set the Form Text to the Database Path
                Me.Text = m_ProductionModeConfig.strAccessDatabasePath
                Me.GridPreview.FixedRowsCount = 1
                ' Set before ResizeGridPreview, which sizes one column per count.
                Me.GridPreview.ColsCount = MyDataTable.Columns.Count
                ResizeGridPreview()

                ' Row 0 must exist before the header cells can be written.
                Me.GridPreview.AddRow()
                'Fills the Fixed Row with the Database fields
                For i As Integer = 0 To m_ProductionModeConfig.strAccessFields.GetUpperBound(0)
                    Me.GridPreview.Cell(0, i).Text = m_ProductionModeConfig.strAccessFields(i)
                Next

                'set the Grid values 
                For i As Integer = 1 To MyDataTable.Rows.Count
                    Me.GridPreview.AddRow()
                    For j As Integer = 0 To MyDataTable.Columns.Count - 1
                        ' CStr throws on DBNull, so null fields are shown as empty text.
                        If MyDataTable.Rows(i - 1)(j) IsNot System.DBNull.Value Then
                            Me.GridPreview.Cell(i, j).Text = CStr(MyDataTable.Rows(i - 1)(j))
                        Else
                            Me.GridPreview.Cell(i, j).Text = ""
                        End If
                    Next
                Next

                'Set the marking database files that were already processed to another color
                SetMarkingFilesAlreadyProcessed(m_ProductionModeConfig.iAccessCurrentRow)

            Case SelectionModeEnum.EXCEL

                '*** Reset fields and data
                MyDataTable.Reset()

                'Set the Data Adapter object and the Select ....
                Dim adapter As New OleDb.OleDbDataAdapter
                ' The "$" suffix addresses a worksheet; the brackets allow spaces in its name.
                Dim selectCMD As New OleDb.OleDbCommand("SELECT * FROM [" & strTableName & "$]", m_ProductionModeConfig.MyExcelConnection)
                selectCMD.CommandTimeout = 30

                adapter.SelectCommand = selectCMD
                adapter.MissingSchemaAction = MissingSchemaAction.AddWithKey
                adapter.MissingMappingAction = MissingMappingAction.Passthrough

                'Fill the Temp DataTable with the results from the Excel Query
                MyDataTable.BeginLoadData()
                adapter.Fill(MyDataTable)
                MyDataTable.EndLoadData()

                'Set the Form Text to the Excel file path
                Me.Text = m_ProductionModeConfig.strExcelFilePath
                Me.GridPreview.FixedRowsCount = 1
                Me.GridPreview.ColsCount = MyDataTable.Columns.Count
                ResizeGridPreview()

                Me.GridPreview.AddRow()
                'Fills the Fixed Row with the Database fields
                For i As Integer = 0 To m_ProductionModeConfig.strExcelFields.GetUpperBound(0)
                    Me.GridPreview.Cell(0, i).Text = m_ProductionModeConfig.strExcelFields(i)
                Next

                'set the Grid values 
                For i As Integer = 1 To MyDataTable.Rows.Count
                    Me.GridPreview.AddRow()
                    For j As Integer = 0 To MyDataTable.Columns.Count - 1
                        If MyDataTable.Rows(i - 1)(j) IsNot System.DBNull.Value Then
                            Me.GridPreview.Cell(i, j).Text = CStr(MyDataTable.Rows(i - 1)(j))
                        Else
                            Me.GridPreview.Cell(i, j).Text = ""
                        End If
                    Next
                Next

                'Set the marking database files that were already processed to another color
                SetMarkingFilesAlreadyProcessed(m_ProductionModeConfig.iExcelCurrentRow)

            Case SelectionModeEnum.ASCII

                'Set the Form Text to the file path
                Me.Text = strTableName
                Me.GridPreview.FixedRowsCount = 1
                Me.GridPreview.ColsCount = m_ProductionModeConfig.strASCIIFields.Length
                ResizeGridPreview()

                Dim i As Integer = 0
                Dim s() As String
                Dim MyReader As StreamReader

                MyReader = New StreamReader(strTableName)
                Try
                    ' With a header, this first line is discarded by the next read.
                    Dim strFirstLine As String = MyReader.ReadLine
                    Me.GridPreview.AddRow()
                    For j As Integer = 0 To m_ProductionModeConfig.strASCIIFields.GetUpperBound(0)
                        Me.GridPreview.Cell(0, j).Text = m_ProductionModeConfig.strASCIIFields(j)
                    Next

                    If m_ProductionModeConfig.bASCIIHeader Then
                        'Skip header in preview
                        i += 1
                        strFirstLine = MyReader.ReadLine
                    Else
                        ' Either way, data starts at grid row 1, below the field names.
                        i += 1
                    End If

                    'Loop until the last line
                    Do While strFirstLine IsNot Nothing

                        s = strFirstLine.Split(m_ProductionModeConfig.cASCIISeparator)
                        Me.GridPreview.AddRow()

                        ' A line with fewer fields, such as an empty one, leaves the other cells empty;
                        ' extra fields are not shown.
                        For j As Integer = 0 To Math.Min(s.GetUpperBound(0), Me.GridPreview.ColsCount - 1)
                            Me.GridPreview.Cell(i, j).Text = s(j)
                        Next
                        i += 1

                        'Reads the next line
                        strFirstLine = MyReader.ReadLine
                    Loop

                Finally
                    MyReader.Close()
                End Try

                'Set the marking database files that were already processed to another color
                SetMarkingFilesAlreadyProcessed(m_ProductionModeConfig.iASCIICurrentRow)

        End Select


    End Sub

    Private Sub frmFilePreview_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ResizeGridPreview()
        ' Redraws so the new column widths take effect.
        Me.GridPreview.Refresh()

    End Sub

    Private Sub ResizeGridPreview()
        'Resize the Grid
        For I As Integer = 0 To Me.GridPreview.ColsCount - 1
            ' Splits the form width evenly, less 10 each; a 700 wide form with 4 columns gives 165
            ' per column.
            Me.GridPreview.Col(I).Width = CInt((Me.Width / Me.GridPreview.ColsCount) - 10)
        Next
    End Sub

    ''' <summary>
    ''' Row 0 is the header, so iCurrentRow = 3 colours the header and data rows 1 and 2; zero or
    ''' less colours nothing.
    ''' </summary>
    Private Sub SetMarkingFilesAlreadyProcessed(ByVal iCurrentRow As Integer)
        'Set the marking files that were already processed to a lighter color
        For i As Integer = 0 To iCurrentRow - 1
            For j As Integer = 0 To Me.GridPreview.ColsCount - 1
                Me.GridPreview.Cell(i, j).BackColor = clrAlreadyProcessed
            Next
        Next
    End Sub

End Class
