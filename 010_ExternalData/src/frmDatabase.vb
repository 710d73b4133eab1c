''' <summary>
''' Edits the database profiles stored under a registry key and mirrored in the DatabaseProfiles
''' array of the shared ApplicationParameters. Picking a profile clears every provider panel, fills
''' the panel of the saved provider (Excel, Access or delimited text folder) and opens a Jet OLE DB
''' connection to it. Opening the connection fills the table combo, whose handler reads the chosen
''' table and fills the field combos and the row limit before the profile's mode settings are
''' applied. Apply writes the visible provider's settings and the sequential or conditional mode
''' settings to both the array entry at iProfileIndex and the profile's registry key. Changes to the
''' text separator or header option rewrite Schema.ini in the text folder.
''' </summary>
Public Class frmDatabase

    ' Déclarations
    Private m_ApplicationParameters As CommonStructure.ApplicationParameters
    ''' <summary>
    ''' Kept from the constructor alongside the parameters.
    ''' </summary>
    Private m_UC As UCTranslation.Uc
    Private Globalizer As New NorteDor.CGlobalize
    Private MyConnection As OleDb.OleDbConnection
    Private MyConnectionString As String
    ''' <summary>
    ''' Holds a DatabaseProviderEnum value; it decides which panel ClearConfigurations keeps, which
    ''' branch Apply saves and which connection the display button passes on.
    ''' </summary>
    Private CurrentProvider As Integer

    ''' <summary>
    ''' One connection per provider, each replaced by its Connect method and closed by
    ''' ClearConfigurations or when the form closes.
    ''' </summary>
    Private ExcelConnection, AccessConnection, TextConnection As OleDb.OleDbConnection
    ''' <summary>
    ''' Index into m_ApplicationParameters.DatabaseProfiles of the profile shown in cmbProfile;
    ''' every load and save handler reads and writes that entry.
    ''' </summary>
    Private iProfileIndex As Integer

#Region "Propriétés"

    '''<summary>Property (get) - Array of profiles</summary>
    Public ReadOnly Property DatabaseProfiles() As CommonStructure.DatabaseProfileStruct()
        Get
            ' Returns the array held by the shared parameters, so Add and Delete profile change
            ' what callers see.
            Return m_ApplicationParameters.DatabaseProfiles
        End Get
    End Property

    '''<summary>Property (get) - Current profile</summary>
    Public ReadOnly Property DatabaseCurrentProfile() As String
        Get
            Return m_ApplicationParameters.DatabaseCurrentProfile
        End Get
    End Property

#End Region

#Region "New"

    '''<summary>New</summary>
    ''' <param name="oApplicationParameters" >ApplicationParameters</param>
    Public Sub New(ByVal oApplicationParameters As CommonStructure.ApplicationParameters, ByVal UC As UCTranslation.Uc)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        m_ApplicationParameters = oApplicationParameters
        ' The parameters object is kept, not copied field by field, so profile edits land in the
        ' caller's ApplicationParameters.
        m_UC = UC
        'modifying design
        pctDatabase.BackColor = m_ApplicationParameters.MainColor
        Panel1.BackColor = m_ApplicationParameters.MainColor

        'suppress tabs of providers
        tabProviders.TabPages.Remove(tabMySQL)
        ' Only the Excel, Access and Text tabs stay visible; the Oracle and MySQL handlers remain
        ' wired to controls on the removed pages.
        tabProviders.TabPages.Remove(tabOracle)

    End Sub

#End Region

#Region "General Functions/Subs"

    ''' <summary>
    ''' Closes whichever provider connections are still open when the dialog goes away, whether
    ''' through OK, Cancel or the window frame.
    ''' </summary>
    Private Sub frmDatabasesConfig_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        If Not (ExcelConnection Is Nothing) AndAlso (ExcelConnection.State = ConnectionState.Open) Then
            ExcelConnection.Close()
        End If
        If Not (AccessConnection Is Nothing) AndAlso (AccessConnection.State = ConnectionState.Open) Then
            AccessConnection.Close()
        End If
        If Not (TextConnection Is Nothing) AndAlso (TextConnection.State = ConnectionState.Open) Then
            TextConnection.Close()
        End If
    End Sub

    ''' <summary>
    ''' Binds group enabling, fills the profile list and selects the first entry, which loads that
    ''' profile through cmbProfile_SelectedIndexChanged.
    ''' </summary>
    Private Sub frmDatabasesConfig_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        SetInterfaceLangage()

        'Enable/disable groups according to radiobutton selection
        gbSequential.DataBindings.Add("Enabled", rdbSequential, "Checked")
        ' Through these bindings the sequential and conditional group boxes follow their radio
        ' buttons, and the markings field combo follows its checkbox.
        gbConditionnal.DataBindings.Add("Enabled", rdbConditionnal, "Checked")
        cmbNumberMarkingsField.DataBindings.Add("Enabled", chkNumberMarkingsField, "Checked")

        'Enable/disable groups according to textbox update
        gbExcel.DataBindings.Add("Enabled", txtExcelFile, "Enabled")
        gbAccess.DataBindings.Add("Enabled", txtAccessFile, "Enabled")
        ' Each provider group box takes its Enabled state from its path text box, so enabling the
        ' text box enables the whole group.
        gbText.DataBindings.Add("Enabled", txtTextFolder, "Enabled")

        'Lists databases profiles in combobox
        cmbProfile.Items.Clear()
        cmbProfile.Items.AddRange(CommonStructure.RegEdit.keyDatabaseProfiles.GetSubKeyNames())
        ' One fixed subkey name is dropped from the choices, so it cannot be selected or edited
        ' here.
        cmbProfile.Items.Remove("GalbeVel")
        ' Assumes at least one profile subkey remains; setting the index fires the selection
        ' handler that loads it.
        cmbProfile.SelectedIndex = 0

        SetInterfaceColors()
    End Sub

    Private Sub SetInterfaceLangage()

        ' Globalize translates the form's controls first; the lines below then set the captions
        ' that need other resource keys.
        Globalizer.Globalize(Me)

        chkFirstRowExcel.Text = Globalizer.GetString("cbxEXCELIncludeFirstRow")
        ' The text panel's first-row checkbox reuses the translated Excel caption.
        chkFirstRowText.Text = chkFirstRowExcel.Text
        lblFolder.Text = Globalizer.GetString("Folder")
        lblFile.Text = Globalizer.GetString("rdbFile")
        lblSeparator.Text = Globalizer.GetString("Separator")
        rdbConditionnal.Text = Globalizer.GetString("Conditionnal")
        tabText.Text = Globalizer.GetString("TextCSV")
        lblCondionnalField.Text = Globalizer.GetString("Field")

    End Sub

    ''' <summary>
    ''' Backgrounds take MainColor and every button and provider picture take SecondaryColor.
    ''' </summary>
    Private Sub SetInterfaceColors()

        Me.BackColor = m_ApplicationParameters.MainColor
        pctDatabase.BackColor = m_ApplicationParameters.MainColor
        Panel1.BackColor = m_ApplicationParameters.MainColor

        btnAddProfile.BackColor = m_ApplicationParameters.SecondaryColor
        btnDeleteProfile.BackColor = m_ApplicationParameters.SecondaryColor
        btnDisplayDatabase.BackColor = m_ApplicationParameters.SecondaryColor
        btnOK.BackColor = m_ApplicationParameters.SecondaryColor
        btnApply.BackColor = m_ApplicationParameters.SecondaryColor
        btnCancel.BackColor = m_ApplicationParameters.SecondaryColor

        pctExcel.BackColor = m_ApplicationParameters.SecondaryColor
        btnBrowseExcelFile.BackColor = m_ApplicationParameters.SecondaryColor
        btnDeleteExcelFile.BackColor = m_ApplicationParameters.SecondaryColor

        pctAccess.BackColor = m_ApplicationParameters.SecondaryColor
        btnBrowseAccessFile.BackColor = m_ApplicationParameters.SecondaryColor
        btnDeleteAccessFile.BackColor = m_ApplicationParameters.SecondaryColor

        pctText.BackColor = m_ApplicationParameters.SecondaryColor
        btnBrowseTextFolder.BackColor = m_ApplicationParameters.SecondaryColor
        btnDeleteTextFolder.BackColor = m_ApplicationParameters.SecondaryColor
    End Sub


    '================== Load database on profile selection ================'

    Private Sub cmbProfile_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbProfile.SelectedIndexChanged

        ' Setting the provider to None first makes ClearConfigurations wipe all three panels and
        ' close their connections.
        CurrentProvider = CommonStructure.DatabaseProviderEnum.None
        ClearConfigurations()

        ' Matches the profile by name; if no entry matches, iProfileIndex keeps the value from the
        ' previous selection.
        For i As Integer = 0 To m_ApplicationParameters.DatabaseProfiles.GetUpperBound(0)
            If (m_ApplicationParameters.DatabaseProfiles(i).Name = cmbProfile.Text) Then
                iProfileIndex = i
                Exit For
            End If
        Next

        'Connects to database (if the exists)
        Select Case (m_ApplicationParameters.DatabaseProfiles(iProfileIndex).Provider)
            Case CommonStructure.DatabaseProviderEnum.Excel
                CurrentProvider = CommonStructure.DatabaseProviderEnum.Excel
                tabProviders.SelectedTab = tabExcel
                txtExcelFile.Text = m_ApplicationParameters.DatabaseProfiles(iProfileIndex).FilePath
                chkFirstRowExcel.Checked = m_ApplicationParameters.DatabaseProfiles(iProfileIndex).IncludeFirstRow
                gbExcel.Enabled = True
                gbMode.Enabled = True
                btnDisplayDatabase.Enabled = True

                ' Connecting fills cmbExcelTable, whose change handler loads the column names;
                ' this must happen before the mode fields below pick a column.
                ConnectExcelDatabase()

            Case CommonStructure.DatabaseProviderEnum.Access
                CurrentProvider = CommonStructure.DatabaseProviderEnum.Access
                tabProviders.SelectedTab = tabAccess
                txtAccessFile.Text = m_ApplicationParameters.DatabaseProfiles(iProfileIndex).FilePath
                txtUserIDAccess.Text = m_ApplicationParameters.DatabaseProfiles(iProfileIndex).User
                txtPasswordAccess.Text = m_ApplicationParameters.DatabaseProfiles(iProfileIndex).Password
                gbAccess.Enabled = True
                gbMode.Enabled = True
                btnDisplayDatabase.Enabled = True

                ConnectAccessDatabase()

            Case CommonStructure.DatabaseProviderEnum.Text
                CurrentProvider = CommonStructure.DatabaseProviderEnum.Text
                tabProviders.SelectedTab = tabText
                txtTextFolder.Text = m_ApplicationParameters.DatabaseProfiles(iProfileIndex).FilePath
                chkFirstRowText.Checked = m_ApplicationParameters.DatabaseProfiles(iProfileIndex).IncludeFirstRow
                ' The handler is detached while the saved separator is selected, so loading a
                ' profile does not rewrite Schema.ini.
                RemoveHandler cmbTextSeparator.SelectedIndexChanged, AddressOf cmbTextSeparator_SelectedIndexChanged
                ' FindStringExact returns -1 when the saved separator is not in the list, leaving
                ' no separator selected.
                cmbTextSeparator.SelectedIndex = cmbTextSeparator.FindStringExact(m_ApplicationParameters.DatabaseProfiles(iProfileIndex).FieldSeparator, 0)
                AddHandler cmbTextSeparator.SelectedIndexChanged, AddressOf cmbTextSeparator_SelectedIndexChanged
                gbText.Enabled = True
                gbMode.Enabled = True
                btnDisplayDatabase.Enabled = True

                ' Selecting the saved file in ConnectTextDatabase writes Schema.ini and fills the
                ' field combos.
                ConnectTextDatabase()

        End Select

        rdbSequential.Checked = m_ApplicationParameters.DatabaseProfiles(iProfileIndex).SequentialMode
        rdbConditionnal.Checked = Not rdbSequential.Checked
        ' CurrentRow is stored zero-based and shown one-based: a stored 4 appears as row 5.
        nudCurrentRow.Value = m_ApplicationParameters.DatabaseProfiles(iProfileIndex).CurrentRow + 1

        ' An empty saved field name means the option is off; any other name turns the checkbox on
        ' and selects that column.
        chkNumberMarkingsField.Checked = (m_ApplicationParameters.DatabaseProfiles(iProfileIndex).NumberOfMarkingsFieldName <> "")
        If chkNumberMarkingsField.Checked Then cmbNumberMarkingsField.SelectedItem = m_ApplicationParameters.DatabaseProfiles(iProfileIndex).NumberOfMarkingsFieldName

        chkRollback.Checked = m_ApplicationParameters.DatabaseProfiles(iProfileIndex).Rollback

        ' Applied only when a name is saved; SelectedItem matches an entry already loaded from the
        ' table's columns.
        If (m_ApplicationParameters.DatabaseProfiles(iProfileIndex).ConditionnalFieldName <> "") Then cmbConditionnalField.SelectedItem = m_ApplicationParameters.DatabaseProfiles(iProfileIndex).ConditionnalFieldName

        chkDoubleKeyForbidden.Checked = m_ApplicationParameters.DatabaseProfiles(iProfileIndex).DoubleKeyForbidden
        ' KeysUsed may be Nothing for a profile that never saved keys; the list was emptied by
        ' ClearConfigurations beforehand.
        If Not (m_ApplicationParameters.DatabaseProfiles(iProfileIndex).KeysUsed Is Nothing) Then lstbDoubleKey.Items.AddRange(m_ApplicationParameters.DatabaseProfiles(iProfileIndex).KeysUsed)
    End Sub

    'Méthodes de connexion aux providers

    '==================== Excel Connection =======================

    Private Sub ConnectExcelDatabase()

        ' A previous Excel connection is closed before the reference is replaced.
        If Not (ExcelConnection Is Nothing) Then ExcelConnection.Close()
        ' HDR=YES makes Jet read the sheet's first row as column names, so the row counts below
        ' exclude it.
        ExcelConnection = New Data.OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & txtExcelFile.Text & ";" & "Extended Properties=""Excel 8.0;HDR=YES""")

        Try
            ' On failure the user is told, display and mode groups are disabled, and no tables are
            ' listed.
            ExcelConnection.Open()
        Catch ex As Exception
            MsgBox(Globalizer.GetString("ExcelConnectionImpossible"), MsgBoxStyle.Critical, Globalizer.GetString("Database"))
            btnDisplayDatabase.Enabled = False
            gbMode.Enabled = False
            Exit Sub
        End Try

        ' The restriction array filters the schema to ordinary tables; column 2 of each schema row
        ' is the table or sheet name.
        Dim dt As DataTable = ExcelConnection.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing, "TABLE"})

        For i As Integer = 0 To (dt.Rows.Count - 1)
            cmbExcelTable.Items.Add(dt.Rows(i).ItemArray(2).ToString)
        Next

        cmbExcelTable.SelectedIndex = cmbExcelTable.Items.IndexOf(m_ApplicationParameters.DatabaseProfiles(iProfileIndex).Table)
        ' Falls back to the first table when the saved name is absent; this assignment fires the
        ' table handler that loads columns.
        If cmbExcelTable.SelectedIndex = -1 Then cmbExcelTable.SelectedIndex = 0

    End Sub

    '==================== Access Connection =======================

    Private Sub ConnectAccessDatabase()

        If Not (AccessConnection Is Nothing) Then AccessConnection.Close()
        ' User and password come from the text boxes, which ClearConfigurations resets to "Admin"
        ' and an empty password.
        AccessConnection = New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & txtAccessFile.Text & ";User Id=" & txtUserIDAccess.Text & ";Password=" & txtPasswordAccess.Text & ";")

        Try
            AccessConnection.Open()
        Catch ex As Exception
            ' Same failure handling as Excel: message, then display and mode groups disabled.
            MsgBox(Globalizer.GetString("AccessConnectionImpossible"), MsgBoxStyle.Critical, Globalizer.GetString("Database"))
            btnDisplayDatabase.Enabled = False
            gbMode.Enabled = False
            Exit Sub
        End Try

        Dim dt As DataTable = AccessConnection.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing, "TABLE"})

        For i As Integer = 0 To dt.Rows.Count - 1
            cmbAccessTable.Items.Add(dt.Rows(i).ItemArray(2).ToString)
        Next
        cmbAccessTable.SelectedIndex = cmbAccessTable.Items.IndexOf(m_ApplicationParameters.DatabaseProfiles(iProfileIndex).Table)
        ' Selecting a table, saved or first, fires cmbAccessTable_SelectedIndexChanged to load its
        ' columns.
        If cmbAccessTable.SelectedIndex = -1 Then cmbAccessTable.SelectedIndex = 0

    End Sub
    '==================== Text Connection =======================

    Private Sub ConnectTextDatabase()

        If Not (TextConnection Is Nothing) Then TextConnection.Close()
        ' The data source is a folder; each file in it is one table, described by Schema.ini in
        ' that folder.
        TextConnection = New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & txtTextFolder.Text & ";" & "Extended Properties=""text;HDR=Yes;FMT=Delimited"";")

        Try
            TextConnection.Open()
        Catch ex As Exception
            ' On failure the text panel is left with no file list.
            MsgBox(Globalizer.GetString("TextConnectionImpossible"), MsgBoxStyle.Critical, Globalizer.GetString("Database"))
            btnDisplayDatabase.Enabled = False
            gbMode.Enabled = False
            Exit Sub
        End Try

        Dim dt As DataTable = TextConnection.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing, "TABLE"})

        For i As Integer = 0 To (dt.Rows.Count - 1)
            ' Jet reports a file name with '#' in place of '.', so "data#csv" is listed as
            ' "data.csv" to match the file on disk.
            cmbTextFile.Items.Add(CStr(dt.Rows(i).ItemArray(2)).Replace("#", "."))
        Next

        cmbTextFile.SelectedIndex = cmbTextFile.Items.IndexOf(m_ApplicationParameters.DatabaseProfiles(iProfileIndex).Table)
        ' Unlike Excel and Access, an empty folder is tolerated: no file is selected when the list
        ' has no items.
        If cmbTextFile.SelectedIndex = -1 AndAlso cmbTextFile.Items.Count > 0 Then cmbTextFile.SelectedIndex = 0

    End Sub

    '================== Buttons (Display - Browse File - Browse Folder - Delete file - Delete folder) ================'

    Private Sub btnDisplayDatabase_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDisplayDatabase.Click

        ' The display button is disabled whenever CurrentProvider is None, so one branch below is
        ' expected to assign the form.
        Dim frmDPrev As frmDisplayDatabase = Nothing
        Select Case CurrentProvider
            Case CommonStructure.DatabaseProviderEnum.Excel
                ' The preview form receives the live connection and the table name shown in the
                ' provider's combo.
                frmDPrev = New frmDisplayDatabase(ExcelConnection, cmbExcelTable.Text, False)
            Case CommonStructure.DatabaseProviderEnum.Access
                frmDPrev = New frmDisplayDatabase(AccessConnection, cmbAccessTable.Text, False)
            Case CommonStructure.DatabaseProviderEnum.Text
                frmDPrev = New frmDisplayDatabase(TextConnection, cmbTextFile.Text, False)
        End Select
        frmDPrev.ShowDialog()

    End Sub

    '--------------------- Text File ----------------------
    Private Sub btnBrowseTextFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowseTextFolder.Click

        ' A folder choice switches the form to the text provider, clears the other panels and
        ' connects.
        If FolderBrowserDialogDb.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            CurrentProvider = CommonStructure.DatabaseProviderEnum.Text
            ' The file list is emptied before reconnecting so ConnectTextDatabase does not append
            ' to old entries.
            cmbTextFile.Items.Clear()
            ClearConfigurations()
            txtTextFolder.Enabled = True
            txtTextFolder.Text = FolderBrowserDialogDb.SelectedPath
            gbText.Enabled = True
            gbMode.Enabled = True
            btnDisplayDatabase.Enabled = True
            ConnectTextDatabase()
        End If

    End Sub

    Private Sub btnDeleteTextFolder_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDeleteTextFolder.Click

        If MsgBox(Globalizer.GetString("DeleteTextDb"), MsgBoxStyle.YesNo, Globalizer.GetString("Database")) = MsgBoxResult.Yes Then

            ' With the provider set to None, ClearConfigurations resets all three panels; Apply
            ' then wipes the profile's registry key.
            CurrentProvider = CommonStructure.DatabaseProviderEnum.None
            ClearConfigurations()
            btnDisplayDatabase.Enabled = False
            gbMode.Enabled = False
        End If
    End Sub
    '--------------------- Excel File ----------------------
    Private Sub btnBrowseExcelFile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBrowseExcelFile.Click

        ' The filter allows .xlsx, while the connection string uses Jet with Excel 8.0 extended
        ' properties.
        OpenFileDialogDb.Filter = "Excel|*.xls;*.xlsx"
        If OpenFileDialogDb.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

            CurrentProvider = CommonStructure.DatabaseProviderEnum.Excel
            ' The table list is emptied before ConnectExcelDatabase adds the new file's sheets.
            cmbExcelTable.Items.Clear()
            ClearConfigurations()
            txtExcelFile.Text = OpenFileDialogDb.FileName
            txtExcelFile.Enabled = True
            gbExcel.Enabled = True
            gbMode.Enabled = True
            btnDisplayDatabase.Enabled = True

            ConnectExcelDatabase()
        End If

    End Sub

    Private Sub btnDeleteExcelFile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDeleteExcelFile.Click

        ' Resetting to None in ClearConfigurations also disables display and mode groups.
        If MsgBox(Globalizer.GetString("DeleteExcelDb"), MsgBoxStyle.YesNo, Globalizer.GetString("Database")) = MsgBoxResult.Yes Then
            CurrentProvider = CommonStructure.DatabaseProviderEnum.None
            ClearConfigurations()
        End If

    End Sub
    '--------------------- Access File ----------------------
    Private Sub btnBrowseAccessFile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBrowseAccessFile.Click

        ' Only .mdb files are offered, matching the Jet provider used for Access.
        OpenFileDialogDb.Filter = "Access|*.mdb"
        If OpenFileDialogDb.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

            CurrentProvider = CommonStructure.DatabaseProviderEnum.Access
            ' Cleared before ConnectAccessDatabase appends the new file's tables.
            cmbAccessTable.Items.Clear()
            ClearConfigurations()
            txtAccessFile.Text = OpenFileDialogDb.FileName
            txtAccessFile.Enabled = True
            gbAccess.Enabled = True
            gbMode.Enabled = True
            btnDisplayDatabase.Enabled = True

            ConnectAccessDatabase()
        End If

    End Sub

    Private Sub btnDeleteAccessFile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDeleteAccessFile.Click

        ' Confirming leaves the profile unconfigured until Apply resets it in the registry.
        If MsgBox(Globalizer.GetString("DeleteAccessDb"), MsgBoxStyle.YesNo, Globalizer.GetString("Database")) = MsgBoxResult.Yes Then
            CurrentProvider = CommonStructure.DatabaseProviderEnum.None
            ClearConfigurations()
        End If

    End Sub
    '--------------------- Oracle File ----------------------
    Private Sub btnServerAddressOracle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnServerAddressOracle.Click

    End Sub

    Private Sub btnDeleteOracle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteOracle.Click
        ' Same reset as the other delete buttons, although this tab is removed in the constructor.
        If (MsgBox(Globalizer.GetString("DeleteOracleDb"), MsgBoxStyle.YesNo, Globalizer.GetString("Database")) = MsgBoxResult.Yes) Then
            CurrentProvider = CommonStructure.DatabaseProviderEnum.None
            ClearConfigurations()
        End If

    End Sub
    '--------------------- MySQL File ----------------------
    Private Sub btnServerAddressMySQL_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnServerAddressMySQL.Click

    End Sub

    Private Sub btnDeleteMySQL_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDeleteMySQL.Click

        ' Same reset as the other delete buttons, although this tab is removed in the constructor.
        If MsgBox(Globalizer.GetString("DeleteMySQLDb"), MsgBoxStyle.YesNo, Globalizer.GetString("Database")) = MsgBoxResult.Yes Then
            CurrentProvider = CommonStructure.DatabaseProviderEnum.None
            ClearConfigurations()
        End If

    End Sub

#Region "Apply / OK / Cancel Buttons"

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' PerformClick runs Apply synchronously, so the profile is saved before the dialog closes
        ' with OK.
        btnApply.PerformClick()
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Saves the form state into DatabaseProfiles(iProfileIndex) and the registry subkey named
    ''' after the selected profile.
    ''' </summary>
    Private Sub btnApply_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnApply.Click

        ' A connection that exists but is closed is reopened first; reconnecting also refreshes
        ' the table list and columns.
        If (Not ExcelConnection Is Nothing) AndAlso (ExcelConnection.State = ConnectionState.Closed) Then
            ConnectExcelDatabase()
        End If

        If (Not AccessConnection Is Nothing) AndAlso (AccessConnection.State = ConnectionState.Closed) Then
            ConnectAccessDatabase()
        End If

        If (Not TextConnection Is Nothing) AndAlso (TextConnection.State = ConnectionState.Closed) Then
            ConnectTextDatabase()
        End If

        ' Opened writable; the profile subkey is expected to exist, since Load lists profiles from
        ' these subkeys and Add creates one.
        Dim keyProfile As Microsoft.Win32.RegistryKey = CommonStructure.RegEdit.keyDatabaseProfiles.OpenSubKey(cmbProfile.Text, True)
        ' CreateSubKey opens KeysUsed or creates it when missing.
        Dim keyKeysUsed As Microsoft.Win32.RegistryKey = keyProfile.CreateSubKey("KeysUsed")

        'si on type Excel, on ne prend pas en compte les champs liés à Access (et vise versa...)
        Select Case CurrentProvider
            Case CommonStructure.DatabaseProviderEnum.Excel
                m_ApplicationParameters.DatabaseProfiles(iProfileIndex).Provider = CommonStructure.DatabaseProviderEnum.Excel
                keyProfile.SetValue("Provider", m_ApplicationParameters.DatabaseProfiles(iProfileIndex).Provider)
                m_ApplicationParameters.DatabaseProfiles(iProfileIndex).FilePath = txtExcelFile.Text
                keyProfile.SetValue("FilePath", m_ApplicationParameters.DatabaseProfiles(iProfileIndex).FilePath)
                m_ApplicationParameters.DatabaseProfiles(iProfileIndex).IncludeFirstRow = chkFirstRowExcel.Checked
                keyProfile.SetValue("IncludeFirstRow", m_ApplicationParameters.DatabaseProfiles(iProfileIndex).IncludeFirstRow)
                m_ApplicationParameters.DatabaseProfiles(iProfileIndex).Table = cmbExcelTable.Text
                keyProfile.SetValue("Table", m_ApplicationParameters.DatabaseProfiles(iProfileIndex).Table)
            Case CommonStructure.DatabaseProviderEnum.Access
                m_ApplicationParameters.DatabaseProfiles(iProfileIndex).Provider = CommonStructure.DatabaseProviderEnum.Access
                keyProfile.SetValue("Provider", m_ApplicationParameters.DatabaseProfiles(iProfileIndex).Provider)
                m_ApplicationParameters.DatabaseProfiles(iProfileIndex).FilePath = txtAccessFile.Text
                keyProfile.SetValue("FilePath", m_ApplicationParameters.DatabaseProfiles(iProfileIndex).FilePath)
                m_ApplicationParameters.DatabaseProfiles(iProfileIndex).User = txtUserIDAccess.Text
                keyProfile.SetValue("User", m_ApplicationParameters.DatabaseProfiles(iProfileIndex).User)
                m_ApplicationParameters.DatabaseProfiles(iProfileIndex).Password = txtPasswordAccess.Text
                keyProfile.SetValue("Password", m_ApplicationParameters.DatabaseProfiles(iProfileIndex).Password)
                m_ApplicationParameters.DatabaseProfiles(iProfileIndex).Table = cmbAccessTable.Text
                keyProfile.SetValue("Table", m_ApplicationParameters.DatabaseProfiles(iProfileIndex).Table)
                ' For one particular SpecName the two SQL text boxes are saved as well.
                If m_ApplicationParameters.SpecName = "MELLARO" Then
                    m_ApplicationParameters.DatabaseProfiles(iProfileIndex).StoredProcedureName = txtValueLookupSQL.Text
                    keyProfile.SetValue("StoredProcedureName", txtValueLookupSQL.Text)
                    m_ApplicationParameters.DatabaseProfiles(iProfileIndex).StoredUpdatedProcedureName = txtTimeStampSQL.Text
                    keyProfile.SetValue("StoredUpdateProcedureName", txtTimeStampSQL.Text)
                End If
            Case CommonStructure.DatabaseProviderEnum.Text
                m_ApplicationParameters.DatabaseProfiles(iProfileIndex).Provider = CommonStructure.DatabaseProviderEnum.Text
                keyProfile.SetValue("Provider", m_ApplicationParameters.DatabaseProfiles(iProfileIndex).Provider)
                m_ApplicationParameters.DatabaseProfiles(iProfileIndex).FilePath = txtTextFolder.Text
                keyProfile.SetValue("FilePath", m_ApplicationParameters.DatabaseProfiles(iProfileIndex).FilePath)
                m_ApplicationParameters.DatabaseProfiles(iProfileIndex).Table = cmbTextFile.Text
                keyProfile.SetValue("Table", m_ApplicationParameters.DatabaseProfiles(iProfileIndex).Table)
                m_ApplicationParameters.DatabaseProfiles(iProfileIndex).IncludeFirstRow = chkFirstRowText.Checked
                keyProfile.SetValue("IncludeFirstRow", m_ApplicationParameters.DatabaseProfiles(iProfileIndex).IncludeFirstRow)
                ' CChar keeps only the first character of the separator text.
                m_ApplicationParameters.DatabaseProfiles(iProfileIndex).FieldSeparator = CChar(cmbTextSeparator.Text)
                keyProfile.SetValue("FieldSeparator", m_ApplicationParameters.DatabaseProfiles(iProfileIndex).FieldSeparator)

            Case CommonStructure.DatabaseProviderEnum.None
                'Reset settings
                m_ApplicationParameters.DatabaseProfiles(iProfileIndex) = New CommonStructure.DatabaseProfileStruct()
                m_ApplicationParameters.DatabaseProfiles(iProfileIndex).SequentialMode = True
                ' Both keys are closed before the profile's subkey tree is deleted and recreated
                ' empty under the same name.
                If Not (keyKeysUsed Is Nothing) Then keyKeysUsed.Close()
                keyProfile.Close()
                CommonStructure.RegEdit.keyDatabaseProfiles.DeleteSubKeyTree(cmbProfile.Text)
                CommonStructure.RegEdit.keyDatabaseProfiles.CreateSubKey(cmbProfile.Text)
                ' Leaves before the mode settings, so a reset profile holds nothing but its empty
                ' key.
                Exit Sub

        End Select

        If rdbSequential.Checked Then

            m_ApplicationParameters.DatabaseProfiles(iProfileIndex).SequentialMode = True
            keyProfile.SetValue("SequentialMode", m_ApplicationParameters.DatabaseProfiles(iProfileIndex).SequentialMode)
            ' The one-based row in the control is stored zero-based: row 5 becomes CurrentRow 4.
            m_ApplicationParameters.DatabaseProfiles(iProfileIndex).CurrentRow = (Convert.ToInt32(nudCurrentRow.Value) - 1)
            keyProfile.SetValue("CurrentRow", m_ApplicationParameters.DatabaseProfiles(iProfileIndex).CurrentRow)
            m_ApplicationParameters.DatabaseProfiles(iProfileIndex).Rollback = chkRollback.Checked
            keyProfile.SetValue("Rollback", m_ApplicationParameters.DatabaseProfiles(iProfileIndex).Rollback)
            ' An empty string records that no markings field is used; loading reads empty as
            ' unchecked.
            m_ApplicationParameters.DatabaseProfiles(iProfileIndex).NumberOfMarkingsFieldName = IIf(chkNumberMarkingsField.Checked, cmbNumberMarkingsField.Text, "")
            keyProfile.SetValue("NumberOfMarkingsFieldName", m_ApplicationParameters.DatabaseProfiles(iProfileIndex).NumberOfMarkingsFieldName)

        Else
            m_ApplicationParameters.DatabaseProfiles(iProfileIndex).SequentialMode = False
            keyProfile.SetValue("SequentialMode", m_ApplicationParameters.DatabaseProfiles(iProfileIndex).SequentialMode)
            m_ApplicationParameters.DatabaseProfiles(iProfileIndex).ConditionnalFieldName = cmbConditionnalField.Text
            keyProfile.SetValue("ConditionnalFieldName", m_ApplicationParameters.DatabaseProfiles(iProfileIndex).ConditionnalFieldName)
            m_ApplicationParameters.DatabaseProfiles(iProfileIndex).DoubleKeyForbidden = chkDoubleKeyForbidden.Checked
            keyProfile.SetValue("DoubleKeyForbidden", m_ApplicationParameters.DatabaseProfiles(iProfileIndex).DoubleKeyForbidden)
            ' The registry list is rebuilt from scratch: old value names are deleted, then each
            ' list item becomes a value name with empty data.
            If lstbDoubleKey.Items.Count > 0 Then

                Dim textKeysUsed As String() = keyKeysUsed.GetValueNames()
                For i As Integer = 0 To textKeysUsed.GetUpperBound(0)
                    keyKeysUsed.DeleteValue(textKeysUsed(i))
                Next

                ' Sizes the array to the list: two keys give upper bound 1, and K1 and K2 are
                ' written as values with empty data.
                ReDim m_ApplicationParameters.DatabaseProfiles(iProfileIndex).KeysUsed(lstbDoubleKey.Items.Count - 1)
                For j As Integer = 0 To m_ApplicationParameters.DatabaseProfiles(iProfileIndex).KeysUsed.GetUpperBound(0)
                    m_ApplicationParameters.DatabaseProfiles(iProfileIndex).KeysUsed(j) = CStr(lstbDoubleKey.Items(j))
                    keyKeysUsed.SetValue(m_ApplicationParameters.DatabaseProfiles(iProfileIndex).KeysUsed(j), "")
                Next

            Else
                ' An empty list clears the array and deletes every stored key name.
                m_ApplicationParameters.DatabaseProfiles(iProfileIndex).KeysUsed = Nothing

                Dim textKeysUsed As String() = keyKeysUsed.GetValueNames()
                For i As Integer = 0 To textKeysUsed.GetUpperBound(0)
                    keyKeysUsed.DeleteValue(textKeysUsed(i))
                Next
            End If

        End If

        ' Closes both keys on the provider branches; the None branch closed them before returning.
        If Not (keyKeysUsed Is Nothing) Then keyKeysUsed.Close()
        keyProfile.Close()

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        'Exits the screen without saving modifications
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

#End Region

#Region "Server / File / Folder / Table Selection & Mode Selection"

    Private Sub cmbExcelTable_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbExcelTable.SelectedIndexChanged

        ' The sheet name goes in brackets in the query, and Fill reads the whole sheet to get its
        ' row and column counts.
        Dim oleDBDataAdapater As New OleDb.OleDbDataAdapter("Select * From [" & cmbExcelTable.Text & "]", ExcelConnection)
        Dim dstExcelDatabase As New DataSet

        oleDBDataAdapater.Fill(dstExcelDatabase, cmbExcelTable.Text)

        Dim iNbEnregistrements As Integer = dstExcelDatabase.Tables(0).Rows.Count

        ' With HDR=YES the header row is not in Rows.Count, so one is added when the first row
        ' counts as a record: 10 data rows give a maximum of 11.
        If chkFirstRowExcel.Checked Then iNbEnregistrements += 1
        ' The value is lowered before the maximum so the control never holds a value above its new
        ' limit.
        If nudCurrentRow.Value > iNbEnregistrements Then nudCurrentRow.Value = iNbEnregistrements
        nudCurrentRow.Maximum = iNbEnregistrements

        cmbNumberMarkingsField.Items.Clear()
        cmbConditionnalField.Items.Clear()

        ' Both field combos get the same column names, so either mode can pick any column.
        For i As Integer = 0 To (dstExcelDatabase.Tables(0).Columns.Count - 1)
            cmbNumberMarkingsField.Items.Add(dstExcelDatabase.Tables(0).Columns(i).ColumnName)
            cmbConditionnalField.Items.Add(dstExcelDatabase.Tables(0).Columns(i).ColumnName)
        Next

        ' Selects the first column; an empty table with no columns would make this index invalid.
        cmbNumberMarkingsField.SelectedIndex = 0
        cmbConditionnalField.SelectedIndex = 0

    End Sub

    Private Sub cmbAccessTable_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbAccessTable.SelectedIndexChanged

        Dim oleDBDataAdapater As New OleDb.OleDbDataAdapter("Select * From [" & cmbAccessTable.Text & "]", AccessConnection)
        Dim dstAccessDatabase As New DataSet

        oleDBDataAdapater.Fill(dstAccessDatabase, cmbAccessTable.Text)

        ' Access rows need no header adjustment; the value is clamped before the maximum is
        ' lowered.
        If nudCurrentRow.Value > dstAccessDatabase.Tables(0).Rows.Count Then nudCurrentRow.Value = dstAccessDatabase.Tables(0).Rows.Count
        nudCurrentRow.Maximum = dstAccessDatabase.Tables(0).Rows.Count

        cmbNumberMarkingsField.Items.Clear()
        cmbConditionnalField.Items.Clear()

        For i As Integer = 0 To (dstAccessDatabase.Tables(0).Columns.Count - 1)
            cmbNumberMarkingsField.Items.Add(dstAccessDatabase.Tables(0).Columns(i).ColumnName)
            cmbConditionnalField.Items.Add(dstAccessDatabase.Tables(0).Columns(i).ColumnName)
        Next

        cmbNumberMarkingsField.SelectedIndex = 0
        cmbConditionnalField.SelectedIndex = 0

    End Sub

    Private Sub cmbTextFile_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTextFile.SelectedIndexChanged

        Try
            ' Opening and closing a reader only checks that the file can be read; on failure the
            ' message names the full path and nothing is loaded.
            Dim sTextFileReader As New IO.StreamReader(txtTextFolder.Text & "\" & cmbTextFile.Text, True)
            sTextFileReader.Close()
        Catch exp As Exception
            MsgBox(exp.Message, MsgBoxStyle.Critical, txtTextFolder.Text & "\" & cmbTextFile.Text)
            Exit Sub
        End Try

        ' Schema.ini must be written before the query so Jet parses the file with the current
        ' separator and header setting.
        WriteSchemaIni()

        Dim oleDBDataAdapater As New OleDb.OleDbDataAdapter("Select * From [" & cmbTextFile.Text & "]", TextConnection)
        Dim dstTextDatabase As New DataSet

        oleDBDataAdapater.Fill(dstTextDatabase, cmbTextFile.Text)

        Dim iNbEnregistrements As Integer = dstTextDatabase.Tables(0).Rows.Count

        ' Adds one for the header row when the first row counts as a record, as in the Excel
        ' handler.
        If chkFirstRowExcel.Checked Then iNbEnregistrements += 1
        If nudCurrentRow.Value > iNbEnregistrements Then nudCurrentRow.Value = iNbEnregistrements
        nudCurrentRow.Maximum = iNbEnregistrements

        cmbNumberMarkingsField.Items.Clear()
        cmbConditionnalField.Items.Clear()

        For i As Integer = 0 To (dstTextDatabase.Tables(0).Columns.Count - 1)
            cmbNumberMarkingsField.Items.Add(dstTextDatabase.Tables(0).Columns(i).ColumnName)
            cmbConditionnalField.Items.Add(dstTextDatabase.Tables(0).Columns(i).ColumnName)
        Next

        cmbNumberMarkingsField.SelectedIndex = 0
        cmbConditionnalField.SelectedIndex = 0

    End Sub

    ''' <summary>
    ''' Rewrites Schema.ini only when both a folder and a file are chosen.
    ''' </summary>
    Private Sub chkFirstRowText_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFirstRowText.CheckedChanged
        If (txtTextFolder.Text <> "") AndAlso (cmbTextFile.Text <> "") Then
            WriteSchemaIni()
        End If

    End Sub

    ''' <summary>
    ''' Detached during profile load and inside WriteSchemaIni, so it only reacts to user choices.
    ''' </summary>
    Private Sub cmbTextSeparator_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTextSeparator.SelectedIndexChanged
        If (txtTextFolder.Text <> "") AndAlso (cmbTextFile.Text <> "") Then
            WriteSchemaIni()
        End If

    End Sub

    ''' <summary>
    ''' Writes a Schema.ini section for the selected file, replacing any existing Schema.ini in that
    ''' folder.
    ''' </summary>
    Private Sub WriteSchemaIni()

        Dim oEncoding As Text.Encoding = GetFileEncoding(txtTextFolder.Text & "\" & cmbTextFile.Text)
        If Not (oEncoding Is Nothing) Then

            ' The False argument overwrites the file, so it only ever describes the currently
            ' selected file.
            Dim swSchemaIni As New IO.StreamWriter(txtTextFolder.Text & "\Schema.ini", False)

            swSchemaIni.WriteLine("[" & cmbTextFile.Text & "]")
            ' The handler is detached while a default separator is picked; otherwise the change
            ' would call WriteSchemaIni again while this writer still holds Schema.ini open.
            RemoveHandler cmbTextSeparator.SelectedIndexChanged, AddressOf cmbTextSeparator_SelectedIndexChanged
            If (cmbTextSeparator.SelectedIndex = -1) Then cmbTextSeparator.SelectedIndex = 0
            AddHandler cmbTextSeparator.SelectedIndexChanged, AddressOf cmbTextSeparator_SelectedIndexChanged
            swSchemaIni.WriteLine("Format=Delimited(" & cmbTextSeparator.Text & ")")
            ' ColNameHeader is the inverse of the checkbox: including the first row as data means
            ' the file has no header line.
            swSchemaIni.WriteLine("ColNameHeader=" & (Not chkFirstRowText.Checked).ToString)
            ' MaxScanRows=0 makes Jet scan the whole file to guess column types.
            swSchemaIni.WriteLine("MaxScanRows=0")
            ' The character set is set to UNICODE only when the detected encoding's name is
            ' "Unicode"; otherwise it is left empty.
            swSchemaIni.WriteLine("CharacterSet=" & IIf(oEncoding.EncodingName = "Unicode", "UNICODE", ""))

            swSchemaIni.Close()
        End If
    End Sub

    Public Function GetFileEncoding(ByVal filePath As String) As Text.Encoding

        ' The True argument enables byte order mark detection.
        Dim tr As New IO.StreamReader(filePath, True)

        ' Reading one character makes the reader detect the encoding; before any read,
        ' CurrentEncoding still reports the default.
        tr.Read()

        GetFileEncoding = tr.CurrentEncoding
        tr.Close()

    End Function

#End Region


    ''' <summary>
    ''' Resets every provider panel except the one in CurrentProvider, then resets all mode
    ''' controls.
    ''' </summary>
    Private Sub ClearConfigurations()

        If CurrentProvider <> CommonStructure.DatabaseProviderEnum.Excel Then
            txtExcelFile.Text = ""
            gbExcel.Enabled = False
            chkFirstRowExcel.Checked = False
            cmbExcelTable.Items.Clear()
            ' The connection is closed and released only when it was open.
            If (Not ExcelConnection Is Nothing) AndAlso (ExcelConnection.State = ConnectionState.Open) Then ExcelConnection.Close() : ExcelConnection = Nothing

        End If
        If CurrentProvider <> CommonStructure.DatabaseProviderEnum.Access Then
            txtAccessFile.Text = ""
            gbAccess.Enabled = False
            ' "Admin" is the default Access user put back on reset.
            txtUserIDAccess.Text = "Admin"
            txtPasswordAccess.Text = ""
            cmbAccessTable.Items.Clear()
            If (Not AccessConnection Is Nothing) AndAlso (AccessConnection.State = ConnectionState.Open) Then AccessConnection.Close() : AccessConnection = Nothing
        End If
        If CurrentProvider <> CommonStructure.DatabaseProviderEnum.Text Then
            txtTextFolder.Text = ""
            gbText.Enabled = False
            chkFirstRowText.Checked = False
            cmbTextFile.Items.Clear()
            If (Not TextConnection Is Nothing) AndAlso (TextConnection.State = ConnectionState.Open) Then TextConnection.Close() : TextConnection = Nothing
        End If

        ' Mode controls return to sequential mode with row 1, and the field and key lists are
        ' emptied.
        rdbSequential.Checked = True
        nudCurrentRow.Value = 1
        chkRollback.Checked = False
        chkNumberMarkingsField.Checked = False
        cmbNumberMarkingsField.Items.Clear()
        cmbConditionnalField.Items.Clear()
        chkDoubleKeyForbidden.Checked = False
        lstbDoubleKey.Items.Clear()

        ' With no provider left, display and mode groups are disabled, which keeps the display
        ' button from running with no connection.
        If CurrentProvider = CommonStructure.DatabaseProviderEnum.None Then
            btnDisplayDatabase.Enabled = False
            gbMode.Enabled = False
        End If

    End Sub

#Region "SubFct"

    Private Sub btnAddProfile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAddProfile.Click

        ' Continue Do asks again after a duplicate name; an empty answer, including Cancel, ends
        ' the loop without adding.
        Do
            Dim sInputProfil As String = InputBox(Globalizer.GetString("EnterName"), Globalizer.GetString("NewProfile"))

            If sInputProfil <> "" Then
                'Checks if the selected profile exists
                For i As Integer = 0 To (cmbProfile.Items.Count - 1)
                    ' Names are compared with exact case against the combo entries.
                    If (cmbProfile.GetItemText(cmbProfile.Items(i)) = sInputProfil) Then
                        MsgBox(Globalizer.GetString("AlreadyExists"), MsgBoxStyle.Exclamation)
                        Continue Do
                    End If
                Next

                'Add a profile to the structure array
                ReDim Preserve m_ApplicationParameters.DatabaseProfiles(m_ApplicationParameters.DatabaseProfiles.GetUpperBound(0) + 1)
                ' The array grows by one and the new last entry is a default structure with
                ' sequential mode on.
                m_ApplicationParameters.DatabaseProfiles(m_ApplicationParameters.DatabaseProfiles.GetUpperBound(0)) = New CommonStructure.DatabaseProfileStruct
                m_ApplicationParameters.DatabaseProfiles(m_ApplicationParameters.DatabaseProfiles.GetUpperBound(0)).Name = sInputProfil
                m_ApplicationParameters.DatabaseProfiles(m_ApplicationParameters.DatabaseProfiles.GetUpperBound(0)).SequentialMode = True
                'Adds the profile to the registry
                CommonStructure.RegEdit.keyDatabaseProfiles.CreateSubKey(sInputProfil)

                'Adds the profile to the combobox
                cmbProfile.Items.Add(sInputProfil)
                ' Setting the text makes the new profile the visible one in the combo.
                cmbProfile.Text = sInputProfil
            End If
            Exit Do
        Loop


    End Sub

    Private Sub btnDeleteProfile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDeleteProfile.Click

        ' The profile named "Default" can never be deleted, whatever its case (Mono's registry
        ' hands the key names back in lower case, "default").
        If String.Compare(cmbProfile.Text, "Default", True) <> 0 Then

            If MsgBox(Globalizer.GetString("DeleteDatabaseProfile"), MsgBoxStyle.YesNo, cmbProfile.Text) = MsgBoxResult.Yes Then

                ' The registry deletion uses cmbProfile.Text, so it must run before RemoveAt
                ' changes the selection.
                'Deletes the profile from the registry
                CommonStructure.RegEdit.keyDatabaseProfiles.DeleteSubKeyTree(cmbProfile.Text)
                ' Mono's RemoveAt reports the selection lost, and the selection handler reloads
                ' profile iProfileIndex, so the array is shortened only after it.
                'Removes the profile from the combobox
                cmbProfile.Items.RemoveAt(cmbProfile.SelectedIndex)
                'Deletes the profile from the structure array
                For i As Integer = iProfileIndex To (m_ApplicationParameters.DatabaseProfiles.GetUpperBound(0) - 1)
                    ' Entries after the deleted one move down by one: deleting B from A, B, C
                    ' leaves A, C, C before the last slot is cut.
                    m_ApplicationParameters.DatabaseProfiles(i) = m_ApplicationParameters.DatabaseProfiles(i + 1)
                Next
                ' Assumes the array had at least two entries; the undeletable default profile
                ' keeps one in place.
                ReDim Preserve m_ApplicationParameters.DatabaseProfiles(m_ApplicationParameters.DatabaseProfiles.GetUpperBound(0) - 1)
                ' Selecting the first profile reloads the form from it.
                cmbProfile.SelectedIndex = 0
            End If
        End If

    End Sub

    Private Sub btnClearDoubleKey_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearDoubleKey.Click

        ' Asks only when the list holds keys; the registry keeps them until Apply saves the empty
        ' list.
        If (lstbDoubleKey.Items.Count > 0) AndAlso (MsgBox(Globalizer.GetString("DeleteAlreadyUsedKeys"), MsgBoxStyle.YesNo, "") = MsgBoxResult.Yes) Then
            lstbDoubleKey.Items.Clear()
        End If

    End Sub

#End Region

#End Region

End Class
