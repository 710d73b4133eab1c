<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPreferences
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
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
        Me.pctPreferences = New System.Windows.Forms.PictureBox()
        Me.pnlOkApplyCancel = New System.Windows.Forms.Panel()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnApply = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.tabStartup = New System.Windows.Forms.TabPage()
        Me.chkSynchronizeCUPCDateHour = New System.Windows.Forms.CheckBox()
        Me.cmbStartVirtualMachine = New System.Windows.Forms.ComboBox()
        Me.gbMarkingFile = New System.Windows.Forms.GroupBox()
        Me.btnBrowseSpecific = New System.Windows.Forms.Button()
        Me.txtSpecificPath = New System.Windows.Forms.TextBox()
        Me.rdbSpecificStartFile = New System.Windows.Forms.RadioButton()
        Me.rdbNewStartFile = New System.Windows.Forms.RadioButton()
        Me.rdbNoStartFile = New System.Windows.Forms.RadioButton()
        Me.gbMode = New System.Windows.Forms.GroupBox()
        Me.rdbStartOperatorMode = New System.Windows.Forms.RadioButton()
        Me.rdbStartAdminMode = New System.Windows.Forms.RadioButton()
        Me.rdbStartLastMode = New System.Windows.Forms.RadioButton()
        Me.chkStartVirtualMachine = New System.Windows.Forms.CheckBox()
        Me.tabPreview = New System.Windows.Forms.TabPage()
        Me.cmbDefaultZoom = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.gbPreviewColors = New System.Windows.Forms.GroupBox()
        Me.pctBlockNumberLabel = New System.Windows.Forms.Label()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.pctDeactivatedBlock = New System.Windows.Forms.Label()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.pctBlockOffLimits = New System.Windows.Forms.PictureBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.pctBlockWithinLimits = New System.Windows.Forms.PictureBox()
        Me.chkDisplayGrid = New System.Windows.Forms.CheckBox()
        Me.chkDisplayDeactivatedBlocks = New System.Windows.Forms.CheckBox()
        Me.chkDisplayBlockNumberLabel = New System.Windows.Forms.CheckBox()
        Me.tabMarkingCycle = New System.Windows.Forms.TabPage()
        Me.chkShowChrono = New System.Windows.Forms.CheckBox()
        Me.chkMarkingProgressWindow = New System.Windows.Forms.CheckBox()
        Me.tabGeneral = New System.Windows.Forms.TabPage()
        Me.nudRecentFile = New System.Windows.Forms.NumericUpDown()
        Me.chkLightMainToolbar = New System.Windows.Forms.CheckBox()
        Me.lblUseTabNavig = New System.Windows.Forms.Label()
        Me.gbColors = New System.Windows.Forms.GroupBox()
        Me.lblUnselectedBlock = New System.Windows.Forms.Label()
        Me.pctUnselectedBlockColor = New System.Windows.Forms.PictureBox()
        Me.lblSelectedBlock = New System.Windows.Forms.Label()
        Me.pctSelectedBlockColor = New System.Windows.Forms.PictureBox()
        Me.cmbUnits = New System.Windows.Forms.ComboBox()
        Me.lblUnits = New System.Windows.Forms.Label()
        Me.lblMaxRecentFile = New System.Windows.Forms.Label()
        Me.chkUseTabNavig = New System.Windows.Forms.CheckBox()
        Me.tabDefaultValues = New System.Windows.Forms.TabPage()
        Me.tcDefaultValues = New System.Windows.Forms.TabControl()
        Me.tabCommon = New System.Windows.Forms.TabPage()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.NumericUpDown7 = New System.Windows.Forms.NumericUpDown()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.NumericUpDown6 = New System.Windows.Forms.NumericUpDown()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.NumericUpDown5 = New System.Windows.Forms.NumericUpDown()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.NumericUpDown4 = New System.Windows.Forms.NumericUpDown()
        Me.TrackBar2 = New System.Windows.Forms.TrackBar()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.TrackBar1 = New System.Windows.Forms.TrackBar()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.NumericUpDown3 = New System.Windows.Forms.NumericUpDown()
        Me.NumericUpDown2 = New System.Windows.Forms.NumericUpDown()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cmbEffect = New BlocksUC5G.ComboBoxWithImage()
        Me.cmBlockType = New BlocksUC5G.BlockContextMenu()
        Me.mnuLinear = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCircular = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuShape = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnu2DCode = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFunction = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDMC = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuZAxis = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.tabSpeeds = New System.Windows.Forms.TabPage()
        Me.tabFolders = New System.Windows.Forms.TabPage()
        Me.lblFontsFolder = New System.Windows.Forms.Label()
        Me.lblLogosFolder = New System.Windows.Forms.Label()
        Me.btnBrowseFontsFolder = New System.Windows.Forms.Button()
        Me.btnBrowseLogosFolder = New System.Windows.Forms.Button()
        Me.txtFontsFolder = New System.Windows.Forms.TextBox()
        Me.txtLogosFolder = New System.Windows.Forms.TextBox()
        Me.lblSaveFolder = New System.Windows.Forms.Label()
        Me.lblOpenFolder = New System.Windows.Forms.Label()
        Me.btnBrowseSaveFolder = New System.Windows.Forms.Button()
        Me.btnBrowseOpenFolder = New System.Windows.Forms.Button()
        Me.txtSaveFolder = New System.Windows.Forms.TextBox()
        Me.txtOpenFolder = New System.Windows.Forms.TextBox()
        Me.tabImportExport = New System.Windows.Forms.TabPage()
        Me.btnExport = New System.Windows.Forms.Button()
        Me.btnImport = New System.Windows.Forms.Button()
        Me.MyColorDialog = New System.Windows.Forms.ColorDialog()
        CType(Me.pctPreferences, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlOkApplyCancel.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.tabStartup.SuspendLayout()
        Me.gbMarkingFile.SuspendLayout()
        Me.gbMode.SuspendLayout()
        Me.tabPreview.SuspendLayout()
        Me.gbPreviewColors.SuspendLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctBlockOffLimits, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctBlockWithinLimits, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabMarkingCycle.SuspendLayout()
        Me.tabGeneral.SuspendLayout()
        CType(Me.nudRecentFile, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbColors.SuspendLayout()
        CType(Me.pctUnselectedBlockColor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctSelectedBlockColor, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabDefaultValues.SuspendLayout()
        Me.tcDefaultValues.SuspendLayout()
        Me.tabCommon.SuspendLayout()
        CType(Me.NumericUpDown7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TrackBar2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmBlockType.SuspendLayout()
        Me.tabFolders.SuspendLayout()
        Me.tabImportExport.SuspendLayout()
        Me.SuspendLayout()
        '
        'pctPreferences
        '
        Me.pctPreferences.BackColor = System.Drawing.SystemColors.Control
        Me.pctPreferences.Dock = System.Windows.Forms.DockStyle.Top
        Me.pctPreferences.Image = My.Resources.MainToolbar.settings
        Me.pctPreferences.Location = New System.Drawing.Point(0, 0)
        Me.pctPreferences.Name = "pctPreferences"
        Me.pctPreferences.Size = New System.Drawing.Size(490, 50)
        Me.pctPreferences.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pctPreferences.TabIndex = 4
        Me.pctPreferences.TabStop = False
        '
        'pnlOkApplyCancel
        '
        Me.pnlOkApplyCancel.BackColor = System.Drawing.SystemColors.Control
        Me.pnlOkApplyCancel.Controls.Add(Me.btnCancel)
        Me.pnlOkApplyCancel.Controls.Add(Me.btnApply)
        Me.pnlOkApplyCancel.Controls.Add(Me.btnOK)
        Me.pnlOkApplyCancel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlOkApplyCancel.Location = New System.Drawing.Point(0, 383)
        Me.pnlOkApplyCancel.Name = "pnlOkApplyCancel"
        Me.pnlOkApplyCancel.Size = New System.Drawing.Size(490, 50)
        Me.pnlOkApplyCancel.TabIndex = 5
        '
        'btnCancel
        '
        Me.btnCancel.AccessibleName = "Cancel"
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(326, 5)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(150, 40)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnApply
        '
        Me.btnApply.AccessibleName = "Apply"
        Me.btnApply.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnApply.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnApply.Location = New System.Drawing.Point(170, 5)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(150, 40)
        Me.btnApply.TabIndex = 1
        Me.btnApply.Text = "Apply"
        Me.btnApply.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.AccessibleName = "OK"
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOK.Location = New System.Drawing.Point(14, 5)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(150, 40)
        Me.btnOK.TabIndex = 0
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tabStartup)
        Me.TabControl1.Controls.Add(Me.tabPreview)
        Me.TabControl1.Controls.Add(Me.tabMarkingCycle)
        Me.TabControl1.Controls.Add(Me.tabGeneral)
        Me.TabControl1.Controls.Add(Me.tabDefaultValues)
        Me.TabControl1.Controls.Add(Me.tabFolders)
        Me.TabControl1.Controls.Add(Me.tabImportExport)
        Me.TabControl1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabControl1.HotTrack = True
        Me.TabControl1.Location = New System.Drawing.Point(0, 52)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(490, 330)
        Me.TabControl1.TabIndex = 6
        '
        'tabStartup
        '
        Me.tabStartup.AccessibleName = "Startup"
        Me.tabStartup.BackColor = System.Drawing.SystemColors.Control
        Me.tabStartup.Controls.Add(Me.chkSynchronizeCUPCDateHour)
        Me.tabStartup.Controls.Add(Me.cmbStartVirtualMachine)
        Me.tabStartup.Controls.Add(Me.gbMarkingFile)
        Me.tabStartup.Controls.Add(Me.gbMode)
        Me.tabStartup.Controls.Add(Me.chkStartVirtualMachine)
        Me.tabStartup.Location = New System.Drawing.Point(4, 25)
        Me.tabStartup.Name = "tabStartup"
        Me.tabStartup.Padding = New System.Windows.Forms.Padding(3)
        Me.tabStartup.Size = New System.Drawing.Size(482, 301)
        Me.tabStartup.TabIndex = 0
        Me.tabStartup.Text = "Startup"
        '
        'chkSynchronizeCUPCDateHour
        '
        Me.chkSynchronizeCUPCDateHour.AccessibleName = ""
        Me.chkSynchronizeCUPCDateHour.AutoSize = True
        Me.chkSynchronizeCUPCDateHour.Location = New System.Drawing.Point(10, 277)
        Me.chkSynchronizeCUPCDateHour.Name = "chkSynchronizeCUPCDateHour"
        Me.chkSynchronizeCUPCDateHour.Size = New System.Drawing.Size(392, 20)
        Me.chkSynchronizeCUPCDateHour.TabIndex = 6
        Me.chkSynchronizeCUPCDateHour.Text = "On connection, synchronise CCU date / hour on PC date / hour"
        Me.chkSynchronizeCUPCDateHour.UseVisualStyleBackColor = True
        '
        'cmbStartVirtualMachine
        '
        Me.cmbStartVirtualMachine.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbStartVirtualMachine.Enabled = False
        Me.cmbStartVirtualMachine.FormattingEnabled = True
        Me.cmbStartVirtualMachine.Location = New System.Drawing.Point(322, 29)
        Me.cmbStartVirtualMachine.Name = "cmbStartVirtualMachine"
        Me.cmbStartVirtualMachine.Size = New System.Drawing.Size(150, 24)
        Me.cmbStartVirtualMachine.Sorted = True
        Me.cmbStartVirtualMachine.TabIndex = 5
        '
        'gbMarkingFile
        '
        Me.gbMarkingFile.AccessibleName = "MarkingFile"
        Me.gbMarkingFile.Controls.Add(Me.btnBrowseSpecific)
        Me.gbMarkingFile.Controls.Add(Me.txtSpecificPath)
        Me.gbMarkingFile.Controls.Add(Me.rdbSpecificStartFile)
        Me.gbMarkingFile.Controls.Add(Me.rdbNewStartFile)
        Me.gbMarkingFile.Controls.Add(Me.rdbNoStartFile)
        Me.gbMarkingFile.Location = New System.Drawing.Point(10, 151)
        Me.gbMarkingFile.Name = "gbMarkingFile"
        Me.gbMarkingFile.Size = New System.Drawing.Size(462, 120)
        Me.gbMarkingFile.TabIndex = 3
        Me.gbMarkingFile.TabStop = False
        Me.gbMarkingFile.Text = "Marking File"
        '
        'btnBrowseSpecific
        '
        Me.btnBrowseSpecific.Enabled = False
        Me.btnBrowseSpecific.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBrowseSpecific.Location = New System.Drawing.Point(426, 88)
        Me.btnBrowseSpecific.Name = "btnBrowseSpecific"
        Me.btnBrowseSpecific.Size = New System.Drawing.Size(30, 23)
        Me.btnBrowseSpecific.TabIndex = 4
        Me.btnBrowseSpecific.Text = "..."
        Me.btnBrowseSpecific.UseVisualStyleBackColor = True
        '
        'txtSpecificPath
        '
        Me.txtSpecificPath.Enabled = False
        Me.txtSpecificPath.Location = New System.Drawing.Point(6, 88)
        Me.txtSpecificPath.Name = "txtSpecificPath"
        Me.txtSpecificPath.Size = New System.Drawing.Size(414, 22)
        Me.txtSpecificPath.TabIndex = 3
        '
        'rdbSpecificStartFile
        '
        Me.rdbSpecificStartFile.AccessibleName = ""
        Me.rdbSpecificStartFile.AutoSize = True
        Me.rdbSpecificStartFile.Location = New System.Drawing.Point(6, 65)
        Me.rdbSpecificStartFile.Name = "rdbSpecificStartFile"
        Me.rdbSpecificStartFile.Size = New System.Drawing.Size(74, 20)
        Me.rdbSpecificStartFile.TabIndex = 2
        Me.rdbSpecificStartFile.Text = "Specific"
        Me.rdbSpecificStartFile.UseVisualStyleBackColor = True
        '
        'rdbNewStartFile
        '
        Me.rdbNewStartFile.AccessibleName = ""
        Me.rdbNewStartFile.AutoSize = True
        Me.rdbNewStartFile.Location = New System.Drawing.Point(6, 42)
        Me.rdbNewStartFile.Name = "rdbNewStartFile"
        Me.rdbNewStartFile.Size = New System.Drawing.Size(60, 20)
        Me.rdbNewStartFile.TabIndex = 1
        Me.rdbNewStartFile.Text = "Blank"
        Me.rdbNewStartFile.UseVisualStyleBackColor = True
        '
        'rdbNoStartFile
        '
        Me.rdbNoStartFile.AccessibleName = ""
        Me.rdbNoStartFile.AutoSize = True
        Me.rdbNoStartFile.Checked = True
        Me.rdbNoStartFile.Location = New System.Drawing.Point(6, 19)
        Me.rdbNoStartFile.Name = "rdbNoStartFile"
        Me.rdbNoStartFile.Size = New System.Drawing.Size(59, 20)
        Me.rdbNoStartFile.TabIndex = 0
        Me.rdbNoStartFile.TabStop = True
        Me.rdbNoStartFile.Text = "None"
        Me.rdbNoStartFile.UseVisualStyleBackColor = True
        '
        'gbMode
        '
        Me.gbMode.AccessibleName = "Mode"
        Me.gbMode.Controls.Add(Me.rdbStartOperatorMode)
        Me.gbMode.Controls.Add(Me.rdbStartAdminMode)
        Me.gbMode.Controls.Add(Me.rdbStartLastMode)
        Me.gbMode.Location = New System.Drawing.Point(10, 55)
        Me.gbMode.Name = "gbMode"
        Me.gbMode.Size = New System.Drawing.Size(462, 90)
        Me.gbMode.TabIndex = 2
        Me.gbMode.TabStop = False
        Me.gbMode.Text = "Mode"
        '
        'rdbStartOperatorMode
        '
        Me.rdbStartOperatorMode.AccessibleName = ""
        Me.rdbStartOperatorMode.AutoSize = True
        Me.rdbStartOperatorMode.Location = New System.Drawing.Point(6, 65)
        Me.rdbStartOperatorMode.Name = "rdbStartOperatorMode"
        Me.rdbStartOperatorMode.Size = New System.Drawing.Size(117, 20)
        Me.rdbStartOperatorMode.TabIndex = 2
        Me.rdbStartOperatorMode.Text = "Operator mode"
        Me.rdbStartOperatorMode.UseVisualStyleBackColor = True
        '
        'rdbStartAdminMode
        '
        Me.rdbStartAdminMode.AccessibleName = ""
        Me.rdbStartAdminMode.AutoSize = True
        Me.rdbStartAdminMode.Location = New System.Drawing.Point(6, 42)
        Me.rdbStartAdminMode.Name = "rdbStartAdminMode"
        Me.rdbStartAdminMode.Size = New System.Drawing.Size(142, 20)
        Me.rdbStartAdminMode.TabIndex = 1
        Me.rdbStartAdminMode.Text = "Administrator mode"
        Me.rdbStartAdminMode.UseVisualStyleBackColor = True
        '
        'rdbStartLastMode
        '
        Me.rdbStartLastMode.AccessibleName = ""
        Me.rdbStartLastMode.AutoSize = True
        Me.rdbStartLastMode.Checked = True
        Me.rdbStartLastMode.Location = New System.Drawing.Point(6, 19)
        Me.rdbStartLastMode.Name = "rdbStartLastMode"
        Me.rdbStartLastMode.Size = New System.Drawing.Size(89, 20)
        Me.rdbStartLastMode.TabIndex = 0
        Me.rdbStartLastMode.TabStop = True
        Me.rdbStartLastMode.Text = "Last mode"
        Me.rdbStartLastMode.UseVisualStyleBackColor = True
        '
        'chkStartVirtualMachine
        '
        Me.chkStartVirtualMachine.AccessibleName = ""
        Me.chkStartVirtualMachine.Location = New System.Drawing.Point(10, 12)
        Me.chkStartVirtualMachine.Name = "chkStartVirtualMachine"
        Me.chkStartVirtualMachine.Size = New System.Drawing.Size(462, 37)
        Me.chkStartVirtualMachine.TabIndex = 1
        Me.chkStartVirtualMachine.Text = "If no machine connected, always start with this virtual machine"
        Me.chkStartVirtualMachine.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.chkStartVirtualMachine.UseVisualStyleBackColor = True
        '
        'tabPreview
        '
        Me.tabPreview.AccessibleName = "Preview"
        Me.tabPreview.BackColor = System.Drawing.SystemColors.Control
        Me.tabPreview.Controls.Add(Me.cmbDefaultZoom)
        Me.tabPreview.Controls.Add(Me.Label1)
        Me.tabPreview.Controls.Add(Me.gbPreviewColors)
        Me.tabPreview.Controls.Add(Me.chkDisplayGrid)
        Me.tabPreview.Controls.Add(Me.chkDisplayDeactivatedBlocks)
        Me.tabPreview.Controls.Add(Me.chkDisplayBlockNumberLabel)
        Me.tabPreview.Location = New System.Drawing.Point(4, 25)
        Me.tabPreview.Name = "tabPreview"
        Me.tabPreview.Size = New System.Drawing.Size(482, 301)
        Me.tabPreview.TabIndex = 2
        Me.tabPreview.Text = "Preview"
        '
        'cmbDefaultZoom
        '
        Me.cmbDefaultZoom.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDefaultZoom.FormattingEnabled = True
        Me.cmbDefaultZoom.Items.AddRange(New Object() {"1", "2", "4"})
        Me.cmbDefaultZoom.Location = New System.Drawing.Point(122, 83)
        Me.cmbDefaultZoom.Name = "cmbDefaultZoom"
        Me.cmbDefaultZoom.Size = New System.Drawing.Size(40, 24)
        Me.cmbDefaultZoom.TabIndex = 7
        Me.cmbDefaultZoom.Visible = False
        '
        'Label1
        '
        Me.Label1.AccessibleName = "DefaultZoom"
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(10, 87)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(86, 16)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Default zoom"
        Me.Label1.Visible = False
        '
        'gbPreviewColors
        '
        Me.gbPreviewColors.AccessibleName = "Colors"
        Me.gbPreviewColors.Controls.Add(Me.pctBlockNumberLabel)
        Me.gbPreviewColors.Controls.Add(Me.PictureBox3)
        Me.gbPreviewColors.Controls.Add(Me.pctDeactivatedBlock)
        Me.gbPreviewColors.Controls.Add(Me.PictureBox4)
        Me.gbPreviewColors.Controls.Add(Me.Label2)
        Me.gbPreviewColors.Controls.Add(Me.pctBlockOffLimits)
        Me.gbPreviewColors.Controls.Add(Me.Label3)
        Me.gbPreviewColors.Controls.Add(Me.pctBlockWithinLimits)
        Me.gbPreviewColors.Location = New System.Drawing.Point(10, 113)
        Me.gbPreviewColors.Name = "gbPreviewColors"
        Me.gbPreviewColors.Size = New System.Drawing.Size(462, 170)
        Me.gbPreviewColors.TabIndex = 5
        Me.gbPreviewColors.TabStop = False
        Me.gbPreviewColors.Text = "Colors"
        Me.gbPreviewColors.Visible = False
        '
        'pctBlockNumberLabel
        '
        Me.pctBlockNumberLabel.AccessibleName = "BlockNumberLabel"
        Me.pctBlockNumberLabel.AutoSize = True
        Me.pctBlockNumberLabel.Location = New System.Drawing.Point(42, 136)
        Me.pctBlockNumberLabel.Name = "pctBlockNumberLabel"
        Me.pctBlockNumberLabel.Size = New System.Drawing.Size(149, 16)
        Me.pctBlockNumberLabel.TabIndex = 11
        Me.pctBlockNumberLabel.Text = "Block number and label"
        '
        'PictureBox3
        '
        Me.PictureBox3.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox3.Location = New System.Drawing.Point(6, 129)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(30, 30)
        Me.PictureBox3.TabIndex = 10
        Me.PictureBox3.TabStop = False
        '
        'pctDeactivatedBlock
        '
        Me.pctDeactivatedBlock.AccessibleName = "DeactivatedBlock"
        Me.pctDeactivatedBlock.AutoSize = True
        Me.pctDeactivatedBlock.Location = New System.Drawing.Point(42, 100)
        Me.pctDeactivatedBlock.Name = "pctDeactivatedBlock"
        Me.pctDeactivatedBlock.Size = New System.Drawing.Size(117, 16)
        Me.pctDeactivatedBlock.TabIndex = 9
        Me.pctDeactivatedBlock.Text = "Deactivated block"
        '
        'PictureBox4
        '
        Me.PictureBox4.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox4.Location = New System.Drawing.Point(6, 93)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(30, 30)
        Me.PictureBox4.TabIndex = 8
        Me.PictureBox4.TabStop = False
        '
        'Label2
        '
        Me.Label2.AccessibleName = "BlockOffLimits"
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(42, 64)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(93, 16)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "Block off-limits"
        '
        'pctBlockOffLimits
        '
        Me.pctBlockOffLimits.BackColor = System.Drawing.Color.Transparent
        Me.pctBlockOffLimits.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pctBlockOffLimits.Location = New System.Drawing.Point(6, 57)
        Me.pctBlockOffLimits.Name = "pctBlockOffLimits"
        Me.pctBlockOffLimits.Size = New System.Drawing.Size(30, 30)
        Me.pctBlockOffLimits.TabIndex = 6
        Me.pctBlockOffLimits.TabStop = False
        '
        'Label3
        '
        Me.Label3.AccessibleName = "BlockWithinLimits"
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(42, 28)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(110, 16)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Block within limits"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pctBlockWithinLimits
        '
        Me.pctBlockWithinLimits.BackColor = System.Drawing.Color.Transparent
        Me.pctBlockWithinLimits.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pctBlockWithinLimits.Location = New System.Drawing.Point(6, 21)
        Me.pctBlockWithinLimits.Name = "pctBlockWithinLimits"
        Me.pctBlockWithinLimits.Size = New System.Drawing.Size(30, 30)
        Me.pctBlockWithinLimits.TabIndex = 4
        Me.pctBlockWithinLimits.TabStop = False
        '
        'chkDisplayGrid
        '
        Me.chkDisplayGrid.AccessibleName = "DisplayGridDefault"
        Me.chkDisplayGrid.AutoSize = True
        Me.chkDisplayGrid.Checked = True
        Me.chkDisplayGrid.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkDisplayGrid.Location = New System.Drawing.Point(10, 58)
        Me.chkDisplayGrid.Name = "chkDisplayGrid"
        Me.chkDisplayGrid.Size = New System.Drawing.Size(160, 20)
        Me.chkDisplayGrid.TabIndex = 3
        Me.chkDisplayGrid.Text = "Display grid by default"
        Me.chkDisplayGrid.UseVisualStyleBackColor = True
        Me.chkDisplayGrid.Visible = False
        '
        'chkDisplayDeactivatedBlocks
        '
        Me.chkDisplayDeactivatedBlocks.AccessibleName = "DisplayDeactivatedBlocks"
        Me.chkDisplayDeactivatedBlocks.AutoSize = True
        Me.chkDisplayDeactivatedBlocks.Location = New System.Drawing.Point(10, 35)
        Me.chkDisplayDeactivatedBlocks.Name = "chkDisplayDeactivatedBlocks"
        Me.chkDisplayDeactivatedBlocks.Size = New System.Drawing.Size(190, 20)
        Me.chkDisplayDeactivatedBlocks.TabIndex = 2
        Me.chkDisplayDeactivatedBlocks.Text = "Display deactivated blocks"
        Me.chkDisplayDeactivatedBlocks.UseVisualStyleBackColor = True
        '
        'chkDisplayBlockNumberLabel
        '
        Me.chkDisplayBlockNumberLabel.AccessibleName = ""
        Me.chkDisplayBlockNumberLabel.AutoSize = True
        Me.chkDisplayBlockNumberLabel.Checked = True
        Me.chkDisplayBlockNumberLabel.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkDisplayBlockNumberLabel.Location = New System.Drawing.Point(10, 12)
        Me.chkDisplayBlockNumberLabel.Name = "chkDisplayBlockNumberLabel"
        Me.chkDisplayBlockNumberLabel.Size = New System.Drawing.Size(223, 20)
        Me.chkDisplayBlockNumberLabel.TabIndex = 1
        Me.chkDisplayBlockNumberLabel.Text = "Display blocks number and label"
        Me.chkDisplayBlockNumberLabel.UseVisualStyleBackColor = True
        '
        'tabMarkingCycle
        '
        Me.tabMarkingCycle.BackColor = System.Drawing.SystemColors.Control
        Me.tabMarkingCycle.Controls.Add(Me.chkShowChrono)
        Me.tabMarkingCycle.Controls.Add(Me.chkMarkingProgressWindow)
        Me.tabMarkingCycle.Location = New System.Drawing.Point(4, 25)
        Me.tabMarkingCycle.Name = "tabMarkingCycle"
        Me.tabMarkingCycle.Size = New System.Drawing.Size(482, 301)
        Me.tabMarkingCycle.TabIndex = 6
        Me.tabMarkingCycle.Text = "Marking cycle"
        '
        'chkShowChrono
        '
        Me.chkShowChrono.AccessibleName = "DisplayChrono"
        Me.chkShowChrono.AutoSize = True
        Me.chkShowChrono.Location = New System.Drawing.Point(10, 35)
        Me.chkShowChrono.Name = "chkShowChrono"
        Me.chkShowChrono.Size = New System.Drawing.Size(151, 20)
        Me.chkShowChrono.TabIndex = 6
        Me.chkShowChrono.Text = "Display chronometer"
        Me.chkShowChrono.UseVisualStyleBackColor = True
        '
        'chkMarkingProgressWindow
        '
        Me.chkMarkingProgressWindow.AccessibleName = ""
        Me.chkMarkingProgressWindow.AutoSize = True
        Me.chkMarkingProgressWindow.Checked = True
        Me.chkMarkingProgressWindow.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkMarkingProgressWindow.Enabled = False
        Me.chkMarkingProgressWindow.Location = New System.Drawing.Point(10, 12)
        Me.chkMarkingProgressWindow.Name = "chkMarkingProgressWindow"
        Me.chkMarkingProgressWindow.Size = New System.Drawing.Size(239, 20)
        Me.chkMarkingProgressWindow.TabIndex = 5
        Me.chkMarkingProgressWindow.Text = "Display a marking progress window"
        Me.chkMarkingProgressWindow.UseVisualStyleBackColor = True
        '
        'tabGeneral
        '
        Me.tabGeneral.AccessibleName = "General"
        Me.tabGeneral.BackColor = System.Drawing.SystemColors.Control
        Me.tabGeneral.Controls.Add(Me.nudRecentFile)
        Me.tabGeneral.Controls.Add(Me.chkLightMainToolbar)
        Me.tabGeneral.Controls.Add(Me.lblUseTabNavig)
        Me.tabGeneral.Controls.Add(Me.gbColors)
        Me.tabGeneral.Controls.Add(Me.cmbUnits)
        Me.tabGeneral.Controls.Add(Me.lblUnits)
        Me.tabGeneral.Controls.Add(Me.lblMaxRecentFile)
        Me.tabGeneral.Controls.Add(Me.chkUseTabNavig)
        Me.tabGeneral.Location = New System.Drawing.Point(4, 25)
        Me.tabGeneral.Name = "tabGeneral"
        Me.tabGeneral.Size = New System.Drawing.Size(482, 301)
        Me.tabGeneral.TabIndex = 4
        Me.tabGeneral.Text = "General"
        '
        'nudRecentFile
        '
        Me.nudRecentFile.Location = New System.Drawing.Point(10, 250)
        Me.nudRecentFile.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.nudRecentFile.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudRecentFile.Name = "nudRecentFile"
        Me.nudRecentFile.Size = New System.Drawing.Size(36, 22)
        Me.nudRecentFile.TabIndex = 12
        Me.nudRecentFile.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nudRecentFile.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'chkLightMainToolbar
        '
        Me.chkLightMainToolbar.AccessibleName = ""
        Me.chkLightMainToolbar.AutoSize = True
        Me.chkLightMainToolbar.Location = New System.Drawing.Point(10, 97)
        Me.chkLightMainToolbar.Name = "chkLightMainToolbar"
        Me.chkLightMainToolbar.Size = New System.Drawing.Size(132, 20)
        Me.chkLightMainToolbar.TabIndex = 11
        Me.chkLightMainToolbar.Text = "Light main toolbar"
        Me.chkLightMainToolbar.UseVisualStyleBackColor = True
        '
        'lblUseTabNavig
        '
        Me.lblUseTabNavig.AccessibleName = ""
        Me.lblUseTabNavig.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUseTabNavig.ForeColor = System.Drawing.Color.RoyalBlue
        Me.lblUseTabNavig.Location = New System.Drawing.Point(8, 54)
        Me.lblUseTabNavig.Name = "lblUseTabNavig"
        Me.lblUseTabNavig.Size = New System.Drawing.Size(464, 34)
        Me.lblUseTabNavig.TabIndex = 10
        Me.lblUseTabNavig.Text = "Double click on a tab to close it and double click on tabs bar to create a new fi" & _
            "le"
        Me.lblUseTabNavig.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'gbColors
        '
        Me.gbColors.AccessibleName = ""
        Me.gbColors.Controls.Add(Me.lblUnselectedBlock)
        Me.gbColors.Controls.Add(Me.pctUnselectedBlockColor)
        Me.gbColors.Controls.Add(Me.lblSelectedBlock)
        Me.gbColors.Controls.Add(Me.pctSelectedBlockColor)
        Me.gbColors.Location = New System.Drawing.Point(10, 139)
        Me.gbColors.Name = "gbColors"
        Me.gbColors.Size = New System.Drawing.Size(462, 97)
        Me.gbColors.TabIndex = 9
        Me.gbColors.TabStop = False
        Me.gbColors.Text = "Colors"
        '
        'lblUnselectedBlock
        '
        Me.lblUnselectedBlock.AccessibleName = "UnselectedBlock"
        Me.lblUnselectedBlock.AutoSize = True
        Me.lblUnselectedBlock.Location = New System.Drawing.Point(42, 64)
        Me.lblUnselectedBlock.Name = "lblUnselectedBlock"
        Me.lblUnselectedBlock.Size = New System.Drawing.Size(113, 16)
        Me.lblUnselectedBlock.TabIndex = 3
        Me.lblUnselectedBlock.Text = "Unselected block"
        '
        'pctUnselectedBlockColor
        '
        Me.pctUnselectedBlockColor.BackColor = System.Drawing.Color.Transparent
        Me.pctUnselectedBlockColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pctUnselectedBlockColor.Location = New System.Drawing.Point(6, 57)
        Me.pctUnselectedBlockColor.Name = "pctUnselectedBlockColor"
        Me.pctUnselectedBlockColor.Size = New System.Drawing.Size(30, 30)
        Me.pctUnselectedBlockColor.TabIndex = 2
        Me.pctUnselectedBlockColor.TabStop = False
        '
        'lblSelectedBlock
        '
        Me.lblSelectedBlock.AccessibleName = "SelectedBlock"
        Me.lblSelectedBlock.AutoSize = True
        Me.lblSelectedBlock.Location = New System.Drawing.Point(42, 28)
        Me.lblSelectedBlock.Name = "lblSelectedBlock"
        Me.lblSelectedBlock.Size = New System.Drawing.Size(98, 16)
        Me.lblSelectedBlock.TabIndex = 1
        Me.lblSelectedBlock.Text = "Selected block"
        '
        'pctSelectedBlockColor
        '
        Me.pctSelectedBlockColor.BackColor = System.Drawing.Color.Transparent
        Me.pctSelectedBlockColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pctSelectedBlockColor.Location = New System.Drawing.Point(6, 21)
        Me.pctSelectedBlockColor.Name = "pctSelectedBlockColor"
        Me.pctSelectedBlockColor.Size = New System.Drawing.Size(30, 30)
        Me.pctSelectedBlockColor.TabIndex = 0
        Me.pctSelectedBlockColor.TabStop = False
        '
        'cmbUnits
        '
        Me.cmbUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUnits.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbUnits.FormattingEnabled = True
        Me.cmbUnits.Items.AddRange(New Object() {"mm", "inch"})
        Me.cmbUnits.Location = New System.Drawing.Point(63, 7)
        Me.cmbUnits.Name = "cmbUnits"
        Me.cmbUnits.Size = New System.Drawing.Size(70, 24)
        Me.cmbUnits.TabIndex = 8
        '
        'lblUnits
        '
        Me.lblUnits.AccessibleName = ""
        Me.lblUnits.AutoSize = True
        Me.lblUnits.Location = New System.Drawing.Point(7, 10)
        Me.lblUnits.Name = "lblUnits"
        Me.lblUnits.Size = New System.Drawing.Size(38, 16)
        Me.lblUnits.TabIndex = 7
        Me.lblUnits.Text = "Units"
        '
        'lblMaxRecentFile
        '
        Me.lblMaxRecentFile.AccessibleName = ""
        Me.lblMaxRecentFile.AutoSize = True
        Me.lblMaxRecentFile.Location = New System.Drawing.Point(52, 253)
        Me.lblMaxRecentFile.Name = "lblMaxRecentFile"
        Me.lblMaxRecentFile.Size = New System.Drawing.Size(138, 16)
        Me.lblMaxRecentFile.TabIndex = 5
        Me.lblMaxRecentFile.Text = "Recent files maximum"
        '
        'chkUseTabNavig
        '
        Me.chkUseTabNavig.AccessibleName = ""
        Me.chkUseTabNavig.AutoSize = True
        Me.chkUseTabNavig.Location = New System.Drawing.Point(10, 37)
        Me.chkUseTabNavig.Name = "chkUseTabNavig"
        Me.chkUseTabNavig.Size = New System.Drawing.Size(247, 20)
        Me.chkUseTabNavig.TabIndex = 2
        Me.chkUseTabNavig.Text = "Use mouse skills on marking file tabs"
        Me.chkUseTabNavig.UseVisualStyleBackColor = True
        '
        'tabDefaultValues
        '
        Me.tabDefaultValues.Controls.Add(Me.tcDefaultValues)
        Me.tabDefaultValues.Location = New System.Drawing.Point(4, 25)
        Me.tabDefaultValues.Name = "tabDefaultValues"
        Me.tabDefaultValues.Size = New System.Drawing.Size(482, 301)
        Me.tabDefaultValues.TabIndex = 7
        Me.tabDefaultValues.Text = "Default values"
        Me.tabDefaultValues.UseVisualStyleBackColor = True
        '
        'tcDefaultValues
        '
        Me.tcDefaultValues.Alignment = System.Windows.Forms.TabAlignment.Bottom
        Me.tcDefaultValues.Controls.Add(Me.tabCommon)
        Me.tcDefaultValues.Controls.Add(Me.tabSpeeds)
        Me.tcDefaultValues.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tcDefaultValues.Location = New System.Drawing.Point(0, 0)
        Me.tcDefaultValues.Name = "tcDefaultValues"
        Me.tcDefaultValues.SelectedIndex = 0
        Me.tcDefaultValues.Size = New System.Drawing.Size(482, 301)
        Me.tcDefaultValues.TabIndex = 0
        '
        'tabCommon
        '
        Me.tabCommon.Controls.Add(Me.Label18)
        Me.tabCommon.Controls.Add(Me.NumericUpDown7)
        Me.tabCommon.Controls.Add(Me.Label17)
        Me.tabCommon.Controls.Add(Me.NumericUpDown6)
        Me.tabCommon.Controls.Add(Me.Label16)
        Me.tabCommon.Controls.Add(Me.NumericUpDown5)
        Me.tabCommon.Controls.Add(Me.Label15)
        Me.tabCommon.Controls.Add(Me.NumericUpDown4)
        Me.tabCommon.Controls.Add(Me.TrackBar2)
        Me.tabCommon.Controls.Add(Me.Label14)
        Me.tabCommon.Controls.Add(Me.TrackBar1)
        Me.tabCommon.Controls.Add(Me.Label13)
        Me.tabCommon.Controls.Add(Me.Label12)
        Me.tabCommon.Controls.Add(Me.ComboBox1)
        Me.tabCommon.Controls.Add(Me.Label11)
        Me.tabCommon.Controls.Add(Me.Label10)
        Me.tabCommon.Controls.Add(Me.NumericUpDown3)
        Me.tabCommon.Controls.Add(Me.NumericUpDown2)
        Me.tabCommon.Controls.Add(Me.Label9)
        Me.tabCommon.Controls.Add(Me.NumericUpDown1)
        Me.tabCommon.Controls.Add(Me.Label8)
        Me.tabCommon.Controls.Add(Me.cmbEffect)
        Me.tabCommon.Controls.Add(Me.Label7)
        Me.tabCommon.Controls.Add(Me.CheckBox2)
        Me.tabCommon.Controls.Add(Me.Label6)
        Me.tabCommon.Controls.Add(Me.TextBox2)
        Me.tabCommon.Controls.Add(Me.Label5)
        Me.tabCommon.Controls.Add(Me.TextBox1)
        Me.tabCommon.Controls.Add(Me.CheckBox1)
        Me.tabCommon.Controls.Add(Me.Label4)
        Me.tabCommon.Location = New System.Drawing.Point(4, 4)
        Me.tabCommon.Name = "tabCommon"
        Me.tabCommon.Padding = New System.Windows.Forms.Padding(3)
        Me.tabCommon.Size = New System.Drawing.Size(474, 272)
        Me.tabCommon.TabIndex = 0
        Me.tabCommon.Text = "Common"
        Me.tabCommon.UseVisualStyleBackColor = True
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(286, 200)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(41, 16)
        Me.Label18.TabIndex = 158
        Me.Label18.Text = "Italic"
        '
        'NumericUpDown7
        '
        Me.NumericUpDown7.Location = New System.Drawing.Point(289, 228)
        Me.NumericUpDown7.Name = "NumericUpDown7"
        Me.NumericUpDown7.Size = New System.Drawing.Size(63, 22)
        Me.NumericUpDown7.TabIndex = 157
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(156, 200)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(65, 16)
        Me.Label17.TabIndex = 156
        Me.Label17.Text = "Spacing"
        '
        'NumericUpDown6
        '
        Me.NumericUpDown6.Location = New System.Drawing.Point(159, 228)
        Me.NumericUpDown6.Name = "NumericUpDown6"
        Me.NumericUpDown6.Size = New System.Drawing.Size(63, 22)
        Me.NumericUpDown6.TabIndex = 155
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(9, 200)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(99, 16)
        Me.Label16.TabIndex = 154
        Me.Label16.Text = "Compression"
        '
        'NumericUpDown5
        '
        Me.NumericUpDown5.Location = New System.Drawing.Point(12, 228)
        Me.NumericUpDown5.Name = "NumericUpDown5"
        Me.NumericUpDown5.Size = New System.Drawing.Size(63, 22)
        Me.NumericUpDown5.TabIndex = 153
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(359, 65)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(48, 16)
        Me.Label15.TabIndex = 152
        Me.Label15.Text = "Angle"
        '
        'NumericUpDown4
        '
        Me.NumericUpDown4.DecimalPlaces = 1
        Me.NumericUpDown4.Location = New System.Drawing.Point(362, 93)
        Me.NumericUpDown4.Name = "NumericUpDown4"
        Me.NumericUpDown4.Size = New System.Drawing.Size(63, 22)
        Me.NumericUpDown4.TabIndex = 151
        '
        'TrackBar2
        '
        Me.TrackBar2.AutoSize = False
        Me.TrackBar2.Location = New System.Drawing.Point(357, 155)
        Me.TrackBar2.Maximum = 100
        Me.TrackBar2.Name = "TrackBar2"
        Me.TrackBar2.Size = New System.Drawing.Size(90, 33)
        Me.TrackBar2.TabIndex = 150
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(327, 158)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(28, 16)
        Me.Label14.TabIndex = 149
        Me.Label14.Text = "Em"
        '
        'TrackBar1
        '
        Me.TrackBar1.AutoSize = False
        Me.TrackBar1.Location = New System.Drawing.Point(233, 155)
        Me.TrackBar1.Maximum = 100
        Me.TrackBar1.Name = "TrackBar1"
        Me.TrackBar1.Size = New System.Drawing.Size(90, 33)
        Me.TrackBar1.TabIndex = 148
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(203, 158)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(24, 16)
        Me.Label13.TabIndex = 147
        Me.Label13.Text = "Pn"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(203, 136)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(65, 16)
        Me.Label12.TabIndex = 146
        Me.Label12.Text = "Strenght"
        '
        'ComboBox1
        '
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Location = New System.Drawing.Point(9, 155)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(182, 24)
        Me.ComboBox1.TabIndex = 145
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(6, 136)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(65, 16)
        Me.Label11.TabIndex = 144
        Me.Label11.Text = "Strenght"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(281, 65)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(53, 16)
        Me.Label10.TabIndex = 143
        Me.Label10.Text = "Height"
        '
        'NumericUpDown3
        '
        Me.NumericUpDown3.DecimalPlaces = 2
        Me.NumericUpDown3.Location = New System.Drawing.Point(284, 93)
        Me.NumericUpDown3.Name = "NumericUpDown3"
        Me.NumericUpDown3.Size = New System.Drawing.Size(63, 22)
        Me.NumericUpDown3.TabIndex = 142
        '
        'NumericUpDown2
        '
        Me.NumericUpDown2.DecimalPlaces = 2
        Me.NumericUpDown2.Location = New System.Drawing.Point(206, 93)
        Me.NumericUpDown2.Name = "NumericUpDown2"
        Me.NumericUpDown2.Size = New System.Drawing.Size(63, 22)
        Me.NumericUpDown2.TabIndex = 141
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(203, 65)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(18, 16)
        Me.Label9.TabIndex = 140
        Me.Label9.Text = "Y"
        '
        'NumericUpDown1
        '
        Me.NumericUpDown1.DecimalPlaces = 2
        Me.NumericUpDown1.Location = New System.Drawing.Point(128, 93)
        Me.NumericUpDown1.Name = "NumericUpDown1"
        Me.NumericUpDown1.Size = New System.Drawing.Size(63, 22)
        Me.NumericUpDown1.TabIndex = 139
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(125, 65)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(17, 16)
        Me.Label8.TabIndex = 138
        Me.Label8.Text = "X"
        '
        'cmbEffect
        '
        Me.cmbEffect.AccessibleName = "SymetryEffect"
        Me.cmbEffect.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cmbEffect.ContextMenuStrip = Me.cmBlockType
        Me.cmbEffect.Location = New System.Drawing.Point(9, 84)
        Me.cmbEffect.Name = "cmbEffect"
        Me.cmbEffect.Size = New System.Drawing.Size(60, 40)
        Me.cmbEffect.TabIndex = 137
        '
        'cmBlockType
        '
        Me.cmBlockType.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuLinear, Me.mnuCircular, Me.mnuShape, Me.mnu2DCode, Me.mnuFunction, Me.mnuDMC, Me.mnuZAxis})
        Me.cmBlockType.Name = "cmBlockType"
        Me.cmBlockType.Size = New System.Drawing.Size(170, 186)
        '
        'mnuLinear
        '
        Me.mnuLinear.AccessibleName = "Linear"
        Me.mnuLinear.BackColor = System.Drawing.SystemColors.Control
        Me.mnuLinear.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuLinear.ForeColor = System.Drawing.SystemColors.ControlText
        Me.mnuLinear.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuLinear.Name = "mnuLinear"
        Me.mnuLinear.Size = New System.Drawing.Size(169, 26)
        Me.mnuLinear.Text = "Linear"
        '
        'mnuCircular
        '
        Me.mnuCircular.AccessibleName = "Radial"
        Me.mnuCircular.BackColor = System.Drawing.SystemColors.Control
        Me.mnuCircular.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuCircular.ForeColor = System.Drawing.SystemColors.ControlText
        Me.mnuCircular.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuCircular.Name = "mnuCircular"
        Me.mnuCircular.Size = New System.Drawing.Size(169, 26)
        Me.mnuCircular.Text = "Radial"
        '
        'mnuShape
        '
        Me.mnuShape.AccessibleName = "Shape"
        Me.mnuShape.BackColor = System.Drawing.SystemColors.Control
        Me.mnuShape.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuShape.ForeColor = System.Drawing.SystemColors.ControlText
        Me.mnuShape.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuShape.Name = "mnuShape"
        Me.mnuShape.Size = New System.Drawing.Size(169, 26)
        Me.mnuShape.Text = "Shape"
        '
        'mnu2DCode
        '
        Me.mnu2DCode.AccessibleName = "2DCode"
        Me.mnu2DCode.BackColor = System.Drawing.SystemColors.Control
        Me.mnu2DCode.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnu2DCode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.mnu2DCode.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnu2DCode.Name = "mnu2DCode"
        Me.mnu2DCode.Size = New System.Drawing.Size(169, 26)
        Me.mnu2DCode.Text = "2D Code"
        '
        'mnuFunction
        '
        Me.mnuFunction.AccessibleName = "Function"
        Me.mnuFunction.BackColor = System.Drawing.SystemColors.Control
        Me.mnuFunction.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuFunction.ForeColor = System.Drawing.SystemColors.ControlText
        Me.mnuFunction.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuFunction.Name = "mnuFunction"
        Me.mnuFunction.Size = New System.Drawing.Size(169, 26)
        Me.mnuFunction.Text = "Function"
        '
        'mnuDMC
        '
        Me.mnuDMC.AccessibleName = "RotaryDevice"
        Me.mnuDMC.BackColor = System.Drawing.SystemColors.Control
        Me.mnuDMC.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuDMC.ForeColor = System.Drawing.SystemColors.ControlText
        Me.mnuDMC.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuDMC.Name = "mnuDMC"
        Me.mnuDMC.Size = New System.Drawing.Size(169, 26)
        Me.mnuDMC.Text = "RotaryDevice"
        '
        'mnuZAxis
        '
        Me.mnuZAxis.AccessibleName = "ZAxis"
        Me.mnuZAxis.BackColor = System.Drawing.SystemColors.Control
        Me.mnuZAxis.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuZAxis.ForeColor = System.Drawing.SystemColors.ControlText
        Me.mnuZAxis.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuZAxis.Name = "mnuZAxis"
        Me.mnuZAxis.Size = New System.Drawing.Size(169, 26)
        Me.mnuZAxis.Text = "Z Axis"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(6, 65)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(81, 16)
        Me.Label7.TabIndex = 7
        Me.Label7.Text = "Block type"
        '
        'CheckBox2
        '
        Me.CheckBox2.AutoSize = True
        Me.CheckBox2.Location = New System.Drawing.Point(336, 36)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox2.TabIndex = 6
        Me.CheckBox2.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(333, 12)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(52, 16)
        Me.Label6.TabIndex = 5
        Me.Label6.Text = "Pause"
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(89, 31)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(232, 22)
        Me.TextBox2.TabIndex = 4
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(86, 12)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(47, 16)
        Me.Label5.TabIndex = 3
        Me.Label5.Text = "Label"
        '
        'TextBox1
        '
        Me.TextBox1.BackColor = System.Drawing.Color.Green
        Me.TextBox1.ForeColor = System.Drawing.Color.White
        Me.TextBox1.Location = New System.Drawing.Point(30, 31)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ReadOnly = True
        Me.TextBox1.Size = New System.Drawing.Size(45, 22)
        Me.TextBox1.TabIndex = 2
        Me.TextBox1.Text = "x/x"
        Me.TextBox1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Checked = True
        Me.CheckBox1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox1.Location = New System.Drawing.Point(9, 36)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox1.TabIndex = 1
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(6, 12)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(51, 16)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Status"
        '
        'tabSpeeds
        '
        Me.tabSpeeds.Location = New System.Drawing.Point(4, 4)
        Me.tabSpeeds.Name = "tabSpeeds"
        Me.tabSpeeds.Padding = New System.Windows.Forms.Padding(3)
        Me.tabSpeeds.Size = New System.Drawing.Size(474, 275)
        Me.tabSpeeds.TabIndex = 1
        Me.tabSpeeds.Text = "Speeds"
        Me.tabSpeeds.UseVisualStyleBackColor = True
        '
        'tabFolders
        '
        Me.tabFolders.AccessibleName = "Folders"
        Me.tabFolders.BackColor = System.Drawing.SystemColors.Control
        Me.tabFolders.Controls.Add(Me.lblFontsFolder)
        Me.tabFolders.Controls.Add(Me.lblLogosFolder)
        Me.tabFolders.Controls.Add(Me.btnBrowseFontsFolder)
        Me.tabFolders.Controls.Add(Me.btnBrowseLogosFolder)
        Me.tabFolders.Controls.Add(Me.txtFontsFolder)
        Me.tabFolders.Controls.Add(Me.txtLogosFolder)
        Me.tabFolders.Controls.Add(Me.lblSaveFolder)
        Me.tabFolders.Controls.Add(Me.lblOpenFolder)
        Me.tabFolders.Controls.Add(Me.btnBrowseSaveFolder)
        Me.tabFolders.Controls.Add(Me.btnBrowseOpenFolder)
        Me.tabFolders.Controls.Add(Me.txtSaveFolder)
        Me.tabFolders.Controls.Add(Me.txtOpenFolder)
        Me.tabFolders.Location = New System.Drawing.Point(4, 25)
        Me.tabFolders.Name = "tabFolders"
        Me.tabFolders.Padding = New System.Windows.Forms.Padding(3)
        Me.tabFolders.Size = New System.Drawing.Size(482, 301)
        Me.tabFolders.TabIndex = 1
        Me.tabFolders.Text = "Folders"
        '
        'lblFontsFolder
        '
        Me.lblFontsFolder.AccessibleName = "DefaultFontsFolder"
        Me.lblFontsFolder.AutoSize = True
        Me.lblFontsFolder.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFontsFolder.Location = New System.Drawing.Point(7, 183)
        Me.lblFontsFolder.Name = "lblFontsFolder"
        Me.lblFontsFolder.Size = New System.Drawing.Size(136, 16)
        Me.lblFontsFolder.TabIndex = 14
        Me.lblFontsFolder.Text = "Default folder for fonts"
        '
        'lblLogosFolder
        '
        Me.lblLogosFolder.AccessibleName = "DefaultLogosFolder"
        Me.lblLogosFolder.AutoSize = True
        Me.lblLogosFolder.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLogosFolder.Location = New System.Drawing.Point(7, 129)
        Me.lblLogosFolder.Name = "lblLogosFolder"
        Me.lblLogosFolder.Size = New System.Drawing.Size(142, 16)
        Me.lblLogosFolder.TabIndex = 13
        Me.lblLogosFolder.Text = "Default folder for logos"
        '
        'btnBrowseFontsFolder
        '
        Me.btnBrowseFontsFolder.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBrowseFontsFolder.Location = New System.Drawing.Point(438, 204)
        Me.btnBrowseFontsFolder.Name = "btnBrowseFontsFolder"
        Me.btnBrowseFontsFolder.Size = New System.Drawing.Size(30, 23)
        Me.btnBrowseFontsFolder.TabIndex = 12
        Me.btnBrowseFontsFolder.Text = "..."
        Me.btnBrowseFontsFolder.UseVisualStyleBackColor = True
        '
        'btnBrowseLogosFolder
        '
        Me.btnBrowseLogosFolder.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBrowseLogosFolder.Location = New System.Drawing.Point(438, 149)
        Me.btnBrowseLogosFolder.Name = "btnBrowseLogosFolder"
        Me.btnBrowseLogosFolder.Size = New System.Drawing.Size(30, 23)
        Me.btnBrowseLogosFolder.TabIndex = 11
        Me.btnBrowseLogosFolder.Text = "..."
        Me.btnBrowseLogosFolder.UseVisualStyleBackColor = True
        '
        'txtFontsFolder
        '
        Me.txtFontsFolder.Location = New System.Drawing.Point(10, 204)
        Me.txtFontsFolder.Name = "txtFontsFolder"
        Me.txtFontsFolder.ReadOnly = True
        Me.txtFontsFolder.Size = New System.Drawing.Size(422, 22)
        Me.txtFontsFolder.TabIndex = 10
        '
        'txtLogosFolder
        '
        Me.txtLogosFolder.Location = New System.Drawing.Point(10, 150)
        Me.txtLogosFolder.Name = "txtLogosFolder"
        Me.txtLogosFolder.ReadOnly = True
        Me.txtLogosFolder.Size = New System.Drawing.Size(422, 22)
        Me.txtLogosFolder.TabIndex = 9
        '
        'lblSaveFolder
        '
        Me.lblSaveFolder.AccessibleName = "DefaultFolderSave"
        Me.lblSaveFolder.AutoSize = True
        Me.lblSaveFolder.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSaveFolder.Location = New System.Drawing.Point(7, 74)
        Me.lblSaveFolder.Name = "lblSaveFolder"
        Me.lblSaveFolder.Size = New System.Drawing.Size(216, 16)
        Me.lblSaveFolder.TabIndex = 8
        Me.lblSaveFolder.Text = "Default folder for marking files save"
        '
        'lblOpenFolder
        '
        Me.lblOpenFolder.AccessibleName = "DefaultFolderOpen"
        Me.lblOpenFolder.AutoSize = True
        Me.lblOpenFolder.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOpenFolder.Location = New System.Drawing.Point(7, 19)
        Me.lblOpenFolder.Name = "lblOpenFolder"
        Me.lblOpenFolder.Size = New System.Drawing.Size(235, 16)
        Me.lblOpenFolder.TabIndex = 7
        Me.lblOpenFolder.Text = "Default folder for marking files opening"
        '
        'btnBrowseSaveFolder
        '
        Me.btnBrowseSaveFolder.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBrowseSaveFolder.Location = New System.Drawing.Point(438, 94)
        Me.btnBrowseSaveFolder.Name = "btnBrowseSaveFolder"
        Me.btnBrowseSaveFolder.Size = New System.Drawing.Size(30, 23)
        Me.btnBrowseSaveFolder.TabIndex = 6
        Me.btnBrowseSaveFolder.Text = "..."
        Me.btnBrowseSaveFolder.UseVisualStyleBackColor = True
        '
        'btnBrowseOpenFolder
        '
        Me.btnBrowseOpenFolder.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBrowseOpenFolder.Location = New System.Drawing.Point(438, 39)
        Me.btnBrowseOpenFolder.Name = "btnBrowseOpenFolder"
        Me.btnBrowseOpenFolder.Size = New System.Drawing.Size(30, 23)
        Me.btnBrowseOpenFolder.TabIndex = 5
        Me.btnBrowseOpenFolder.Text = "..."
        Me.btnBrowseOpenFolder.UseVisualStyleBackColor = True
        '
        'txtSaveFolder
        '
        Me.txtSaveFolder.Location = New System.Drawing.Point(10, 95)
        Me.txtSaveFolder.Name = "txtSaveFolder"
        Me.txtSaveFolder.ReadOnly = True
        Me.txtSaveFolder.Size = New System.Drawing.Size(422, 22)
        Me.txtSaveFolder.TabIndex = 1
        '
        'txtOpenFolder
        '
        Me.txtOpenFolder.Location = New System.Drawing.Point(10, 40)
        Me.txtOpenFolder.Name = "txtOpenFolder"
        Me.txtOpenFolder.ReadOnly = True
        Me.txtOpenFolder.Size = New System.Drawing.Size(422, 22)
        Me.txtOpenFolder.TabIndex = 0
        '
        'tabImportExport
        '
        Me.tabImportExport.AccessibleName = "ImportExport"
        Me.tabImportExport.BackColor = System.Drawing.SystemColors.Control
        Me.tabImportExport.Controls.Add(Me.btnExport)
        Me.tabImportExport.Controls.Add(Me.btnImport)
        Me.tabImportExport.Location = New System.Drawing.Point(4, 25)
        Me.tabImportExport.Name = "tabImportExport"
        Me.tabImportExport.Size = New System.Drawing.Size(482, 301)
        Me.tabImportExport.TabIndex = 3
        Me.tabImportExport.Text = "Import / Export"
        '
        'btnExport
        '
        Me.btnExport.AccessibleName = ""
        Me.btnExport.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExport.Location = New System.Drawing.Point(11, 153)
        Me.btnExport.Name = "btnExport"
        Me.btnExport.Size = New System.Drawing.Size(460, 50)
        Me.btnExport.TabIndex = 1
        Me.btnExport.Text = "Export"
        Me.btnExport.UseVisualStyleBackColor = True
        '
        'btnImport
        '
        Me.btnImport.AccessibleName = ""
        Me.btnImport.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnImport.Location = New System.Drawing.Point(11, 97)
        Me.btnImport.Name = "btnImport"
        Me.btnImport.Size = New System.Drawing.Size(460, 50)
        Me.btnImport.TabIndex = 0
        Me.btnImport.Text = "Import"
        Me.btnImport.UseVisualStyleBackColor = True
        '
        'MyColorDialog
        '
        Me.MyColorDialog.AnyColor = True
        '
        'frmPreferences
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(490, 433)
        Me.ControlBox = False
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.pnlOkApplyCancel)
        Me.Controls.Add(Me.pctPreferences)
        Me.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPreferences"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Preferences"
        CType(Me.pctPreferences, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlOkApplyCancel.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.tabStartup.ResumeLayout(False)
        Me.tabStartup.PerformLayout()
        Me.gbMarkingFile.ResumeLayout(False)
        Me.gbMarkingFile.PerformLayout()
        Me.gbMode.ResumeLayout(False)
        Me.gbMode.PerformLayout()
        Me.tabPreview.ResumeLayout(False)
        Me.tabPreview.PerformLayout()
        Me.gbPreviewColors.ResumeLayout(False)
        Me.gbPreviewColors.PerformLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctBlockOffLimits, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctBlockWithinLimits, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabMarkingCycle.ResumeLayout(False)
        Me.tabMarkingCycle.PerformLayout()
        Me.tabGeneral.ResumeLayout(False)
        Me.tabGeneral.PerformLayout()
        CType(Me.nudRecentFile, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbColors.ResumeLayout(False)
        Me.gbColors.PerformLayout()
        CType(Me.pctUnselectedBlockColor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctSelectedBlockColor, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabDefaultValues.ResumeLayout(False)
        Me.tcDefaultValues.ResumeLayout(False)
        Me.tabCommon.ResumeLayout(False)
        Me.tabCommon.PerformLayout()
        CType(Me.NumericUpDown7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TrackBar2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmBlockType.ResumeLayout(False)
        Me.tabFolders.ResumeLayout(False)
        Me.tabFolders.PerformLayout()
        Me.tabImportExport.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pctPreferences As System.Windows.Forms.PictureBox
    Friend WithEvents pnlOkApplyCancel As System.Windows.Forms.Panel
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnApply As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tabStartup As System.Windows.Forms.TabPage
    Friend WithEvents cmbStartVirtualMachine As System.Windows.Forms.ComboBox
    Friend WithEvents gbMarkingFile As System.Windows.Forms.GroupBox
    Friend WithEvents btnBrowseSpecific As System.Windows.Forms.Button
    Friend WithEvents txtSpecificPath As System.Windows.Forms.TextBox
    Friend WithEvents rdbSpecificStartFile As System.Windows.Forms.RadioButton
    Friend WithEvents rdbNewStartFile As System.Windows.Forms.RadioButton
    Friend WithEvents rdbNoStartFile As System.Windows.Forms.RadioButton
    Friend WithEvents gbMode As System.Windows.Forms.GroupBox
    Friend WithEvents rdbStartOperatorMode As System.Windows.Forms.RadioButton
    Friend WithEvents rdbStartAdminMode As System.Windows.Forms.RadioButton
    Friend WithEvents rdbStartLastMode As System.Windows.Forms.RadioButton
    Friend WithEvents chkStartVirtualMachine As System.Windows.Forms.CheckBox
    Friend WithEvents tabPreview As System.Windows.Forms.TabPage
    Friend WithEvents cmbDefaultZoom As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents gbPreviewColors As System.Windows.Forms.GroupBox
    Friend WithEvents pctBlockNumberLabel As System.Windows.Forms.Label
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents pctDeactivatedBlock As System.Windows.Forms.Label
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents pctBlockOffLimits As System.Windows.Forms.PictureBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents pctBlockWithinLimits As System.Windows.Forms.PictureBox
    Friend WithEvents chkDisplayGrid As System.Windows.Forms.CheckBox
    Friend WithEvents chkDisplayDeactivatedBlocks As System.Windows.Forms.CheckBox
    Friend WithEvents chkDisplayBlockNumberLabel As System.Windows.Forms.CheckBox
    Friend WithEvents tabGeneral As System.Windows.Forms.TabPage
    Friend WithEvents cmbUnits As System.Windows.Forms.ComboBox
    Friend WithEvents lblUnits As System.Windows.Forms.Label
    Friend WithEvents lblMaxRecentFile As System.Windows.Forms.Label
    Friend WithEvents chkUseTabNavig As System.Windows.Forms.CheckBox
    Friend WithEvents tabFolders As System.Windows.Forms.TabPage
    Friend WithEvents lblFontsFolder As System.Windows.Forms.Label
    Friend WithEvents lblLogosFolder As System.Windows.Forms.Label
    Friend WithEvents btnBrowseFontsFolder As System.Windows.Forms.Button
    Friend WithEvents btnBrowseLogosFolder As System.Windows.Forms.Button
    Friend WithEvents txtFontsFolder As System.Windows.Forms.TextBox
    Friend WithEvents txtLogosFolder As System.Windows.Forms.TextBox
    Friend WithEvents lblSaveFolder As System.Windows.Forms.Label
    Friend WithEvents lblOpenFolder As System.Windows.Forms.Label
    Friend WithEvents btnBrowseSaveFolder As System.Windows.Forms.Button
    Friend WithEvents btnBrowseOpenFolder As System.Windows.Forms.Button
    Friend WithEvents txtSaveFolder As System.Windows.Forms.TextBox
    Friend WithEvents txtOpenFolder As System.Windows.Forms.TextBox
    Friend WithEvents tabImportExport As System.Windows.Forms.TabPage
    Friend WithEvents btnExport As System.Windows.Forms.Button
    Friend WithEvents btnImport As System.Windows.Forms.Button
    Friend WithEvents chkSynchronizeCUPCDateHour As System.Windows.Forms.CheckBox
    Friend WithEvents tabMarkingCycle As System.Windows.Forms.TabPage
    Friend WithEvents chkShowChrono As System.Windows.Forms.CheckBox
    Friend WithEvents chkMarkingProgressWindow As System.Windows.Forms.CheckBox
    Friend WithEvents gbColors As System.Windows.Forms.GroupBox
    Friend WithEvents lblUnselectedBlock As System.Windows.Forms.Label
    Friend WithEvents pctUnselectedBlockColor As System.Windows.Forms.PictureBox
    Friend WithEvents lblSelectedBlock As System.Windows.Forms.Label
    Friend WithEvents pctSelectedBlockColor As System.Windows.Forms.PictureBox
    Friend WithEvents lblUseTabNavig As System.Windows.Forms.Label
    Friend WithEvents chkLightMainToolbar As System.Windows.Forms.CheckBox
    Friend WithEvents nudRecentFile As System.Windows.Forms.NumericUpDown
    Friend WithEvents tabDefaultValues As System.Windows.Forms.TabPage
    Friend WithEvents tcDefaultValues As System.Windows.Forms.TabControl
    Friend WithEvents tabCommon As System.Windows.Forms.TabPage
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents tabSpeeds As System.Windows.Forms.TabPage
    Friend WithEvents cmbEffect As BlocksUC5G.ComboBoxWithImage
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown7 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown6 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown5 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown4 As System.Windows.Forms.NumericUpDown
    Friend WithEvents TrackBar2 As System.Windows.Forms.TrackBar
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents TrackBar1 As System.Windows.Forms.TrackBar
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown3 As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cmBlockType As BlocksUC5G.BlockContextMenu
    Friend WithEvents mnuLinear As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCircular As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuShape As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu2DCode As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFunction As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDMC As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuZAxis As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MyColorDialog As System.Windows.Forms.ColorDialog
End Class
