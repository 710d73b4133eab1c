' Asks the operator for a PO value, selects the matching rows from either an Access table or an
' Excel sheet over OleDb, and hands the results back to the caller. The constructor stores the
' shared configuration and translates the form. Load then labels the input with the PO column
' name. OK or the Enter key runs the search that matches the configured selection mode. A
' successful search fills the configuration's dtMarkingDataTable, builds one marking file, batch
' and duplicate entry per row, and closes with OK. Stop closes with Cancel, and a search with no
' rows keeps the dialog open.
Imports CommonStructure
Imports System.IO
Imports NorteDor

Public Class frmPOInput


    'Translate form
    'Reading structure
    Private m_ProductionModeConfig As CommonStructure.ProductionModeConfiguration
    Private Globalizer As New NorteDor.CGlobalize

    'get file properties
    Private strMarkingFiles() As String
    ''' <summary>
    ''' Filled only when the configured batch field index is not -1; otherwise the array is left as
    ''' it was.
    ''' </summary>
    Private iIntegratedBatch() As Integer
    ''' <summary>
    ''' Filled only when the configured date-time field index is not -1; an entry is True when that
    ''' row's date-time cell holds any value.
    ''' </summary>
    Private bDuplicate() As Boolean

    ''' <summary>
    ''' Returns the array itself rather than a copy, so the caller sees later changes; it is
    ''' meaningful only after the dialog closed with OK.
    ''' </summary>
    Public ReadOnly Property MarkingFiles() As String()
        Get
            MarkingFiles = strMarkingFiles
        End Get
    End Property

    Public ReadOnly Property IntegratedBatches() As Integer()
        Get
            IntegratedBatches = iIntegratedBatch
        End Get
    End Property

    Public ReadOnly Property Duplicate() As Boolean()
        Get
            Duplicate = bDuplicate
        End Get
    End Property

    ''' <summary>
    ''' The configuration must already hold the open connection, table name and field lists used by
    ''' the searches; translation runs here, before Load.
    ''' </summary>
    Public Sub New(ByVal pProductionModeConfig As CommonStructure.ProductionModeConfiguration)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        m_ProductionModeConfig = pProductionModeConfig
        SetInterfaceLanguage()

    End Sub


    Private Sub frmPOInput_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Translate form
        Me.Text = Globalizer.GetString("mnuProductionPO")

        ' For any other selection mode the label keeps its designer text, and btnOk_Click also
        ' does nothing.
        Select Case m_ProductionModeConfig.iSelectionMode
            Case CommonStructure.SelectionModeEnum.Access
                Me.lblPOFieldName.Text = m_ProductionModeConfig.strAccessFields(m_ProductionModeConfig.iAccessPOFieldIndex)
            Case CommonStructure.SelectionModeEnum.Excel
                Me.lblPOFieldName.Text = m_ProductionModeConfig.strExcelFields(m_ProductionModeConfig.iExcelPOFieldIndex)
        End Select

        txtPO.Text = ""
        txtPO.Focus()

    End Sub


    Private Sub SetInterfaceLanguage()
        'ici traduction de la form !
        Call Globalizer.Globalize(Me)
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Select Case m_ProductionModeConfig.iSelectionMode
            Case CommonStructure.SelectionModeEnum.Access
                SearchAccessPO()
            Case CommonStructure.SelectionModeEnum.Excel
                SearchExcelPO()
        End Select
    End Sub

    ''' <summary>
    ''' Cancel lets the caller tell a stopped production mode apart from a found PO.
    ''' </summary>
    Private Sub btnStopProductionMode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStopProductionMode.Click
        'Stop production mode, select an other Access table
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

#Region "PO Access search"

    ''' <summary>
    ''' Fills dtMarkingDataTable from the Access table, then builds the per-row arrays read through
    ''' the public properties.
    ''' </summary>
    Private Sub SearchAccessPO()

        Dim MyAccessCommand As System.Data.OleDb.OleDbCommand
        Dim MyAccessAdapter As System.Data.OleDb.OleDbDataAdapter = New System.Data.OleDb.OleDbDataAdapter

        'define DataTable whitch contain the result of acces selection
        m_ProductionModeConfig.dtMarkingDataTable = New DataTable

        ' Table and column names come from the configuration, and brackets allow spaces in the
        ' column name; only the typed PO is bound, positionally, to the ? placeholder.
        MyAccessCommand = New System.Data.OleDb.OleDbCommand("SELECT * FROM " & m_ProductionModeConfig.strAccessTableName & " WHERE [" & m_ProductionModeConfig.strAccessFields(m_ProductionModeConfig.iAccessPOFieldIndex) & "]=?", m_ProductionModeConfig.MyAccessConnection)
        MyAccessCommand.Parameters.AddWithValue("@PO", txtPO.Text)
        MyAccessCommand.CommandTimeout = 30
        MyAccessAdapter.SelectCommand = MyAccessCommand
        ' AddWithKey also loads the table's key information into the DataTable schema, and
        ' Passthrough keeps the source column names unchanged.
        MyAccessAdapter.MissingSchemaAction = MissingSchemaAction.AddWithKey
        MyAccessAdapter.MissingMappingAction = MissingMappingAction.Passthrough

        ' BeginLoadData suspends notifications and constraint checks while Fill adds rows;
        ' EndLoadData restores them.
        m_ProductionModeConfig.dtMarkingDataTable.BeginLoadData()
        MyAccessAdapter.Fill(m_ProductionModeConfig.dtMarkingDataTable)
        m_ProductionModeConfig.dtMarkingDataTable.EndLoadData()

        'Cette condition permet de traiter les NULL en DBNULL en STRING EMPTY
        Dim j As Integer
        ' Every DBNull cell of a text column becomes an empty string before the fields below are read.
        For i As Integer = 0 To m_ProductionModeConfig.dtMarkingDataTable.Rows.Count - 1
            'condition sur tous les caractères
            For j = 0 To m_ProductionModeConfig.dtMarkingDataTable.Columns.Count - 1
                ' Only String columns are changed, because a DataTable rejects an empty string in
                ' numeric or date columns; DBNull stays there, and the checks below rely on
                ' DBNull.ToString giving an empty string.
                If IsDBNull(m_ProductionModeConfig.dtMarkingDataTable.Rows(i).Item(j)) = True AndAlso m_ProductionModeConfig.dtMarkingDataTable.Columns(j).DataType Is GetType(String) Then
                    m_ProductionModeConfig.dtMarkingDataTable.Rows(i).Item(j) = String.Empty
                End If
            Next
        Next

        ' With zero rows the arrays and DialogResult are untouched, and the operator can type
        ' another PO.
        If m_ProductionModeConfig.dtMarkingDataTable.Rows.Count > 0 Then

            For i As Integer = 0 To m_ProductionModeConfig.dtMarkingDataTable.Rows.Count - 1
                ' ReDim Preserve sets the upper bound to i on each pass, so three rows leave an
                ' array of length 3, even if an earlier search had more.
                ReDim Preserve strMarkingFiles(i)
                ' The mask column is read by position, so the index must match the column order
                ' returned by SELECT *.
                strMarkingFiles(i) = CStr(m_ProductionModeConfig.dtMarkingDataTable.Rows(i).ItemArray.GetValue(CInt(m_ProductionModeConfig.iAccessMaskFieldIndex)))

                'find integrated batch
                If m_ProductionModeConfig.iAccessPOIntegratedBatchFieldIndex <> -1 Then
                    ReDim Preserve iIntegratedBatch(i)
                    Dim oBatch As Object = m_ProductionModeConfig.dtMarkingDataTable.Rows(i).ItemArray.GetValue(m_ProductionModeConfig.iAccessPOIntegratedBatchFieldIndex)
                    ' Text "12" gives 12, while an empty string or DBNull gives 0; non-numeric
                    ' text makes CInt throw.
                    If oBatch.ToString() <> String.Empty Then
                        iIntegratedBatch(i) = CInt(oBatch)
                    Else
                        iIntegratedBatch(i) = 0
                    End If
                End If

                'find duplicate
                If m_ProductionModeConfig.iAccessDateTimeFieldIndex <> -1 Then
                    ReDim Preserve bDuplicate(i)
                    ' A row whose date-time cell is filled gives True, and an empty or DBNull cell
                    ' gives False.
                    bDuplicate(i) = m_ProductionModeConfig.dtMarkingDataTable.Rows(i).ItemArray.GetValue(m_ProductionModeConfig.iAccessDateTimeFieldIndex).ToString() <> String.Empty
                End If
            Next

            ' Closing with OK tells the caller to read MarkingFiles, IntegratedBatches, Duplicate
            ' and dtMarkingDataTable.
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        Else
            ' The typed PO is shown as the message box title.
            MsgBox(Globalizer.GetString("NoResultPO"), MsgBoxStyle.Information, txtPO.Text)
        End If

    End Sub

#End Region

#Region "PO Excel Search"

    ''' <summary>
    ''' Works like SearchAccessPO, but uses the Excel connection, sheet name and Excel field
    ''' indices.
    ''' </summary>
    Private Sub SearchExcelPO()

        'Access DB creation
        Dim MyCommand As System.Data.OleDb.OleDbCommand
        Dim MyAdapter As System.Data.OleDb.OleDbDataAdapter = New System.Data.OleDb.OleDbDataAdapter

        'define DataTable whitch contain the result of acces selection
        m_ProductionModeConfig.dtMarkingDataTable = New DataTable

        ' A worksheet is addressed as [name$], so the $ is appended to the configured sheet name.
        MyCommand = New System.Data.OleDb.OleDbCommand("SELECT * FROM [" & m_ProductionModeConfig.strExcelTableName & "$] WHERE [" & m_ProductionModeConfig.strExcelFields(m_ProductionModeConfig.iExcelPOFieldIndex) & "]=?", m_ProductionModeConfig.MyExcelConnection)
        MyCommand.Parameters.AddWithValue("@PO", txtPO.Text)
        MyCommand.CommandTimeout = 30
        MyAdapter.SelectCommand = MyCommand
        MyAdapter.MissingSchemaAction = MissingSchemaAction.AddWithKey
        MyAdapter.MissingMappingAction = MissingMappingAction.Passthrough

        m_ProductionModeConfig.dtMarkingDataTable.BeginLoadData()
        MyAdapter.Fill(m_ProductionModeConfig.dtMarkingDataTable)
        m_ProductionModeConfig.dtMarkingDataTable.EndLoadData()

        'Cette condition permet de traiter les NULL en DBNULL en STRING EMPTY
        Dim j As Integer
        For i As Integer = 0 To m_ProductionModeConfig.dtMarkingDataTable.Rows.Count - 1
            'condition sur tous les caractères
            For j = 0 To m_ProductionModeConfig.dtMarkingDataTable.Columns.Count - 1
                ' Same rule as the Access search: text cells become empty strings, and other
                ' DBNull cells stay.
                If IsDBNull(m_ProductionModeConfig.dtMarkingDataTable.Rows(i).Item(j)) = True AndAlso m_ProductionModeConfig.dtMarkingDataTable.Columns(j).DataType Is GetType(String) Then
                    m_ProductionModeConfig.dtMarkingDataTable.Rows(i).Item(j) = String.Empty
                End If
            Next
        Next

        If m_ProductionModeConfig.dtMarkingDataTable.Rows.Count > 0 Then

            'récupération du file name
            For i As Integer = 0 To m_ProductionModeConfig.dtMarkingDataTable.Rows.Count - 1
                ReDim Preserve strMarkingFiles(i)
                ' Uses the Excel mask column index, which is counted in the sheet's column order.
                strMarkingFiles(i) = CStr(m_ProductionModeConfig.dtMarkingDataTable.Rows(i).ItemArray.GetValue(CInt(m_ProductionModeConfig.iExcelMaskFieldIndex)))

                'find integrated batch
                If m_ProductionModeConfig.iExcelPOIntegratedBatchFieldIndex <> -1 Then
                    ReDim Preserve iIntegratedBatch(i)
                    Dim oBatch As Object = m_ProductionModeConfig.dtMarkingDataTable.Rows(i).ItemArray.GetValue(m_ProductionModeConfig.iExcelPOIntegratedBatchFieldIndex)
                    If oBatch.ToString() <> String.Empty Then
                        ' A blank cell gives 0, and a numeric cell is converted with CInt.
                        iIntegratedBatch(i) = CInt(oBatch)
                    Else
                        iIntegratedBatch(i) = 0
                    End If
                End If

                'find duplicate
                If m_ProductionModeConfig.iExcelDateTimeFieldIndex <> -1 Then
                    ReDim Preserve bDuplicate(i)
                    ' True when the sheet's date-time cell for this row is not blank.
                    bDuplicate(i) = m_ProductionModeConfig.dtMarkingDataTable.Rows(i).ItemArray.GetValue(m_ProductionModeConfig.iExcelDateTimeFieldIndex).ToString() <> String.Empty
                End If
            Next

            ' Same result contract as the Access search, so the caller handles both sources alike.
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()

        Else
            ' Shown when no row in the sheet has this PO; the dialog stays open.
            MsgBox(Globalizer.GetString("NoResultPO"), MsgBoxStyle.Information, txtPO.Text)
        End If

    End Sub

#End Region

    Private Sub txtPO_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPO.KeyDown
        'Fermeture de la form par la touche "Entrée"
        If e.KeyData = Keys.Enter Then
            ' PerformClick runs the same search path as clicking OK.
            btnOk.PerformClick()
        End If
    End Sub

End Class
