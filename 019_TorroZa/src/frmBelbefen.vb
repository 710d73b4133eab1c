' Lets the user pick a marking file from a folder and one record from a CSV or Excel data file,
' and exposes both through its properties once the form closes with OK. The two labels
' lblMarkingFilesFolder and lblExcelFilePath hold the chosen paths: the properties write them,
' Load reads them to fill the file list and the grid, and the browse buttons change them and
' reload. Both loaders share the grid gpExcel, clear it first and put column headers in row 0, so
' records start at row 1. SelectedMarkingFile and Datas then read the list selection and the
' grid's current row.
Imports System.IO

Public Class frmBelbefen
    Private strDatas() As String

    ''' <summary>
    ''' Setting this before the form is shown decides what Load lists; setting it afterwards only
    ''' changes the label until the browse button is used.
    ''' </summary>
    Public Property MarkingFilesFolder() As String
        Get
            Return Me.lblMarkingFilesFolder.Text
        End Get
        Set(ByVal value As String)
            Me.lblMarkingFilesFolder.Text = value
        End Set
    End Property

    Public Property ExcelFilePath() As String
        Get
            Return Me.lblExcelFilePath.Text
        End Get
        Set(ByVal value As String)
            Me.lblExcelFilePath.Text = value
        End Set
    End Property

    ''' <summary>
    ''' SelectedItem is Nothing when no entry is selected, so this returns Nothing in that case.
    ''' </summary>
    Public ReadOnly Property SelectedMarkingFile() As String
        Get
            Return lbMarkingFiles.SelectedItem
        End Get
    End Property

    Public ReadOnly Property Datas() As String()
        Get
            ' ReDim allocates a new array on every read, so arrays returned earlier keep their
            ' values; with ColsCount 3 and CurrentRow 2 it returns the texts of cells (2,0), (2,1)
            ' and (2,2).
            ReDim strDatas(Me.gpExcel.ColsCount - 1)
            For i As Integer = 0 To Me.gpExcel.ColsCount - 1
                strDatas(i) = Me.gpExcel.Cell(Me.gpExcel.CurrentRow, i).Text
            Next
            Return strDatas
        End Get
    End Property

    Private Sub frmBelbefen_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call LoadMarkingFiles()

        ' EndsWith is case-sensitive here, so a path ending in .XLS or .CSV loads nothing; the
        ' xlsx test is needed because "xlsx" does not end with "xls".
        If Me.lblExcelFilePath.Text.EndsWith("xls") OrElse Me.lblExcelFilePath.Text.EndsWith("xlsx") Then
            Call LoadExcelFile()
        ElseIf Me.lblExcelFilePath.Text.EndsWith("csv") Then
            Call LoadCSVFile()
        End If

    End Sub

    Private Sub LoadMarkingFiles()
        Me.lbMarkingFiles.Items.Clear()

        ' With no folder set, the list stays empty and no message is shown.
        If Me.lblMarkingFilesFolder.Text <> String.Empty Then
            Dim fileNames() As String = Directory.GetFiles(Me.lblMarkingFilesFolder.Text)

            For i As Integer = 0 To fileNames.GetUpperBound(0)
                ' The match is case-sensitive and only ".renrenia" files are listed.
                If fileNames(i).EndsWith(".renrenia") Then
                    Me.lbMarkingFiles.Items.Add(Path.GetFileName(fileNames(i)))
                End If
            Next

            If Me.lbMarkingFiles.Items.Count > 0 Then
                ' Selecting the first entry lets btnMark accept the form without the user clicking
                ' the list.
                Me.lbMarkingFiles.SelectedIndex = 0
            Else
                MsgBox("No marking file found in this folder", MsgBoxStyle.Information, Me.lblMarkingFilesFolder.Text)
            End If
        End If
    End Sub

    Private Sub LoadExcelFile()
        ' Clearing runs before the path checks, so a missing or empty path still leaves the grid
        ' emptied.
        For i As Integer = 1 To Me.gpExcel.RowsCount
            Me.gpExcel.RemoveRow()
        Next

        If Me.lblExcelFilePath.Text <> String.Empty Then
            If Not File.Exists(Me.lblExcelFilePath.Text) Then
                MsgBox("This Excel file does not exist anymore!" & vbCrLf & "Please select a new one...", MsgBoxStyle.Exclamation, Me.lblExcelFilePath.Text)
                Me.lblExcelFilePath.ForeColor = Drawing.Color.Red
                Exit Sub
            Else
                Me.lblExcelFilePath.ForeColor = Drawing.Color.Black
            End If

            Dim table As New System.Data.DataTable
            ' HDR=Yes makes the provider treat the first sheet row as column names, not data. IMEX=1
            ' makes it read columns of mixed type as text. Jet with Excel 8.0 reads only .xls, so an
            ' .xlsx workbook is opened with ACE and Excel 12.0 Xml.
            ' The workbook must contain a sheet named "Data"; the provider addresses a whole sheet as
            ' [Name$].
            Dim strConnection As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Me.lblExcelFilePath.Text & ";Extended Properties=""Excel 8.0;HDR=Yes;IMEX=1"";"
            ' Only a path ending in lowercase xlsx switches to ACE; every other path uses Jet.
            If Me.lblExcelFilePath.Text.EndsWith("xlsx") Then strConnection = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & Me.lblExcelFilePath.Text & ";Extended Properties=""Excel 12.0 Xml;HDR=Yes;IMEX=1"";"
            Using Connection As New System.Data.OleDb.OleDbConnection(strConnection), _
                  Command As New System.Data.OleDb.OleDbCommand("SELECT * FROM [Data$]", Connection), _
                  Adapter As New System.Data.OleDb.OleDbDataAdapter

                ' Open the connection
                Connection.Open()

                ' Set timeout and start connecting
                Command.CommandTimeout = 30
                Adapter.SelectCommand = Command

                ' Set options so all column meta information will be returned
                Adapter.MissingSchemaAction = System.Data.MissingSchemaAction.AddWithKey
                ' Passthrough lets Fill create the sheet's columns in the empty table under their
                ' source names instead of failing for lack of a mapping.
                Adapter.MissingMappingAction = System.Data.MissingMappingAction.Passthrough

                ' BeginLoadData suspends notifications, index upkeep and constraint checks during
                ' Fill; EndLoadData restores them and checks constraints once.
                table.BeginLoadData()
                Adapter.Fill(table)
                table.EndLoadData()

                'On définit le nombre de lignes fixes à 1
                Me.gpExcel.FixedRowsCount = 1

                'On définit le nombre de colonne de la grille avec le nombre de colonne de la datatable'
                Me.gpExcel.ColsCount = table.Columns.Count

                'On définit un tableau de string qui contiendra les colonnes de la datatable
                Dim arColumns() As String

                For i As Integer = 0 To Me.gpExcel.ColsCount - 1
                    Me.gpExcel.Col(i).Width = 150
                Next

                ' This first row becomes the fixed header row 0; its names come from GetFields on
                ' the open connection, not from the DataTable.
                Call Me.gpExcel.AddRow()

                'On boucle sur ce tableau pour insérer les noms de colonnes
                arColumns = CommonStructure.DatabaseFunctions.GetFields(Connection, "Data$")
                For i As Integer = 0 To Me.gpExcel.ColsCount - 1
                    Me.gpExcel.Cell(0, i).Text = arColumns(i)
                Next

                ' Grid row i holds table row i - 1 because row 0 is the header; a sheet with 2
                ' data rows ends with grid rows 0, 1 and 2.
                For i As Integer = 1 To table.Rows.Count
                    Call Me.gpExcel.AddRow()

                    For j As Integer = 0 To table.Columns.Count - 1
                        ' Empty Excel cells arrive as DBNull and are shown as an empty string;
                        ' other values are converted to text by the assignment.
                        If table.Rows(i - 1).Item(j) IsNot DBNull.Value Then
                            Me.gpExcel.Cell(i, j).Text = table.Rows(i - 1).Item(j)
                        Else
                            Me.gpExcel.Cell(i, j).Text = String.Empty
                        End If
                    Next
                Next
            End Using
        End If
    End Sub

    Private Sub LoadCSVFile()
        For i As Integer = 1 To Me.gpExcel.RowsCount
            Me.gpExcel.RemoveRow()
        Next

        'On définit le nombre de lignes fixes à 1
        Me.gpExcel.FixedRowsCount = 1

        If Me.lblExcelFilePath.Text <> String.Empty Then
            If Not File.Exists(Me.lblExcelFilePath.Text) Then
                MsgBox("This CSV file does not exist anymore!" & vbCrLf & "Please select a new one...", MsgBoxStyle.Exclamation, Me.lblExcelFilePath.Text)
                Me.lblExcelFilePath.ForeColor = Drawing.Color.Red
                Exit Sub
            Else
                Me.lblExcelFilePath.ForeColor = Drawing.Color.Black
            End If

            Using myReader As New StreamReader(Me.lblExcelFilePath.Text)
                Dim arLine() As String
                Dim numberOfRows As Integer = 0
                Dim currentLine As String = myReader.ReadLine

                ' The first line sets the initial number of columns. An empty file adds no rows
                ' and leaves the previous column count in place.
                If currentLine IsNot Nothing Then
                    'Définition du nombre de colonnes de la grille
                    Me.gpExcel.ColsCount = currentLine.Split(",").Length
                End If

                For i As Integer = 0 To Me.gpExcel.ColsCount - 1
                    Me.gpExcel.Col(i).Width = 150
                Next

                ' Unlike the Excel loader, the CSV's first line is not read separately: it lands
                ' in grid row 0, which the fixed-row setting makes the header.
                While currentLine IsNot Nothing
                    Call Me.gpExcel.AddRow()
                    ' The line is split at every comma with no quote handling, so a quoted field
                    ' containing a comma becomes two cells.
                    arLine = currentLine.Split(",")
                    If arLine.Length > Me.gpExcel.ColsCount Then
                        Me.gpExcel.ColsCount = arLine.Length
                    End If

                    For i As Integer = 0 To arLine.GetUpperBound(0)
                        Me.gpExcel.Cell(numberOfRows, i).Text = arLine(i)
                    Next

                    numberOfRows += 1
                    currentLine = myReader.ReadLine
                End While

            End Using
        End If
    End Sub

    Private Sub btnBrowseMarkingFilesFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowseMarkingFilesFolder.Click
        Dim fbdMarkingFilesFolder As New FolderBrowserDialog

        fbdMarkingFilesFolder.Description = "Select the marking files folder..."
        If fbdMarkingFilesFolder.ShowDialog = Windows.Forms.DialogResult.OK Then
            Me.lblMarkingFilesFolder.Text = fbdMarkingFilesFolder.SelectedPath
            Call LoadMarkingFiles()
        End If
        fbdMarkingFilesFolder.Dispose()
    End Sub

    Private Sub btnBrowseExcelFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowseExcelFile.Click
        Dim ofdDatabaseFile As New OpenFileDialog

        ofdDatabaseFile.Title = "Select your database file (CSV or XLS)..."
        ' The filter lists only .csv and .xls files; an .xlsx path can still reach LoadExcelFile
        ' through ExcelFilePath or a typed file name.
        ofdDatabaseFile.Filter = "CSV file|*.csv|Excel file|*.xls"
        ofdDatabaseFile.Multiselect = False
        If ofdDatabaseFile.ShowDialog = Windows.Forms.DialogResult.OK Then
            Me.lblExcelFilePath.Text = ofdDatabaseFile.FileName
            If Me.lblExcelFilePath.Text.EndsWith("xls") OrElse Me.lblExcelFilePath.Text.EndsWith("xlsx") Then
                Call LoadExcelFile()
            ElseIf Me.lblExcelFilePath.Text.EndsWith("csv") Then
                Call LoadCSVFile()
            End If
        End If
    End Sub

    Private Sub btnMark_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMark.Click
        ' A marking file counts as chosen if one is selected or the list has exactly one entry; a
        ' record must be a grid row above 0, since row 0 is the header.
        If Me.lbMarkingFiles.SelectedIndex >= 0 OrElse Me.lbMarkingFiles.Items.Count = 1 Then
            If Me.gpExcel.CurrentRow > 0 Then
                ' An OK result tells the code that showed the dialog that SelectedMarkingFile and
                ' Datas now hold the choice; any failed check instead falls through to the message
                ' below.
                Me.DialogResult = Windows.Forms.DialogResult.OK
                Me.Close()
                Exit Sub
            End If
        End If
        MsgBox("Please select a marking file and a record", MsgBoxStyle.Exclamation, Me.btnMark.Text)
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub ResizeGridPreview()

        For i As Integer = 0 To Me.gpExcel.ColsCount - 1
            ' With ColsCount 0 the loop never runs, so there is no division by zero; for a grid
            ' width of 620 and 4 columns each column gets 620 / 4 - 10 = 145.
            Me.gpExcel.Col(i).Width = (Me.gpExcel.Width / Me.gpExcel.ColsCount) - 10
        Next

    End Sub

    Private Sub btnAddRow_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAddRow.Click
        ' The added row is not filled from any file; it only extends the grid.
        Me.gpExcel.AddRow()
    End Sub

End Class
