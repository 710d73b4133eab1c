Partial Class frmCurrentSelectionMode
    Inherits System.Windows.Forms.Form

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents btnSettingFolderScanning As System.Windows.Forms.Button
    Friend WithEvents rbFolderScanning As System.Windows.Forms.RadioButton
    Friend WithEvents pbFolderScanning As System.Windows.Forms.PictureBox
    Friend WithEvents txtCurrentSelectionMode As System.Windows.Forms.TextBox
    Friend WithEvents gbProductionModeSelection As System.Windows.Forms.GroupBox
    Friend WithEvents pctAccess As System.Windows.Forms.PictureBox
    Friend WithEvents rdbAccess As System.Windows.Forms.RadioButton
    Friend WithEvents btnSettingAccess As System.Windows.Forms.Button
    Friend WithEvents chkAutomaticStart As System.Windows.Forms.CheckBox
    Friend WithEvents chkAutomaticSave As System.Windows.Forms.CheckBox
    Friend WithEvents lblAttemptsDelay As System.Windows.Forms.Label
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents rdbASCII As System.Windows.Forms.RadioButton
    Friend WithEvents btnSettingASCII As System.Windows.Forms.Button
    Friend WithEvents pctASCII As System.Windows.Forms.PictureBox
    Friend WithEvents rdbExcel As System.Windows.Forms.RadioButton
    Friend WithEvents pctExcel As System.Windows.Forms.PictureBox
    Friend WithEvents btnSettingExcel As System.Windows.Forms.Button
    Friend WithEvents nudIntervalAttempts As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtMarkingFilesDirectory As System.Windows.Forms.TextBox
    Friend WithEvents btnBrowseMarkingFilesDirectory As System.Windows.Forms.Button
    Friend WithEvents rdbManual As System.Windows.Forms.RadioButton
    Friend WithEvents rdbInputs As System.Windows.Forms.RadioButton
    Friend WithEvents btnSettingInputs As System.Windows.Forms.Button
    Friend WithEvents rdbBarcode As System.Windows.Forms.RadioButton
    Friend WithEvents btnSettingBarcode As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents pctInputs As System.Windows.Forms.PictureBox
    Friend WithEvents pctBarcode As System.Windows.Forms.PictureBox
    Friend WithEvents gbMarkingFilesDirectory As System.Windows.Forms.GroupBox

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.txtCurrentSelectionMode = New System.Windows.Forms.TextBox()
        Me.gbProductionModeSelection = New System.Windows.Forms.GroupBox()
        Me.btnSettingFolderScanning = New System.Windows.Forms.Button()
        Me.rbFolderScanning = New System.Windows.Forms.RadioButton()
        Me.pbFolderScanning = New System.Windows.Forms.PictureBox()
        Me.rdbManual = New System.Windows.Forms.RadioButton()
        Me.rdbInputs = New System.Windows.Forms.RadioButton()
        Me.btnSettingInputs = New System.Windows.Forms.Button()
        Me.rdbBarcode = New System.Windows.Forms.RadioButton()
        Me.btnSettingBarcode = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.pctInputs = New System.Windows.Forms.PictureBox()
        Me.pctBarcode = New System.Windows.Forms.PictureBox()
        Me.rdbExcel = New System.Windows.Forms.RadioButton()
        Me.pctExcel = New System.Windows.Forms.PictureBox()
        Me.btnSettingExcel = New System.Windows.Forms.Button()
        Me.rdbASCII = New System.Windows.Forms.RadioButton()
        Me.btnSettingASCII = New System.Windows.Forms.Button()
        Me.rdbAccess = New System.Windows.Forms.RadioButton()
        Me.pctASCII = New System.Windows.Forms.PictureBox()
        Me.pctAccess = New System.Windows.Forms.PictureBox()
        Me.btnSettingAccess = New System.Windows.Forms.Button()
        Me.chkAutomaticStart = New System.Windows.Forms.CheckBox()
        Me.chkAutomaticSave = New System.Windows.Forms.CheckBox()
        Me.nudIntervalAttempts = New System.Windows.Forms.NumericUpDown()
        Me.lblAttemptsDelay = New System.Windows.Forms.Label()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.gbMarkingFilesDirectory = New System.Windows.Forms.GroupBox()
        Me.txtMarkingFilesDirectory = New System.Windows.Forms.TextBox()
        Me.btnBrowseMarkingFilesDirectory = New System.Windows.Forms.Button()
        Me.gbProductionModeSelection.SuspendLayout()
        CType(Me.pbFolderScanning, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctInputs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctBarcode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctExcel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctASCII, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctAccess, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudIntervalAttempts, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbMarkingFilesDirectory.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtCurrentSelectionMode
        '
        Me.txtCurrentSelectionMode.BackColor = System.Drawing.Color.FromArgb(CType(CType(9, Byte), Integer), CType(CType(173, Byte), Integer), CType(CType(20, Byte), Integer))
        Me.txtCurrentSelectionMode.Enabled = False
        Me.txtCurrentSelectionMode.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCurrentSelectionMode.Location = New System.Drawing.Point(8, 8)
        Me.txtCurrentSelectionMode.Multiline = True
        Me.txtCurrentSelectionMode.Name = "txtCurrentSelectionMode"
        Me.txtCurrentSelectionMode.ReadOnly = True
        Me.txtCurrentSelectionMode.Size = New System.Drawing.Size(460, 40)
        Me.txtCurrentSelectionMode.TabIndex = 0
        Me.txtCurrentSelectionMode.Text = "Definition of the data source to use for file selection"
        Me.txtCurrentSelectionMode.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'gbProductionModeSelection
        '
        Me.gbProductionModeSelection.Controls.Add(Me.btnSettingFolderScanning)
        Me.gbProductionModeSelection.Controls.Add(Me.rbFolderScanning)
        Me.gbProductionModeSelection.Controls.Add(Me.pbFolderScanning)
        Me.gbProductionModeSelection.Controls.Add(Me.rdbManual)
        Me.gbProductionModeSelection.Controls.Add(Me.rdbInputs)
        Me.gbProductionModeSelection.Controls.Add(Me.btnSettingInputs)
        Me.gbProductionModeSelection.Controls.Add(Me.rdbBarcode)
        Me.gbProductionModeSelection.Controls.Add(Me.btnSettingBarcode)
        Me.gbProductionModeSelection.Controls.Add(Me.PictureBox1)
        Me.gbProductionModeSelection.Controls.Add(Me.pctInputs)
        Me.gbProductionModeSelection.Controls.Add(Me.pctBarcode)
        Me.gbProductionModeSelection.Controls.Add(Me.rdbExcel)
        Me.gbProductionModeSelection.Controls.Add(Me.pctExcel)
        Me.gbProductionModeSelection.Controls.Add(Me.btnSettingExcel)
        Me.gbProductionModeSelection.Controls.Add(Me.rdbASCII)
        Me.gbProductionModeSelection.Controls.Add(Me.btnSettingASCII)
        Me.gbProductionModeSelection.Controls.Add(Me.rdbAccess)
        Me.gbProductionModeSelection.Controls.Add(Me.pctASCII)
        Me.gbProductionModeSelection.Controls.Add(Me.pctAccess)
        Me.gbProductionModeSelection.Controls.Add(Me.btnSettingAccess)
        Me.gbProductionModeSelection.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbProductionModeSelection.Location = New System.Drawing.Point(8, 56)
        Me.gbProductionModeSelection.Name = "gbProductionModeSelection"
        Me.gbProductionModeSelection.Size = New System.Drawing.Size(460, 270)
        Me.gbProductionModeSelection.TabIndex = 1
        Me.gbProductionModeSelection.TabStop = False
        Me.gbProductionModeSelection.Text = "Production mode selection"
        '
        'btnSettingFolderScanning
        '
        Me.btnSettingFolderScanning.BackColor = System.Drawing.Color.FromArgb(CType(CType(9, Byte), Integer), CType(CType(173, Byte), Integer), CType(CType(20, Byte), Integer))
        Me.btnSettingFolderScanning.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSettingFolderScanning.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSettingFolderScanning.Location = New System.Drawing.Point(360, 240)
        Me.btnSettingFolderScanning.Name = "btnSettingFolderScanning"
        Me.btnSettingFolderScanning.Size = New System.Drawing.Size(92, 23)
        Me.btnSettingFolderScanning.TabIndex = 27
        Me.btnSettingFolderScanning.Text = "Settings"
        Me.btnSettingFolderScanning.UseVisualStyleBackColor = False
        Me.btnSettingFolderScanning.Visible = False
        '
        'rbFolderScanning
        '
        Me.rbFolderScanning.Location = New System.Drawing.Point(42, 239)
        Me.rbFolderScanning.Name = "rbFolderScanning"
        Me.rbFolderScanning.Size = New System.Drawing.Size(329, 24)
        Me.rbFolderScanning.TabIndex = 26
        Me.rbFolderScanning.Text = "Production by folder scanning"
        Me.rbFolderScanning.Visible = False
        '
        'pbFolderScanning
        '
        Me.pbFolderScanning.BackColor = System.Drawing.Color.Transparent
        Me.pbFolderScanning.Image = My.Resources.Images.folderscanning
        Me.pbFolderScanning.Location = New System.Drawing.Point(8, 236)
        Me.pbFolderScanning.Name = "pbFolderScanning"
        Me.pbFolderScanning.Size = New System.Drawing.Size(30, 30)
        Me.pbFolderScanning.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pbFolderScanning.TabIndex = 25
        Me.pbFolderScanning.TabStop = False
        Me.pbFolderScanning.Visible = False
        '
        'rdbManual
        '
        Me.rdbManual.Location = New System.Drawing.Point(42, 203)
        Me.rdbManual.Name = "rdbManual"
        Me.rdbManual.Size = New System.Drawing.Size(329, 24)
        Me.rdbManual.TabIndex = 24
        Me.rdbManual.Text = "Production with manual file selection"
        '
        'rdbInputs
        '
        Me.rdbInputs.Location = New System.Drawing.Point(42, 168)
        Me.rdbInputs.Name = "rdbInputs"
        Me.rdbInputs.Size = New System.Drawing.Size(312, 24)
        Me.rdbInputs.TabIndex = 23
        Me.rdbInputs.Text = "Production through CCU inputs activation"
        '
        'btnSettingInputs
        '
        Me.btnSettingInputs.BackColor = System.Drawing.Color.FromArgb(CType(CType(9, Byte), Integer), CType(CType(173, Byte), Integer), CType(CType(20, Byte), Integer))
        Me.btnSettingInputs.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSettingInputs.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSettingInputs.Location = New System.Drawing.Point(360, 169)
        Me.btnSettingInputs.Name = "btnSettingInputs"
        Me.btnSettingInputs.Size = New System.Drawing.Size(92, 23)
        Me.btnSettingInputs.TabIndex = 22
        Me.btnSettingInputs.Text = "Settings"
        Me.btnSettingInputs.UseVisualStyleBackColor = False
        '
        'rdbBarcode
        '
        Me.rdbBarcode.Location = New System.Drawing.Point(42, 131)
        Me.rdbBarcode.Name = "rdbBarcode"
        Me.rdbBarcode.Size = New System.Drawing.Size(312, 24)
        Me.rdbBarcode.TabIndex = 21
        Me.rdbBarcode.Text = "Production through barcode read"
        '
        'btnSettingBarcode
        '
        Me.btnSettingBarcode.BackColor = System.Drawing.Color.FromArgb(CType(CType(9, Byte), Integer), CType(CType(173, Byte), Integer), CType(CType(20, Byte), Integer))
        Me.btnSettingBarcode.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSettingBarcode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSettingBarcode.Location = New System.Drawing.Point(360, 132)
        Me.btnSettingBarcode.Name = "btnSettingBarcode"
        Me.btnSettingBarcode.Size = New System.Drawing.Size(92, 23)
        Me.btnSettingBarcode.TabIndex = 20
        Me.btnSettingBarcode.Text = "Settings"
        Me.btnSettingBarcode.UseVisualStyleBackColor = False
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.Image = My.Resources.Images.hand
        Me.PictureBox1.Location = New System.Drawing.Point(8, 200)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 19
        Me.PictureBox1.TabStop = False
        '
        'pctInputs
        '
        Me.pctInputs.BackColor = System.Drawing.Color.Transparent
        Me.pctInputs.Enabled = False
        Me.pctInputs.Image = My.Resources.Images.io
        Me.pctInputs.Location = New System.Drawing.Point(8, 164)
        Me.pctInputs.Name = "pctInputs"
        Me.pctInputs.Size = New System.Drawing.Size(30, 30)
        Me.pctInputs.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pctInputs.TabIndex = 18
        Me.pctInputs.TabStop = False
        '
        'pctBarcode
        '
        Me.pctBarcode.BackColor = System.Drawing.Color.Transparent
        Me.pctBarcode.Image = My.Resources.Images.barcode
        Me.pctBarcode.Location = New System.Drawing.Point(7, 128)
        Me.pctBarcode.Name = "pctBarcode"
        Me.pctBarcode.Size = New System.Drawing.Size(32, 32)
        Me.pctBarcode.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pctBarcode.TabIndex = 17
        Me.pctBarcode.TabStop = False
        '
        'rdbExcel
        '
        Me.rdbExcel.Location = New System.Drawing.Point(42, 55)
        Me.rdbExcel.Name = "rdbExcel"
        Me.rdbExcel.Size = New System.Drawing.Size(312, 24)
        Me.rdbExcel.TabIndex = 16
        Me.rdbExcel.Text = "Production through Excel data source"
        '
        'pctExcel
        '
        Me.pctExcel.BackColor = System.Drawing.Color.Transparent
        Me.pctExcel.Enabled = False
        Me.pctExcel.Image = My.Resources.Images.excel
        Me.pctExcel.Location = New System.Drawing.Point(6, 52)
        Me.pctExcel.Name = "pctExcel"
        Me.pctExcel.Size = New System.Drawing.Size(32, 32)
        Me.pctExcel.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pctExcel.TabIndex = 14
        Me.pctExcel.TabStop = False
        '
        'btnSettingExcel
        '
        Me.btnSettingExcel.BackColor = System.Drawing.Color.FromArgb(CType(CType(9, Byte), Integer), CType(CType(173, Byte), Integer), CType(CType(20, Byte), Integer))
        Me.btnSettingExcel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSettingExcel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSettingExcel.Location = New System.Drawing.Point(360, 56)
        Me.btnSettingExcel.Name = "btnSettingExcel"
        Me.btnSettingExcel.Size = New System.Drawing.Size(92, 23)
        Me.btnSettingExcel.TabIndex = 15
        Me.btnSettingExcel.Text = "Settings"
        Me.btnSettingExcel.UseVisualStyleBackColor = False
        '
        'rdbASCII
        '
        Me.rdbASCII.Location = New System.Drawing.Point(42, 93)
        Me.rdbASCII.Name = "rdbASCII"
        Me.rdbASCII.Size = New System.Drawing.Size(312, 24)
        Me.rdbASCII.TabIndex = 9
        Me.rdbASCII.Text = "Production through ASCII data source"
        '
        'btnSettingASCII
        '
        Me.btnSettingASCII.BackColor = System.Drawing.Color.FromArgb(CType(CType(9, Byte), Integer), CType(CType(173, Byte), Integer), CType(CType(20, Byte), Integer))
        Me.btnSettingASCII.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSettingASCII.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSettingASCII.Location = New System.Drawing.Point(360, 94)
        Me.btnSettingASCII.Name = "btnSettingASCII"
        Me.btnSettingASCII.Size = New System.Drawing.Size(92, 23)
        Me.btnSettingASCII.TabIndex = 8
        Me.btnSettingASCII.Text = "Settings"
        Me.btnSettingASCII.UseVisualStyleBackColor = False
        '
        'rdbAccess
        '
        Me.rdbAccess.Location = New System.Drawing.Point(42, 19)
        Me.rdbAccess.Name = "rdbAccess"
        Me.rdbAccess.Size = New System.Drawing.Size(312, 24)
        Me.rdbAccess.TabIndex = 5
        Me.rdbAccess.Text = "Production through Access data source"
        '
        'pctASCII
        '
        Me.pctASCII.BackColor = System.Drawing.Color.Transparent
        Me.pctASCII.Enabled = False
        Me.pctASCII.Image = My.Resources.Images.txt
        Me.pctASCII.Location = New System.Drawing.Point(8, 90)
        Me.pctASCII.Name = "pctASCII"
        Me.pctASCII.Size = New System.Drawing.Size(32, 32)
        Me.pctASCII.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pctASCII.TabIndex = 2
        Me.pctASCII.TabStop = False
        '
        'pctAccess
        '
        Me.pctAccess.BackColor = System.Drawing.Color.Transparent
        Me.pctAccess.Enabled = False
        Me.pctAccess.Image = My.Resources.Images.access
        Me.pctAccess.Location = New System.Drawing.Point(6, 16)
        Me.pctAccess.Name = "pctAccess"
        Me.pctAccess.Size = New System.Drawing.Size(32, 32)
        Me.pctAccess.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pctAccess.TabIndex = 0
        Me.pctAccess.TabStop = False
        '
        'btnSettingAccess
        '
        Me.btnSettingAccess.BackColor = System.Drawing.Color.FromArgb(CType(CType(9, Byte), Integer), CType(CType(173, Byte), Integer), CType(CType(20, Byte), Integer))
        Me.btnSettingAccess.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSettingAccess.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSettingAccess.Location = New System.Drawing.Point(360, 20)
        Me.btnSettingAccess.Name = "btnSettingAccess"
        Me.btnSettingAccess.Size = New System.Drawing.Size(92, 23)
        Me.btnSettingAccess.TabIndex = 2
        Me.btnSettingAccess.Text = "Settings"
        Me.btnSettingAccess.UseVisualStyleBackColor = False
        '
        'chkAutomaticStart
        '
        Me.chkAutomaticStart.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAutomaticStart.Location = New System.Drawing.Point(16, 378)
        Me.chkAutomaticStart.Name = "chkAutomaticStart"
        Me.chkAutomaticStart.Size = New System.Drawing.Size(408, 24)
        Me.chkAutomaticStart.TabIndex = 3
        Me.chkAutomaticStart.Text = "Automatically start marking when file is open"
        '
        'chkAutomaticSave
        '
        Me.chkAutomaticSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAutomaticSave.Location = New System.Drawing.Point(16, 402)
        Me.chkAutomaticSave.Name = "chkAutomaticSave"
        Me.chkAutomaticSave.Size = New System.Drawing.Size(408, 24)
        Me.chkAutomaticSave.TabIndex = 4
        Me.chkAutomaticSave.Text = "Automatically save file upon closing"
        Me.chkAutomaticSave.Visible = False
        '
        'nudIntervalAttempts
        '
        Me.nudIntervalAttempts.DecimalPlaces = 1
        Me.nudIntervalAttempts.Location = New System.Drawing.Point(404, 432)
        Me.nudIntervalAttempts.Maximum = New Decimal(New Integer() {60, 0, 0, 0})
        Me.nudIntervalAttempts.Name = "nudIntervalAttempts"
        Me.nudIntervalAttempts.Size = New System.Drawing.Size(56, 20)
        Me.nudIntervalAttempts.TabIndex = 5
        Me.nudIntervalAttempts.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nudIntervalAttempts.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'lblAttemptsDelay
        '
        Me.lblAttemptsDelay.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAttemptsDelay.Location = New System.Drawing.Point(16, 426)
        Me.lblAttemptsDelay.Name = "lblAttemptsDelay"
        Me.lblAttemptsDelay.Size = New System.Drawing.Size(344, 37)
        Me.lblAttemptsDelay.TabIndex = 6
        Me.lblAttemptsDelay.Text = "Delay between two attempts to read marking file(s) "
        Me.lblAttemptsDelay.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnOk
        '
        Me.btnOk.BackColor = System.Drawing.Color.FromArgb(CType(CType(9, Byte), Integer), CType(CType(173, Byte), Integer), CType(CType(20, Byte), Integer))
        Me.btnOk.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnOk.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOk.Location = New System.Drawing.Point(8, 466)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(200, 32)
        Me.btnOk.TabIndex = 7
        Me.btnOk.Text = "OK"
        Me.btnOk.UseVisualStyleBackColor = False
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(9, Byte), Integer), CType(CType(173, Byte), Integer), CType(CType(20, Byte), Integer))
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(268, 466)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(200, 32)
        Me.btnCancel.TabIndex = 8
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'gbMarkingFilesDirectory
        '
        Me.gbMarkingFilesDirectory.Controls.Add(Me.txtMarkingFilesDirectory)
        Me.gbMarkingFilesDirectory.Controls.Add(Me.btnBrowseMarkingFilesDirectory)
        Me.gbMarkingFilesDirectory.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbMarkingFilesDirectory.Location = New System.Drawing.Point(8, 330)
        Me.gbMarkingFilesDirectory.Name = "gbMarkingFilesDirectory"
        Me.gbMarkingFilesDirectory.Size = New System.Drawing.Size(460, 45)
        Me.gbMarkingFilesDirectory.TabIndex = 9
        Me.gbMarkingFilesDirectory.TabStop = False
        Me.gbMarkingFilesDirectory.Text = "Marking files directory"
        '
        'txtMarkingFilesDirectory
        '
        Me.txtMarkingFilesDirectory.Location = New System.Drawing.Point(8, 16)
        Me.txtMarkingFilesDirectory.Name = "txtMarkingFilesDirectory"
        Me.txtMarkingFilesDirectory.ReadOnly = True
        Me.txtMarkingFilesDirectory.Size = New System.Drawing.Size(414, 22)
        Me.txtMarkingFilesDirectory.TabIndex = 0
        '
        'btnBrowseMarkingFilesDirectory
        '
        Me.btnBrowseMarkingFilesDirectory.BackColor = System.Drawing.Color.FromArgb(CType(CType(9, Byte), Integer), CType(CType(173, Byte), Integer), CType(CType(20, Byte), Integer))
        Me.btnBrowseMarkingFilesDirectory.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnBrowseMarkingFilesDirectory.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBrowseMarkingFilesDirectory.Image = My.Resources.Images.browse
        Me.btnBrowseMarkingFilesDirectory.Location = New System.Drawing.Point(428, 16)
        Me.btnBrowseMarkingFilesDirectory.Name = "btnBrowseMarkingFilesDirectory"
        Me.btnBrowseMarkingFilesDirectory.Size = New System.Drawing.Size(24, 23)
        Me.btnBrowseMarkingFilesDirectory.TabIndex = 17
        Me.btnBrowseMarkingFilesDirectory.UseVisualStyleBackColor = False
        '
        'frmCurrentSelectionMode
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(175, Byte), Integer), CType(CType(175, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(480, 502)
        Me.ControlBox = False
        Me.Controls.Add(Me.gbMarkingFilesDirectory)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.lblAttemptsDelay)
        Me.Controls.Add(Me.nudIntervalAttempts)
        Me.Controls.Add(Me.chkAutomaticSave)
        Me.Controls.Add(Me.chkAutomaticStart)
        Me.Controls.Add(Me.gbProductionModeSelection)
        Me.Controls.Add(Me.txtCurrentSelectionMode)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCurrentSelectionMode"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Current Selection Mode"
        Me.gbProductionModeSelection.ResumeLayout(False)
        Me.gbProductionModeSelection.PerformLayout()
        CType(Me.pbFolderScanning, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctInputs, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctBarcode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctExcel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctASCII, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctAccess, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudIntervalAttempts, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbMarkingFilesDirectory.ResumeLayout(False)
        Me.gbMarkingFilesDirectory.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
