Partial Class frmSelectionModeConfiguration
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtASCIISeparator As System.Windows.Forms.TextBox
    Friend WithEvents nudASCIICurrentRow As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudLastCharBarcode As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudFirstCharBarcode As System.Windows.Forms.NumericUpDown
    Friend WithEvents cmbStopBit As System.Windows.Forms.ComboBox
    Friend WithEvents cmbDataBit As System.Windows.Forms.ComboBox
    Friend WithEvents cmbParity As System.Windows.Forms.ComboBox
    Friend WithEvents cmbBaudRate As System.Windows.Forms.ComboBox
    Friend WithEvents cmbPort As System.Windows.Forms.ComboBox
    Friend WithEvents MainTab As System.Windows.Forms.TabControl
    Friend WithEvents txtAccessDatabase As System.Windows.Forms.TextBox
    Friend WithEvents txtFieldNameExcel As System.Windows.Forms.TextBox
    Friend WithEvents lblSpreadsheets As System.Windows.Forms.Label
    Friend WithEvents lblFieldNameExcel As System.Windows.Forms.Label
    Friend WithEvents lblAccessCurrentRow As System.Windows.Forms.Label
    Friend WithEvents lblExcelCurrentRow As System.Windows.Forms.Label
    Friend WithEvents gbExcelFileStructure As System.Windows.Forms.GroupBox
    Friend WithEvents lblASCIICSVFile As System.Windows.Forms.Label
    Friend WithEvents lblASCIICurrentRow As System.Windows.Forms.Label
    Friend WithEvents lblRetrieveLastCharBarcode As System.Windows.Forms.Label
    Friend WithEvents lblRetrieveFirstCharBarcode As System.Windows.Forms.Label
    Friend WithEvents tabExcel As System.Windows.Forms.TabPage
    Friend WithEvents lblNumberOfInputs As System.Windows.Forms.Label

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.MainTab = New System.Windows.Forms.TabControl()
        Me.tabAccess = New System.Windows.Forms.TabPage()
        Me.tabExcel = New System.Windows.Forms.TabPage()
        Me.tabASCII = New System.Windows.Forms.TabPage()
        Me.tabBarcode = New System.Windows.Forms.TabPage()
        Me.tabInputs = New System.Windows.Forms.TabPage()
        Me.tabFolderScanning = New System.Windows.Forms.TabPage()
        Me.tabCalnedex = New System.Windows.Forms.TabPage()
        Me.gbAccessFileStructure = New System.Windows.Forms.GroupBox()
        Me.lblDatabase = New System.Windows.Forms.Label()
        Me.txtAccessDatabase = New System.Windows.Forms.TextBox()
        Me.btnBrowseAccessFile = New System.Windows.Forms.Button()
        Me.lblTablesAccess = New System.Windows.Forms.Label()
        Me.lstbAccessTables = New System.Windows.Forms.ListBox()
        Me.btnAnalyseAccess = New System.Windows.Forms.Button()
        Me.btnPreviewAccess = New System.Windows.Forms.Button()
        Me.lstvAccess = New System.Windows.Forms.ListView()
        Me.lblFieldNameAccess = New System.Windows.Forms.Label()
        Me.txtFieldNameAccess = New System.Windows.Forms.TextBox()
        Me.gbFieldAccessSpecifications = New System.Windows.Forms.GroupBox()
        Me.rdbRetrieveAllAccess = New System.Windows.Forms.RadioButton()
        Me.rdbRetrieveSomeAccess = New System.Windows.Forms.RadioButton()
        Me.lblRetrieveFirstCharAccess = New System.Windows.Forms.Label()
        Me.nudFirstCharAccess = New System.Windows.Forms.NumericUpDown()
        Me.lblRetrieveLastCharAccess = New System.Windows.Forms.Label()
        Me.nudLastCharAccess = New System.Windows.Forms.NumericUpDown()
        Me.lblAccessCurrentRow = New System.Windows.Forms.Label()
        Me.nudAccessCurrentRow = New System.Windows.Forms.NumericUpDown()
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader()
        Me.gbExcelFileStructure = New System.Windows.Forms.GroupBox()
        Me.lblExcelFile = New System.Windows.Forms.Label()
        Me.txtExcelFile = New System.Windows.Forms.TextBox()
        Me.btnBrowseExcelFile = New System.Windows.Forms.Button()
        Me.lblSpreadsheets = New System.Windows.Forms.Label()
        Me.lstbExcelTables = New System.Windows.Forms.ListBox()
        Me.btnAnalyseExcel = New System.Windows.Forms.Button()
        Me.btnPreviewExcel = New System.Windows.Forms.Button()
        Me.lstvExcel = New System.Windows.Forms.ListView()
        Me.lblFieldNameExcel = New System.Windows.Forms.Label()
        Me.txtFieldNameExcel = New System.Windows.Forms.TextBox()
        Me.gbFieldExcelSpecifications = New System.Windows.Forms.GroupBox()
        Me.rdbRetrieveAllExcel = New System.Windows.Forms.RadioButton()
        Me.rdbRetrieveSomeExcel = New System.Windows.Forms.RadioButton()
        Me.lblRetrieveFirstCharExcel = New System.Windows.Forms.Label()
        Me.nudFirstCharExcel = New System.Windows.Forms.NumericUpDown()
        Me.lblRetrieveLastCharExcel = New System.Windows.Forms.Label()
        Me.nudLastCharExcel = New System.Windows.Forms.NumericUpDown()
        Me.lblExcelCurrentRow = New System.Windows.Forms.Label()
        Me.nudExcelCurrentRow = New System.Windows.Forms.NumericUpDown()
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader()
        Me.gbFileStructure = New System.Windows.Forms.GroupBox()
        Me.lblASCIICSVFile = New System.Windows.Forms.Label()
        Me.txtASCIIFile = New System.Windows.Forms.TextBox()
        Me.btnBrowseASCIIFile = New System.Windows.Forms.Button()
        Me.lblFieldSeparator = New System.Windows.Forms.Label()
        Me.txtASCIISeparator = New System.Windows.Forms.TextBox()
        Me.chkHeaderASCIIFile = New System.Windows.Forms.CheckBox()
        Me.btnAnalyseASCII = New System.Windows.Forms.Button()
        Me.btnPreviewASCII = New System.Windows.Forms.Button()
        Me.lstvASCII = New System.Windows.Forms.ListView()
        Me.clmnFieldNumber = New System.Windows.Forms.ColumnHeader()
        Me.clmnFieldName = New System.Windows.Forms.ColumnHeader()
        Me.lblFieldNameASCII = New System.Windows.Forms.Label()
        Me.txtFieldNameASCII = New System.Windows.Forms.TextBox()
        Me.gbFieldASCIISpecifications = New System.Windows.Forms.GroupBox()
        Me.rdbRetrieveAllASCII = New System.Windows.Forms.RadioButton()
        Me.rdbRetrieveSomeASCII = New System.Windows.Forms.RadioButton()
        Me.lblRetrieveFirstCharASCII = New System.Windows.Forms.Label()
        Me.nudFirstCharASCII = New System.Windows.Forms.NumericUpDown()
        Me.lblRetrieveLastCharASCII = New System.Windows.Forms.Label()
        Me.nudLastCharASCII = New System.Windows.Forms.NumericUpDown()
        Me.lblASCIICurrentRow = New System.Windows.Forms.Label()
        Me.nudASCIICurrentRow = New System.Windows.Forms.NumericUpDown()
        Me.gbComParams = New System.Windows.Forms.GroupBox()
        Me.lblPort = New System.Windows.Forms.Label()
        Me.cmbPort = New System.Windows.Forms.ComboBox()
        Me.lblSpeed = New System.Windows.Forms.Label()
        Me.cmbBaudRate = New System.Windows.Forms.ComboBox()
        Me.lblParity = New System.Windows.Forms.Label()
        Me.cmbParity = New System.Windows.Forms.ComboBox()
        Me.lblDataBits = New System.Windows.Forms.Label()
        Me.cmbDataBit = New System.Windows.Forms.ComboBox()
        Me.lblStopBit = New System.Windows.Forms.Label()
        Me.cmbStopBit = New System.Windows.Forms.ComboBox()
        Me.gbPartCode = New System.Windows.Forms.GroupBox()
        Me.rdbEntireCode = New System.Windows.Forms.RadioButton()
        Me.rdbPartCode = New System.Windows.Forms.RadioButton()
        Me.lblRetrieveFirstCharBarcode = New System.Windows.Forms.Label()
        Me.nudFirstCharBarcode = New System.Windows.Forms.NumericUpDown()
        Me.lblRetrieveLastCharBarcode = New System.Windows.Forms.Label()
        Me.nudLastCharBarcode = New System.Windows.Forms.NumericUpDown()
        Me.gbCodingInputs = New System.Windows.Forms.GroupBox()
        Me.lblNumberAvailableInputs = New System.Windows.Forms.Label()
        Me.lblNumberOfInputs = New System.Windows.Forms.Label()
        Me.lblFirstCodingInput = New System.Windows.Forms.Label()
        Me.nudFirstCodingInput = New System.Windows.Forms.NumericUpDown()
        Me.lblLastCodingInput = New System.Windows.Forms.Label()
        Me.nudLastCodingInput = New System.Windows.Forms.NumericUpDown()
        Me.btnUpdateAssociations = New System.Windows.Forms.Button()
        Me.gbFileInputCode = New System.Windows.Forms.GroupBox()
        Me.lstvInputsCodes = New System.Windows.Forms.ListView()
        Me.clmnIputCode = New System.Windows.Forms.ColumnHeader()
        Me.clmnSelectedFile = New System.Windows.Forms.ColumnHeader()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.lblFolderPath = New System.Windows.Forms.Label()
        Me.txtFolderPath = New System.Windows.Forms.TextBox()
        Me.btnBrowseFolder = New System.Windows.Forms.Button()
        Me.gbSelectionOrder = New System.Windows.Forms.GroupBox()
        Me.rdbAZ = New System.Windows.Forms.RadioButton()
        Me.rdbZA = New System.Windows.Forms.RadioButton()
        Me.rdbNewerToOlder = New System.Windows.Forms.RadioButton()
        Me.rdbOlderToNewer = New System.Windows.Forms.RadioButton()
        Me.tcFolderFilesType = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.lblFolderASCIIFieldSeparator = New System.Windows.Forms.Label()
        Me.cmbFolderASCIISeparator = New System.Windows.Forms.ComboBox()
        Me.chkFolderASCIIHeader = New System.Windows.Forms.CheckBox()
        Me.chkFolderASCIICR = New System.Windows.Forms.CheckBox()
        Me.lblMarkingFileNameFieldIndex = New System.Windows.Forms.Label()
        Me.nudFolderASCIIMarkingFileNameFieldIndex = New System.Windows.Forms.NumericUpDown()
        Me.chkFolderASCIIIntegratedBatchIndex = New System.Windows.Forms.CheckBox()
        Me.nudFolderASCIIIntegratedBatchFieldIndex = New System.Windows.Forms.NumericUpDown()
        Me.chkDeleteFileProcessingCompleted = New System.Windows.Forms.CheckBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtCalnedexFolder = New System.Windows.Forms.TextBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtCalnedexSeparator = New System.Windows.Forms.TextBox()
        Me.chkCalnedexHeaders = New System.Windows.Forms.CheckBox()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.ofdInputsCodes = New System.Windows.Forms.OpenFileDialog()
        Me.MainTab.SuspendLayout()
        Me.tabAccess.SuspendLayout()
        Me.tabExcel.SuspendLayout()
        Me.tabASCII.SuspendLayout()
        Me.tabBarcode.SuspendLayout()
        Me.tabInputs.SuspendLayout()
        Me.tabFolderScanning.SuspendLayout()
        Me.tabCalnedex.SuspendLayout()
        Me.gbAccessFileStructure.SuspendLayout()
        Me.gbFieldAccessSpecifications.SuspendLayout()
        Me.gbExcelFileStructure.SuspendLayout()
        Me.gbFieldExcelSpecifications.SuspendLayout()
        Me.gbFileStructure.SuspendLayout()
        Me.gbFieldASCIISpecifications.SuspendLayout()
        Me.gbComParams.SuspendLayout()
        Me.gbPartCode.SuspendLayout()
        Me.gbCodingInputs.SuspendLayout()
        Me.gbFileInputCode.SuspendLayout()
        Me.gbSelectionOrder.SuspendLayout()
        Me.tcFolderFilesType.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.nudFirstCharAccess, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudLastCharAccess, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudAccessCurrentRow, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudFirstCharExcel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudLastCharExcel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudExcelCurrentRow, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudFirstCharASCII, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudLastCharASCII, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudASCIICurrentRow, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudFirstCharBarcode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudLastCharBarcode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudFirstCodingInput, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudLastCodingInput, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudFolderASCIIMarkingFileNameFieldIndex, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudFolderASCIIIntegratedBatchFieldIndex, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        Me.MainTab.Controls.Add(Me.tabAccess)
        Me.MainTab.Controls.Add(Me.tabExcel)
        Me.MainTab.Controls.Add(Me.tabASCII)
        Me.MainTab.Controls.Add(Me.tabBarcode)
        Me.MainTab.Controls.Add(Me.tabInputs)
        Me.MainTab.Controls.Add(Me.tabFolderScanning)
        Me.MainTab.Controls.Add(Me.tabCalnedex)
        Me.MainTab.Location = New System.Drawing.Point(8, 8)
        Me.MainTab.Name = "MainTab"
        Me.MainTab.Size = New System.Drawing.Size(568, 444)
        Me.MainTab.TabIndex = 0
        Me.tabAccess.Controls.Add(Me.nudAccessCurrentRow)
        Me.tabAccess.Controls.Add(Me.lblAccessCurrentRow)
        Me.tabAccess.Controls.Add(Me.gbFieldAccessSpecifications)
        Me.tabAccess.Controls.Add(Me.gbAccessFileStructure)
        Me.tabAccess.Location = New System.Drawing.Point(4, 22)
        Me.tabAccess.Padding = New System.Windows.Forms.Padding(3)
        Me.tabAccess.UseVisualStyleBackColor = True
        Me.tabAccess.Name = "tabAccess"
        Me.tabAccess.Size = New System.Drawing.Size(560, 418)
        Me.tabAccess.TabIndex = 0
        Me.tabAccess.Text = "Access"
        Me.tabExcel.Controls.Add(Me.nudExcelCurrentRow)
        Me.tabExcel.Controls.Add(Me.lblExcelCurrentRow)
        Me.tabExcel.Controls.Add(Me.gbFieldExcelSpecifications)
        Me.tabExcel.Controls.Add(Me.gbExcelFileStructure)
        Me.tabExcel.Location = New System.Drawing.Point(4, 22)
        Me.tabExcel.Padding = New System.Windows.Forms.Padding(3)
        Me.tabExcel.UseVisualStyleBackColor = True
        Me.tabExcel.Name = "tabExcel"
        Me.tabExcel.Size = New System.Drawing.Size(560, 418)
        Me.tabExcel.TabIndex = 1
        Me.tabExcel.Text = "Excel"
        Me.tabASCII.Controls.Add(Me.nudASCIICurrentRow)
        Me.tabASCII.Controls.Add(Me.lblASCIICurrentRow)
        Me.tabASCII.Controls.Add(Me.gbFieldASCIISpecifications)
        Me.tabASCII.Controls.Add(Me.gbFileStructure)
        Me.tabASCII.Location = New System.Drawing.Point(4, 22)
        Me.tabASCII.Padding = New System.Windows.Forms.Padding(3)
        Me.tabASCII.UseVisualStyleBackColor = True
        Me.tabASCII.Name = "tabASCII"
        Me.tabASCII.Size = New System.Drawing.Size(560, 418)
        Me.tabASCII.TabIndex = 2
        Me.tabASCII.Text = "ASCII"
        Me.tabBarcode.Controls.Add(Me.gbPartCode)
        Me.tabBarcode.Controls.Add(Me.gbComParams)
        Me.tabBarcode.Location = New System.Drawing.Point(4, 22)
        Me.tabBarcode.Padding = New System.Windows.Forms.Padding(3)
        Me.tabBarcode.UseVisualStyleBackColor = True
        Me.tabBarcode.Name = "tabBarcode"
        Me.tabBarcode.Size = New System.Drawing.Size(560, 418)
        Me.tabBarcode.TabIndex = 3
        Me.tabBarcode.Text = "Barcode"
        Me.tabInputs.Controls.Add(Me.gbFileInputCode)
        Me.tabInputs.Controls.Add(Me.gbCodingInputs)
        Me.tabInputs.Location = New System.Drawing.Point(4, 22)
        Me.tabInputs.Padding = New System.Windows.Forms.Padding(3)
        Me.tabInputs.UseVisualStyleBackColor = True
        Me.tabInputs.Name = "tabInputs"
        Me.tabInputs.Size = New System.Drawing.Size(560, 418)
        Me.tabInputs.TabIndex = 4
        Me.tabInputs.Text = "Inputs"
        Me.tabFolderScanning.Controls.Add(Me.chkDeleteFileProcessingCompleted)
        Me.tabFolderScanning.Controls.Add(Me.tcFolderFilesType)
        Me.tabFolderScanning.Controls.Add(Me.gbSelectionOrder)
        Me.tabFolderScanning.Controls.Add(Me.btnBrowseFolder)
        Me.tabFolderScanning.Controls.Add(Me.txtFolderPath)
        Me.tabFolderScanning.Controls.Add(Me.lblFolderPath)
        Me.tabFolderScanning.Location = New System.Drawing.Point(4, 22)
        Me.tabFolderScanning.Padding = New System.Windows.Forms.Padding(3)
        Me.tabFolderScanning.UseVisualStyleBackColor = True
        Me.tabFolderScanning.Name = "tabFolderScanning"
        Me.tabFolderScanning.Size = New System.Drawing.Size(560, 418)
        Me.tabFolderScanning.TabIndex = 5
        Me.tabFolderScanning.Text = "Folder scanning"
        Me.tabCalnedex.Controls.Add(Me.GroupBox1)
        Me.tabCalnedex.Location = New System.Drawing.Point(4, 22)
        Me.tabCalnedex.Padding = New System.Windows.Forms.Padding(3)
        Me.tabCalnedex.UseVisualStyleBackColor = True
        Me.tabCalnedex.Name = "tabCalnedex"
        Me.tabCalnedex.Size = New System.Drawing.Size(560, 418)
        Me.tabCalnedex.TabIndex = 6
        Me.tabCalnedex.Text = "Calnedex"
        Me.gbAccessFileStructure.Controls.Add(Me.txtFieldNameAccess)
        Me.gbAccessFileStructure.Controls.Add(Me.lblFieldNameAccess)
        Me.gbAccessFileStructure.Controls.Add(Me.lstvAccess)
        Me.gbAccessFileStructure.Controls.Add(Me.btnPreviewAccess)
        Me.gbAccessFileStructure.Controls.Add(Me.btnAnalyseAccess)
        Me.gbAccessFileStructure.Controls.Add(Me.lstbAccessTables)
        Me.gbAccessFileStructure.Controls.Add(Me.lblTablesAccess)
        Me.gbAccessFileStructure.Controls.Add(Me.btnBrowseAccessFile)
        Me.gbAccessFileStructure.Controls.Add(Me.txtAccessDatabase)
        Me.gbAccessFileStructure.Controls.Add(Me.lblDatabase)
        Me.gbAccessFileStructure.Location = New System.Drawing.Point(8, 6)
        Me.gbAccessFileStructure.Name = "gbAccessFileStructure"
        Me.gbAccessFileStructure.Size = New System.Drawing.Size(544, 268)
        Me.gbAccessFileStructure.TabIndex = 0
        Me.gbAccessFileStructure.Text = "File structure"
        Me.lblDatabase.Location = New System.Drawing.Point(12, 20)
        Me.lblDatabase.Name = "lblDatabase"
        Me.lblDatabase.Size = New System.Drawing.Size(300, 16)
        Me.lblDatabase.TabIndex = 0
        Me.lblDatabase.Text = "Database"
        Me.txtAccessDatabase.Location = New System.Drawing.Point(12, 38)
        Me.txtAccessDatabase.Name = "txtAccessDatabase"
        Me.txtAccessDatabase.Size = New System.Drawing.Size(484, 20)
        Me.txtAccessDatabase.TabIndex = 1
        Me.btnBrowseAccessFile.Location = New System.Drawing.Point(502, 36)
        Me.btnBrowseAccessFile.Name = "btnBrowseAccessFile"
        Me.btnBrowseAccessFile.Size = New System.Drawing.Size(30, 23)
        Me.btnBrowseAccessFile.TabIndex = 2
        Me.btnBrowseAccessFile.Text = "..."
        Me.btnBrowseAccessFile.UseVisualStyleBackColor = True
        Me.lblTablesAccess.Location = New System.Drawing.Point(12, 66)
        Me.lblTablesAccess.Name = "lblTablesAccess"
        Me.lblTablesAccess.Size = New System.Drawing.Size(200, 16)
        Me.lblTablesAccess.TabIndex = 3
        Me.lblTablesAccess.Text = "Tables"
        Me.lstbAccessTables.Location = New System.Drawing.Point(12, 84)
        Me.lstbAccessTables.Name = "lstbAccessTables"
        Me.lstbAccessTables.Size = New System.Drawing.Size(200, 173)
        Me.lstbAccessTables.TabIndex = 4
        Me.btnAnalyseAccess.Location = New System.Drawing.Point(220, 84)
        Me.btnAnalyseAccess.Name = "btnAnalyseAccess"
        Me.btnAnalyseAccess.Size = New System.Drawing.Size(90, 25)
        Me.btnAnalyseAccess.TabIndex = 5
        Me.btnAnalyseAccess.Text = "Analyse"
        Me.btnAnalyseAccess.UseVisualStyleBackColor = True
        Me.btnPreviewAccess.Location = New System.Drawing.Point(220, 114)
        Me.btnPreviewAccess.Name = "btnPreviewAccess"
        Me.btnPreviewAccess.Size = New System.Drawing.Size(90, 25)
        Me.btnPreviewAccess.TabIndex = 6
        Me.btnPreviewAccess.Text = "Preview"
        Me.btnPreviewAccess.UseVisualStyleBackColor = True
        Me.lstvAccess.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2})
        Me.lstvAccess.Location = New System.Drawing.Point(318, 84)
        Me.lstvAccess.FullRowSelect = True
        Me.lstvAccess.HideSelection = False
        Me.lstvAccess.MultiSelect = False
        Me.lstvAccess.View = System.Windows.Forms.View.Details
        Me.lstvAccess.Name = "lstvAccess"
        Me.lstvAccess.Size = New System.Drawing.Size(214, 140)
        Me.lstvAccess.TabIndex = 7
        Me.lblFieldNameAccess.Location = New System.Drawing.Point(318, 234)
        Me.lblFieldNameAccess.Name = "lblFieldNameAccess"
        Me.lblFieldNameAccess.Size = New System.Drawing.Size(80, 16)
        Me.lblFieldNameAccess.TabIndex = 8
        Me.lblFieldNameAccess.Text = "Field name"
        Me.txtFieldNameAccess.Location = New System.Drawing.Point(400, 231)
        Me.txtFieldNameAccess.ReadOnly = True
        Me.txtFieldNameAccess.Name = "txtFieldNameAccess"
        Me.txtFieldNameAccess.Size = New System.Drawing.Size(132, 20)
        Me.txtFieldNameAccess.TabIndex = 9
        Me.gbFieldAccessSpecifications.Controls.Add(Me.nudLastCharAccess)
        Me.gbFieldAccessSpecifications.Controls.Add(Me.lblRetrieveLastCharAccess)
        Me.gbFieldAccessSpecifications.Controls.Add(Me.nudFirstCharAccess)
        Me.gbFieldAccessSpecifications.Controls.Add(Me.lblRetrieveFirstCharAccess)
        Me.gbFieldAccessSpecifications.Controls.Add(Me.rdbRetrieveSomeAccess)
        Me.gbFieldAccessSpecifications.Controls.Add(Me.rdbRetrieveAllAccess)
        Me.gbFieldAccessSpecifications.Location = New System.Drawing.Point(8, 280)
        Me.gbFieldAccessSpecifications.Name = "gbFieldAccessSpecifications"
        Me.gbFieldAccessSpecifications.Size = New System.Drawing.Size(380, 100)
        Me.gbFieldAccessSpecifications.TabIndex = 1
        Me.gbFieldAccessSpecifications.Text = "Field specifications"
        Me.rdbRetrieveAllAccess.Location = New System.Drawing.Point(12, 18)
        Me.rdbRetrieveAllAccess.Checked = True
        Me.rdbRetrieveAllAccess.Name = "rdbRetrieveAllAccess"
        Me.rdbRetrieveAllAccess.Size = New System.Drawing.Size(300, 20)
        Me.rdbRetrieveAllAccess.TabIndex = 0
        Me.rdbRetrieveAllAccess.Text = "Retrieve all the text"
        Me.rdbRetrieveAllAccess.UseVisualStyleBackColor = True
        Me.rdbRetrieveSomeAccess.Location = New System.Drawing.Point(12, 40)
        Me.rdbRetrieveSomeAccess.Name = "rdbRetrieveSomeAccess"
        Me.rdbRetrieveSomeAccess.Size = New System.Drawing.Size(300, 20)
        Me.rdbRetrieveSomeAccess.TabIndex = 1
        Me.rdbRetrieveSomeAccess.Text = "Retrieve some characters"
        Me.rdbRetrieveSomeAccess.UseVisualStyleBackColor = True
        Me.lblRetrieveFirstCharAccess.Location = New System.Drawing.Point(12, 70)
        Me.lblRetrieveFirstCharAccess.Name = "lblRetrieveFirstCharAccess"
        Me.lblRetrieveFirstCharAccess.Size = New System.Drawing.Size(100, 16)
        Me.lblRetrieveFirstCharAccess.TabIndex = 2
        Me.lblRetrieveFirstCharAccess.Text = "First character"
        Me.nudFirstCharAccess.Location = New System.Drawing.Point(114, 68)
        Me.nudFirstCharAccess.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.nudFirstCharAccess.Name = "nudFirstCharAccess"
        Me.nudFirstCharAccess.Size = New System.Drawing.Size(60, 20)
        Me.nudFirstCharAccess.TabIndex = 3
        Me.lblRetrieveLastCharAccess.Location = New System.Drawing.Point(190, 70)
        Me.lblRetrieveLastCharAccess.Name = "lblRetrieveLastCharAccess"
        Me.lblRetrieveLastCharAccess.Size = New System.Drawing.Size(100, 16)
        Me.lblRetrieveLastCharAccess.TabIndex = 4
        Me.lblRetrieveLastCharAccess.Text = "Last character"
        Me.nudLastCharAccess.Location = New System.Drawing.Point(292, 68)
        Me.nudLastCharAccess.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.nudLastCharAccess.Name = "nudLastCharAccess"
        Me.nudLastCharAccess.Size = New System.Drawing.Size(60, 20)
        Me.nudLastCharAccess.TabIndex = 5
        Me.lblAccessCurrentRow.Location = New System.Drawing.Point(400, 290)
        Me.lblAccessCurrentRow.Name = "lblAccessCurrentRow"
        Me.lblAccessCurrentRow.Size = New System.Drawing.Size(150, 16)
        Me.lblAccessCurrentRow.TabIndex = 2
        Me.lblAccessCurrentRow.Text = "Current row"
        Me.nudAccessCurrentRow.Location = New System.Drawing.Point(400, 308)
        Me.nudAccessCurrentRow.Maximum = New Decimal(New Integer() {999999, 0, 0, 0})
        Me.nudAccessCurrentRow.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudAccessCurrentRow.Name = "nudAccessCurrentRow"
        Me.nudAccessCurrentRow.Size = New System.Drawing.Size(90, 20)
        Me.nudAccessCurrentRow.TabIndex = 3
        Me.nudAccessCurrentRow.Value = New Decimal(New Integer() {1, 0, 0, 0})
        Me.ColumnHeader1.Text = "N°"
        Me.ColumnHeader1.Width = 40
        Me.ColumnHeader2.Text = "Field name"
        Me.ColumnHeader2.Width = 150
        Me.gbExcelFileStructure.Controls.Add(Me.txtFieldNameExcel)
        Me.gbExcelFileStructure.Controls.Add(Me.lblFieldNameExcel)
        Me.gbExcelFileStructure.Controls.Add(Me.lstvExcel)
        Me.gbExcelFileStructure.Controls.Add(Me.btnPreviewExcel)
        Me.gbExcelFileStructure.Controls.Add(Me.btnAnalyseExcel)
        Me.gbExcelFileStructure.Controls.Add(Me.lstbExcelTables)
        Me.gbExcelFileStructure.Controls.Add(Me.lblSpreadsheets)
        Me.gbExcelFileStructure.Controls.Add(Me.btnBrowseExcelFile)
        Me.gbExcelFileStructure.Controls.Add(Me.txtExcelFile)
        Me.gbExcelFileStructure.Controls.Add(Me.lblExcelFile)
        Me.gbExcelFileStructure.Location = New System.Drawing.Point(8, 6)
        Me.gbExcelFileStructure.Name = "gbExcelFileStructure"
        Me.gbExcelFileStructure.Size = New System.Drawing.Size(544, 268)
        Me.gbExcelFileStructure.TabIndex = 0
        Me.gbExcelFileStructure.Text = "File structure"
        Me.lblExcelFile.Location = New System.Drawing.Point(12, 20)
        Me.lblExcelFile.Name = "lblExcelFile"
        Me.lblExcelFile.Size = New System.Drawing.Size(300, 16)
        Me.lblExcelFile.TabIndex = 0
        Me.lblExcelFile.Text = "Excel file"
        Me.txtExcelFile.Location = New System.Drawing.Point(12, 38)
        Me.txtExcelFile.Name = "txtExcelFile"
        Me.txtExcelFile.Size = New System.Drawing.Size(484, 20)
        Me.txtExcelFile.TabIndex = 1
        Me.btnBrowseExcelFile.Location = New System.Drawing.Point(502, 36)
        Me.btnBrowseExcelFile.Name = "btnBrowseExcelFile"
        Me.btnBrowseExcelFile.Size = New System.Drawing.Size(30, 23)
        Me.btnBrowseExcelFile.TabIndex = 2
        Me.btnBrowseExcelFile.Text = "..."
        Me.btnBrowseExcelFile.UseVisualStyleBackColor = True
        Me.lblSpreadsheets.Location = New System.Drawing.Point(12, 66)
        Me.lblSpreadsheets.Name = "lblSpreadsheets"
        Me.lblSpreadsheets.Size = New System.Drawing.Size(200, 16)
        Me.lblSpreadsheets.TabIndex = 3
        Me.lblSpreadsheets.Text = "Spreadsheets"
        Me.lstbExcelTables.Location = New System.Drawing.Point(12, 84)
        Me.lstbExcelTables.Name = "lstbExcelTables"
        Me.lstbExcelTables.Size = New System.Drawing.Size(200, 173)
        Me.lstbExcelTables.TabIndex = 4
        Me.btnAnalyseExcel.Location = New System.Drawing.Point(220, 84)
        Me.btnAnalyseExcel.Name = "btnAnalyseExcel"
        Me.btnAnalyseExcel.Size = New System.Drawing.Size(90, 25)
        Me.btnAnalyseExcel.TabIndex = 5
        Me.btnAnalyseExcel.Text = "Analyse"
        Me.btnAnalyseExcel.UseVisualStyleBackColor = True
        Me.btnPreviewExcel.Location = New System.Drawing.Point(220, 114)
        Me.btnPreviewExcel.Name = "btnPreviewExcel"
        Me.btnPreviewExcel.Size = New System.Drawing.Size(90, 25)
        Me.btnPreviewExcel.TabIndex = 6
        Me.btnPreviewExcel.Text = "Preview"
        Me.btnPreviewExcel.UseVisualStyleBackColor = True
        Me.lstvExcel.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader3, Me.ColumnHeader4})
        Me.lstvExcel.Location = New System.Drawing.Point(318, 84)
        Me.lstvExcel.FullRowSelect = True
        Me.lstvExcel.HideSelection = False
        Me.lstvExcel.MultiSelect = False
        Me.lstvExcel.View = System.Windows.Forms.View.Details
        Me.lstvExcel.Name = "lstvExcel"
        Me.lstvExcel.Size = New System.Drawing.Size(214, 140)
        Me.lstvExcel.TabIndex = 7
        Me.lblFieldNameExcel.Location = New System.Drawing.Point(318, 234)
        Me.lblFieldNameExcel.Name = "lblFieldNameExcel"
        Me.lblFieldNameExcel.Size = New System.Drawing.Size(80, 16)
        Me.lblFieldNameExcel.TabIndex = 8
        Me.lblFieldNameExcel.Text = "Field name"
        Me.txtFieldNameExcel.Location = New System.Drawing.Point(400, 231)
        Me.txtFieldNameExcel.ReadOnly = True
        Me.txtFieldNameExcel.Name = "txtFieldNameExcel"
        Me.txtFieldNameExcel.Size = New System.Drawing.Size(132, 20)
        Me.txtFieldNameExcel.TabIndex = 9
        Me.gbFieldExcelSpecifications.Controls.Add(Me.nudLastCharExcel)
        Me.gbFieldExcelSpecifications.Controls.Add(Me.lblRetrieveLastCharExcel)
        Me.gbFieldExcelSpecifications.Controls.Add(Me.nudFirstCharExcel)
        Me.gbFieldExcelSpecifications.Controls.Add(Me.lblRetrieveFirstCharExcel)
        Me.gbFieldExcelSpecifications.Controls.Add(Me.rdbRetrieveSomeExcel)
        Me.gbFieldExcelSpecifications.Controls.Add(Me.rdbRetrieveAllExcel)
        Me.gbFieldExcelSpecifications.Location = New System.Drawing.Point(8, 280)
        Me.gbFieldExcelSpecifications.Name = "gbFieldExcelSpecifications"
        Me.gbFieldExcelSpecifications.Size = New System.Drawing.Size(380, 100)
        Me.gbFieldExcelSpecifications.TabIndex = 1
        Me.gbFieldExcelSpecifications.Text = "Field specifications"
        Me.rdbRetrieveAllExcel.Location = New System.Drawing.Point(12, 18)
        Me.rdbRetrieveAllExcel.Checked = True
        Me.rdbRetrieveAllExcel.Name = "rdbRetrieveAllExcel"
        Me.rdbRetrieveAllExcel.Size = New System.Drawing.Size(300, 20)
        Me.rdbRetrieveAllExcel.TabIndex = 0
        Me.rdbRetrieveAllExcel.Text = "Retrieve all the text"
        Me.rdbRetrieveAllExcel.UseVisualStyleBackColor = True
        Me.rdbRetrieveSomeExcel.Location = New System.Drawing.Point(12, 40)
        Me.rdbRetrieveSomeExcel.Name = "rdbRetrieveSomeExcel"
        Me.rdbRetrieveSomeExcel.Size = New System.Drawing.Size(300, 20)
        Me.rdbRetrieveSomeExcel.TabIndex = 1
        Me.rdbRetrieveSomeExcel.Text = "Retrieve some characters"
        Me.rdbRetrieveSomeExcel.UseVisualStyleBackColor = True
        Me.lblRetrieveFirstCharExcel.Location = New System.Drawing.Point(12, 70)
        Me.lblRetrieveFirstCharExcel.Name = "lblRetrieveFirstCharExcel"
        Me.lblRetrieveFirstCharExcel.Size = New System.Drawing.Size(100, 16)
        Me.lblRetrieveFirstCharExcel.TabIndex = 2
        Me.lblRetrieveFirstCharExcel.Text = "First character"
        Me.nudFirstCharExcel.Location = New System.Drawing.Point(114, 68)
        Me.nudFirstCharExcel.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.nudFirstCharExcel.Name = "nudFirstCharExcel"
        Me.nudFirstCharExcel.Size = New System.Drawing.Size(60, 20)
        Me.nudFirstCharExcel.TabIndex = 3
        Me.lblRetrieveLastCharExcel.Location = New System.Drawing.Point(190, 70)
        Me.lblRetrieveLastCharExcel.Name = "lblRetrieveLastCharExcel"
        Me.lblRetrieveLastCharExcel.Size = New System.Drawing.Size(100, 16)
        Me.lblRetrieveLastCharExcel.TabIndex = 4
        Me.lblRetrieveLastCharExcel.Text = "Last character"
        Me.nudLastCharExcel.Location = New System.Drawing.Point(292, 68)
        Me.nudLastCharExcel.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.nudLastCharExcel.Name = "nudLastCharExcel"
        Me.nudLastCharExcel.Size = New System.Drawing.Size(60, 20)
        Me.nudLastCharExcel.TabIndex = 5
        Me.lblExcelCurrentRow.Location = New System.Drawing.Point(400, 290)
        Me.lblExcelCurrentRow.Name = "lblExcelCurrentRow"
        Me.lblExcelCurrentRow.Size = New System.Drawing.Size(150, 16)
        Me.lblExcelCurrentRow.TabIndex = 2
        Me.lblExcelCurrentRow.Text = "Current row"
        Me.nudExcelCurrentRow.Location = New System.Drawing.Point(400, 308)
        Me.nudExcelCurrentRow.Maximum = New Decimal(New Integer() {999999, 0, 0, 0})
        Me.nudExcelCurrentRow.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudExcelCurrentRow.Name = "nudExcelCurrentRow"
        Me.nudExcelCurrentRow.Size = New System.Drawing.Size(90, 20)
        Me.nudExcelCurrentRow.TabIndex = 3
        Me.nudExcelCurrentRow.Value = New Decimal(New Integer() {1, 0, 0, 0})
        Me.ColumnHeader3.Text = "N°"
        Me.ColumnHeader3.Width = 40
        Me.ColumnHeader4.Text = "Field name"
        Me.ColumnHeader4.Width = 150
        Me.gbFileStructure.Controls.Add(Me.txtFieldNameASCII)
        Me.gbFileStructure.Controls.Add(Me.lblFieldNameASCII)
        Me.gbFileStructure.Controls.Add(Me.lstvASCII)
        Me.gbFileStructure.Controls.Add(Me.btnPreviewASCII)
        Me.gbFileStructure.Controls.Add(Me.btnAnalyseASCII)
        Me.gbFileStructure.Controls.Add(Me.chkHeaderASCIIFile)
        Me.gbFileStructure.Controls.Add(Me.txtASCIISeparator)
        Me.gbFileStructure.Controls.Add(Me.lblFieldSeparator)
        Me.gbFileStructure.Controls.Add(Me.btnBrowseASCIIFile)
        Me.gbFileStructure.Controls.Add(Me.txtASCIIFile)
        Me.gbFileStructure.Controls.Add(Me.lblASCIICSVFile)
        Me.gbFileStructure.Location = New System.Drawing.Point(8, 6)
        Me.gbFileStructure.Name = "gbFileStructure"
        Me.gbFileStructure.Size = New System.Drawing.Size(544, 268)
        Me.gbFileStructure.TabIndex = 0
        Me.gbFileStructure.Text = "File structure"
        Me.lblASCIICSVFile.Location = New System.Drawing.Point(12, 20)
        Me.lblASCIICSVFile.Name = "lblASCIICSVFile"
        Me.lblASCIICSVFile.Size = New System.Drawing.Size(300, 16)
        Me.lblASCIICSVFile.TabIndex = 0
        Me.lblASCIICSVFile.Text = "ASCII / CSV file"
        Me.txtASCIIFile.Location = New System.Drawing.Point(12, 38)
        Me.txtASCIIFile.Name = "txtASCIIFile"
        Me.txtASCIIFile.Size = New System.Drawing.Size(484, 20)
        Me.txtASCIIFile.TabIndex = 1
        Me.btnBrowseASCIIFile.Location = New System.Drawing.Point(502, 36)
        Me.btnBrowseASCIIFile.Name = "btnBrowseASCIIFile"
        Me.btnBrowseASCIIFile.Size = New System.Drawing.Size(30, 23)
        Me.btnBrowseASCIIFile.TabIndex = 2
        Me.btnBrowseASCIIFile.Text = "..."
        Me.btnBrowseASCIIFile.UseVisualStyleBackColor = True
        Me.lblFieldSeparator.Location = New System.Drawing.Point(12, 70)
        Me.lblFieldSeparator.Name = "lblFieldSeparator"
        Me.lblFieldSeparator.Size = New System.Drawing.Size(100, 16)
        Me.lblFieldSeparator.TabIndex = 3
        Me.lblFieldSeparator.Text = "Field separator"
        Me.txtASCIISeparator.Location = New System.Drawing.Point(114, 67)
        Me.txtASCIISeparator.MaxLength = 1
        Me.txtASCIISeparator.Name = "txtASCIISeparator"
        Me.txtASCIISeparator.Size = New System.Drawing.Size(30, 20)
        Me.txtASCIISeparator.TabIndex = 4
        Me.chkHeaderASCIIFile.Location = New System.Drawing.Point(160, 68)
        Me.chkHeaderASCIIFile.Name = "chkHeaderASCIIFile"
        Me.chkHeaderASCIIFile.Size = New System.Drawing.Size(200, 20)
        Me.chkHeaderASCIIFile.TabIndex = 5
        Me.chkHeaderASCIIFile.Text = "Header"
        Me.chkHeaderASCIIFile.UseVisualStyleBackColor = True
        Me.btnAnalyseASCII.Location = New System.Drawing.Point(12, 100)
        Me.btnAnalyseASCII.Name = "btnAnalyseASCII"
        Me.btnAnalyseASCII.Size = New System.Drawing.Size(90, 25)
        Me.btnAnalyseASCII.TabIndex = 6
        Me.btnAnalyseASCII.Text = "Analyse"
        Me.btnAnalyseASCII.UseVisualStyleBackColor = True
        Me.btnPreviewASCII.Location = New System.Drawing.Point(12, 130)
        Me.btnPreviewASCII.Name = "btnPreviewASCII"
        Me.btnPreviewASCII.Size = New System.Drawing.Size(90, 25)
        Me.btnPreviewASCII.TabIndex = 7
        Me.btnPreviewASCII.Text = "Preview"
        Me.btnPreviewASCII.UseVisualStyleBackColor = True
        Me.lstvASCII.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.clmnFieldNumber, Me.clmnFieldName})
        Me.lstvASCII.Location = New System.Drawing.Point(110, 100)
        Me.lstvASCII.FullRowSelect = True
        Me.lstvASCII.HideSelection = False
        Me.lstvASCII.MultiSelect = False
        Me.lstvASCII.View = System.Windows.Forms.View.Details
        Me.lstvASCII.Name = "lstvASCII"
        Me.lstvASCII.Size = New System.Drawing.Size(422, 124)
        Me.lstvASCII.TabIndex = 8
        Me.clmnFieldNumber.Text = "N°"
        Me.clmnFieldNumber.Width = 40
        Me.clmnFieldName.Text = "Field name"
        Me.clmnFieldName.Width = 250
        Me.lblFieldNameASCII.Location = New System.Drawing.Point(318, 234)
        Me.lblFieldNameASCII.Name = "lblFieldNameASCII"
        Me.lblFieldNameASCII.Size = New System.Drawing.Size(80, 16)
        Me.lblFieldNameASCII.TabIndex = 9
        Me.lblFieldNameASCII.Text = "Field name"
        Me.txtFieldNameASCII.Location = New System.Drawing.Point(400, 231)
        Me.txtFieldNameASCII.ReadOnly = True
        Me.txtFieldNameASCII.Name = "txtFieldNameASCII"
        Me.txtFieldNameASCII.Size = New System.Drawing.Size(132, 20)
        Me.txtFieldNameASCII.TabIndex = 10
        Me.gbFieldASCIISpecifications.Controls.Add(Me.nudLastCharASCII)
        Me.gbFieldASCIISpecifications.Controls.Add(Me.lblRetrieveLastCharASCII)
        Me.gbFieldASCIISpecifications.Controls.Add(Me.nudFirstCharASCII)
        Me.gbFieldASCIISpecifications.Controls.Add(Me.lblRetrieveFirstCharASCII)
        Me.gbFieldASCIISpecifications.Controls.Add(Me.rdbRetrieveSomeASCII)
        Me.gbFieldASCIISpecifications.Controls.Add(Me.rdbRetrieveAllASCII)
        Me.gbFieldASCIISpecifications.Location = New System.Drawing.Point(8, 280)
        Me.gbFieldASCIISpecifications.Name = "gbFieldASCIISpecifications"
        Me.gbFieldASCIISpecifications.Size = New System.Drawing.Size(380, 100)
        Me.gbFieldASCIISpecifications.TabIndex = 1
        Me.gbFieldASCIISpecifications.Text = "Field specifications"
        Me.rdbRetrieveAllASCII.Location = New System.Drawing.Point(12, 18)
        Me.rdbRetrieveAllASCII.Checked = True
        Me.rdbRetrieveAllASCII.Name = "rdbRetrieveAllASCII"
        Me.rdbRetrieveAllASCII.Size = New System.Drawing.Size(300, 20)
        Me.rdbRetrieveAllASCII.TabIndex = 0
        Me.rdbRetrieveAllASCII.Text = "Retrieve all the text"
        Me.rdbRetrieveAllASCII.UseVisualStyleBackColor = True
        Me.rdbRetrieveSomeASCII.Location = New System.Drawing.Point(12, 40)
        Me.rdbRetrieveSomeASCII.Name = "rdbRetrieveSomeASCII"
        Me.rdbRetrieveSomeASCII.Size = New System.Drawing.Size(300, 20)
        Me.rdbRetrieveSomeASCII.TabIndex = 1
        Me.rdbRetrieveSomeASCII.Text = "Retrieve some characters"
        Me.rdbRetrieveSomeASCII.UseVisualStyleBackColor = True
        Me.lblRetrieveFirstCharASCII.Location = New System.Drawing.Point(12, 70)
        Me.lblRetrieveFirstCharASCII.Name = "lblRetrieveFirstCharASCII"
        Me.lblRetrieveFirstCharASCII.Size = New System.Drawing.Size(100, 16)
        Me.lblRetrieveFirstCharASCII.TabIndex = 2
        Me.lblRetrieveFirstCharASCII.Text = "First character"
        Me.nudFirstCharASCII.Location = New System.Drawing.Point(114, 68)
        Me.nudFirstCharASCII.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.nudFirstCharASCII.Name = "nudFirstCharASCII"
        Me.nudFirstCharASCII.Size = New System.Drawing.Size(60, 20)
        Me.nudFirstCharASCII.TabIndex = 3
        Me.lblRetrieveLastCharASCII.Location = New System.Drawing.Point(190, 70)
        Me.lblRetrieveLastCharASCII.Name = "lblRetrieveLastCharASCII"
        Me.lblRetrieveLastCharASCII.Size = New System.Drawing.Size(100, 16)
        Me.lblRetrieveLastCharASCII.TabIndex = 4
        Me.lblRetrieveLastCharASCII.Text = "Last character"
        Me.nudLastCharASCII.Location = New System.Drawing.Point(292, 68)
        Me.nudLastCharASCII.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.nudLastCharASCII.Name = "nudLastCharASCII"
        Me.nudLastCharASCII.Size = New System.Drawing.Size(60, 20)
        Me.nudLastCharASCII.TabIndex = 5
        Me.lblASCIICurrentRow.Location = New System.Drawing.Point(400, 290)
        Me.lblASCIICurrentRow.Name = "lblASCIICurrentRow"
        Me.lblASCIICurrentRow.Size = New System.Drawing.Size(150, 16)
        Me.lblASCIICurrentRow.TabIndex = 2
        Me.lblASCIICurrentRow.Text = "Current row"
        Me.nudASCIICurrentRow.Location = New System.Drawing.Point(400, 308)
        Me.nudASCIICurrentRow.Maximum = New Decimal(New Integer() {999999, 0, 0, 0})
        Me.nudASCIICurrentRow.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudASCIICurrentRow.Name = "nudASCIICurrentRow"
        Me.nudASCIICurrentRow.Size = New System.Drawing.Size(90, 20)
        Me.nudASCIICurrentRow.TabIndex = 3
        Me.nudASCIICurrentRow.Value = New Decimal(New Integer() {1, 0, 0, 0})
        Me.gbComParams.Controls.Add(Me.cmbStopBit)
        Me.gbComParams.Controls.Add(Me.lblStopBit)
        Me.gbComParams.Controls.Add(Me.cmbDataBit)
        Me.gbComParams.Controls.Add(Me.lblDataBits)
        Me.gbComParams.Controls.Add(Me.cmbParity)
        Me.gbComParams.Controls.Add(Me.lblParity)
        Me.gbComParams.Controls.Add(Me.cmbBaudRate)
        Me.gbComParams.Controls.Add(Me.lblSpeed)
        Me.gbComParams.Controls.Add(Me.cmbPort)
        Me.gbComParams.Controls.Add(Me.lblPort)
        Me.gbComParams.Location = New System.Drawing.Point(8, 6)
        Me.gbComParams.Name = "gbComParams"
        Me.gbComParams.Size = New System.Drawing.Size(260, 172)
        Me.gbComParams.TabIndex = 0
        Me.gbComParams.Text = "Communication parameters"
        Me.lblPort.Location = New System.Drawing.Point(12, 25)
        Me.lblPort.Name = "lblPort"
        Me.lblPort.Size = New System.Drawing.Size(100, 16)
        Me.lblPort.TabIndex = 0
        Me.lblPort.Text = "Port"
        Me.cmbPort.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15", "16"})
        Me.cmbPort.Location = New System.Drawing.Point(120, 22)
        Me.cmbPort.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPort.Name = "cmbPort"
        Me.cmbPort.Size = New System.Drawing.Size(120, 21)
        Me.cmbPort.TabIndex = 1
        Me.lblSpeed.Location = New System.Drawing.Point(12, 53)
        Me.lblSpeed.Name = "lblSpeed"
        Me.lblSpeed.Size = New System.Drawing.Size(100, 16)
        Me.lblSpeed.TabIndex = 2
        Me.lblSpeed.Text = "Speed"
        Me.cmbBaudRate.Items.AddRange(New Object() {"1200", "2400", "4800", "9600", "19200", "38400", "57600", "115200"})
        Me.cmbBaudRate.Location = New System.Drawing.Point(120, 50)
        Me.cmbBaudRate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBaudRate.Name = "cmbBaudRate"
        Me.cmbBaudRate.Size = New System.Drawing.Size(120, 21)
        Me.cmbBaudRate.TabIndex = 3
        Me.lblParity.Location = New System.Drawing.Point(12, 81)
        Me.lblParity.Name = "lblParity"
        Me.lblParity.Size = New System.Drawing.Size(100, 16)
        Me.lblParity.TabIndex = 4
        Me.lblParity.Text = "Parity"
        Me.cmbParity.Location = New System.Drawing.Point(120, 78)
        Me.cmbParity.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbParity.Name = "cmbParity"
        Me.cmbParity.Size = New System.Drawing.Size(120, 21)
        Me.cmbParity.TabIndex = 5
        Me.lblDataBits.Location = New System.Drawing.Point(12, 109)
        Me.lblDataBits.Name = "lblDataBits"
        Me.lblDataBits.Size = New System.Drawing.Size(100, 16)
        Me.lblDataBits.TabIndex = 6
        Me.lblDataBits.Text = "Data bits"
        Me.cmbDataBit.Items.AddRange(New Object() {"5", "6", "7", "8"})
        Me.cmbDataBit.Location = New System.Drawing.Point(120, 106)
        Me.cmbDataBit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDataBit.Name = "cmbDataBit"
        Me.cmbDataBit.Size = New System.Drawing.Size(120, 21)
        Me.cmbDataBit.TabIndex = 7
        Me.lblStopBit.Location = New System.Drawing.Point(12, 137)
        Me.lblStopBit.Name = "lblStopBit"
        Me.lblStopBit.Size = New System.Drawing.Size(100, 16)
        Me.lblStopBit.TabIndex = 8
        Me.lblStopBit.Text = "Stop bit"
        Me.cmbStopBit.Items.AddRange(New Object() {"1", "2"})
        Me.cmbStopBit.Location = New System.Drawing.Point(120, 134)
        Me.cmbStopBit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbStopBit.Name = "cmbStopBit"
        Me.cmbStopBit.Size = New System.Drawing.Size(120, 21)
        Me.cmbStopBit.TabIndex = 9
        Me.gbPartCode.Controls.Add(Me.nudLastCharBarcode)
        Me.gbPartCode.Controls.Add(Me.lblRetrieveLastCharBarcode)
        Me.gbPartCode.Controls.Add(Me.nudFirstCharBarcode)
        Me.gbPartCode.Controls.Add(Me.lblRetrieveFirstCharBarcode)
        Me.gbPartCode.Controls.Add(Me.rdbPartCode)
        Me.gbPartCode.Controls.Add(Me.rdbEntireCode)
        Me.gbPartCode.Location = New System.Drawing.Point(276, 6)
        Me.gbPartCode.Name = "gbPartCode"
        Me.gbPartCode.Size = New System.Drawing.Size(276, 172)
        Me.gbPartCode.TabIndex = 1
        Me.gbPartCode.Text = "Code"
        Me.rdbEntireCode.Location = New System.Drawing.Point(12, 22)
        Me.rdbEntireCode.Checked = True
        Me.rdbEntireCode.Name = "rdbEntireCode"
        Me.rdbEntireCode.Size = New System.Drawing.Size(250, 20)
        Me.rdbEntireCode.TabIndex = 0
        Me.rdbEntireCode.Text = "Entire code"
        Me.rdbEntireCode.UseVisualStyleBackColor = True
        Me.rdbPartCode.Location = New System.Drawing.Point(12, 46)
        Me.rdbPartCode.Name = "rdbPartCode"
        Me.rdbPartCode.Size = New System.Drawing.Size(250, 20)
        Me.rdbPartCode.TabIndex = 1
        Me.rdbPartCode.Text = "Part of the code"
        Me.rdbPartCode.UseVisualStyleBackColor = True
        Me.lblRetrieveFirstCharBarcode.Location = New System.Drawing.Point(12, 80)
        Me.lblRetrieveFirstCharBarcode.Name = "lblRetrieveFirstCharBarcode"
        Me.lblRetrieveFirstCharBarcode.Size = New System.Drawing.Size(120, 16)
        Me.lblRetrieveFirstCharBarcode.TabIndex = 2
        Me.lblRetrieveFirstCharBarcode.Text = "First character"
        Me.nudFirstCharBarcode.Location = New System.Drawing.Point(140, 78)
        Me.nudFirstCharBarcode.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.nudFirstCharBarcode.Name = "nudFirstCharBarcode"
        Me.nudFirstCharBarcode.Size = New System.Drawing.Size(60, 20)
        Me.nudFirstCharBarcode.TabIndex = 3
        Me.lblRetrieveLastCharBarcode.Location = New System.Drawing.Point(12, 108)
        Me.lblRetrieveLastCharBarcode.Name = "lblRetrieveLastCharBarcode"
        Me.lblRetrieveLastCharBarcode.Size = New System.Drawing.Size(120, 16)
        Me.lblRetrieveLastCharBarcode.TabIndex = 4
        Me.lblRetrieveLastCharBarcode.Text = "Last character"
        Me.nudLastCharBarcode.Location = New System.Drawing.Point(140, 106)
        Me.nudLastCharBarcode.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.nudLastCharBarcode.Name = "nudLastCharBarcode"
        Me.nudLastCharBarcode.Size = New System.Drawing.Size(60, 20)
        Me.nudLastCharBarcode.TabIndex = 5
        Me.gbCodingInputs.Controls.Add(Me.btnUpdateAssociations)
        Me.gbCodingInputs.Controls.Add(Me.nudLastCodingInput)
        Me.gbCodingInputs.Controls.Add(Me.lblLastCodingInput)
        Me.gbCodingInputs.Controls.Add(Me.nudFirstCodingInput)
        Me.gbCodingInputs.Controls.Add(Me.lblFirstCodingInput)
        Me.gbCodingInputs.Controls.Add(Me.lblNumberOfInputs)
        Me.gbCodingInputs.Controls.Add(Me.lblNumberAvailableInputs)
        Me.gbCodingInputs.Location = New System.Drawing.Point(8, 6)
        Me.gbCodingInputs.Name = "gbCodingInputs"
        Me.gbCodingInputs.Size = New System.Drawing.Size(544, 84)
        Me.gbCodingInputs.TabIndex = 0
        Me.gbCodingInputs.Text = "Coding inputs"
        Me.lblNumberAvailableInputs.Location = New System.Drawing.Point(12, 22)
        Me.lblNumberAvailableInputs.Name = "lblNumberAvailableInputs"
        Me.lblNumberAvailableInputs.Size = New System.Drawing.Size(200, 16)
        Me.lblNumberAvailableInputs.TabIndex = 0
        Me.lblNumberAvailableInputs.Text = "Number of available inputs"
        Me.lblNumberOfInputs.Location = New System.Drawing.Point(214, 22)
        Me.lblNumberOfInputs.Name = "lblNumberOfInputs"
        Me.lblNumberOfInputs.Size = New System.Drawing.Size(60, 16)
        Me.lblNumberOfInputs.TabIndex = 1
        Me.lblNumberOfInputs.Text = "0"
        Me.lblFirstCodingInput.Location = New System.Drawing.Point(12, 52)
        Me.lblFirstCodingInput.Name = "lblFirstCodingInput"
        Me.lblFirstCodingInput.Size = New System.Drawing.Size(110, 16)
        Me.lblFirstCodingInput.TabIndex = 2
        Me.lblFirstCodingInput.Text = "First coding input"
        Me.nudFirstCodingInput.Location = New System.Drawing.Point(124, 50)
        Me.nudFirstCodingInput.Name = "nudFirstCodingInput"
        Me.nudFirstCodingInput.Size = New System.Drawing.Size(60, 20)
        Me.nudFirstCodingInput.TabIndex = 3
        Me.lblLastCodingInput.Location = New System.Drawing.Point(200, 52)
        Me.lblLastCodingInput.Name = "lblLastCodingInput"
        Me.lblLastCodingInput.Size = New System.Drawing.Size(110, 16)
        Me.lblLastCodingInput.TabIndex = 4
        Me.lblLastCodingInput.Text = "Last coding input"
        Me.nudLastCodingInput.Location = New System.Drawing.Point(312, 50)
        Me.nudLastCodingInput.Name = "nudLastCodingInput"
        Me.nudLastCodingInput.Size = New System.Drawing.Size(60, 20)
        Me.nudLastCodingInput.TabIndex = 5
        Me.btnUpdateAssociations.Location = New System.Drawing.Point(420, 48)
        Me.btnUpdateAssociations.Enabled = False
        Me.btnUpdateAssociations.Name = "btnUpdateAssociations"
        Me.btnUpdateAssociations.Size = New System.Drawing.Size(112, 25)
        Me.btnUpdateAssociations.TabIndex = 6
        Me.btnUpdateAssociations.Text = "Update"
        Me.btnUpdateAssociations.UseVisualStyleBackColor = True
        Me.gbFileInputCode.Controls.Add(Me.btnDelete)
        Me.gbFileInputCode.Controls.Add(Me.lstvInputsCodes)
        Me.gbFileInputCode.Location = New System.Drawing.Point(8, 96)
        Me.gbFileInputCode.Name = "gbFileInputCode"
        Me.gbFileInputCode.Size = New System.Drawing.Size(544, 310)
        Me.gbFileInputCode.TabIndex = 1
        Me.gbFileInputCode.Text = "Marking file of each input code"
        Me.lstvInputsCodes.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.clmnIputCode, Me.clmnSelectedFile})
        Me.lstvInputsCodes.Location = New System.Drawing.Point(12, 20)
        Me.lstvInputsCodes.FullRowSelect = True
        Me.lstvInputsCodes.HideSelection = False
        Me.lstvInputsCodes.MultiSelect = False
        Me.lstvInputsCodes.View = System.Windows.Forms.View.Details
        Me.lstvInputsCodes.Name = "lstvInputsCodes"
        Me.lstvInputsCodes.Size = New System.Drawing.Size(520, 248)
        Me.lstvInputsCodes.TabIndex = 0
        Me.clmnIputCode.Text = "Inputs code"
        Me.clmnIputCode.Width = 160
        Me.clmnSelectedFile.Text = "Selected marking file"
        Me.clmnSelectedFile.Width = 330
        Me.btnDelete.Location = New System.Drawing.Point(442, 276)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(90, 25)
        Me.btnDelete.TabIndex = 1
        Me.btnDelete.Text = "Delete"
        Me.btnDelete.UseVisualStyleBackColor = True
        Me.lblFolderPath.Location = New System.Drawing.Point(8, 10)
        Me.lblFolderPath.Name = "lblFolderPath"
        Me.lblFolderPath.Size = New System.Drawing.Size(300, 16)
        Me.lblFolderPath.TabIndex = 0
        Me.lblFolderPath.Text = "Working folder path"
        Me.txtFolderPath.Location = New System.Drawing.Point(8, 28)
        Me.txtFolderPath.Name = "txtFolderPath"
        Me.txtFolderPath.Size = New System.Drawing.Size(506, 20)
        Me.txtFolderPath.TabIndex = 1
        Me.btnBrowseFolder.Location = New System.Drawing.Point(520, 26)
        Me.btnBrowseFolder.Name = "btnBrowseFolder"
        Me.btnBrowseFolder.Size = New System.Drawing.Size(30, 23)
        Me.btnBrowseFolder.TabIndex = 2
        Me.btnBrowseFolder.Text = "..."
        Me.btnBrowseFolder.UseVisualStyleBackColor = True
        Me.gbSelectionOrder.Controls.Add(Me.rdbOlderToNewer)
        Me.gbSelectionOrder.Controls.Add(Me.rdbNewerToOlder)
        Me.gbSelectionOrder.Controls.Add(Me.rdbZA)
        Me.gbSelectionOrder.Controls.Add(Me.rdbAZ)
        Me.gbSelectionOrder.Location = New System.Drawing.Point(8, 56)
        Me.gbSelectionOrder.Name = "gbSelectionOrder"
        Me.gbSelectionOrder.Size = New System.Drawing.Size(544, 72)
        Me.gbSelectionOrder.TabIndex = 3
        Me.gbSelectionOrder.Text = "Selection order"
        Me.rdbAZ.Location = New System.Drawing.Point(12, 20)
        Me.rdbAZ.Checked = True
        Me.rdbAZ.Name = "rdbAZ"
        Me.rdbAZ.Size = New System.Drawing.Size(240, 20)
        Me.rdbAZ.TabIndex = 0
        Me.rdbAZ.Text = "From A to Z"
        Me.rdbAZ.UseVisualStyleBackColor = True
        Me.rdbZA.Location = New System.Drawing.Point(12, 44)
        Me.rdbZA.Name = "rdbZA"
        Me.rdbZA.Size = New System.Drawing.Size(240, 20)
        Me.rdbZA.TabIndex = 1
        Me.rdbZA.Text = "From Z to A"
        Me.rdbZA.UseVisualStyleBackColor = True
        Me.rdbNewerToOlder.Location = New System.Drawing.Point(270, 20)
        Me.rdbNewerToOlder.Name = "rdbNewerToOlder"
        Me.rdbNewerToOlder.Size = New System.Drawing.Size(260, 20)
        Me.rdbNewerToOlder.TabIndex = 2
        Me.rdbNewerToOlder.Text = "From newer to older"
        Me.rdbNewerToOlder.UseVisualStyleBackColor = True
        Me.rdbOlderToNewer.Location = New System.Drawing.Point(270, 44)
        Me.rdbOlderToNewer.Name = "rdbOlderToNewer"
        Me.rdbOlderToNewer.Size = New System.Drawing.Size(260, 20)
        Me.rdbOlderToNewer.TabIndex = 3
        Me.rdbOlderToNewer.Text = "From older to newer"
        Me.rdbOlderToNewer.UseVisualStyleBackColor = True
        Me.tcFolderFilesType.Controls.Add(Me.TabPage1)
        Me.tcFolderFilesType.Location = New System.Drawing.Point(8, 134)
        Me.tcFolderFilesType.Name = "tcFolderFilesType"
        Me.tcFolderFilesType.Size = New System.Drawing.Size(544, 240)
        Me.tcFolderFilesType.TabIndex = 4
        Me.TabPage1.Controls.Add(Me.nudFolderASCIIIntegratedBatchFieldIndex)
        Me.TabPage1.Controls.Add(Me.chkFolderASCIIIntegratedBatchIndex)
        Me.TabPage1.Controls.Add(Me.nudFolderASCIIMarkingFileNameFieldIndex)
        Me.TabPage1.Controls.Add(Me.lblMarkingFileNameFieldIndex)
        Me.TabPage1.Controls.Add(Me.chkFolderASCIICR)
        Me.TabPage1.Controls.Add(Me.chkFolderASCIIHeader)
        Me.TabPage1.Controls.Add(Me.cmbFolderASCIISeparator)
        Me.TabPage1.Controls.Add(Me.lblFolderASCIIFieldSeparator)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.UseVisualStyleBackColor = True
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(536, 214)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "ASCII"
        Me.lblFolderASCIIFieldSeparator.Location = New System.Drawing.Point(8, 14)
        Me.lblFolderASCIIFieldSeparator.Name = "lblFolderASCIIFieldSeparator"
        Me.lblFolderASCIIFieldSeparator.Size = New System.Drawing.Size(120, 16)
        Me.lblFolderASCIIFieldSeparator.TabIndex = 0
        Me.lblFolderASCIIFieldSeparator.Text = "Field separator"
        Me.cmbFolderASCIISeparator.Items.AddRange(New Object() {";", ",", ":", "/", "\", "|", "_", "!"})
        Me.cmbFolderASCIISeparator.Location = New System.Drawing.Point(130, 10)
        Me.cmbFolderASCIISeparator.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFolderASCIISeparator.Name = "cmbFolderASCIISeparator"
        Me.cmbFolderASCIISeparator.Size = New System.Drawing.Size(60, 21)
        Me.cmbFolderASCIISeparator.TabIndex = 1
        Me.chkFolderASCIIHeader.Location = New System.Drawing.Point(8, 42)
        Me.chkFolderASCIIHeader.Name = "chkFolderASCIIHeader"
        Me.chkFolderASCIIHeader.Size = New System.Drawing.Size(300, 20)
        Me.chkFolderASCIIHeader.TabIndex = 2
        Me.chkFolderASCIIHeader.Text = "Header"
        Me.chkFolderASCIIHeader.UseVisualStyleBackColor = True
        Me.chkFolderASCIICR.Location = New System.Drawing.Point(8, 66)
        Me.chkFolderASCIICR.Name = "chkFolderASCIICR"
        Me.chkFolderASCIICR.Size = New System.Drawing.Size(400, 20)
        Me.chkFolderASCIICR.TabIndex = 3
        Me.chkFolderASCIICR.Text = "One field per line (carriage return)"
        Me.chkFolderASCIICR.UseVisualStyleBackColor = True
        Me.lblMarkingFileNameFieldIndex.Location = New System.Drawing.Point(8, 100)
        Me.lblMarkingFileNameFieldIndex.Name = "lblMarkingFileNameFieldIndex"
        Me.lblMarkingFileNameFieldIndex.Size = New System.Drawing.Size(260, 16)
        Me.lblMarkingFileNameFieldIndex.TabIndex = 4
        Me.lblMarkingFileNameFieldIndex.Text = "Marking file name field index"
        Me.nudFolderASCIIMarkingFileNameFieldIndex.Location = New System.Drawing.Point(280, 98)
        Me.nudFolderASCIIMarkingFileNameFieldIndex.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.nudFolderASCIIMarkingFileNameFieldIndex.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudFolderASCIIMarkingFileNameFieldIndex.Name = "nudFolderASCIIMarkingFileNameFieldIndex"
        Me.nudFolderASCIIMarkingFileNameFieldIndex.Size = New System.Drawing.Size(60, 20)
        Me.nudFolderASCIIMarkingFileNameFieldIndex.TabIndex = 5
        Me.nudFolderASCIIMarkingFileNameFieldIndex.Value = New Decimal(New Integer() {1, 0, 0, 0})
        Me.chkFolderASCIIIntegratedBatchIndex.Location = New System.Drawing.Point(8, 128)
        Me.chkFolderASCIIIntegratedBatchIndex.Name = "chkFolderASCIIIntegratedBatchIndex"
        Me.chkFolderASCIIIntegratedBatchIndex.Size = New System.Drawing.Size(260, 20)
        Me.chkFolderASCIIIntegratedBatchIndex.TabIndex = 6
        Me.chkFolderASCIIIntegratedBatchIndex.Text = "Integrated batch field index"
        Me.chkFolderASCIIIntegratedBatchIndex.UseVisualStyleBackColor = True
        Me.nudFolderASCIIIntegratedBatchFieldIndex.Location = New System.Drawing.Point(280, 128)
        Me.nudFolderASCIIIntegratedBatchFieldIndex.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.nudFolderASCIIIntegratedBatchFieldIndex.Minimum = New Decimal(New Integer() {1, 0, 0, -2147483648})
        Me.nudFolderASCIIIntegratedBatchFieldIndex.Name = "nudFolderASCIIIntegratedBatchFieldIndex"
        Me.nudFolderASCIIIntegratedBatchFieldIndex.Size = New System.Drawing.Size(60, 20)
        Me.nudFolderASCIIIntegratedBatchFieldIndex.TabIndex = 7
        Me.chkDeleteFileProcessingCompleted.Location = New System.Drawing.Point(8, 384)
        Me.chkDeleteFileProcessingCompleted.Name = "chkDeleteFileProcessingCompleted"
        Me.chkDeleteFileProcessingCompleted.Size = New System.Drawing.Size(540, 20)
        Me.chkDeleteFileProcessingCompleted.TabIndex = 5
        Me.chkDeleteFileProcessingCompleted.Text = "Delete the file when processing is completed"
        Me.chkDeleteFileProcessingCompleted.UseVisualStyleBackColor = True
        Me.GroupBox1.Controls.Add(Me.chkCalnedexHeaders)
        Me.GroupBox1.Controls.Add(Me.txtCalnedexSeparator)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Button1)
        Me.GroupBox1.Controls.Add(Me.txtCalnedexFolder)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 6)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(544, 110)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.Text = "Calnedex"
        Me.Label2.Location = New System.Drawing.Point(12, 22)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(200, 16)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Folder"
        Me.txtCalnedexFolder.Location = New System.Drawing.Point(12, 40)
        Me.txtCalnedexFolder.Name = "txtCalnedexFolder"
        Me.txtCalnedexFolder.Size = New System.Drawing.Size(484, 20)
        Me.txtCalnedexFolder.TabIndex = 1
        Me.Button1.Location = New System.Drawing.Point(502, 38)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(30, 23)
        Me.Button1.TabIndex = 2
        Me.Button1.Text = "..."
        Me.Button1.UseVisualStyleBackColor = True
        Me.Label1.Location = New System.Drawing.Point(12, 74)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(100, 16)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Field separator"
        Me.txtCalnedexSeparator.Location = New System.Drawing.Point(114, 71)
        Me.txtCalnedexSeparator.MaxLength = 1
        Me.txtCalnedexSeparator.Name = "txtCalnedexSeparator"
        Me.txtCalnedexSeparator.Size = New System.Drawing.Size(30, 20)
        Me.txtCalnedexSeparator.TabIndex = 4
        Me.chkCalnedexHeaders.Location = New System.Drawing.Point(160, 72)
        Me.chkCalnedexHeaders.Name = "chkCalnedexHeaders"
        Me.chkCalnedexHeaders.Size = New System.Drawing.Size(200, 20)
        Me.chkCalnedexHeaders.TabIndex = 5
        Me.chkCalnedexHeaders.Text = "Headers"
        Me.chkCalnedexHeaders.UseVisualStyleBackColor = True
        Me.btnOk.Location = New System.Drawing.Point(404, 460)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(80, 25)
        Me.btnOk.TabIndex = 1
        Me.btnOk.Text = "OK"
        Me.btnOk.UseVisualStyleBackColor = True
        Me.btnCancel.Location = New System.Drawing.Point(492, 460)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(80, 25)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'frmSelectionModeConfiguration
        '
        Me.AcceptButton = Me.btnOk
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(584, 493)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.MainTab)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSelectionModeConfiguration"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Selection modes configuration"
        Me.MainTab.ResumeLayout(False)
        Me.tabAccess.ResumeLayout(False)
        Me.tabAccess.PerformLayout()
        Me.tabExcel.ResumeLayout(False)
        Me.tabExcel.PerformLayout()
        Me.tabASCII.ResumeLayout(False)
        Me.tabASCII.PerformLayout()
        Me.tabBarcode.ResumeLayout(False)
        Me.tabBarcode.PerformLayout()
        Me.tabInputs.ResumeLayout(False)
        Me.tabInputs.PerformLayout()
        Me.tabFolderScanning.ResumeLayout(False)
        Me.tabFolderScanning.PerformLayout()
        Me.tabCalnedex.ResumeLayout(False)
        Me.tabCalnedex.PerformLayout()
        Me.gbAccessFileStructure.ResumeLayout(False)
        Me.gbAccessFileStructure.PerformLayout()
        Me.gbFieldAccessSpecifications.ResumeLayout(False)
        Me.gbFieldAccessSpecifications.PerformLayout()
        Me.gbExcelFileStructure.ResumeLayout(False)
        Me.gbExcelFileStructure.PerformLayout()
        Me.gbFieldExcelSpecifications.ResumeLayout(False)
        Me.gbFieldExcelSpecifications.PerformLayout()
        Me.gbFileStructure.ResumeLayout(False)
        Me.gbFileStructure.PerformLayout()
        Me.gbFieldASCIISpecifications.ResumeLayout(False)
        Me.gbFieldASCIISpecifications.PerformLayout()
        Me.gbComParams.ResumeLayout(False)
        Me.gbComParams.PerformLayout()
        Me.gbPartCode.ResumeLayout(False)
        Me.gbPartCode.PerformLayout()
        Me.gbCodingInputs.ResumeLayout(False)
        Me.gbCodingInputs.PerformLayout()
        Me.gbFileInputCode.ResumeLayout(False)
        Me.gbFileInputCode.PerformLayout()
        Me.gbSelectionOrder.ResumeLayout(False)
        Me.gbSelectionOrder.PerformLayout()
        Me.tcFolderFilesType.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.nudFirstCharAccess, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudLastCharAccess, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudAccessCurrentRow, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudFirstCharExcel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudLastCharExcel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudExcelCurrentRow, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudFirstCharASCII, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudLastCharASCII, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudASCIICurrentRow, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudFirstCharBarcode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudLastCharBarcode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudFirstCodingInput, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudLastCodingInput, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudFolderASCIIMarkingFileNameFieldIndex, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudFolderASCIIIntegratedBatchFieldIndex, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
