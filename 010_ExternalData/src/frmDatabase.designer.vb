<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDatabase
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.gbOracle = New System.Windows.Forms.GroupBox()
        Me.txtPasswordOracle = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtUserIDOracle = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmbOracleDatabase = New System.Windows.Forms.ComboBox()
        Me.lblDatabase = New System.Windows.Forms.Label()
        Me.txtServerAddressOracle = New System.Windows.Forms.TextBox()
        Me.lblServerAddress = New System.Windows.Forms.Label()
        Me.gbMode = New System.Windows.Forms.GroupBox()
        Me.gbConditionnal = New System.Windows.Forms.GroupBox()
        Me.btnClearDoubleKey = New System.Windows.Forms.Button()
        Me.lstbDoubleKey = New System.Windows.Forms.ListBox()
        Me.chkDoubleKeyForbidden = New System.Windows.Forms.CheckBox()
        Me.cmbConditionnalField = New System.Windows.Forms.ComboBox()
        Me.lblCondionnalField = New System.Windows.Forms.Label()
        Me.gbSequential = New System.Windows.Forms.GroupBox()
        Me.cmbNumberMarkingsField = New System.Windows.Forms.ComboBox()
        Me.chkNumberMarkingsField = New System.Windows.Forms.CheckBox()
        Me.chkRollback = New System.Windows.Forms.CheckBox()
        Me.nudCurrentRow = New System.Windows.Forms.NumericUpDown()
        Me.lblCurrentRow = New System.Windows.Forms.Label()
        Me.rdbConditionnal = New System.Windows.Forms.RadioButton()
        Me.rdbSequential = New System.Windows.Forms.RadioButton()
        Me.btnDisplayDatabase = New System.Windows.Forms.Button()
        Me.btnDeleteOracle = New System.Windows.Forms.Button()
        Me.btnServerAddressOracle = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtUserIDMySQL = New System.Windows.Forms.TextBox()
        Me.txtPasswordMySQL = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.tabOracle = New System.Windows.Forms.TabPage()
        Me.pctOracle = New System.Windows.Forms.PictureBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnApply = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.lblProfile = New System.Windows.Forms.Label()
        Me.OpenFileDialogDb = New System.Windows.Forms.OpenFileDialog()
        Me.FolderBrowserDialogDb = New System.Windows.Forms.FolderBrowserDialog()
        Me.cmbProfile = New System.Windows.Forms.ComboBox()
        Me.txtServerAddressMySQL = New System.Windows.Forms.TextBox()
        Me.cmbMySQLDatabase = New System.Windows.Forms.ComboBox()
        Me.txtPasswordAccess = New System.Windows.Forms.TextBox()
        Me.btnBrowseExcelFile = New System.Windows.Forms.Button()
        Me.lblPassword = New System.Windows.Forms.Label()
        Me.txtUserIDAccess = New System.Windows.Forms.TextBox()
        Me.lblUserID = New System.Windows.Forms.Label()
        Me.lblAccessTable = New System.Windows.Forms.Label()
        Me.gbExcel = New System.Windows.Forms.GroupBox()
        Me.cmbExcelTable = New System.Windows.Forms.ComboBox()
        Me.lblExcelTable = New System.Windows.Forms.Label()
        Me.chkFirstRowExcel = New System.Windows.Forms.CheckBox()
        Me.cmbAccessTable = New System.Windows.Forms.ComboBox()
        Me.gbAccess = New System.Windows.Forms.GroupBox()
        Me.txtTimeStampSQL = New System.Windows.Forms.TextBox()
        Me.lblTimeStampSQL = New System.Windows.Forms.Label()
        Me.txtValueLookupSQL = New System.Windows.Forms.TextBox()
        Me.lblValueLookupSQL = New System.Windows.Forms.Label()
        Me.tabExcel = New System.Windows.Forms.TabPage()
        Me.pctExcel = New System.Windows.Forms.PictureBox()
        Me.btnDeleteExcelFile = New System.Windows.Forms.Button()
        Me.txtExcelFile = New System.Windows.Forms.TextBox()
        Me.lblExcelFile = New System.Windows.Forms.Label()
        Me.tabAccess = New System.Windows.Forms.TabPage()
        Me.btnBrowseAccessFile = New System.Windows.Forms.Button()
        Me.txtAccessFile = New System.Windows.Forms.TextBox()
        Me.lblAccessFile = New System.Windows.Forms.Label()
        Me.btnDeleteAccessFile = New System.Windows.Forms.Button()
        Me.pctAccess = New System.Windows.Forms.PictureBox()
        Me.tabProviders = New System.Windows.Forms.TabControl()
        Me.tabText = New System.Windows.Forms.TabPage()
        Me.gbText = New System.Windows.Forms.GroupBox()
        Me.cmbTextSeparator = New System.Windows.Forms.ComboBox()
        Me.lblSeparator = New System.Windows.Forms.Label()
        Me.cmbTextFile = New System.Windows.Forms.ComboBox()
        Me.lblFile = New System.Windows.Forms.Label()
        Me.chkFirstRowText = New System.Windows.Forms.CheckBox()
        Me.btnBrowseTextFolder = New System.Windows.Forms.Button()
        Me.txtTextFolder = New System.Windows.Forms.TextBox()
        Me.lblFolder = New System.Windows.Forms.Label()
        Me.btnDeleteTextFolder = New System.Windows.Forms.Button()
        Me.pctText = New System.Windows.Forms.PictureBox()
        Me.tabMySQL = New System.Windows.Forms.TabPage()
        Me.btnServerAddressMySQL = New System.Windows.Forms.Button()
        Me.btnDeleteMySQL = New System.Windows.Forms.Button()
        Me.gbMySQL = New System.Windows.Forms.GroupBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.pctDatabase = New System.Windows.Forms.PictureBox()
        Me.btnDeleteProfile = New System.Windows.Forms.Button()
        Me.btnAddProfile = New System.Windows.Forms.Button()
        Me.gbOracle.SuspendLayout()
        Me.gbMode.SuspendLayout()
        Me.gbConditionnal.SuspendLayout()
        Me.gbSequential.SuspendLayout()
        CType(Me.nudCurrentRow, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabOracle.SuspendLayout()
        CType(Me.pctOracle, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.gbExcel.SuspendLayout()
        Me.gbAccess.SuspendLayout()
        Me.tabExcel.SuspendLayout()
        CType(Me.pctExcel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabAccess.SuspendLayout()
        CType(Me.pctAccess, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabProviders.SuspendLayout()
        Me.tabText.SuspendLayout()
        Me.gbText.SuspendLayout()
        CType(Me.pctText, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabMySQL.SuspendLayout()
        Me.gbMySQL.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctDatabase, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'gbOracle
        '
        Me.gbOracle.Controls.Add(Me.txtPasswordOracle)
        Me.gbOracle.Controls.Add(Me.Label1)
        Me.gbOracle.Controls.Add(Me.txtUserIDOracle)
        Me.gbOracle.Controls.Add(Me.Label2)
        Me.gbOracle.Controls.Add(Me.cmbOracleDatabase)
        Me.gbOracle.Controls.Add(Me.lblDatabase)
        Me.gbOracle.Enabled = False
        Me.gbOracle.Location = New System.Drawing.Point(9, 48)
        Me.gbOracle.Name = "gbOracle"
        Me.gbOracle.Size = New System.Drawing.Size(450, 214)
        Me.gbOracle.TabIndex = 25
        Me.gbOracle.TabStop = False
        '
        'txtPasswordOracle
        '
        Me.txtPasswordOracle.AccessibleName = ""
        Me.txtPasswordOracle.Location = New System.Drawing.Point(240, 88)
        Me.txtPasswordOracle.Name = "txtPasswordOracle"
        Me.txtPasswordOracle.Size = New System.Drawing.Size(200, 22)
        Me.txtPasswordOracle.TabIndex = 20
        '
        'Label1
        '
        Me.Label1.AccessibleName = "Password"
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(237, 72)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(76, 16)
        Me.Label1.TabIndex = 24
        Me.Label1.Text = "Password"
        '
        'txtUserIDOracle
        '
        Me.txtUserIDOracle.Location = New System.Drawing.Point(9, 88)
        Me.txtUserIDOracle.Name = "txtUserIDOracle"
        Me.txtUserIDOracle.Size = New System.Drawing.Size(200, 22)
        Me.txtUserIDOracle.TabIndex = 19
        Me.txtUserIDOracle.Text = "Admin"
        '
        'Label2
        '
        Me.Label2.AccessibleName = "UserID"
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 72)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(60, 16)
        Me.Label2.TabIndex = 23
        Me.Label2.Text = "User ID"
        '
        'cmbOracleDatabase
        '
        Me.cmbOracleDatabase.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOracleDatabase.FormattingEnabled = True
        Me.cmbOracleDatabase.Location = New System.Drawing.Point(9, 32)
        Me.cmbOracleDatabase.Name = "cmbOracleDatabase"
        Me.cmbOracleDatabase.Size = New System.Drawing.Size(200, 24)
        Me.cmbOracleDatabase.TabIndex = 21
        '
        'lblDatabase
        '
        Me.lblDatabase.AccessibleName = "Database"
        Me.lblDatabase.AutoSize = True
        Me.lblDatabase.Location = New System.Drawing.Point(6, 16)
        Me.lblDatabase.Name = "lblDatabase"
        Me.lblDatabase.Size = New System.Drawing.Size(76, 16)
        Me.lblDatabase.TabIndex = 22
        Me.lblDatabase.Text = "Database"
        '
        'txtServerAddressOracle
        '
        Me.txtServerAddressOracle.Enabled = False
        Me.txtServerAddressOracle.Location = New System.Drawing.Point(9, 22)
        Me.txtServerAddressOracle.Name = "txtServerAddressOracle"
        Me.txtServerAddressOracle.ReadOnly = True
        Me.txtServerAddressOracle.Size = New System.Drawing.Size(450, 22)
        Me.txtServerAddressOracle.TabIndex = 20
        Me.txtServerAddressOracle.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblServerAddress
        '
        Me.lblServerAddress.AccessibleName = "ServerAddress"
        Me.lblServerAddress.AutoSize = True
        Me.lblServerAddress.Location = New System.Drawing.Point(6, 6)
        Me.lblServerAddress.Name = "lblServerAddress"
        Me.lblServerAddress.Size = New System.Drawing.Size(115, 16)
        Me.lblServerAddress.TabIndex = 23
        Me.lblServerAddress.Text = "Server address"
        '
        'gbMode
        '
        Me.gbMode.AccessibleName = "Mode"
        Me.gbMode.BackColor = System.Drawing.SystemColors.Control
        Me.gbMode.Controls.Add(Me.gbConditionnal)
        Me.gbMode.Controls.Add(Me.gbSequential)
        Me.gbMode.Controls.Add(Me.rdbConditionnal)
        Me.gbMode.Controls.Add(Me.rdbSequential)
        Me.gbMode.Enabled = False
        Me.gbMode.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbMode.Location = New System.Drawing.Point(7, 430)
        Me.gbMode.Name = "gbMode"
        Me.gbMode.Size = New System.Drawing.Size(556, 290)
        Me.gbMode.TabIndex = 15
        Me.gbMode.TabStop = False
        Me.gbMode.Text = "Mode"
        '
        'gbConditionnal
        '
        Me.gbConditionnal.Controls.Add(Me.btnClearDoubleKey)
        Me.gbConditionnal.Controls.Add(Me.lstbDoubleKey)
        Me.gbConditionnal.Controls.Add(Me.chkDoubleKeyForbidden)
        Me.gbConditionnal.Controls.Add(Me.cmbConditionnalField)
        Me.gbConditionnal.Controls.Add(Me.lblCondionnalField)
        Me.gbConditionnal.Location = New System.Drawing.Point(6, 157)
        Me.gbConditionnal.Name = "gbConditionnal"
        Me.gbConditionnal.Size = New System.Drawing.Size(544, 124)
        Me.gbConditionnal.TabIndex = 3
        Me.gbConditionnal.TabStop = False
        '
        'btnClearDoubleKey
        '
        Me.btnClearDoubleKey.BackColor = System.Drawing.Color.DarkRed
        Me.btnClearDoubleKey.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.btnClearDoubleKey.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClearDoubleKey.Font = New System.Drawing.Font("Microsoft Sans Serif", 27.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClearDoubleKey.ForeColor = System.Drawing.Color.White
        Me.btnClearDoubleKey.Location = New System.Drawing.Point(488, 11)
        Me.btnClearDoubleKey.Name = "btnClearDoubleKey"
        Me.btnClearDoubleKey.Size = New System.Drawing.Size(50, 108)
        Me.btnClearDoubleKey.TabIndex = 4
        Me.btnClearDoubleKey.Text = "X"
        Me.btnClearDoubleKey.UseVisualStyleBackColor = False
        '
        'lstbDoubleKey
        '
        Me.lstbDoubleKey.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstbDoubleKey.FormattingEnabled = True
        Me.lstbDoubleKey.Location = New System.Drawing.Point(288, 11)
        Me.lstbDoubleKey.Name = "lstbDoubleKey"
        Me.lstbDoubleKey.Size = New System.Drawing.Size(200, 108)
        Me.lstbDoubleKey.TabIndex = 3
        '
        'chkDoubleKeyForbidden
        '
        Me.chkDoubleKeyForbidden.AccessibleName = "DoubleKeyForbidden"
        Me.chkDoubleKeyForbidden.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDoubleKeyForbidden.Location = New System.Drawing.Point(10, 60)
        Me.chkDoubleKeyForbidden.Name = "chkDoubleKeyForbidden"
        Me.chkDoubleKeyForbidden.Size = New System.Drawing.Size(272, 59)
        Me.chkDoubleKeyForbidden.TabIndex = 2
        Me.chkDoubleKeyForbidden.Text = "Double key forbidden"
        Me.chkDoubleKeyForbidden.UseVisualStyleBackColor = True
        '
        'cmbConditionnalField
        '
        Me.cmbConditionnalField.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbConditionnalField.FormattingEnabled = True
        Me.cmbConditionnalField.Location = New System.Drawing.Point(10, 30)
        Me.cmbConditionnalField.Name = "cmbConditionnalField"
        Me.cmbConditionnalField.Size = New System.Drawing.Size(200, 24)
        Me.cmbConditionnalField.TabIndex = 1
        '
        'lblCondionnalField
        '
        Me.lblCondionnalField.AccessibleName = "Field"
        Me.lblCondionnalField.AutoSize = True
        Me.lblCondionnalField.Location = New System.Drawing.Point(7, 11)
        Me.lblCondionnalField.Name = "lblCondionnalField"
        Me.lblCondionnalField.Size = New System.Drawing.Size(43, 16)
        Me.lblCondionnalField.TabIndex = 0
        Me.lblCondionnalField.Text = "Field"
        '
        'gbSequential
        '
        Me.gbSequential.Controls.Add(Me.cmbNumberMarkingsField)
        Me.gbSequential.Controls.Add(Me.chkNumberMarkingsField)
        Me.gbSequential.Controls.Add(Me.chkRollback)
        Me.gbSequential.Controls.Add(Me.nudCurrentRow)
        Me.gbSequential.Controls.Add(Me.lblCurrentRow)
        Me.gbSequential.Location = New System.Drawing.Point(6, 42)
        Me.gbSequential.Name = "gbSequential"
        Me.gbSequential.Size = New System.Drawing.Size(544, 86)
        Me.gbSequential.TabIndex = 2
        Me.gbSequential.TabStop = False
        '
        'cmbNumberMarkingsField
        '
        Me.cmbNumberMarkingsField.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbNumberMarkingsField.FormattingEnabled = True
        Me.cmbNumberMarkingsField.Location = New System.Drawing.Point(288, 51)
        Me.cmbNumberMarkingsField.Name = "cmbNumberMarkingsField"
        Me.cmbNumberMarkingsField.Size = New System.Drawing.Size(200, 24)
        Me.cmbNumberMarkingsField.TabIndex = 4
        '
        'chkNumberMarkingsField
        '
        Me.chkNumberMarkingsField.AccessibleName = "NumberMarkingsField"
        Me.chkNumberMarkingsField.AutoSize = True
        Me.chkNumberMarkingsField.Location = New System.Drawing.Point(7, 53)
        Me.chkNumberMarkingsField.Name = "chkNumberMarkingsField"
        Me.chkNumberMarkingsField.Size = New System.Drawing.Size(199, 20)
        Me.chkNumberMarkingsField.TabIndex = 3
        Me.chkNumberMarkingsField.Text = "Number of markings field"
        Me.chkNumberMarkingsField.UseVisualStyleBackColor = True
        '
        'chkRollback
        '
        Me.chkRollback.Image = My.Resources.Images.rollback
        Me.chkRollback.Location = New System.Drawing.Point(303, 10)
        Me.chkRollback.Name = "chkRollback"
        Me.chkRollback.Size = New System.Drawing.Size(58, 37)
        Me.chkRollback.TabIndex = 2
        Me.chkRollback.UseVisualStyleBackColor = True
        '
        'nudCurrentRow
        '
        Me.nudCurrentRow.Location = New System.Drawing.Point(247, 16)
        Me.nudCurrentRow.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.nudCurrentRow.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudCurrentRow.Name = "nudCurrentRow"
        Me.nudCurrentRow.Size = New System.Drawing.Size(50, 22)
        Me.nudCurrentRow.TabIndex = 1
        Me.nudCurrentRow.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'lblCurrentRow
        '
        Me.lblCurrentRow.AccessibleName = "CurrentRow"
        Me.lblCurrentRow.Location = New System.Drawing.Point(10, 15)
        Me.lblCurrentRow.Name = "lblCurrentRow"
        Me.lblCurrentRow.Size = New System.Drawing.Size(231, 23)
        Me.lblCurrentRow.TabIndex = 0
        Me.lblCurrentRow.Text = "Current row"
        Me.lblCurrentRow.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'rdbConditionnal
        '
        Me.rdbConditionnal.AccessibleName = "Conditionnal"
        Me.rdbConditionnal.AutoSize = True
        Me.rdbConditionnal.Location = New System.Drawing.Point(6, 139)
        Me.rdbConditionnal.Name = "rdbConditionnal"
        Me.rdbConditionnal.Size = New System.Drawing.Size(112, 20)
        Me.rdbConditionnal.TabIndex = 1
        Me.rdbConditionnal.Text = "Conditionnal"
        Me.rdbConditionnal.UseVisualStyleBackColor = True
        '
        'rdbSequential
        '
        Me.rdbSequential.AccessibleName = "Sequential"
        Me.rdbSequential.AutoSize = True
        Me.rdbSequential.Checked = True
        Me.rdbSequential.Location = New System.Drawing.Point(6, 19)
        Me.rdbSequential.Name = "rdbSequential"
        Me.rdbSequential.Size = New System.Drawing.Size(100, 20)
        Me.rdbSequential.TabIndex = 0
        Me.rdbSequential.TabStop = True
        Me.rdbSequential.Text = "Sequential"
        Me.rdbSequential.UseVisualStyleBackColor = True
        '
        'btnDisplayDatabase
        '
        Me.btnDisplayDatabase.AccessibleName = "DisplayDatabase"
        Me.btnDisplayDatabase.BackColor = System.Drawing.Color.FromArgb(CType(CType(179, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(34, Byte), Integer))
        Me.btnDisplayDatabase.Enabled = False
        Me.btnDisplayDatabase.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDisplayDatabase.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDisplayDatabase.Location = New System.Drawing.Point(7, 385)
        Me.btnDisplayDatabase.Name = "btnDisplayDatabase"
        Me.btnDisplayDatabase.Size = New System.Drawing.Size(560, 30)
        Me.btnDisplayDatabase.TabIndex = 13
        Me.btnDisplayDatabase.Text = "Display database"
        Me.btnDisplayDatabase.UseVisualStyleBackColor = False
        '
        'btnDeleteOracle
        '
        Me.btnDeleteOracle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDeleteOracle.ForeColor = System.Drawing.Color.Red
        Me.btnDeleteOracle.Location = New System.Drawing.Point(506, 20)
        Me.btnDeleteOracle.Name = "btnDeleteOracle"
        Me.btnDeleteOracle.Size = New System.Drawing.Size(35, 23)
        Me.btnDeleteOracle.TabIndex = 26
        Me.btnDeleteOracle.Text = "X"
        Me.btnDeleteOracle.UseVisualStyleBackColor = True
        '
        'btnServerAddressOracle
        '
        Me.btnServerAddressOracle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnServerAddressOracle.Location = New System.Drawing.Point(465, 20)
        Me.btnServerAddressOracle.Name = "btnServerAddressOracle"
        Me.btnServerAddressOracle.Size = New System.Drawing.Size(35, 23)
        Me.btnServerAddressOracle.TabIndex = 27
        Me.btnServerAddressOracle.Text = "..."
        Me.btnServerAddressOracle.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AccessibleName = "Password"
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(237, 72)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(76, 16)
        Me.Label3.TabIndex = 24
        Me.Label3.Text = "Password"
        '
        'txtUserIDMySQL
        '
        Me.txtUserIDMySQL.Location = New System.Drawing.Point(9, 88)
        Me.txtUserIDMySQL.Name = "txtUserIDMySQL"
        Me.txtUserIDMySQL.Size = New System.Drawing.Size(200, 22)
        Me.txtUserIDMySQL.TabIndex = 19
        Me.txtUserIDMySQL.Text = "Admin"
        '
        'txtPasswordMySQL
        '
        Me.txtPasswordMySQL.AccessibleName = ""
        Me.txtPasswordMySQL.Location = New System.Drawing.Point(240, 88)
        Me.txtPasswordMySQL.Name = "txtPasswordMySQL"
        Me.txtPasswordMySQL.Size = New System.Drawing.Size(200, 22)
        Me.txtPasswordMySQL.TabIndex = 20
        '
        'Label6
        '
        Me.Label6.AccessibleName = "ServerAddress"
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(6, 6)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(115, 16)
        Me.Label6.TabIndex = 29
        Me.Label6.Text = "Server address"
        '
        'tabOracle
        '
        Me.tabOracle.Controls.Add(Me.btnServerAddressOracle)
        Me.tabOracle.Controls.Add(Me.btnDeleteOracle)
        Me.tabOracle.Controls.Add(Me.gbOracle)
        Me.tabOracle.Controls.Add(Me.txtServerAddressOracle)
        Me.tabOracle.Controls.Add(Me.lblServerAddress)
        Me.tabOracle.Controls.Add(Me.pctOracle)
        Me.tabOracle.Location = New System.Drawing.Point(4, 25)
        Me.tabOracle.Name = "tabOracle"
        Me.tabOracle.Size = New System.Drawing.Size(552, 265)
        Me.tabOracle.TabIndex = 3
        Me.tabOracle.Text = "Oracle"
        Me.tabOracle.UseVisualStyleBackColor = True
        '
        'pctOracle
        '
        Me.pctOracle.Image = My.Resources.Images.oracle
        Me.pctOracle.Location = New System.Drawing.Point(482, 198)
        Me.pctOracle.Name = "pctOracle"
        Me.pctOracle.Size = New System.Drawing.Size(64, 64)
        Me.pctOracle.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pctOracle.TabIndex = 24
        Me.pctOracle.TabStop = False
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(175, Byte), Integer), CType(CType(175, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.Panel1.Controls.Add(Me.btnCancel)
        Me.Panel1.Controls.Add(Me.btnApply)
        Me.Panel1.Controls.Add(Me.btnOK)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 726)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(574, 50)
        Me.Panel1.TabIndex = 16
        '
        'btnCancel
        '
        Me.btnCancel.AccessibleName = "Cancel"
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(179, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(34, Byte), Integer))
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(382, 5)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(180, 40)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'btnApply
        '
        Me.btnApply.AccessibleName = "Apply"
        Me.btnApply.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnApply.BackColor = System.Drawing.Color.FromArgb(CType(CType(179, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(34, Byte), Integer))
        Me.btnApply.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnApply.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnApply.Location = New System.Drawing.Point(194, 5)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(180, 40)
        Me.btnApply.TabIndex = 1
        Me.btnApply.Text = "Apply"
        Me.btnApply.UseVisualStyleBackColor = False
        '
        'btnOK
        '
        Me.btnOK.AccessibleName = "OK"
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.BackColor = System.Drawing.Color.FromArgb(CType(CType(179, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(34, Byte), Integer))
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnOK.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOK.Location = New System.Drawing.Point(6, 5)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(180, 40)
        Me.btnOK.TabIndex = 0
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = False
        '
        'lblProfile
        '
        Me.lblProfile.AccessibleName = "Profile"
        Me.lblProfile.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProfile.Location = New System.Drawing.Point(13, 55)
        Me.lblProfile.Name = "lblProfile"
        Me.lblProfile.Size = New System.Drawing.Size(171, 23)
        Me.lblProfile.TabIndex = 14
        Me.lblProfile.Text = "Profile"
        Me.lblProfile.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbProfile
        '
        Me.cmbProfile.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbProfile.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbProfile.FormattingEnabled = True
        Me.cmbProfile.Location = New System.Drawing.Point(190, 54)
        Me.cmbProfile.Name = "cmbProfile"
        Me.cmbProfile.Size = New System.Drawing.Size(200, 24)
        Me.cmbProfile.TabIndex = 9
        Me.cmbProfile.TabStop = False
        '
        'txtServerAddressMySQL
        '
        Me.txtServerAddressMySQL.Enabled = False
        Me.txtServerAddressMySQL.Location = New System.Drawing.Point(9, 22)
        Me.txtServerAddressMySQL.Name = "txtServerAddressMySQL"
        Me.txtServerAddressMySQL.ReadOnly = True
        Me.txtServerAddressMySQL.Size = New System.Drawing.Size(450, 22)
        Me.txtServerAddressMySQL.TabIndex = 28
        Me.txtServerAddressMySQL.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cmbMySQLDatabase
        '
        Me.cmbMySQLDatabase.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMySQLDatabase.FormattingEnabled = True
        Me.cmbMySQLDatabase.Location = New System.Drawing.Point(9, 32)
        Me.cmbMySQLDatabase.Name = "cmbMySQLDatabase"
        Me.cmbMySQLDatabase.Size = New System.Drawing.Size(200, 24)
        Me.cmbMySQLDatabase.TabIndex = 21
        '
        'txtPasswordAccess
        '
        Me.txtPasswordAccess.AccessibleName = ""
        Me.txtPasswordAccess.Location = New System.Drawing.Point(240, 32)
        Me.txtPasswordAccess.Name = "txtPasswordAccess"
        Me.txtPasswordAccess.Size = New System.Drawing.Size(200, 22)
        Me.txtPasswordAccess.TabIndex = 20
        '
        'btnBrowseExcelFile
        '
        Me.btnBrowseExcelFile.BackColor = System.Drawing.Color.FromArgb(CType(CType(179, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(34, Byte), Integer))
        Me.btnBrowseExcelFile.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnBrowseExcelFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBrowseExcelFile.Image = My.Resources.Images.browse
        Me.btnBrowseExcelFile.Location = New System.Drawing.Point(465, 21)
        Me.btnBrowseExcelFile.Name = "btnBrowseExcelFile"
        Me.btnBrowseExcelFile.Size = New System.Drawing.Size(35, 23)
        Me.btnBrowseExcelFile.TabIndex = 1
        Me.btnBrowseExcelFile.UseVisualStyleBackColor = False
        '
        'lblPassword
        '
        Me.lblPassword.AccessibleName = "Password"
        Me.lblPassword.AutoSize = True
        Me.lblPassword.Location = New System.Drawing.Point(237, 16)
        Me.lblPassword.Name = "lblPassword"
        Me.lblPassword.Size = New System.Drawing.Size(76, 16)
        Me.lblPassword.TabIndex = 24
        Me.lblPassword.Text = "Password"
        '
        'txtUserIDAccess
        '
        Me.txtUserIDAccess.Location = New System.Drawing.Point(9, 32)
        Me.txtUserIDAccess.Name = "txtUserIDAccess"
        Me.txtUserIDAccess.Size = New System.Drawing.Size(200, 22)
        Me.txtUserIDAccess.TabIndex = 19
        Me.txtUserIDAccess.Text = "Admin"
        '
        'lblUserID
        '
        Me.lblUserID.AccessibleName = "UserID"
        Me.lblUserID.AutoSize = True
        Me.lblUserID.Location = New System.Drawing.Point(6, 16)
        Me.lblUserID.Name = "lblUserID"
        Me.lblUserID.Size = New System.Drawing.Size(60, 16)
        Me.lblUserID.TabIndex = 23
        Me.lblUserID.Text = "User ID"
        '
        'lblAccessTable
        '
        Me.lblAccessTable.AccessibleName = "AccessTable"
        Me.lblAccessTable.AutoSize = True
        Me.lblAccessTable.Location = New System.Drawing.Point(6, 72)
        Me.lblAccessTable.Name = "lblAccessTable"
        Me.lblAccessTable.Size = New System.Drawing.Size(98, 16)
        Me.lblAccessTable.TabIndex = 22
        Me.lblAccessTable.Text = "Access table"
        '
        'gbExcel
        '
        Me.gbExcel.Controls.Add(Me.cmbExcelTable)
        Me.gbExcel.Controls.Add(Me.lblExcelTable)
        Me.gbExcel.Controls.Add(Me.chkFirstRowExcel)
        Me.gbExcel.Location = New System.Drawing.Point(91, 50)
        Me.gbExcel.Name = "gbExcel"
        Me.gbExcel.Size = New System.Drawing.Size(450, 212)
        Me.gbExcel.TabIndex = 8
        Me.gbExcel.TabStop = False
        '
        'cmbExcelTable
        '
        Me.cmbExcelTable.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbExcelTable.FormattingEnabled = True
        Me.cmbExcelTable.Location = New System.Drawing.Point(6, 67)
        Me.cmbExcelTable.Name = "cmbExcelTable"
        Me.cmbExcelTable.Size = New System.Drawing.Size(250, 24)
        Me.cmbExcelTable.TabIndex = 7
        '
        'lblExcelTable
        '
        Me.lblExcelTable.AccessibleName = "ExcelTable"
        Me.lblExcelTable.AutoSize = True
        Me.lblExcelTable.Location = New System.Drawing.Point(3, 51)
        Me.lblExcelTable.Name = "lblExcelTable"
        Me.lblExcelTable.Size = New System.Drawing.Size(85, 16)
        Me.lblExcelTable.TabIndex = 8
        Me.lblExcelTable.Text = "Excel table"
        '
        'chkFirstRowExcel
        '
        Me.chkFirstRowExcel.AccessibleName = "IncludeFirstRow"
        Me.chkFirstRowExcel.AutoSize = True
        Me.chkFirstRowExcel.Location = New System.Drawing.Point(6, 19)
        Me.chkFirstRowExcel.Name = "chkFirstRowExcel"
        Me.chkFirstRowExcel.Size = New System.Drawing.Size(134, 20)
        Me.chkFirstRowExcel.TabIndex = 6
        Me.chkFirstRowExcel.Text = "Include first row"
        Me.chkFirstRowExcel.UseVisualStyleBackColor = True
        '
        'cmbAccessTable
        '
        Me.cmbAccessTable.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAccessTable.FormattingEnabled = True
        Me.cmbAccessTable.Location = New System.Drawing.Point(9, 88)
        Me.cmbAccessTable.Name = "cmbAccessTable"
        Me.cmbAccessTable.Size = New System.Drawing.Size(250, 24)
        Me.cmbAccessTable.TabIndex = 21
        '
        'gbAccess
        '
        Me.gbAccess.Controls.Add(Me.txtTimeStampSQL)
        Me.gbAccess.Controls.Add(Me.lblTimeStampSQL)
        Me.gbAccess.Controls.Add(Me.txtValueLookupSQL)
        Me.gbAccess.Controls.Add(Me.lblValueLookupSQL)
        Me.gbAccess.Controls.Add(Me.txtPasswordAccess)
        Me.gbAccess.Controls.Add(Me.lblPassword)
        Me.gbAccess.Controls.Add(Me.txtUserIDAccess)
        Me.gbAccess.Controls.Add(Me.lblUserID)
        Me.gbAccess.Controls.Add(Me.cmbAccessTable)
        Me.gbAccess.Controls.Add(Me.lblAccessTable)
        Me.gbAccess.Location = New System.Drawing.Point(91, 48)
        Me.gbAccess.Name = "gbAccess"
        Me.gbAccess.Size = New System.Drawing.Size(450, 185)
        Me.gbAccess.TabIndex = 19
        Me.gbAccess.TabStop = False
        '
        'txtTimeStampSQL
        '
        Me.txtTimeStampSQL.AccessibleName = ""
        Me.txtTimeStampSQL.Location = New System.Drawing.Point(240, 154)
        Me.txtTimeStampSQL.Name = "txtTimeStampSQL"
        Me.txtTimeStampSQL.Size = New System.Drawing.Size(200, 22)
        Me.txtTimeStampSQL.TabIndex = 26
        Me.txtTimeStampSQL.Visible = False
        '
        'lblTimeStampSQL
        '
        Me.lblTimeStampSQL.AccessibleName = ""
        Me.lblTimeStampSQL.AutoSize = True
        Me.lblTimeStampSQL.Location = New System.Drawing.Point(237, 138)
        Me.lblTimeStampSQL.Name = "lblTimeStampSQL"
        Me.lblTimeStampSQL.Size = New System.Drawing.Size(132, 16)
        Me.lblTimeStampSQL.TabIndex = 28
        Me.lblTimeStampSQL.Text = "Time Stamp SQL :"
        Me.lblTimeStampSQL.Visible = False
        '
        'txtValueLookupSQL
        '
        Me.txtValueLookupSQL.Location = New System.Drawing.Point(9, 154)
        Me.txtValueLookupSQL.Name = "txtValueLookupSQL"
        Me.txtValueLookupSQL.Size = New System.Drawing.Size(200, 22)
        Me.txtValueLookupSQL.TabIndex = 25
        Me.txtValueLookupSQL.Visible = False
        '
        'lblValueLookupSQL
        '
        Me.lblValueLookupSQL.AccessibleName = ""
        Me.lblValueLookupSQL.AutoSize = True
        Me.lblValueLookupSQL.Location = New System.Drawing.Point(6, 138)
        Me.lblValueLookupSQL.Name = "lblValueLookupSQL"
        Me.lblValueLookupSQL.Size = New System.Drawing.Size(144, 16)
        Me.lblValueLookupSQL.TabIndex = 27
        Me.lblValueLookupSQL.Text = "Value Lookup SQL :"
        Me.lblValueLookupSQL.Visible = False
        '
        'tabExcel
        '
        Me.tabExcel.BackColor = System.Drawing.Color.Transparent
        Me.tabExcel.Controls.Add(Me.gbExcel)
        Me.tabExcel.Controls.Add(Me.pctExcel)
        Me.tabExcel.Controls.Add(Me.btnDeleteExcelFile)
        Me.tabExcel.Controls.Add(Me.btnBrowseExcelFile)
        Me.tabExcel.Controls.Add(Me.txtExcelFile)
        Me.tabExcel.Controls.Add(Me.lblExcelFile)
        Me.tabExcel.Location = New System.Drawing.Point(4, 25)
        Me.tabExcel.Name = "tabExcel"
        Me.tabExcel.Padding = New System.Windows.Forms.Padding(3)
        Me.tabExcel.Size = New System.Drawing.Size(552, 265)
        Me.tabExcel.TabIndex = 0
        Me.tabExcel.Text = "Excel"
        '
        'pctExcel
        '
        Me.pctExcel.BackColor = System.Drawing.Color.FromArgb(CType(CType(179, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(34, Byte), Integer))
        Me.pctExcel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pctExcel.Image = My.Resources.Images.excel
        Me.pctExcel.Location = New System.Drawing.Point(9, 50)
        Me.pctExcel.Name = "pctExcel"
        Me.pctExcel.Size = New System.Drawing.Size(64, 64)
        Me.pctExcel.TabIndex = 7
        Me.pctExcel.TabStop = False
        '
        'btnDeleteExcelFile
        '
        Me.btnDeleteExcelFile.BackColor = System.Drawing.Color.FromArgb(CType(CType(179, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(34, Byte), Integer))
        Me.btnDeleteExcelFile.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.btnDeleteExcelFile.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDeleteExcelFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDeleteExcelFile.ForeColor = System.Drawing.Color.Red
        Me.btnDeleteExcelFile.Image = My.Resources.Images.delete16
        Me.btnDeleteExcelFile.Location = New System.Drawing.Point(506, 21)
        Me.btnDeleteExcelFile.Name = "btnDeleteExcelFile"
        Me.btnDeleteExcelFile.Size = New System.Drawing.Size(35, 23)
        Me.btnDeleteExcelFile.TabIndex = 2
        Me.btnDeleteExcelFile.UseVisualStyleBackColor = False
        '
        'txtExcelFile
        '
        Me.txtExcelFile.Enabled = False
        Me.txtExcelFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtExcelFile.Location = New System.Drawing.Point(9, 22)
        Me.txtExcelFile.Name = "txtExcelFile"
        Me.txtExcelFile.ReadOnly = True
        Me.txtExcelFile.Size = New System.Drawing.Size(450, 22)
        Me.txtExcelFile.TabIndex = 0
        '
        'lblExcelFile
        '
        Me.lblExcelFile.AccessibleName = "ExcelFile"
        Me.lblExcelFile.AutoSize = True
        Me.lblExcelFile.Location = New System.Drawing.Point(6, 6)
        Me.lblExcelFile.Name = "lblExcelFile"
        Me.lblExcelFile.Size = New System.Drawing.Size(71, 16)
        Me.lblExcelFile.TabIndex = 0
        Me.lblExcelFile.Text = "Excel file"
        '
        'tabAccess
        '
        Me.tabAccess.BackColor = System.Drawing.SystemColors.Control
        Me.tabAccess.Controls.Add(Me.gbAccess)
        Me.tabAccess.Controls.Add(Me.btnBrowseAccessFile)
        Me.tabAccess.Controls.Add(Me.txtAccessFile)
        Me.tabAccess.Controls.Add(Me.lblAccessFile)
        Me.tabAccess.Controls.Add(Me.btnDeleteAccessFile)
        Me.tabAccess.Controls.Add(Me.pctAccess)
        Me.tabAccess.Location = New System.Drawing.Point(4, 25)
        Me.tabAccess.Name = "tabAccess"
        Me.tabAccess.Padding = New System.Windows.Forms.Padding(3)
        Me.tabAccess.Size = New System.Drawing.Size(552, 265)
        Me.tabAccess.TabIndex = 1
        Me.tabAccess.Text = "Access"
        '
        'btnBrowseAccessFile
        '
        Me.btnBrowseAccessFile.BackColor = System.Drawing.Color.FromArgb(CType(CType(179, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(34, Byte), Integer))
        Me.btnBrowseAccessFile.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnBrowseAccessFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBrowseAccessFile.Image = My.Resources.Images.browse
        Me.btnBrowseAccessFile.Location = New System.Drawing.Point(465, 21)
        Me.btnBrowseAccessFile.Name = "btnBrowseAccessFile"
        Me.btnBrowseAccessFile.Size = New System.Drawing.Size(35, 23)
        Me.btnBrowseAccessFile.TabIndex = 1
        Me.btnBrowseAccessFile.UseVisualStyleBackColor = False
        '
        'txtAccessFile
        '
        Me.txtAccessFile.Enabled = False
        Me.txtAccessFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAccessFile.Location = New System.Drawing.Point(9, 22)
        Me.txtAccessFile.Name = "txtAccessFile"
        Me.txtAccessFile.ReadOnly = True
        Me.txtAccessFile.Size = New System.Drawing.Size(450, 22)
        Me.txtAccessFile.TabIndex = 0
        '
        'lblAccessFile
        '
        Me.lblAccessFile.AccessibleName = "AccessFile"
        Me.lblAccessFile.AutoSize = True
        Me.lblAccessFile.Location = New System.Drawing.Point(6, 6)
        Me.lblAccessFile.Name = "lblAccessFile"
        Me.lblAccessFile.Size = New System.Drawing.Size(84, 16)
        Me.lblAccessFile.TabIndex = 8
        Me.lblAccessFile.Text = "Access file"
        '
        'btnDeleteAccessFile
        '
        Me.btnDeleteAccessFile.BackColor = System.Drawing.Color.FromArgb(CType(CType(179, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(34, Byte), Integer))
        Me.btnDeleteAccessFile.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.btnDeleteAccessFile.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDeleteAccessFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDeleteAccessFile.ForeColor = System.Drawing.Color.Red
        Me.btnDeleteAccessFile.Image = My.Resources.Images.delete16
        Me.btnDeleteAccessFile.Location = New System.Drawing.Point(506, 21)
        Me.btnDeleteAccessFile.Name = "btnDeleteAccessFile"
        Me.btnDeleteAccessFile.Size = New System.Drawing.Size(35, 23)
        Me.btnDeleteAccessFile.TabIndex = 2
        Me.btnDeleteAccessFile.UseVisualStyleBackColor = False
        '
        'pctAccess
        '
        Me.pctAccess.BackColor = System.Drawing.Color.FromArgb(CType(CType(179, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(34, Byte), Integer))
        Me.pctAccess.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pctAccess.Image = My.Resources.Images.access
        Me.pctAccess.Location = New System.Drawing.Point(9, 50)
        Me.pctAccess.Name = "pctAccess"
        Me.pctAccess.Size = New System.Drawing.Size(64, 64)
        Me.pctAccess.TabIndex = 15
        Me.pctAccess.TabStop = False
        '
        'tabProviders
        '
        Me.tabProviders.Controls.Add(Me.tabExcel)
        Me.tabProviders.Controls.Add(Me.tabAccess)
        Me.tabProviders.Controls.Add(Me.tabText)
        Me.tabProviders.Controls.Add(Me.tabMySQL)
        Me.tabProviders.Controls.Add(Me.tabOracle)
        Me.tabProviders.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tabProviders.Location = New System.Drawing.Point(7, 85)
        Me.tabProviders.Name = "tabProviders"
        Me.tabProviders.SelectedIndex = 0
        Me.tabProviders.Size = New System.Drawing.Size(560, 294)
        Me.tabProviders.TabIndex = 12
        '
        'tabText
        '
        Me.tabText.AccessibleName = "TextCSV"
        Me.tabText.Controls.Add(Me.gbText)
        Me.tabText.Controls.Add(Me.btnBrowseTextFolder)
        Me.tabText.Controls.Add(Me.txtTextFolder)
        Me.tabText.Controls.Add(Me.lblFolder)
        Me.tabText.Controls.Add(Me.btnDeleteTextFolder)
        Me.tabText.Controls.Add(Me.pctText)
        Me.tabText.Location = New System.Drawing.Point(4, 25)
        Me.tabText.Name = "tabText"
        Me.tabText.Size = New System.Drawing.Size(552, 265)
        Me.tabText.TabIndex = 2
        Me.tabText.Text = "Text / CSV"
        Me.tabText.UseVisualStyleBackColor = True
        '
        'gbText
        '
        Me.gbText.Controls.Add(Me.cmbTextSeparator)
        Me.gbText.Controls.Add(Me.lblSeparator)
        Me.gbText.Controls.Add(Me.cmbTextFile)
        Me.gbText.Controls.Add(Me.lblFile)
        Me.gbText.Controls.Add(Me.chkFirstRowText)
        Me.gbText.Location = New System.Drawing.Point(91, 50)
        Me.gbText.Name = "gbText"
        Me.gbText.Size = New System.Drawing.Size(450, 144)
        Me.gbText.TabIndex = 17
        Me.gbText.TabStop = False
        '
        'cmbTextSeparator
        '
        Me.cmbTextSeparator.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTextSeparator.FormattingEnabled = True
        Me.cmbTextSeparator.Items.AddRange(New Object() {";", ",", ":", "/", "\", "|", "_", "!"})
        Me.cmbTextSeparator.Location = New System.Drawing.Point(9, 108)
        Me.cmbTextSeparator.Name = "cmbTextSeparator"
        Me.cmbTextSeparator.Size = New System.Drawing.Size(50, 24)
        Me.cmbTextSeparator.TabIndex = 19
        '
        'lblSeparator
        '
        Me.lblSeparator.AccessibleName = "Separator"
        Me.lblSeparator.AutoSize = True
        Me.lblSeparator.Location = New System.Drawing.Point(6, 92)
        Me.lblSeparator.Name = "lblSeparator"
        Me.lblSeparator.Size = New System.Drawing.Size(77, 16)
        Me.lblSeparator.TabIndex = 21
        Me.lblSeparator.Text = "Separator"
        '
        'cmbTextFile
        '
        Me.cmbTextFile.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTextFile.FormattingEnabled = True
        Me.cmbTextFile.Location = New System.Drawing.Point(9, 32)
        Me.cmbTextFile.Name = "cmbTextFile"
        Me.cmbTextFile.Size = New System.Drawing.Size(250, 24)
        Me.cmbTextFile.TabIndex = 17
        '
        'lblFile
        '
        Me.lblFile.AccessibleName = "File"
        Me.lblFile.AutoSize = True
        Me.lblFile.Location = New System.Drawing.Point(6, 16)
        Me.lblFile.Name = "lblFile"
        Me.lblFile.Size = New System.Drawing.Size(34, 16)
        Me.lblFile.TabIndex = 20
        Me.lblFile.Text = "File"
        '
        'chkFirstRowText
        '
        Me.chkFirstRowText.AccessibleName = "IncludeFirstRow"
        Me.chkFirstRowText.AutoSize = True
        Me.chkFirstRowText.Location = New System.Drawing.Point(9, 59)
        Me.chkFirstRowText.Name = "chkFirstRowText"
        Me.chkFirstRowText.Size = New System.Drawing.Size(134, 20)
        Me.chkFirstRowText.TabIndex = 18
        Me.chkFirstRowText.Text = "Include first row"
        Me.chkFirstRowText.UseVisualStyleBackColor = True
        '
        'btnBrowseTextFolder
        '
        Me.btnBrowseTextFolder.BackColor = System.Drawing.Color.FromArgb(CType(CType(179, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(34, Byte), Integer))
        Me.btnBrowseTextFolder.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnBrowseTextFolder.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBrowseTextFolder.Image = My.Resources.Images.browse
        Me.btnBrowseTextFolder.Location = New System.Drawing.Point(465, 21)
        Me.btnBrowseTextFolder.Name = "btnBrowseTextFolder"
        Me.btnBrowseTextFolder.Size = New System.Drawing.Size(35, 23)
        Me.btnBrowseTextFolder.TabIndex = 1
        Me.btnBrowseTextFolder.UseVisualStyleBackColor = False
        '
        'txtTextFolder
        '
        Me.txtTextFolder.Enabled = False
        Me.txtTextFolder.Location = New System.Drawing.Point(9, 22)
        Me.txtTextFolder.Name = "txtTextFolder"
        Me.txtTextFolder.ReadOnly = True
        Me.txtTextFolder.Size = New System.Drawing.Size(450, 22)
        Me.txtTextFolder.TabIndex = 0
        '
        'lblFolder
        '
        Me.lblFolder.AccessibleName = "Folder"
        Me.lblFolder.AutoSize = True
        Me.lblFolder.Location = New System.Drawing.Point(6, 6)
        Me.lblFolder.Name = "lblFolder"
        Me.lblFolder.Size = New System.Drawing.Size(53, 16)
        Me.lblFolder.TabIndex = 8
        Me.lblFolder.Text = "Folder"
        '
        'btnDeleteTextFolder
        '
        Me.btnDeleteTextFolder.BackColor = System.Drawing.Color.FromArgb(CType(CType(179, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(34, Byte), Integer))
        Me.btnDeleteTextFolder.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.btnDeleteTextFolder.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDeleteTextFolder.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDeleteTextFolder.ForeColor = System.Drawing.Color.Red
        Me.btnDeleteTextFolder.Image = My.Resources.Images.delete16
        Me.btnDeleteTextFolder.Location = New System.Drawing.Point(506, 21)
        Me.btnDeleteTextFolder.Name = "btnDeleteTextFolder"
        Me.btnDeleteTextFolder.Size = New System.Drawing.Size(35, 23)
        Me.btnDeleteTextFolder.TabIndex = 2
        Me.btnDeleteTextFolder.UseVisualStyleBackColor = False
        '
        'pctText
        '
        Me.pctText.BackColor = System.Drawing.Color.FromArgb(CType(CType(179, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(34, Byte), Integer))
        Me.pctText.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pctText.Image = My.Resources.Images.csv_txt
        Me.pctText.Location = New System.Drawing.Point(9, 50)
        Me.pctText.Name = "pctText"
        Me.pctText.Size = New System.Drawing.Size(64, 64)
        Me.pctText.TabIndex = 15
        Me.pctText.TabStop = False
        '
        'tabMySQL
        '
        Me.tabMySQL.Controls.Add(Me.btnServerAddressMySQL)
        Me.tabMySQL.Controls.Add(Me.btnDeleteMySQL)
        Me.tabMySQL.Controls.Add(Me.gbMySQL)
        Me.tabMySQL.Controls.Add(Me.txtServerAddressMySQL)
        Me.tabMySQL.Controls.Add(Me.Label6)
        Me.tabMySQL.Controls.Add(Me.PictureBox2)
        Me.tabMySQL.Location = New System.Drawing.Point(4, 25)
        Me.tabMySQL.Name = "tabMySQL"
        Me.tabMySQL.Size = New System.Drawing.Size(552, 265)
        Me.tabMySQL.TabIndex = 4
        Me.tabMySQL.Text = "MySQL"
        Me.tabMySQL.UseVisualStyleBackColor = True
        '
        'btnServerAddressMySQL
        '
        Me.btnServerAddressMySQL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnServerAddressMySQL.Location = New System.Drawing.Point(465, 20)
        Me.btnServerAddressMySQL.Name = "btnServerAddressMySQL"
        Me.btnServerAddressMySQL.Size = New System.Drawing.Size(35, 23)
        Me.btnServerAddressMySQL.TabIndex = 33
        Me.btnServerAddressMySQL.Text = "..."
        Me.btnServerAddressMySQL.UseVisualStyleBackColor = True
        '
        'btnDeleteMySQL
        '
        Me.btnDeleteMySQL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDeleteMySQL.ForeColor = System.Drawing.Color.Red
        Me.btnDeleteMySQL.Location = New System.Drawing.Point(506, 20)
        Me.btnDeleteMySQL.Name = "btnDeleteMySQL"
        Me.btnDeleteMySQL.Size = New System.Drawing.Size(35, 23)
        Me.btnDeleteMySQL.TabIndex = 32
        Me.btnDeleteMySQL.Text = "X"
        Me.btnDeleteMySQL.UseVisualStyleBackColor = True
        '
        'gbMySQL
        '
        Me.gbMySQL.Controls.Add(Me.txtPasswordMySQL)
        Me.gbMySQL.Controls.Add(Me.Label3)
        Me.gbMySQL.Controls.Add(Me.txtUserIDMySQL)
        Me.gbMySQL.Controls.Add(Me.Label4)
        Me.gbMySQL.Controls.Add(Me.cmbMySQLDatabase)
        Me.gbMySQL.Controls.Add(Me.Label5)
        Me.gbMySQL.Enabled = False
        Me.gbMySQL.Location = New System.Drawing.Point(9, 48)
        Me.gbMySQL.Name = "gbMySQL"
        Me.gbMySQL.Size = New System.Drawing.Size(450, 214)
        Me.gbMySQL.TabIndex = 31
        Me.gbMySQL.TabStop = False
        '
        'Label4
        '
        Me.Label4.AccessibleName = "UserID"
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(6, 72)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(60, 16)
        Me.Label4.TabIndex = 23
        Me.Label4.Text = "User ID"
        '
        'Label5
        '
        Me.Label5.AccessibleName = "Database"
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(6, 16)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(76, 16)
        Me.Label5.TabIndex = 22
        Me.Label5.Text = "Database"
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = My.Resources.Images.mysql
        Me.PictureBox2.Location = New System.Drawing.Point(482, 198)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(64, 64)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox2.TabIndex = 30
        Me.PictureBox2.TabStop = False
        '
        'pctDatabase
        '
        Me.pctDatabase.BackColor = System.Drawing.Color.FromArgb(CType(CType(175, Byte), Integer), CType(CType(175, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.pctDatabase.Dock = System.Windows.Forms.DockStyle.Top
        Me.pctDatabase.Image = My.Resources.Images.database
        Me.pctDatabase.Location = New System.Drawing.Point(0, 0)
        Me.pctDatabase.Name = "pctDatabase"
        Me.pctDatabase.Size = New System.Drawing.Size(574, 48)
        Me.pctDatabase.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pctDatabase.TabIndex = 17
        Me.pctDatabase.TabStop = False
        '
        'btnDeleteProfile
        '
        Me.btnDeleteProfile.BackColor = System.Drawing.Color.FromArgb(CType(CType(179, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(34, Byte), Integer))
        Me.btnDeleteProfile.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.btnDeleteProfile.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDeleteProfile.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDeleteProfile.ForeColor = System.Drawing.Color.Red
        Me.btnDeleteProfile.Image = My.Resources.Images.delete16
        Me.btnDeleteProfile.Location = New System.Drawing.Point(437, 55)
        Me.btnDeleteProfile.Name = "btnDeleteProfile"
        Me.btnDeleteProfile.Size = New System.Drawing.Size(35, 22)
        Me.btnDeleteProfile.TabIndex = 11
        Me.btnDeleteProfile.TabStop = False
        Me.btnDeleteProfile.UseVisualStyleBackColor = False
        '
        'btnAddProfile
        '
        Me.btnAddProfile.BackColor = System.Drawing.Color.FromArgb(CType(CType(179, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(34, Byte), Integer))
        Me.btnAddProfile.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAddProfile.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAddProfile.ForeColor = System.Drawing.Color.DarkGreen
        Me.btnAddProfile.Image = My.Resources.Images.add
        Me.btnAddProfile.Location = New System.Drawing.Point(396, 55)
        Me.btnAddProfile.Name = "btnAddProfile"
        Me.btnAddProfile.Size = New System.Drawing.Size(35, 23)
        Me.btnAddProfile.TabIndex = 10
        Me.btnAddProfile.TabStop = False
        Me.btnAddProfile.UseVisualStyleBackColor = False
        '
        'frmDatabase
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(175, Byte), Integer), CType(CType(175, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(574, 776)
        Me.Controls.Add(Me.pctDatabase)
        Me.Controls.Add(Me.gbMode)
        Me.Controls.Add(Me.btnDisplayDatabase)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.btnDeleteProfile)
        Me.Controls.Add(Me.lblProfile)
        Me.Controls.Add(Me.cmbProfile)
        Me.Controls.Add(Me.tabProviders)
        Me.Controls.Add(Me.btnAddProfile)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDatabase"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "frmDatabase"
        Me.gbOracle.ResumeLayout(False)
        Me.gbOracle.PerformLayout()
        Me.gbMode.ResumeLayout(False)
        Me.gbMode.PerformLayout()
        Me.gbConditionnal.ResumeLayout(False)
        Me.gbConditionnal.PerformLayout()
        Me.gbSequential.ResumeLayout(False)
        Me.gbSequential.PerformLayout()
        CType(Me.nudCurrentRow, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabOracle.ResumeLayout(False)
        Me.tabOracle.PerformLayout()
        CType(Me.pctOracle, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.gbExcel.ResumeLayout(False)
        Me.gbExcel.PerformLayout()
        Me.gbAccess.ResumeLayout(False)
        Me.gbAccess.PerformLayout()
        Me.tabExcel.ResumeLayout(False)
        Me.tabExcel.PerformLayout()
        CType(Me.pctExcel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabAccess.ResumeLayout(False)
        Me.tabAccess.PerformLayout()
        CType(Me.pctAccess, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabProviders.ResumeLayout(False)
        Me.tabText.ResumeLayout(False)
        Me.tabText.PerformLayout()
        Me.gbText.ResumeLayout(False)
        Me.gbText.PerformLayout()
        CType(Me.pctText, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabMySQL.ResumeLayout(False)
        Me.tabMySQL.PerformLayout()
        Me.gbMySQL.ResumeLayout(False)
        Me.gbMySQL.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctDatabase, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gbOracle As System.Windows.Forms.GroupBox
    Friend WithEvents txtPasswordOracle As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtUserIDOracle As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmbOracleDatabase As System.Windows.Forms.ComboBox
    Friend WithEvents lblDatabase As System.Windows.Forms.Label
    Friend WithEvents txtServerAddressOracle As System.Windows.Forms.TextBox
    Friend WithEvents lblServerAddress As System.Windows.Forms.Label
    Friend WithEvents pctDatabase As System.Windows.Forms.PictureBox
    Friend WithEvents pctOracle As System.Windows.Forms.PictureBox
    Friend WithEvents gbMode As System.Windows.Forms.GroupBox
    Friend WithEvents gbConditionnal As System.Windows.Forms.GroupBox
    Friend WithEvents btnClearDoubleKey As System.Windows.Forms.Button
    Friend WithEvents lstbDoubleKey As System.Windows.Forms.ListBox
    Friend WithEvents chkDoubleKeyForbidden As System.Windows.Forms.CheckBox
    Friend WithEvents cmbConditionnalField As System.Windows.Forms.ComboBox
    Friend WithEvents lblCondionnalField As System.Windows.Forms.Label
    Friend WithEvents gbSequential As System.Windows.Forms.GroupBox
    Friend WithEvents cmbNumberMarkingsField As System.Windows.Forms.ComboBox
    Friend WithEvents chkNumberMarkingsField As System.Windows.Forms.CheckBox
    Friend WithEvents chkRollback As System.Windows.Forms.CheckBox
    Friend WithEvents nudCurrentRow As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblCurrentRow As System.Windows.Forms.Label
    Friend WithEvents rdbConditionnal As System.Windows.Forms.RadioButton
    Friend WithEvents rdbSequential As System.Windows.Forms.RadioButton
    Friend WithEvents btnDisplayDatabase As System.Windows.Forms.Button
    Friend WithEvents btnDeleteOracle As System.Windows.Forms.Button
    Friend WithEvents btnServerAddressOracle As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtUserIDMySQL As System.Windows.Forms.TextBox
    Friend WithEvents txtPasswordMySQL As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents tabOracle As System.Windows.Forms.TabPage
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnApply As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnDeleteProfile As System.Windows.Forms.Button
    Friend WithEvents lblProfile As System.Windows.Forms.Label
    Friend WithEvents OpenFileDialogDb As System.Windows.Forms.OpenFileDialog
    Friend WithEvents FolderBrowserDialogDb As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents cmbProfile As System.Windows.Forms.ComboBox
    Friend WithEvents txtServerAddressMySQL As System.Windows.Forms.TextBox
    Friend WithEvents cmbMySQLDatabase As System.Windows.Forms.ComboBox
    Friend WithEvents txtPasswordAccess As System.Windows.Forms.TextBox
    Friend WithEvents btnDeleteExcelFile As System.Windows.Forms.Button
    Friend WithEvents btnBrowseExcelFile As System.Windows.Forms.Button
    Friend WithEvents pctExcel As System.Windows.Forms.PictureBox
    Friend WithEvents lblPassword As System.Windows.Forms.Label
    Friend WithEvents txtUserIDAccess As System.Windows.Forms.TextBox
    Friend WithEvents lblUserID As System.Windows.Forms.Label
    Friend WithEvents btnDeleteAccessFile As System.Windows.Forms.Button
    Friend WithEvents lblAccessTable As System.Windows.Forms.Label
    Friend WithEvents gbExcel As System.Windows.Forms.GroupBox
    Friend WithEvents cmbExcelTable As System.Windows.Forms.ComboBox
    Friend WithEvents lblExcelTable As System.Windows.Forms.Label
    Friend WithEvents chkFirstRowExcel As System.Windows.Forms.CheckBox
    Friend WithEvents cmbAccessTable As System.Windows.Forms.ComboBox
    Friend WithEvents gbAccess As System.Windows.Forms.GroupBox
    Friend WithEvents tabExcel As System.Windows.Forms.TabPage
    Friend WithEvents txtExcelFile As System.Windows.Forms.TextBox
    Friend WithEvents lblExcelFile As System.Windows.Forms.Label
    Friend WithEvents tabAccess As System.Windows.Forms.TabPage
    Friend WithEvents btnBrowseAccessFile As System.Windows.Forms.Button
    Friend WithEvents txtAccessFile As System.Windows.Forms.TextBox
    Friend WithEvents lblAccessFile As System.Windows.Forms.Label
    Friend WithEvents pctAccess As System.Windows.Forms.PictureBox
    Friend WithEvents tabProviders As System.Windows.Forms.TabControl
    Friend WithEvents tabText As System.Windows.Forms.TabPage
    Friend WithEvents gbText As System.Windows.Forms.GroupBox
    Friend WithEvents cmbTextSeparator As System.Windows.Forms.ComboBox
    Friend WithEvents lblSeparator As System.Windows.Forms.Label
    Friend WithEvents cmbTextFile As System.Windows.Forms.ComboBox
    Friend WithEvents lblFile As System.Windows.Forms.Label
    Friend WithEvents chkFirstRowText As System.Windows.Forms.CheckBox
    Friend WithEvents btnDeleteTextFolder As System.Windows.Forms.Button
    Friend WithEvents btnBrowseTextFolder As System.Windows.Forms.Button
    Friend WithEvents txtTextFolder As System.Windows.Forms.TextBox
    Friend WithEvents lblFolder As System.Windows.Forms.Label
    Friend WithEvents pctText As System.Windows.Forms.PictureBox
    Friend WithEvents tabMySQL As System.Windows.Forms.TabPage
    Friend WithEvents btnServerAddressMySQL As System.Windows.Forms.Button
    Friend WithEvents btnDeleteMySQL As System.Windows.Forms.Button
    Friend WithEvents gbMySQL As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtTimeStampSQL As System.Windows.Forms.TextBox
    Friend WithEvents lblTimeStampSQL As System.Windows.Forms.Label
    Friend WithEvents txtValueLookupSQL As System.Windows.Forms.TextBox
    Friend WithEvents lblValueLookupSQL As System.Windows.Forms.Label
    Friend WithEvents btnAddProfile As System.Windows.Forms.Button
End Class
