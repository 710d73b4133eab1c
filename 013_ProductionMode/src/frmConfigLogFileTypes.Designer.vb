Partial Class frmConfigLogFileTypes
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    Friend WithEvents MainTab As System.Windows.Forms.TabControl
    Friend WithEvents tabASCII As System.Windows.Forms.TabPage
    Friend WithEvents tabExcel As System.Windows.Forms.TabPage
    Friend WithEvents gbASCIILogFileParameters As System.Windows.Forms.GroupBox
    Friend WithEvents txtASCIIAccessPath As System.Windows.Forms.TextBox
    Friend WithEvents btnBrowseASCII As System.Windows.Forms.Button
    Friend WithEvents rdbSingleLogFile As System.Windows.Forms.RadioButton
    Friend WithEvents txtASCIIFilename As System.Windows.Forms.TextBox
    Friend WithEvents rdbSeveralLogFiles As System.Windows.Forms.RadioButton
    Friend WithEvents lblFileType As System.Windows.Forms.Label
    Friend WithEvents cmbFilesType As System.Windows.Forms.ComboBox
    Friend WithEvents gbFileStructure As System.Windows.Forms.GroupBox
    Friend WithEvents txtASCIIFieldSeparator As System.Windows.Forms.TextBox
    Friend WithEvents lblFieldSeparator As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents rdbVariable As System.Windows.Forms.RadioButton
    Friend WithEvents rdbFixed As System.Windows.Forms.RadioButton
    Friend WithEvents nudFixedWidth As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblASCIIAccessPath As System.Windows.Forms.Label
    Friend WithEvents lblASCIIFilename As System.Windows.Forms.Label
    Friend WithEvents lblASCIILogsFilename As System.Windows.Forms.Label
    Friend WithEvents gbSpreadsheetStructure As System.Windows.Forms.GroupBox
    Friend WithEvents gbExcelLogFileParameters As System.Windows.Forms.GroupBox
    Friend WithEvents lblExcelLogsFilename As System.Windows.Forms.Label
    Friend WithEvents lblSpreadsheetsType As System.Windows.Forms.Label
    Friend WithEvents rdbSeveralSpreadsheets As System.Windows.Forms.RadioButton
    Friend WithEvents txtExcelFilename As System.Windows.Forms.TextBox
    Friend WithEvents lblExcelFilename As System.Windows.Forms.Label
    Friend WithEvents rdbSingleSpreadsheet As System.Windows.Forms.RadioButton
    Friend WithEvents btnBrowseExcel As System.Windows.Forms.Button
    Friend WithEvents txtExcelAccessPath As System.Windows.Forms.TextBox
    Friend WithEvents lblExcelAccessPath As System.Windows.Forms.Label
    Friend WithEvents txtASCIILogsFilename As System.Windows.Forms.TextBox
    Friend WithEvents txtExcelLogsFilename As System.Windows.Forms.TextBox
    Friend WithEvents cmbSpreadsheetsType As System.Windows.Forms.ComboBox
    Friend WithEvents chkASCIIHeader As System.Windows.Forms.CheckBox
    Friend WithEvents chkExcelHeader As System.Windows.Forms.CheckBox
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOk As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.MainTab = New System.Windows.Forms.TabControl
        Me.tabASCII = New System.Windows.Forms.TabPage
        Me.gbFileStructure = New System.Windows.Forms.GroupBox
        Me.nudFixedWidth = New System.Windows.Forms.NumericUpDown
        Me.rdbFixed = New System.Windows.Forms.RadioButton
        Me.rdbVariable = New System.Windows.Forms.RadioButton
        Me.Label2 = New System.Windows.Forms.Label
        Me.chkASCIIHeader = New System.Windows.Forms.CheckBox
        Me.lblFieldSeparator = New System.Windows.Forms.Label
        Me.txtASCIIFieldSeparator = New System.Windows.Forms.TextBox
        Me.gbASCIILogFileParameters = New System.Windows.Forms.GroupBox
        Me.txtASCIILogsFilename = New System.Windows.Forms.TextBox
        Me.cmbFilesType = New System.Windows.Forms.ComboBox
        Me.lblASCIILogsFilename = New System.Windows.Forms.Label
        Me.lblFileType = New System.Windows.Forms.Label
        Me.rdbSeveralLogFiles = New System.Windows.Forms.RadioButton
        Me.txtASCIIFilename = New System.Windows.Forms.TextBox
        Me.lblASCIIFilename = New System.Windows.Forms.Label
        Me.rdbSingleLogFile = New System.Windows.Forms.RadioButton
        Me.btnBrowseASCII = New System.Windows.Forms.Button
        Me.txtASCIIAccessPath = New System.Windows.Forms.TextBox
        Me.lblASCIIAccessPath = New System.Windows.Forms.Label
        Me.tabExcel = New System.Windows.Forms.TabPage
        Me.gbSpreadsheetStructure = New System.Windows.Forms.GroupBox
        Me.chkExcelHeader = New System.Windows.Forms.CheckBox
        Me.gbExcelLogFileParameters = New System.Windows.Forms.GroupBox
        Me.txtExcelLogsFilename = New System.Windows.Forms.TextBox
        Me.cmbSpreadsheetsType = New System.Windows.Forms.ComboBox
        Me.lblExcelLogsFilename = New System.Windows.Forms.Label
        Me.lblSpreadsheetsType = New System.Windows.Forms.Label
        Me.rdbSeveralSpreadsheets = New System.Windows.Forms.RadioButton
        Me.txtExcelFilename = New System.Windows.Forms.TextBox
        Me.lblExcelFilename = New System.Windows.Forms.Label
        Me.rdbSingleSpreadsheet = New System.Windows.Forms.RadioButton
        Me.btnBrowseExcel = New System.Windows.Forms.Button
        Me.txtExcelAccessPath = New System.Windows.Forms.TextBox
        Me.lblExcelAccessPath = New System.Windows.Forms.Label
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOk = New System.Windows.Forms.Button
        Me.MainTab.SuspendLayout()
        Me.tabASCII.SuspendLayout()
        Me.gbFileStructure.SuspendLayout()
        CType(Me.nudFixedWidth, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbASCIILogFileParameters.SuspendLayout()
        Me.tabExcel.SuspendLayout()
        Me.gbSpreadsheetStructure.SuspendLayout()
        Me.gbExcelLogFileParameters.SuspendLayout()
        Me.SuspendLayout()
        '
        'MainTab
        '
        Me.MainTab.Controls.Add(Me.tabASCII)
        Me.MainTab.Controls.Add(Me.tabExcel)
        Me.MainTab.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MainTab.Location = New System.Drawing.Point(8, 8)
        Me.MainTab.Name = "MainTab"
        Me.MainTab.SelectedIndex = 0
        Me.MainTab.Size = New System.Drawing.Size(504, 360)
        Me.MainTab.TabIndex = 0
        '
        'tabASCII
        '
        Me.tabASCII.Controls.Add(Me.gbFileStructure)
        Me.tabASCII.Controls.Add(Me.gbASCIILogFileParameters)
        Me.tabASCII.Location = New System.Drawing.Point(4, 25)
        Me.tabASCII.Name = "tabASCII"
        Me.tabASCII.Size = New System.Drawing.Size(496, 331)
        Me.tabASCII.TabIndex = 0
        Me.tabASCII.Text = "ASCII Log File"
        '
        'gbFileStructure
        '
        Me.gbFileStructure.Controls.Add(Me.nudFixedWidth)
        Me.gbFileStructure.Controls.Add(Me.rdbFixed)
        Me.gbFileStructure.Controls.Add(Me.rdbVariable)
        Me.gbFileStructure.Controls.Add(Me.Label2)
        Me.gbFileStructure.Controls.Add(Me.chkASCIIHeader)
        Me.gbFileStructure.Controls.Add(Me.lblFieldSeparator)
        Me.gbFileStructure.Controls.Add(Me.txtASCIIFieldSeparator)
        Me.gbFileStructure.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbFileStructure.Location = New System.Drawing.Point(8, 208)
        Me.gbFileStructure.Name = "gbFileStructure"
        Me.gbFileStructure.Size = New System.Drawing.Size(480, 104)
        Me.gbFileStructure.TabIndex = 1
        Me.gbFileStructure.TabStop = False
        Me.gbFileStructure.Text = "Structure of the file(s)"
        '
        'nudFixedWidth
        '
        Me.nudFixedWidth.Location = New System.Drawing.Point(392, 48)
        Me.nudFixedWidth.Maximum = New Decimal(New Integer() {128, 0, 0, 0})
        Me.nudFixedWidth.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudFixedWidth.Name = "nudFixedWidth"
        Me.nudFixedWidth.Size = New System.Drawing.Size(56, 22)
        Me.nudFixedWidth.TabIndex = 13
        Me.nudFixedWidth.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nudFixedWidth.Value = New Decimal(New Integer() {20, 0, 0, 0})
        '
        'rdbFixed
        '
        Me.rdbFixed.Checked = True
        Me.rdbFixed.Location = New System.Drawing.Point(264, 48)
        Me.rdbFixed.Name = "rdbFixed"
        Me.rdbFixed.Size = New System.Drawing.Size(120, 24)
        Me.rdbFixed.TabIndex = 12
        Me.rdbFixed.TabStop = True
        Me.rdbFixed.Text = "Fixed"
        '
        'rdbVariable
        '
        Me.rdbVariable.Location = New System.Drawing.Point(136, 48)
        Me.rdbVariable.Name = "rdbVariable"
        Me.rdbVariable.Size = New System.Drawing.Size(120, 24)
        Me.rdbVariable.TabIndex = 11
        Me.rdbVariable.Text = "Variable"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(125, 23)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "Column width :"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chkASCIIHeader
        '
        Me.chkASCIIHeader.Checked = True
        Me.chkASCIIHeader.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkASCIIHeader.Location = New System.Drawing.Point(8, 72)
        Me.chkASCIIHeader.Name = "chkASCIIHeader"
        Me.chkASCIIHeader.Size = New System.Drawing.Size(300, 24)
        Me.chkASCIIHeader.TabIndex = 9
        Me.chkASCIIHeader.Text = "Header on first line"
        '
        'lblFieldSeparator
        '
        Me.lblFieldSeparator.Location = New System.Drawing.Point(8, 24)
        Me.lblFieldSeparator.Name = "lblFieldSeparator"
        Me.lblFieldSeparator.Size = New System.Drawing.Size(125, 23)
        Me.lblFieldSeparator.TabIndex = 8
        Me.lblFieldSeparator.Text = "Field separator :"
        Me.lblFieldSeparator.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtASCIIFieldSeparator
        '
        Me.txtASCIIFieldSeparator.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtASCIIFieldSeparator.Location = New System.Drawing.Point(136, 24)
        Me.txtASCIIFieldSeparator.MaxLength = 1
        Me.txtASCIIFieldSeparator.Name = "txtASCIIFieldSeparator"
        Me.txtASCIIFieldSeparator.Size = New System.Drawing.Size(24, 22)
        Me.txtASCIIFieldSeparator.TabIndex = 0
        Me.txtASCIIFieldSeparator.Text = ";"
        Me.txtASCIIFieldSeparator.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'gbASCIILogFileParameters
        '
        Me.gbASCIILogFileParameters.Controls.Add(Me.txtASCIILogsFilename)
        Me.gbASCIILogFileParameters.Controls.Add(Me.cmbFilesType)
        Me.gbASCIILogFileParameters.Controls.Add(Me.lblASCIILogsFilename)
        Me.gbASCIILogFileParameters.Controls.Add(Me.lblFileType)
        Me.gbASCIILogFileParameters.Controls.Add(Me.rdbSeveralLogFiles)
        Me.gbASCIILogFileParameters.Controls.Add(Me.txtASCIIFilename)
        Me.gbASCIILogFileParameters.Controls.Add(Me.lblASCIIFilename)
        Me.gbASCIILogFileParameters.Controls.Add(Me.rdbSingleLogFile)
        Me.gbASCIILogFileParameters.Controls.Add(Me.btnBrowseASCII)
        Me.gbASCIILogFileParameters.Controls.Add(Me.txtASCIIAccessPath)
        Me.gbASCIILogFileParameters.Controls.Add(Me.lblASCIIAccessPath)
        Me.gbASCIILogFileParameters.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbASCIILogFileParameters.Location = New System.Drawing.Point(8, 8)
        Me.gbASCIILogFileParameters.Name = "gbASCIILogFileParameters"
        Me.gbASCIILogFileParameters.Size = New System.Drawing.Size(480, 192)
        Me.gbASCIILogFileParameters.TabIndex = 0
        Me.gbASCIILogFileParameters.TabStop = False
        Me.gbASCIILogFileParameters.Text = "ASCII Log File Parameters"
        '
        'txtASCIILogsFilename
        '
        Me.txtASCIILogsFilename.Location = New System.Drawing.Point(136, 162)
        Me.txtASCIILogsFilename.Name = "txtASCIILogsFilename"
        Me.txtASCIILogsFilename.ReadOnly = True
        Me.txtASCIILogsFilename.Size = New System.Drawing.Size(150, 22)
        Me.txtASCIILogsFilename.TabIndex = 10
        Me.txtASCIILogsFilename.Text = "2010.hst"
        '
        'cmbFilesType
        '
        Me.cmbFilesType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFilesType.Items.AddRange(New Object() {"Log file per year", "Log file per month", "Log file per week", "Log file per day"})
        Me.cmbFilesType.Location = New System.Drawing.Point(136, 137)
        Me.cmbFilesType.Name = "cmbFilesType"
        Me.cmbFilesType.Size = New System.Drawing.Size(152, 24)
        Me.cmbFilesType.TabIndex = 9
        '
        'lblASCIILogsFilename
        '
        Me.lblASCIILogsFilename.Location = New System.Drawing.Point(8, 160)
        Me.lblASCIILogsFilename.Name = "lblASCIILogsFilename"
        Me.lblASCIILogsFilename.Size = New System.Drawing.Size(125, 23)
        Me.lblASCIILogsFilename.TabIndex = 8
        Me.lblASCIILogsFilename.Text = "Filename :"
        Me.lblASCIILogsFilename.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblFileType
        '
        Me.lblFileType.Location = New System.Drawing.Point(8, 136)
        Me.lblFileType.Name = "lblFileType"
        Me.lblFileType.Size = New System.Drawing.Size(125, 23)
        Me.lblFileType.TabIndex = 7
        Me.lblFileType.Text = "Type of files :"
        Me.lblFileType.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'rdbSeveralLogFiles
        '
        Me.rdbSeveralLogFiles.Location = New System.Drawing.Point(30, 112)
        Me.rdbSeveralLogFiles.Name = "rdbSeveralLogFiles"
        Me.rdbSeveralLogFiles.Size = New System.Drawing.Size(300, 24)
        Me.rdbSeveralLogFiles.TabIndex = 6
        Me.rdbSeveralLogFiles.Text = "Generate several log files"
        '
        'txtASCIIFilename
        '
        Me.txtASCIIFilename.Location = New System.Drawing.Point(136, 80)
        Me.txtASCIIFilename.Name = "txtASCIIFilename"
        Me.txtASCIIFilename.Size = New System.Drawing.Size(150, 22)
        Me.txtASCIIFilename.TabIndex = 5
        Me.txtASCIIFilename.Text = "Histo.hst"
        '
        'lblASCIIFilename
        '
        Me.lblASCIIFilename.Location = New System.Drawing.Point(8, 80)
        Me.lblASCIIFilename.Name = "lblASCIIFilename"
        Me.lblASCIIFilename.Size = New System.Drawing.Size(125, 23)
        Me.lblASCIIFilename.TabIndex = 4
        Me.lblASCIIFilename.Text = "Filename :"
        Me.lblASCIIFilename.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'rdbSingleLogFile
        '
        Me.rdbSingleLogFile.Checked = True
        Me.rdbSingleLogFile.Location = New System.Drawing.Point(30, 56)
        Me.rdbSingleLogFile.Name = "rdbSingleLogFile"
        Me.rdbSingleLogFile.Size = New System.Drawing.Size(300, 24)
        Me.rdbSingleLogFile.TabIndex = 3
        Me.rdbSingleLogFile.TabStop = True
        Me.rdbSingleLogFile.Text = "Generate a single log file"
        '
        'btnBrowseASCII
        '
        Me.btnBrowseASCII.BackColor = System.Drawing.Color.FromArgb(CType(CType(9, Byte), Integer), CType(CType(173, Byte), Integer), CType(CType(20, Byte), Integer))
        Me.btnBrowseASCII.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnBrowseASCII.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBrowseASCII.Image = My.Resources.Images.browse
        Me.btnBrowseASCII.Location = New System.Drawing.Point(440, 24)
        Me.btnBrowseASCII.Name = "btnBrowseASCII"
        Me.btnBrowseASCII.Size = New System.Drawing.Size(32, 23)
        Me.btnBrowseASCII.TabIndex = 2
        Me.btnBrowseASCII.Text = "..."
        Me.btnBrowseASCII.UseVisualStyleBackColor = False
        '
        'txtASCIIAccessPath
        '
        Me.txtASCIIAccessPath.Location = New System.Drawing.Point(136, 24)
        Me.txtASCIIAccessPath.Name = "txtASCIIAccessPath"
        Me.txtASCIIAccessPath.ReadOnly = True
        Me.txtASCIIAccessPath.Size = New System.Drawing.Size(296, 22)
        Me.txtASCIIAccessPath.TabIndex = 1
        '
        'lblASCIIAccessPath
        '
        Me.lblASCIIAccessPath.Location = New System.Drawing.Point(8, 24)
        Me.lblASCIIAccessPath.Name = "lblASCIIAccessPath"
        Me.lblASCIIAccessPath.Size = New System.Drawing.Size(125, 23)
        Me.lblASCIIAccessPath.TabIndex = 0
        Me.lblASCIIAccessPath.Text = "Access path :"
        Me.lblASCIIAccessPath.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tabExcel
        '
        Me.tabExcel.Controls.Add(Me.gbSpreadsheetStructure)
        Me.tabExcel.Controls.Add(Me.gbExcelLogFileParameters)
        Me.tabExcel.Location = New System.Drawing.Point(4, 25)
        Me.tabExcel.Name = "tabExcel"
        Me.tabExcel.Size = New System.Drawing.Size(496, 331)
        Me.tabExcel.TabIndex = 1
        Me.tabExcel.Text = "Excel Log File"
        '
        'gbSpreadsheetStructure
        '
        Me.gbSpreadsheetStructure.Controls.Add(Me.chkExcelHeader)
        Me.gbSpreadsheetStructure.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbSpreadsheetStructure.Location = New System.Drawing.Point(8, 211)
        Me.gbSpreadsheetStructure.Name = "gbSpreadsheetStructure"
        Me.gbSpreadsheetStructure.Size = New System.Drawing.Size(480, 53)
        Me.gbSpreadsheetStructure.TabIndex = 3
        Me.gbSpreadsheetStructure.TabStop = False
        Me.gbSpreadsheetStructure.Text = "Spreadsheet(s) structure"
        '
        'chkExcelHeader
        '
        Me.chkExcelHeader.Checked = True
        Me.chkExcelHeader.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkExcelHeader.Location = New System.Drawing.Point(8, 24)
        Me.chkExcelHeader.Name = "chkExcelHeader"
        Me.chkExcelHeader.Size = New System.Drawing.Size(300, 24)
        Me.chkExcelHeader.TabIndex = 9
        Me.chkExcelHeader.Text = "Header on first line"
        '
        'gbExcelLogFileParameters
        '
        Me.gbExcelLogFileParameters.Controls.Add(Me.txtExcelLogsFilename)
        Me.gbExcelLogFileParameters.Controls.Add(Me.cmbSpreadsheetsType)
        Me.gbExcelLogFileParameters.Controls.Add(Me.lblExcelLogsFilename)
        Me.gbExcelLogFileParameters.Controls.Add(Me.lblSpreadsheetsType)
        Me.gbExcelLogFileParameters.Controls.Add(Me.rdbSeveralSpreadsheets)
        Me.gbExcelLogFileParameters.Controls.Add(Me.txtExcelFilename)
        Me.gbExcelLogFileParameters.Controls.Add(Me.lblExcelFilename)
        Me.gbExcelLogFileParameters.Controls.Add(Me.rdbSingleSpreadsheet)
        Me.gbExcelLogFileParameters.Controls.Add(Me.btnBrowseExcel)
        Me.gbExcelLogFileParameters.Controls.Add(Me.txtExcelAccessPath)
        Me.gbExcelLogFileParameters.Controls.Add(Me.lblExcelAccessPath)
        Me.gbExcelLogFileParameters.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbExcelLogFileParameters.Location = New System.Drawing.Point(8, 11)
        Me.gbExcelLogFileParameters.Name = "gbExcelLogFileParameters"
        Me.gbExcelLogFileParameters.Size = New System.Drawing.Size(480, 192)
        Me.gbExcelLogFileParameters.TabIndex = 2
        Me.gbExcelLogFileParameters.TabStop = False
        Me.gbExcelLogFileParameters.Text = "Excel Log File Parameters"
        '
        'txtExcelLogsFilename
        '
        Me.txtExcelLogsFilename.Location = New System.Drawing.Point(136, 162)
        Me.txtExcelLogsFilename.Name = "txtExcelLogsFilename"
        Me.txtExcelLogsFilename.ReadOnly = True
        Me.txtExcelLogsFilename.Size = New System.Drawing.Size(150, 22)
        Me.txtExcelLogsFilename.TabIndex = 10
        Me.txtExcelLogsFilename.Text = "YYYY.xls"
        '
        'cmbSpreadsheetsType
        '
        Me.cmbSpreadsheetsType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSpreadsheetsType.Items.AddRange(New Object() {"One spreadsheet per year", "One spreadsheet per month", "One spreadsheet per week"})
        Me.cmbSpreadsheetsType.Location = New System.Drawing.Point(136, 137)
        Me.cmbSpreadsheetsType.Name = "cmbSpreadsheetsType"
        Me.cmbSpreadsheetsType.Size = New System.Drawing.Size(152, 24)
        Me.cmbSpreadsheetsType.TabIndex = 9
        '
        'lblExcelLogsFilename
        '
        Me.lblExcelLogsFilename.Location = New System.Drawing.Point(8, 160)
        Me.lblExcelLogsFilename.Name = "lblExcelLogsFilename"
        Me.lblExcelLogsFilename.Size = New System.Drawing.Size(125, 23)
        Me.lblExcelLogsFilename.TabIndex = 8
        Me.lblExcelLogsFilename.Text = "Filename :"
        Me.lblExcelLogsFilename.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSpreadsheetsType
        '
        Me.lblSpreadsheetsType.Location = New System.Drawing.Point(8, 136)
        Me.lblSpreadsheetsType.Name = "lblSpreadsheetsType"
        Me.lblSpreadsheetsType.Size = New System.Drawing.Size(125, 23)
        Me.lblSpreadsheetsType.TabIndex = 7
        Me.lblSpreadsheetsType.Text = "Spreadsheets type :"
        Me.lblSpreadsheetsType.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'rdbSeveralSpreadsheets
        '
        Me.rdbSeveralSpreadsheets.Location = New System.Drawing.Point(30, 112)
        Me.rdbSeveralSpreadsheets.Name = "rdbSeveralSpreadsheets"
        Me.rdbSeveralSpreadsheets.Size = New System.Drawing.Size(300, 24)
        Me.rdbSeveralSpreadsheets.TabIndex = 6
        Me.rdbSeveralSpreadsheets.Text = "Generate several log files"
        '
        'txtExcelFilename
        '
        Me.txtExcelFilename.Location = New System.Drawing.Point(136, 80)
        Me.txtExcelFilename.Name = "txtExcelFilename"
        Me.txtExcelFilename.Size = New System.Drawing.Size(150, 22)
        Me.txtExcelFilename.TabIndex = 5
        Me.txtExcelFilename.Text = "Histo.xls"
        '
        'lblExcelFilename
        '
        Me.lblExcelFilename.Location = New System.Drawing.Point(8, 80)
        Me.lblExcelFilename.Name = "lblExcelFilename"
        Me.lblExcelFilename.Size = New System.Drawing.Size(125, 23)
        Me.lblExcelFilename.TabIndex = 4
        Me.lblExcelFilename.Text = "Filename :"
        Me.lblExcelFilename.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'rdbSingleSpreadsheet
        '
        Me.rdbSingleSpreadsheet.Checked = True
        Me.rdbSingleSpreadsheet.Location = New System.Drawing.Point(30, 56)
        Me.rdbSingleSpreadsheet.Name = "rdbSingleSpreadsheet"
        Me.rdbSingleSpreadsheet.Size = New System.Drawing.Size(300, 24)
        Me.rdbSingleSpreadsheet.TabIndex = 3
        Me.rdbSingleSpreadsheet.TabStop = True
        Me.rdbSingleSpreadsheet.Text = "Generate a single log file"
        '
        'btnBrowseExcel
        '
        Me.btnBrowseExcel.BackColor = System.Drawing.Color.FromArgb(CType(CType(9, Byte), Integer), CType(CType(173, Byte), Integer), CType(CType(20, Byte), Integer))
        Me.btnBrowseExcel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnBrowseExcel.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBrowseExcel.Image = My.Resources.Images.browse
        Me.btnBrowseExcel.Location = New System.Drawing.Point(440, 24)
        Me.btnBrowseExcel.Name = "btnBrowseExcel"
        Me.btnBrowseExcel.Size = New System.Drawing.Size(32, 23)
        Me.btnBrowseExcel.TabIndex = 2
        Me.btnBrowseExcel.Text = "..."
        Me.btnBrowseExcel.UseVisualStyleBackColor = False
        '
        'txtExcelAccessPath
        '
        Me.txtExcelAccessPath.Location = New System.Drawing.Point(136, 24)
        Me.txtExcelAccessPath.Name = "txtExcelAccessPath"
        Me.txtExcelAccessPath.ReadOnly = True
        Me.txtExcelAccessPath.Size = New System.Drawing.Size(296, 22)
        Me.txtExcelAccessPath.TabIndex = 1
        '
        'lblExcelAccessPath
        '
        Me.lblExcelAccessPath.Location = New System.Drawing.Point(8, 24)
        Me.lblExcelAccessPath.Name = "lblExcelAccessPath"
        Me.lblExcelAccessPath.Size = New System.Drawing.Size(125, 23)
        Me.lblExcelAccessPath.TabIndex = 0
        Me.lblExcelAccessPath.Text = "Access path :"
        Me.lblExcelAccessPath.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(9, Byte), Integer), CType(CType(173, Byte), Integer), CType(CType(20, Byte), Integer))
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(392, 368)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(120, 40)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'btnOk
        '
        Me.btnOk.BackColor = System.Drawing.Color.FromArgb(CType(CType(9, Byte), Integer), CType(CType(173, Byte), Integer), CType(CType(20, Byte), Integer))
        Me.btnOk.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnOk.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOk.Location = New System.Drawing.Point(266, 368)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(120, 40)
        Me.btnOk.TabIndex = 2
        Me.btnOk.Text = "OK"
        Me.btnOk.UseVisualStyleBackColor = False
        '
        'frmConfigLogFileTypes
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(175, Byte), Integer), CType(CType(175, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(520, 410)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.MainTab)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Name = "frmConfigLogFileTypes"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Configuration of Log File Types"
        Me.MainTab.ResumeLayout(False)
        Me.tabASCII.ResumeLayout(False)
        Me.gbFileStructure.ResumeLayout(False)
        Me.gbFileStructure.PerformLayout()
        CType(Me.nudFixedWidth, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbASCIILogFileParameters.ResumeLayout(False)
        Me.gbASCIILogFileParameters.PerformLayout()
        Me.tabExcel.ResumeLayout(False)
        Me.gbSpreadsheetStructure.ResumeLayout(False)
        Me.gbExcelLogFileParameters.ResumeLayout(False)
        Me.gbExcelLogFileParameters.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
