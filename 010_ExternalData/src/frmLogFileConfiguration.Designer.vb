Partial Class frmLogFileConfiguration
    Inherits System.Windows.Forms.Form

    Friend WithEvents chkActivateMarkingLogFile As System.Windows.Forms.CheckBox
    Friend WithEvents gbConfiguration As System.Windows.Forms.GroupBox
    Friend WithEvents cmbType As System.Windows.Forms.ComboBox
    Friend WithEvents lblType As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents rdbSeveralLogFiles As System.Windows.Forms.RadioButton
    Friend WithEvents rdbSingleLogFile As System.Windows.Forms.RadioButton
    Friend WithEvents btnBrowse As System.Windows.Forms.Button
    Friend WithEvents txtAccessPath As System.Windows.Forms.TextBox
    Friend WithEvents lblAccessPath As System.Windows.Forms.Label
    Friend WithEvents txtFilename As System.Windows.Forms.TextBox
    Friend WithEvents lblFilename As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents nudFixedWidth As System.Windows.Forms.NumericUpDown
    Friend WithEvents rdbFixed As System.Windows.Forms.RadioButton
    Friend WithEvents rdbVariable As System.Windows.Forms.RadioButton
    Friend WithEvents lblFieldSeparator As System.Windows.Forms.Label
    Friend WithEvents gbASCIISpecs As System.Windows.Forms.GroupBox
    Friend WithEvents txtLogFileName As System.Windows.Forms.TextBox
    Friend WithEvents chkHeader As System.Windows.Forms.CheckBox
    Friend WithEvents txtFieldSeparator As System.Windows.Forms.TextBox
    Friend WithEvents lblExtension As System.Windows.Forms.Label
    Friend WithEvents lblFilenames As System.Windows.Forms.Label
    Friend WithEvents lblColumnWidth As System.Windows.Forms.Label
    Friend WithEvents lblFrequency As System.Windows.Forms.Label
    Friend WithEvents pctlogFile As System.Windows.Forms.PictureBox
    Friend WithEvents pnlOkApplyCancel As System.Windows.Forms.Panel
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnApply As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents cmbFrequency As System.Windows.Forms.ComboBox

    Private Sub InitializeComponent()
        Me.chkActivateMarkingLogFile = New System.Windows.Forms.CheckBox()
        Me.gbConfiguration = New System.Windows.Forms.GroupBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.txtFieldSeparator = New System.Windows.Forms.TextBox()
        Me.gbASCIISpecs = New System.Windows.Forms.GroupBox()
        Me.lblColumnWidth = New System.Windows.Forms.Label()
        Me.rdbVariable = New System.Windows.Forms.RadioButton()
        Me.rdbFixed = New System.Windows.Forms.RadioButton()
        Me.nudFixedWidth = New System.Windows.Forms.NumericUpDown()
        Me.lblFieldSeparator = New System.Windows.Forms.Label()
        Me.chkHeader = New System.Windows.Forms.CheckBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtLogFileName = New System.Windows.Forms.TextBox()
        Me.cmbFrequency = New System.Windows.Forms.ComboBox()
        Me.lblFilenames = New System.Windows.Forms.Label()
        Me.lblFrequency = New System.Windows.Forms.Label()
        Me.rdbSeveralLogFiles = New System.Windows.Forms.RadioButton()
        Me.txtFilename = New System.Windows.Forms.TextBox()
        Me.lblFilename = New System.Windows.Forms.Label()
        Me.rdbSingleLogFile = New System.Windows.Forms.RadioButton()
        Me.btnBrowse = New System.Windows.Forms.Button()
        Me.txtAccessPath = New System.Windows.Forms.TextBox()
        Me.lblAccessPath = New System.Windows.Forms.Label()
        Me.lblExtension = New System.Windows.Forms.Label()
        Me.lblType = New System.Windows.Forms.Label()
        Me.cmbType = New System.Windows.Forms.ComboBox()
        Me.pnlOkApplyCancel = New System.Windows.Forms.Panel()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnApply = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.pctlogFile = New System.Windows.Forms.PictureBox()
        Me.gbConfiguration.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.gbASCIISpecs.SuspendLayout()
        CType(Me.nudFixedWidth, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.pnlOkApplyCancel.SuspendLayout()
        CType(Me.pctlogFile, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'chkActivateMarkingLogFile
        '
        Me.chkActivateMarkingLogFile.AutoSize = True
        Me.chkActivateMarkingLogFile.Checked = True
        Me.chkActivateMarkingLogFile.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkActivateMarkingLogFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkActivateMarkingLogFile.ForeColor = System.Drawing.Color.Green
        Me.chkActivateMarkingLogFile.Location = New System.Drawing.Point(12, 56)
        Me.chkActivateMarkingLogFile.Name = "chkActivateMarkingLogFile"
        Me.chkActivateMarkingLogFile.Size = New System.Drawing.Size(219, 24)
        Me.chkActivateMarkingLogFile.TabIndex = 0
        Me.chkActivateMarkingLogFile.Text = "Activate marking log file"
        '
        'gbConfiguration
        '
        Me.gbConfiguration.Controls.Add(Me.GroupBox2)
        Me.gbConfiguration.Controls.Add(Me.GroupBox1)
        Me.gbConfiguration.Controls.Add(Me.lblType)
        Me.gbConfiguration.Controls.Add(Me.cmbType)
        Me.gbConfiguration.Location = New System.Drawing.Point(12, 88)
        Me.gbConfiguration.Name = "gbConfiguration"
        Me.gbConfiguration.Size = New System.Drawing.Size(624, 368)
        Me.gbConfiguration.TabIndex = 1
        Me.gbConfiguration.TabStop = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txtFieldSeparator)
        Me.GroupBox2.Controls.Add(Me.gbASCIISpecs)
        Me.GroupBox2.Controls.Add(Me.lblFieldSeparator)
        Me.GroupBox2.Controls.Add(Me.chkHeader)
        Me.GroupBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(8, 240)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(608, 120)
        Me.GroupBox2.TabIndex = 3
        Me.GroupBox2.TabStop = False
        '
        'txtFieldSeparator
        '
        Me.txtFieldSeparator.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtFieldSeparator.Location = New System.Drawing.Point(189, 43)
        Me.txtFieldSeparator.MaxLength = 1
        Me.txtFieldSeparator.Name = "txtFieldSeparator"
        Me.txtFieldSeparator.Size = New System.Drawing.Size(24, 22)
        Me.txtFieldSeparator.TabIndex = 0
        Me.txtFieldSeparator.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'gbASCIISpecs
        '
        Me.gbASCIISpecs.Controls.Add(Me.lblColumnWidth)
        Me.gbASCIISpecs.Controls.Add(Me.rdbVariable)
        Me.gbASCIISpecs.Controls.Add(Me.rdbFixed)
        Me.gbASCIISpecs.Controls.Add(Me.nudFixedWidth)
        Me.gbASCIISpecs.Location = New System.Drawing.Point(8, 64)
        Me.gbASCIISpecs.Name = "gbASCIISpecs"
        Me.gbASCIISpecs.Size = New System.Drawing.Size(592, 50)
        Me.gbASCIISpecs.TabIndex = 10
        Me.gbASCIISpecs.TabStop = False
        '
        'lblColumnWidth
        '
        Me.lblColumnWidth.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblColumnWidth.Location = New System.Drawing.Point(6, 18)
        Me.lblColumnWidth.Name = "lblColumnWidth"
        Me.lblColumnWidth.Size = New System.Drawing.Size(170, 23)
        Me.lblColumnWidth.TabIndex = 10
        Me.lblColumnWidth.Text = "Column width"
        Me.lblColumnWidth.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'rdbVariable
        '
        Me.rdbVariable.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdbVariable.Location = New System.Drawing.Point(190, 18)
        Me.rdbVariable.Name = "rdbVariable"
        Me.rdbVariable.Size = New System.Drawing.Size(120, 24)
        Me.rdbVariable.TabIndex = 11
        Me.rdbVariable.Text = "Variable"
        '
        'rdbFixed
        '
        Me.rdbFixed.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdbFixed.Location = New System.Drawing.Point(318, 18)
        Me.rdbFixed.Name = "rdbFixed"
        Me.rdbFixed.Size = New System.Drawing.Size(120, 24)
        Me.rdbFixed.TabIndex = 12
        Me.rdbFixed.Text = "Fixed"
        '
        'nudFixedWidth
        '
        Me.nudFixedWidth.Location = New System.Drawing.Point(446, 18)
        Me.nudFixedWidth.Maximum = New Decimal(New Integer() {128, 0, 0, 0})
        Me.nudFixedWidth.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudFixedWidth.Name = "nudFixedWidth"
        Me.nudFixedWidth.Size = New System.Drawing.Size(56, 22)
        Me.nudFixedWidth.TabIndex = 13
        Me.nudFixedWidth.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nudFixedWidth.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'lblFieldSeparator
        '
        Me.lblFieldSeparator.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFieldSeparator.Location = New System.Drawing.Point(8, 43)
        Me.lblFieldSeparator.Name = "lblFieldSeparator"
        Me.lblFieldSeparator.Size = New System.Drawing.Size(178, 23)
        Me.lblFieldSeparator.TabIndex = 8
        Me.lblFieldSeparator.Text = "Field separator"
        Me.lblFieldSeparator.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chkHeader
        '
        Me.chkHeader.Enabled = False
        Me.chkHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkHeader.Location = New System.Drawing.Point(8, 16)
        Me.chkHeader.Name = "chkHeader"
        Me.chkHeader.Size = New System.Drawing.Size(300, 24)
        Me.chkHeader.TabIndex = 9
        Me.chkHeader.Text = "Header on first line"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtLogFileName)
        Me.GroupBox1.Controls.Add(Me.cmbFrequency)
        Me.GroupBox1.Controls.Add(Me.lblFilenames)
        Me.GroupBox1.Controls.Add(Me.lblFrequency)
        Me.GroupBox1.Controls.Add(Me.rdbSeveralLogFiles)
        Me.GroupBox1.Controls.Add(Me.txtFilename)
        Me.GroupBox1.Controls.Add(Me.lblFilename)
        Me.GroupBox1.Controls.Add(Me.rdbSingleLogFile)
        Me.GroupBox1.Controls.Add(Me.btnBrowse)
        Me.GroupBox1.Controls.Add(Me.txtAccessPath)
        Me.GroupBox1.Controls.Add(Me.lblAccessPath)
        Me.GroupBox1.Controls.Add(Me.lblExtension)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 48)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(608, 184)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        '
        'txtLogFileName
        '
        Me.txtLogFileName.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLogFileName.Location = New System.Drawing.Point(189, 152)
        Me.txtLogFileName.Name = "txtLogFileName"
        Me.txtLogFileName.ReadOnly = True
        Me.txtLogFileName.Size = New System.Drawing.Size(280, 22)
        Me.txtLogFileName.TabIndex = 18
        '
        'cmbFrequency
        '
        Me.cmbFrequency.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFrequency.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbFrequency.Location = New System.Drawing.Point(136, 128)
        Me.cmbFrequency.Name = "cmbFrequency"
        Me.cmbFrequency.Size = New System.Drawing.Size(333, 24)
        Me.cmbFrequency.TabIndex = 17
        '
        'lblFilenames
        '
        Me.lblFilenames.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFilenames.Location = New System.Drawing.Point(3, 152)
        Me.lblFilenames.Name = "lblFilenames"
        Me.lblFilenames.Size = New System.Drawing.Size(180, 23)
        Me.lblFilenames.TabIndex = 16
        Me.lblFilenames.Text = "Filename"
        Me.lblFilenames.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblFrequency
        '
        Me.lblFrequency.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFrequency.Location = New System.Drawing.Point(8, 128)
        Me.lblFrequency.Name = "lblFrequency"
        Me.lblFrequency.Size = New System.Drawing.Size(125, 23)
        Me.lblFrequency.TabIndex = 15
        Me.lblFrequency.Text = "Frequency"
        Me.lblFrequency.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'rdbSeveralLogFiles
        '
        Me.rdbSeveralLogFiles.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdbSeveralLogFiles.Location = New System.Drawing.Point(8, 104)
        Me.rdbSeveralLogFiles.Name = "rdbSeveralLogFiles"
        Me.rdbSeveralLogFiles.Size = New System.Drawing.Size(300, 24)
        Me.rdbSeveralLogFiles.TabIndex = 14
        Me.rdbSeveralLogFiles.Text = "Generate several log files"
        '
        'txtFilename
        '
        Me.txtFilename.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFilename.Location = New System.Drawing.Point(136, 72)
        Me.txtFilename.Name = "txtFilename"
        Me.txtFilename.Size = New System.Drawing.Size(150, 22)
        Me.txtFilename.TabIndex = 13
        '
        'lblFilename
        '
        Me.lblFilename.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFilename.Location = New System.Drawing.Point(8, 72)
        Me.lblFilename.Name = "lblFilename"
        Me.lblFilename.Size = New System.Drawing.Size(125, 23)
        Me.lblFilename.TabIndex = 12
        Me.lblFilename.Text = "Filename"
        Me.lblFilename.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'rdbSingleLogFile
        '
        Me.rdbSingleLogFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdbSingleLogFile.Location = New System.Drawing.Point(8, 48)
        Me.rdbSingleLogFile.Name = "rdbSingleLogFile"
        Me.rdbSingleLogFile.Size = New System.Drawing.Size(300, 24)
        Me.rdbSingleLogFile.TabIndex = 11
        Me.rdbSingleLogFile.Text = "Generate a single log file"
        '
        'btnBrowse
        '
        Me.btnBrowse.BackColor = System.Drawing.Color.FromArgb(CType(CType(179, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(34, Byte), Integer))
        Me.btnBrowse.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnBrowse.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBrowse.Image = My.Resources.Images.browse
        Me.btnBrowse.Location = New System.Drawing.Point(570, 14)
        Me.btnBrowse.Name = "btnBrowse"
        Me.btnBrowse.Size = New System.Drawing.Size(32, 23)
        Me.btnBrowse.TabIndex = 5
        Me.btnBrowse.UseVisualStyleBackColor = False
        '
        'txtAccessPath
        '
        Me.txtAccessPath.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAccessPath.Location = New System.Drawing.Point(160, 16)
        Me.txtAccessPath.Name = "txtAccessPath"
        Me.txtAccessPath.ReadOnly = True
        Me.txtAccessPath.Size = New System.Drawing.Size(400, 22)
        Me.txtAccessPath.TabIndex = 4
        '
        'lblAccessPath
        '
        Me.lblAccessPath.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAccessPath.Location = New System.Drawing.Point(8, 16)
        Me.lblAccessPath.Name = "lblAccessPath"
        Me.lblAccessPath.Size = New System.Drawing.Size(152, 23)
        Me.lblAccessPath.TabIndex = 3
        Me.lblAccessPath.Text = "Access path"
        Me.lblAccessPath.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblExtension
        '
        Me.lblExtension.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblExtension.Location = New System.Drawing.Point(288, 72)
        Me.lblExtension.Name = "lblExtension"
        Me.lblExtension.Size = New System.Drawing.Size(45, 23)
        Me.lblExtension.TabIndex = 4
        Me.lblExtension.Text = ".hst"
        Me.lblExtension.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblType
        '
        Me.lblType.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblType.Location = New System.Drawing.Point(8, 16)
        Me.lblType.Name = "lblType"
        Me.lblType.Size = New System.Drawing.Size(100, 23)
        Me.lblType.TabIndex = 1
        Me.lblType.Text = "Type"
        '
        'cmbType
        '
        Me.cmbType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbType.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbType.Items.AddRange(New Object() {"ASCII", "CSV"})
        Me.cmbType.Location = New System.Drawing.Point(112, 15)
        Me.cmbType.Name = "cmbType"
        Me.cmbType.Size = New System.Drawing.Size(200, 24)
        Me.cmbType.TabIndex = 0
        '
        'pnlOkApplyCancel
        '
        Me.pnlOkApplyCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(175, Byte), Integer), CType(CType(175, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.pnlOkApplyCancel.Controls.Add(Me.btnCancel)
        Me.pnlOkApplyCancel.Controls.Add(Me.btnApply)
        Me.pnlOkApplyCancel.Controls.Add(Me.btnOK)
        Me.pnlOkApplyCancel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlOkApplyCancel.Location = New System.Drawing.Point(0, 512)
        Me.pnlOkApplyCancel.Name = "pnlOkApplyCancel"
        Me.pnlOkApplyCancel.Size = New System.Drawing.Size(645, 50)
        Me.pnlOkApplyCancel.TabIndex = 5
        '
        'btnCancel
        '
        Me.btnCancel.AccessibleName = "Cancel"
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(179, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(34, Byte), Integer))
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(486, 5)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(150, 40)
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
        Me.btnApply.Location = New System.Drawing.Point(247, 5)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(150, 40)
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
        Me.btnOK.Location = New System.Drawing.Point(12, 5)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(150, 40)
        Me.btnOK.TabIndex = 0
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = False
        '
        'pctlogFile
        '
        Me.pctlogFile.BackColor = System.Drawing.Color.FromArgb(CType(CType(175, Byte), Integer), CType(CType(175, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.pctlogFile.Dock = System.Windows.Forms.DockStyle.Top
        Me.pctlogFile.Image = My.Resources.Images.log_file
        Me.pctlogFile.Location = New System.Drawing.Point(0, 0)
        Me.pctlogFile.Name = "pctlogFile"
        Me.pctlogFile.Size = New System.Drawing.Size(645, 50)
        Me.pctlogFile.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pctlogFile.TabIndex = 4
        Me.pctlogFile.TabStop = False
        '
        'frmLogFileConfiguration
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(7, 15)
        Me.ClientSize = New System.Drawing.Size(645, 562)
        Me.ControlBox = False
        Me.Controls.Add(Me.pnlOkApplyCancel)
        Me.Controls.Add(Me.pctlogFile)
        Me.Controls.Add(Me.gbConfiguration)
        Me.Controls.Add(Me.chkActivateMarkingLogFile)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.Name = "frmLogFileConfiguration"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Marking log file"
        Me.gbConfiguration.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.gbASCIISpecs.ResumeLayout(False)
        CType(Me.nudFixedWidth, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.pnlOkApplyCancel.ResumeLayout(False)
        CType(Me.pctlogFile, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
