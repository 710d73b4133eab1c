' Loads the selection-mode settings from the shared m_ProductionModeConfig object into the form's
' tabs and keeps that object in step as the user edits them. The Load event first translates the
' form, then fills the parity list, then binds each character-range spinner pair to its "partial"
' radio button, and only then runs the tab loaders. The Access and Excel tabs open a Jet OleDb
' connection that is kept on the config, list its tables, and cache the chosen table's field names
' on the config. The table-change handlers clear that cache so the next analysis reads the columns
' again. The ASCII tab takes its field names from the first line of a text file, and the
' bASCIILoaded flag stops its change handlers from writing into the config while the tab is still
' loading. Each first/last spinner pair holds first ≤ last by stepping the value, so the loaders
' assign the first position twice.
Option Explicit On

Imports System.IO

Imports System.Data.OleDb
Imports NorteDor.CGlobalize
Imports CommonStructure

Partial Public Class frmSelectionModeConfiguration
    Inherits System.Windows.Forms.Form

#Region "Newly Created Methods"

    ''' <summary>
    ''' The parity items have to exist before LoadTabBarcode indexes into them. The bindings are
    ''' added before the loaders set the radio buttons, so each spinner's enabled state follows the
    ''' loaded value straight away.
    ''' </summary>
    Private Sub frmSelectionModeConfiguration_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetInterfaceLanguage()
        ' The order None, Odd, Even is the serial link's parity code (0, 1, 2). LoadTabBarcode
        ' uses the stored parity directly as the index into this list, and a value outside 0..2
        ' throws.
        cmbParity.Items.Add(Globalizer.GetString("None"))
        cmbParity.Items.Add(Globalizer.GetString("Odd"))
        cmbParity.Items.Add(Globalizer.GetString("Even"))

        ' Enabled follows the "some" radio button's Checked, so the first/last spinners can only
        ' be edited when part of the text is to be kept. The pairs below do the same for the Excel
        ' and ASCII tabs, and rdbPartCode plays that role for the barcode tab.
        nudFirstCharAccess.DataBindings.Add("Enabled", rdbRetrieveSomeAccess, "Checked")
        nudLastCharAccess.DataBindings.Add("Enabled", rdbRetrieveSomeAccess, "Checked")

        nudFirstCharExcel.DataBindings.Add("Enabled", rdbRetrieveSomeExcel, "Checked")
        nudLastCharExcel.DataBindings.Add("Enabled", rdbRetrieveSomeExcel, "Checked")

        nudFirstCharASCII.DataBindings.Add("Enabled", rdbRetrieveSomeASCII, "Checked")
        nudLastCharASCII.DataBindings.Add("Enabled", rdbRetrieveSomeASCII, "Checked")

        nudFirstCharBarcode.DataBindings.Add("Enabled", rdbPartCode, "Checked")
        nudLastCharBarcode.DataBindings.Add("Enabled", rdbPartCode, "Checked")

        ' Each loader reads its own group of fields from m_ProductionModeConfig, and they run in
        ' this fixed order.
        LoadTabAccess()
        LoadTabExcel()
        LoadTabASCII()
        LoadTabBarcode()
        LoadTabInputs()
        LoadTabFolderScanning()
    End Sub

    Private Sub SetInterfaceLanguage()
        Globalizer.Globalize(Me)
        ' Trim removes the mnemonic ampersand from both ends of the menu text only, so "&Config"
        ' becomes "Config".
        Text = Globalizer.GetString("mnuConfigurationSelectionModes").Trim("&"c)
        ' Column 1 holds the field name and column 0 holds the index. The Excel and ASCII controls
        ' below reuse the Access resource keys, so one translation serves all three tabs.
        lstvAccess.Columns(1).Text = Globalizer.GetString("FieldName")
        btnAnalyseExcel.Text = Globalizer.GetString("btnAnalyseAccess")
        btnPreviewExcel.Text = Globalizer.GetString("btnPreviewAccess")
        lstvExcel.Columns(1).Text = Globalizer.GetString("FieldName")
        gbFieldExcelSpecifications.Text = Globalizer.GetString("gbFieldAccessSpecifications")
        lblFieldNameExcel.Text = Globalizer.GetString("lblFieldNameAccess")
        rdbRetrieveAllExcel.Text = Globalizer.GetString("rdbRetrieveAllAccess")
        rdbRetrieveSomeExcel.Text = Globalizer.GetString("rdbRetrieveSomeAccess")
        lblRetrieveFirstCharExcel.Text = Globalizer.GetString("lblRetrieveFirstCharAccess")
        lblRetrieveLastCharExcel.Text = Globalizer.GetString("lblRetrieveLastCharAccess")
        lblExcelCurrentRow.Text = Globalizer.GetString("lblAccessCurrentRow")
        btnAnalyseASCII.Text = Globalizer.GetString("btnAnalyseAccess")
        btnPreviewASCII.Text = Globalizer.GetString("btnPreviewAccess")
        lstvASCII.Columns(1).Text = Globalizer.GetString("FieldName")
        gbFieldASCIISpecifications.Text = Globalizer.GetString("gbFieldAccessSpecifications")
        lblFieldNameASCII.Text = Globalizer.GetString("lblFieldNameAccess")
        rdbRetrieveAllASCII.Text = Globalizer.GetString("rdbRetrieveAllAccess")
        rdbRetrieveSomeASCII.Text = Globalizer.GetString("rdbRetrieveSomeAccess")
        lblRetrieveFirstCharASCII.Text = Globalizer.GetString("lblRetrieveFirstCharAccess")
        lblRetrieveLastCharASCII.Text = Globalizer.GetString("lblRetrieveLastCharAccess")
        lblASCIICurrentRow.Text = Globalizer.GetString("lblAccessCurrentRow")
        ' The barcode range labels also reuse the Access resource keys.
        lblRetrieveFirstCharBarcode.Text = Globalizer.GetString("lblRetrieveFirstCharAccess")
        lblRetrieveLastCharBarcode.Text = Globalizer.GetString("lblRetrieveLastCharAccess")
        lstvInputsCodes.Columns(0).Text = Globalizer.GetString("InputsCode")
        lstvInputsCodes.Columns(1).Text = Globalizer.GetString("SelectedMarkingFile")
        tabFolderScanning.Text = Globalizer.GetString("FolderScanning")
        lblFolderPath.Text = Globalizer.GetString("WorkingFolderPath")
        gbSelectionOrder.Text = Globalizer.GetString("SelectionOrder")
        rdbAZ.Text = Globalizer.GetString("AToZ")
        rdbZA.Text = Globalizer.GetString("ZToA")
        rdbNewerToOlder.Text = Globalizer.GetString("NewerToOlder")
        rdbOlderToNewer.Text = Globalizer.GetString("OlderToNewer")
        lblFolderASCIIFieldSeparator.Text = Globalizer.GetString("lblFieldSeparator")
        chkFolderASCIIHeader.Text = Globalizer.GetString("chkHeaderASCIIFile")
        lblMarkingFileNameFieldIndex.Text = Globalizer.GetString("MarkingFileNameFieldIndex")
        chkFolderASCIIIntegratedBatchIndex.Text = Globalizer.GetString("IntegratedBatchFieldIndex")
        chkDeleteFileProcessingCompleted.Text = Globalizer.GetString("DeleteFileWhenProcessingIsCompleted")
    End Sub

        'Load Access Tab
    Private Sub LoadTabAccess()
        txtAccessDatabase.Text = m_ProductionModeConfig.strAccessDatabasePath
        If txtAccessDatabase.Text <> "" Then
            ' ConnectAccess refills the table list. Selecting the stored table then fires
            ' lstbAccessTables_SelectedIndexChanged, which clears the cached field names, so
            ' AnalyseAccess reads the columns from the database again.
            ConnectAccess()
            If m_ProductionModeConfig.strAccessTableName <> "" Then
                lstbAccessTables.SelectedItem = m_ProductionModeConfig.strAccessTableName
            End If
            ' If no table ended up selected, AnalyseAccess does nothing and the stored field index
            ' below finds no rows.
            AnalyseAccess()
            'Display mask behaviour of selected table (or -1 if none selected in list)
            If m_ProductionModeConfig.iAccessMaskFieldIndex <> -1 Then
                ' The stored index must point at an existing row. With 3 fields the rows are 0..2,
                ' so a stored index of 3 is ignored.
                If lstvAccess.Items.Count > 0 AndAlso lstvAccess.Items.Count > m_ProductionModeConfig.iAccessMaskFieldIndex Then
                    ' Selecting the row fires lstvAccess_SelectedIndexChanged, which copies that
                    ' row's field name into txtFieldNameAccess.
                    lstvAccess.Items(CInt(m_ProductionModeConfig.iAccessMaskFieldIndex)).Selected = True
                End If
            End If
        End If
        ' Setting these radio buttons fires rdbRetrieveSomeAccess_CheckedChanged, which sets the
        ' spinner minimum to 1 or 0 before the stored positions are assigned.
        rdbRetrieveAllAccess.Checked = m_ProductionModeConfig.bAccessRetrieveAllText
        rdbRetrieveSomeAccess.Checked = Not (m_ProductionModeConfig.bAccessRetrieveAllText)
        nudFirstCharAccess.Value = m_ProductionModeConfig.iAccessRetrieveFirstChar
        nudLastCharAccess.Value = m_ProductionModeConfig.iAccessRetrieveLastChar
        ' The first position is set again because nudFirstCharAccess_ValueChanged may have lowered
        ' it while the last position was still old. For example, with stored 5..8 and an old last
        ' of 0, the first line drops it to 1, the last is then set to 8, and this line restores 5.
        nudFirstCharAccess.Value = m_ProductionModeConfig.iAccessRetrieveFirstChar
        nudAccessCurrentRow.Value = m_ProductionModeConfig.iAccessCurrentRow

    End Sub

    Private Sub btnBrowseAccessFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowseAccessFile.Click
        ' The dialog is created per click and released right after use.
        myOpenFileDialog = New OpenFileDialog
        With myOpenFileDialog
            .Filter = "(*.mdb)|*.mdb"
            If txtAccessDatabase.Text <> "" Then
                .InitialDirectory = Path.GetDirectoryName(txtAccessDatabase.Text)
            End If
            If .ShowDialog = DialogResult.OK Then
                ' A new database throws away the listed fields, the cached names and the chosen
                ' field before reconnecting, so the next analysis reads the new file's columns.
                lstvAccess.Items.Clear()
                m_ProductionModeConfig.strAccessFields = Nothing
                txtFieldNameAccess.Text = ""
                txtAccessDatabase.Text = .FileName
                ConnectAccess()
            End If
            .Dispose()
        End With
        myOpenFileDialog = Nothing

    End Sub

    ''' <summary>
    ''' Any change of table invalidates the cached field names, so the next AnalyseAccess call
    ''' fetches the new table's columns.
    ''' </summary>
    Private Sub lstbAccessTables_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstbAccessTables.SelectedIndexChanged
        lstvAccess.Items.Clear()
        m_ProductionModeConfig.strAccessFields = Nothing
        txtFieldNameAccess.Text = ""
    End Sub

    Private Sub btnAnalyseAccess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnalyseAccess.Click
        ' The cache is not cleared here, so analysing the same table again reuses the cached
        ' names.
        txtFieldNameAccess.Text = ""
        AnalyseAccess()
    End Sub

    Private Sub btnPreviewAccess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreviewAccess.Click

        ' Preview needs a listed field set and a selected table. It gets the table name and the
        ' shared config, which holds the open connection and the settings.
        If lstvAccess.Items.Count > 0 AndAlso lstbAccessTables.SelectedIndex <> -1 Then
            Dim frm As New frmFilePreview(CStr(lstbAccessTables.SelectedItem), m_ProductionModeConfig, SelectionModeEnum.Access)
            frm.ShowDialog()

        End If

    End Sub

    Private Sub lstvAccess_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstvAccess.SelectedIndexChanged
        ' SubItems(0) is the index text and SubItems(1) is the field name.
        If lstvAccess.SelectedItems.Count > 0 Then txtFieldNameAccess.Text = lstvAccess.SelectedItems(0).SubItems(1).Text
    End Sub

    Private Sub ConnectAccess()

        ' The previous connection is closed before it is replaced, so the config holds only the
        ' connection for the current file.
        If m_ProductionModeConfig.MyAccessConnection IsNot Nothing Then m_ProductionModeConfig.MyAccessConnection.Close()
        ' The path text goes into the connection string as it is, and Open throws if Jet cannot
        ' open the file.
        m_ProductionModeConfig.MyAccessConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & txtAccessDatabase.Text & ";User Id=admin;Password=;")
        m_ProductionModeConfig.MyAccessConnection.Open()

        ' The table names are kept on the config and also shown in the list below.
        m_ProductionModeConfig.strAccessTables = DatabaseFunctions.GetAllTables(m_ProductionModeConfig.MyAccessConnection, 0)

        ' BeginUpdate/EndUpdate stop the list box from repainting once per added table.
        lstbAccessTables.BeginUpdate()
        lstbAccessTables.Items.Clear()
        lstbAccessTables.Items.AddRange(m_ProductionModeConfig.strAccessTables)
        lstbAccessTables.EndUpdate()

    End Sub

    Private Sub AnalyseAccess()
        ' Without a selected table, the existing list view rows are left untouched.
        If lstbAccessTables.SelectedIndex <> -1 Then

            lstvAccess.Items.Clear()

            ' The names are fetched only when the cache is empty, that is after a connection
            ' change, a table change or the first load.
            If m_ProductionModeConfig.strAccessFields Is Nothing Then
                m_ProductionModeConfig.strAccessFields = DatabaseFunctions.GetFields(m_ProductionModeConfig.MyAccessConnection, CStr(lstbAccessTables.SelectedItem))
            End If

            ' Each field gets a row with its position as text. Fields {"Id","Name"} give rows
            ' "0"/"Id" and "1"/"Name", and those positions are the values kept as mask field
            ' indexes. An empty array gives an upper bound of -1, so no rows are added.
            For i As Integer = 0 To m_ProductionModeConfig.strAccessFields.GetUpperBound(0)
                lstvAccess.Items.Add(i.ToString)
                lstvAccess.Items(i).SubItems.Add(m_ProductionModeConfig.strAccessFields(i))
            Next

        End If

    End Sub

    Private Sub rdbRetrieveSomeAccess_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdbRetrieveSomeAccess.CheckedChanged
        ' In partial mode the minimum is 1, so position 0 cannot be chosen. Raising the minimum
        ' lifts a current value of 0 to 1.
        nudFirstCharAccess.Minimum = CDec(IIf(rdbRetrieveSomeAccess.Checked, 1, 0))
        nudLastCharAccess.Minimum = CDec(IIf(rdbRetrieveSomeAccess.Checked, 1, 0))
    End Sub

    Private Sub nudFirstCharAccess_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudFirstCharAccess.ValueChanged
        ' Setting Value raises ValueChanged again, so this steps down one at a time until first ≤
        ' last or first reaches 1. With last 3, typing 6 goes 5, 4, 3. With last 0, typing 4 stops
        ' at 1.
        If nudFirstCharAccess.Value > nudLastCharAccess.Value AndAlso nudFirstCharAccess.Value - 1 > 0 Then nudFirstCharAccess.Value -= 1
    End Sub

    Private Sub nudLastCharAccess_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudLastCharAccess.ValueChanged
        ' This steps up the same way until last ≥ first. With first 5, typing 2 goes 3, 4, 5.
        If nudLastCharAccess.Value < nudFirstCharAccess.Value Then nudLastCharAccess.Value += 1
    End Sub

    'Load Excel Tab
    Private Sub LoadTabExcel()
        txtExcelFile.Text = m_ProductionModeConfig.strExcelFilePath
        If txtExcelFile.Text <> "" Then
            ' ConnectExcel selects the first sheet itself. The stored sheet name is then selected
            ' over it, and each selection change clears the cached fields.
            ConnectExcel()
            If m_ProductionModeConfig.strExcelTableName <> "" Then
                lstbExcelTables.SelectedItem = m_ProductionModeConfig.strExcelTableName
            End If
            AnalyseExcel()
            'Display mask behaviour of selected table (or -1 if none selected in list)
            If m_ProductionModeConfig.iExcelMaskFieldIndex <> -1 Then
                ' Same range check as the Access tab.
                If lstvExcel.Items.Count > 0 AndAlso lstvExcel.Items.Count > m_ProductionModeConfig.iExcelMaskFieldIndex Then
                    lstvExcel.Items(CInt(m_ProductionModeConfig.iExcelMaskFieldIndex)).Selected = True
                End If
            End If
        End If
        ' The radio buttons set the spinner minimum before the positions are assigned.
        rdbRetrieveAllExcel.Checked = m_ProductionModeConfig.bExcelRetrieveAllText
        rdbRetrieveSomeExcel.Checked = Not (m_ProductionModeConfig.bExcelRetrieveAllText)
        nudFirstCharExcel.Value = m_ProductionModeConfig.iExcelRetrieveFirstChar
        nudLastCharExcel.Value = m_ProductionModeConfig.iExcelRetrieveLastChar
        ' The first position is set again for the same reason as in LoadTabAccess.
        nudFirstCharExcel.Value = m_ProductionModeConfig.iExcelRetrieveFirstChar
        nudExcelCurrentRow.Value = m_ProductionModeConfig.iExcelCurrentRow
    End Sub

    Private Sub btnBrowseExcelFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowseExcelFile.Click

        myOpenFileDialog = New OpenFileDialog
        With myOpenFileDialog
            ' Only .xls workbooks are offered, matching the Excel 8.0 connection in ConnectExcel.
            .Filter = "Excel(*.xls)|*.xls"
            If txtExcelFile.Text <> "" Then
                .InitialDirectory = Path.GetDirectoryName(txtExcelFile.Text)
            End If
            If .ShowDialog = DialogResult.OK Then
                txtExcelFile.Text = .FileName
                ' The list is not cleared here. When the workbook has sheets, ConnectExcel's
                ' selection of the first sheet fires lstbExcelTables_SelectedIndexChanged, which
                ' clears the list and the field name.
                ConnectExcel()
            End If
            .Dispose()
        End With
        myOpenFileDialog = Nothing
    End Sub

    Private Sub btnAnalyseExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnalyseExcel.Click
        ' Unlike the Access button, this leaves txtFieldNameExcel as it is.
        AnalyseExcel()
    End Sub

    Private Sub btnPreviewExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreviewExcel.Click
        ' Same preconditions as the Access preview, with the selected sheet name as the source.
        If lstvExcel.Items.Count > 0 AndAlso lstbExcelTables.SelectedIndex <> -1 Then
            Dim frm As New frmFilePreview(CStr(lstbExcelTables.SelectedItem), m_ProductionModeConfig, SelectionModeEnum.Excel)
            frm.ShowDialog()

        End If
    End Sub

    Private Sub lstbExcelTables_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstbExcelTables.SelectedIndexChanged
        lstvExcel.Items.Clear()
        ' Clearing the cache makes the next AnalyseExcel read the newly selected sheet's columns.
        m_ProductionModeConfig.strExcelFields = Nothing
        txtFieldNameExcel.Text = ""
    End Sub

    Private Sub lstvExcel_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstvExcel.SelectedIndexChanged
        ' The field name is taken from the second column, as on the Access tab.
        If lstvExcel.SelectedItems.Count > 0 Then txtFieldNameExcel.Text = lstvExcel.SelectedItems(0).SubItems(1).Text
    End Sub

    Private Sub ConnectExcel()
        ' The previous workbook connection is closed before it is replaced.
        If m_ProductionModeConfig.MyExcelConnection IsNot Nothing Then m_ProductionModeConfig.MyExcelConnection.Close()
        ' HDR=Yes makes Jet treat the first sheet row as column names, and IMEX=1 makes it read
        ' mixed-type columns as text.
        m_ProductionModeConfig.MyExcelConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & txtExcelFile.Text & ";Extended Properties=""Excel 8.0;HDR=Yes;IMEX=1"";")
        m_ProductionModeConfig.MyExcelConnection.Open()

        m_ProductionModeConfig.strExcelTables = DatabaseFunctions.GetAllTables(m_ProductionModeConfig.MyExcelConnection, 0)

        lstbExcelTables.BeginUpdate()
        lstbExcelTables.Items.Clear()
        lstbExcelTables.Items.AddRange(m_ProductionModeConfig.strExcelTables)
        lstbExcelTables.EndUpdate()

        ' The first sheet is chosen by default so that Analyse works without a manual choice.
        If lstbExcelTables.Items.Count > 0 Then lstbExcelTables.SelectedIndex = 0

        ' The cache is cleared even when no sheet exists, so fields from an earlier workbook are
        ' never reused.
        m_ProductionModeConfig.strExcelFields = Nothing

    End Sub

    Private Sub AnalyseExcel()
        If lstbExcelTables.SelectedIndex <> -1 Then

            lstvExcel.Items.Clear()

            'Obligatoire avec cette version de base : .Oledb ni même .jet ne supporte d'attendre l'url.
            '-> Si pas d'ajout de $ à la fin de l'url requête SQL, le driver MSOffice créé une table "Feuil1$".

            If m_ProductionModeConfig.strExcelFields Is Nothing Then m_ProductionModeConfig.strExcelFields = DatabaseFunctions.GetFields(m_ProductionModeConfig.MyExcelConnection, lstbExcelTables.SelectedItem & "$")

            ' Rows are built as on the Access tab: the position, then the column name read from
            ' the sheet.
            For i As Integer = 0 To m_ProductionModeConfig.strExcelFields.GetUpperBound(0)
                lstvExcel.Items.Add(i.ToString)
                lstvExcel.Items(i).SubItems.Add(m_ProductionModeConfig.strExcelFields(i))
            Next
        End If

    End Sub

    Private Sub rdbRetrieveSomeExcel_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdbRetrieveSomeExcel.CheckedChanged
        ' Same minimum rule as the Access tab.
        nudFirstCharExcel.Minimum = CDec(IIf(rdbRetrieveSomeExcel.Checked, 1, 0))
        nudLastCharExcel.Minimum = CDec(IIf(rdbRetrieveSomeExcel.Checked, 1, 0))
    End Sub

    Private Sub nudFirstCharExcel_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudFirstCharExcel.ValueChanged
        ' Same stepping rule as nudFirstCharAccess_ValueChanged.
        If nudFirstCharExcel.Value > nudLastCharExcel.Value AndAlso nudFirstCharExcel.Value - 1 > 0 Then nudFirstCharExcel.Value -= 1
    End Sub
    Private Sub nudLastCharExcel_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudLastCharExcel.ValueChanged
        ' Same stepping rule as nudLastCharAccess_ValueChanged.
        If nudLastCharExcel.Value < nudFirstCharExcel.Value Then nudLastCharExcel.Value += 1
    End Sub

    'Load ASCII Tab
    Private Sub LoadTabASCII()
        txtASCIIFile.Text = m_ProductionModeConfig.strASCIIFilePath
        ' Setting the separator and header box fires their change handlers. Because bASCIILoaded
        ' is still false, those handlers only clear the list and leave the config's cached fields
        ' and header flag untouched.
        txtASCIISeparator.Text = CStr(m_ProductionModeConfig.cASCIISeparator)
        chkHeaderASCIIFile.Checked = m_ProductionModeConfig.bASCIIHeader
        ' Analysis needs both a file path and a separator. The cached field names from the config
        ' are used if present.
        If txtASCIIFile.Text <> "" AndAlso txtASCIISeparator.Text <> "" Then
            AnalyseASCII()
            'Display mask behaviour of selected table (or -1 if none selected in list)
            If m_ProductionModeConfig.iASCIIMaskFieldIndex <> -1 Then
                ' Same range check as the Access tab.
                If lstvASCII.Items.Count > 0 AndAlso lstvASCII.Items.Count > m_ProductionModeConfig.iASCIIMaskFieldIndex Then
                    lstvASCII.Items(CInt(m_ProductionModeConfig.iASCIIMaskFieldIndex)).Selected = True
                End If
            End If
        End If
        rdbRetrieveAllASCII.Checked = m_ProductionModeConfig.bASCIIRetrieveAllText
        rdbRetrieveSomeASCII.Checked = Not (m_ProductionModeConfig.bASCIIRetrieveAllText)
        nudFirstCharASCII.Value = m_ProductionModeConfig.iASCIIRetrieveFirstChar
        nudLastCharASCII.Value = m_ProductionModeConfig.iASCIIRetrieveLastChar
        ' The first position is set again because of the first ≤ last stepping.
        nudFirstCharASCII.Value = m_ProductionModeConfig.iASCIIRetrieveFirstChar
        ' This is assigned while bASCIILoaded is still false, so nudASCIICurrentRow_ValueChanged
        ' does not write it back.
        nudASCIICurrentRow.Value = m_ProductionModeConfig.iASCIICurrentRow
        ' From here on the ASCII change handlers write the user's edits into the config.
        bASCIILoaded = True
    End Sub

    Private Sub btnBrowseASCIIFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowseASCIIFile.Click
        myOpenFileDialog = New OpenFileDialog
        With myOpenFileDialog
            .Filter = "ASCII (*.txt;*.csv)|*.txt;*.csv"
            If txtASCIIFile.Text <> "" Then
                .InitialDirectory = Path.GetDirectoryName(txtASCIIFile.Text)
            End If
            If .ShowDialog = DialogResult.OK Then
                ' The list is only cleared for a different file, but the cache below is dropped
                ' either way. The user must press Analyse to list the fields again.
                If txtASCIIFile.Text <> .FileName Then
                    lstvASCII.Items.Clear()      'Clear fields found
                    txtFieldNameASCII.Text = ""  'Clear field name textbox
                End If
                txtASCIIFile.Text = .FileName
                If bASCIILoaded Then m_ProductionModeConfig.strASCIIFields = Nothing
            End If
            .Dispose()
        End With
        myOpenFileDialog = Nothing

    End Sub

    Private Sub txtASCIISeparator_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtASCIISeparator.TextChanged
        ' Any separator edit makes the listed fields stale, because the split depends on it.
        lstvASCII.Items.Clear()
        txtFieldNameASCII.Text = ""
        If bASCIILoaded Then m_ProductionModeConfig.strASCIIFields = Nothing
    End Sub

    Private Sub chkHeaderASCIIFile_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkHeaderASCIIFile.CheckedChanged
        lstvASCII.Items.Clear()
        txtFieldNameASCII.Text = ""
        If bASCIILoaded Then
            m_ProductionModeConfig.strASCIIFields = Nothing
            ' The header flag is written into the config only after loading, so the loaded value
            ' is not overwritten.
            m_ProductionModeConfig.bASCIIHeader = chkHeaderASCIIFile.Checked
        End If
    End Sub

    Private Sub btnAnalyseASCII_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnalyseASCII.Click
        AnalyseASCII()
    End Sub

    Private Sub btnPreviewASCII_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreviewASCII.Click
        ' The ASCII preview is given the file path instead of a table name.
        If lstvASCII.Items.Count > 0 Then
            Dim frm As New frmFilePreview(txtASCIIFile.Text, m_ProductionModeConfig, SelectionModeEnum.ASCII)
            frm.ShowDialog()
        End If
    End Sub

    Private Sub lstvASCII_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstvASCII.SelectedIndexChanged
        If lstvASCII.SelectedItems.Count > 0 Then txtFieldNameASCII.Text = lstvASCII.SelectedItems(0).SubItems(1).Text
    End Sub

    Private Sub AnalyseASCII()

        If txtASCIIFile.Text <> "" AndAlso txtASCIISeparator.Text <> "" Then
            If m_ProductionModeConfig.strASCIIFields Is Nothing Then
                ' Only the first line is read, and it supplies the field count and, with a header,
                ' the names.
                Dim mysr As New StreamReader(txtASCIIFile.Text)
                Dim s As String = mysr.ReadLine
                ' VB compares Nothing as an empty string, so both an empty file and an empty first
                ' line leave the cache as Nothing. The method then exits at the next check with
                ' the list unchanged.
                If s <> Nothing Then
                    ' CChar keeps only the first character of the separator text. "Id;Name;Qty"
                    ' split on ";" gives three fields.
                    m_ProductionModeConfig.strASCIIFields = s.Split(CChar(txtASCIISeparator.Text))
                End If
                mysr.Close()
                If m_ProductionModeConfig.strASCIIFields Is Nothing Then Exit Sub
                ' Without a header the first line is data, so only its field count is kept. Three
                ' values become "Field0", "Field1" and "Field2".
                If Not chkHeaderASCIIFile.Checked Then
                    For i As Integer = 0 To m_ProductionModeConfig.strASCIIFields.GetUpperBound(0)
                        m_ProductionModeConfig.strASCIIFields(i) = "Field" & i.ToString
                    Next
                End If
            End If

            ' The names are already settled above, so both branches fill the rows the same way:
            ' the position, then the name.
            lstvASCII.Items.Clear()
            If chkHeaderASCIIFile.Checked Then
                For i As Integer = 0 To m_ProductionModeConfig.strASCIIFields.GetUpperBound(0)
                    lstvASCII.Items.Add(i.ToString)
                    lstvASCII.Items(i).SubItems.Add(m_ProductionModeConfig.strASCIIFields(i))
                Next
            Else
                For i As Integer = 0 To m_ProductionModeConfig.strASCIIFields.GetUpperBound(0)
                    lstvASCII.Items.Add(i.ToString)
                    lstvASCII.Items(i).SubItems.Add(m_ProductionModeConfig.strASCIIFields(i))
                Next
            End If
        End If

    End Sub

    Private Sub rdbRetrieveSomeASCII_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdbRetrieveSomeASCII.CheckedChanged
        ' Same minimum rule as the Access tab.
        nudFirstCharASCII.Minimum = CDec(IIf(rdbRetrieveSomeASCII.Checked, 1, 0))
        nudLastCharASCII.Minimum = CDec(IIf(rdbRetrieveSomeASCII.Checked, 1, 0))
    End Sub

    Private Sub nudFirstCharASCII_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudFirstCharASCII.ValueChanged
        ' Same stepping rule as nudFirstCharAccess_ValueChanged.
        If nudFirstCharASCII.Value > nudLastCharASCII.Value AndAlso nudFirstCharASCII.Value - 1 > 0 Then nudFirstCharASCII.Value -= 1
    End Sub
    Private Sub nudLastCharASCII_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudLastCharASCII.ValueChanged
        ' Same stepping rule as nudLastCharAccess_ValueChanged.
        If nudLastCharASCII.Value < nudFirstCharASCII.Value Then nudLastCharASCII.Value += 1
    End Sub
    Private Sub nudASCIICurrentRow_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudASCIICurrentRow.ValueChanged
        ' The row is saved only after loading, so the loader's own assignment does not count as an
        ' edit.
        If bASCIILoaded Then
            m_ProductionModeConfig.iASCIICurrentRow = CInt(nudASCIICurrentRow.Value)
        End If
    End Sub

    'Load Barcode Tab
    Private Sub LoadTabBarcode()

        Dim i As Integer

        ' Index 0 is the fallback when no item matches. Every item is checked, so the last
        ' matching one wins.
        cmbPort.SelectedIndex = 0
        For i = 0 To cmbPort.Items.Count - 1
            ' The item is compared with the port number as text, so a stored port 3 selects the
            ' item "3".
            If cmbPort.Items(i) = m_ProductionModeConfig.iBarcodeCOMPort.ToString Then cmbPort.SelectedIndex = i
        Next
        cmbBaudRate.SelectedIndex = 0
        For i = 0 To cmbBaudRate.Items.Count - 1
            ' Here the item is compared late-bound with the stored number itself, not with its
            ' text.
            If cmbBaudRate.Items(i) = m_ProductionModeConfig.iBarcodeBauds Then cmbBaudRate.SelectedIndex = i
        Next
        cmbParity.SelectedIndex = m_ProductionModeConfig.iBarcodeParity
        cmbDataBit.SelectedIndex = 0
        ' The data bits use the same text match and index 0 fallback as the port.
        For i = 0 To cmbDataBit.Items.Count - 1
            If cmbDataBit.Items(i) = m_ProductionModeConfig.iBarcodeDataBits.ToString Then cmbDataBit.SelectedIndex = i
        Next
        cmbStopBit.SelectedIndex = 0
        ' The stop bits use the same text match and index 0 fallback as the port.
        For i = 0 To cmbStopBit.Items.Count - 1
            If cmbStopBit.Items(i) = m_ProductionModeConfig.iBarcodeStopBits.ToString Then cmbStopBit.SelectedIndex = i
        Next
        ' These radio buttons fire rdbPartCode_CheckedChanged, which sets the spinner minimum
        ' before the positions below are assigned.
        rdbEntireCode.Checked = m_ProductionModeConfig.bBarcodeRetrieveAllText
        rdbPartCode.Checked = Not (m_ProductionModeConfig.bBarcodeRetrieveAllText)
        nudFirstCharBarcode.Value = m_ProductionModeConfig.iBarcodeRetrieveFirstChar
        nudLastCharBarcode.Value = m_ProductionModeConfig.iBarcodeRetrieveLastChar
        ' The first position is set again for the same first ≤ last reason as on the other tabs.
        nudFirstCharBarcode.Value = m_ProductionModeConfig.iBarcodeRetrieveFirstChar

    End Sub

    Private Sub rdbPartCode_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdbPartCode.CheckedChanged
        ' The barcode range has the same minimum rule, driven by rdbPartCode.
        nudFirstCharBarcode.Minimum = CDec(IIf(rdbPartCode.Checked, 1, 0))
        nudLastCharBarcode.Minimum = CDec(IIf(rdbPartCode.Checked, 1, 0))
    End Sub

    Private Sub nudFirstCharBarcode_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudFirstCharBarcode.ValueChanged
        ' Same stepping rule as nudFirstCharAccess_ValueChanged.
        If nudFirstCharBarcode.Value > nudLastCharBarcode.Value AndAlso nudFirstCharBarcode.Value - 1 > 0 Then nudFirstCharBarcode.Value -= 1
    End Sub
    Private Sub nudLastCharBarcode_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudLastCharBarcode.ValueChanged
        ' Same stepping rule as nudLastCharAccess_ValueChanged.
        If nudLastCharBarcode.Value < nudFirstCharBarcode.Value Then nudLastCharBarcode.Value += 1
    End Sub

#End Region

End Class
