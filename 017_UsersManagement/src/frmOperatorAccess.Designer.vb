Partial Class frmOperatorAccess
    Inherits System.Windows.Forms.Form

    Friend WithEvents pnlOkApplyCancel As System.Windows.Forms.Panel
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnApply As System.Windows.Forms.Button
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents pctOperatorModeConfig As System.Windows.Forms.PictureBox
    Friend WithEvents tcOperatorModeConfig As System.Windows.Forms.TabControl
    Friend WithEvents tabBlocks As System.Windows.Forms.TabPage
    Friend WithEvents btnUncheckAll As System.Windows.Forms.Button
    Friend WithEvents btnCheckAll As System.Windows.Forms.Button
    Friend WithEvents chkRotationSense As System.Windows.Forms.CheckBox
    Friend WithEvents chkRadius As System.Windows.Forms.CheckBox
    Friend WithEvents chkItalic As System.Windows.Forms.CheckBox
    Friend WithEvents chkSpacing As System.Windows.Forms.CheckBox
    Friend WithEvents chkCompression As System.Windows.Forms.CheckBox
    Friend WithEvents chkMarkingSense As System.Windows.Forms.CheckBox
    Friend WithEvents chkAlignment As System.Windows.Forms.CheckBox
    Friend WithEvents chkEffect As System.Windows.Forms.CheckBox
    Friend WithEvents chkAngle As System.Windows.Forms.CheckBox
    Friend WithEvents chkStrength As System.Windows.Forms.CheckBox
    Friend WithEvents chkFont As System.Windows.Forms.CheckBox
    Friend WithEvents chkHeight As System.Windows.Forms.CheckBox
    Friend WithEvents chkY As System.Windows.Forms.CheckBox
    Friend WithEvents chkX As System.Windows.Forms.CheckBox
    Friend WithEvents chkText As System.Windows.Forms.CheckBox
    Friend WithEvents chkType As System.Windows.Forms.CheckBox
    Friend WithEvents chkPause As System.Windows.Forms.CheckBox
    Friend WithEvents chkLabel As System.Windows.Forms.CheckBox
    Friend WithEvents chkStatus As System.Windows.Forms.CheckBox
    Friend WithEvents gbAppliedOn As System.Windows.Forms.GroupBox
    Friend WithEvents rdbAllBlocks As System.Windows.Forms.RadioButton
    Friend WithEvents rdbFirstBlock As System.Windows.Forms.RadioButton
    Friend WithEvents tabCCU As System.Windows.Forms.TabPage
    Friend WithEvents chkInputsOutputs As System.Windows.Forms.CheckBox
    Friend WithEvents gbMemory As System.Windows.Forms.GroupBox
    Friend WithEvents chkLogos As System.Windows.Forms.CheckBox
    Friend WithEvents chkFonts As System.Windows.Forms.CheckBox
    Friend WithEvents chkMarkingFiles As System.Windows.Forms.CheckBox
    Friend WithEvents gbTimeCodes As System.Windows.Forms.GroupBox
    Friend WithEvents chkHours As System.Windows.Forms.CheckBox
    Friend WithEvents chkDaysOfMonth As System.Windows.Forms.CheckBox
    Friend WithEvents chkDays As System.Windows.Forms.CheckBox
    Friend WithEvents chkMonths As System.Windows.Forms.CheckBox
    Friend WithEvents chkYears As System.Windows.Forms.CheckBox
    Friend WithEvents chkCCUDateTime As System.Windows.Forms.CheckBox
    Friend WithEvents chkShifts As System.Windows.Forms.CheckBox
    Friend WithEvents chkCounters As System.Windows.Forms.CheckBox
    Friend WithEvents chkVariables As System.Windows.Forms.CheckBox
    Friend WithEvents tabMarkingFile As System.Windows.Forms.TabPage
    Friend WithEvents chkComment As System.Windows.Forms.CheckBox
    Friend WithEvents chkZAxis As System.Windows.Forms.CheckBox
    Friend WithEvents chkRotativeDevice As System.Windows.Forms.CheckBox
    Friend WithEvents chkXYAxis As System.Windows.Forms.CheckBox
    Friend WithEvents chkFileCounters As System.Windows.Forms.CheckBox
    Friend WithEvents chkFileVariables As System.Windows.Forms.CheckBox
    Friend WithEvents tabMenus As System.Windows.Forms.TabPage
    Friend WithEvents chkOptions As System.Windows.Forms.CheckBox
    Friend WithEvents chkDatabaseProfile As System.Windows.Forms.CheckBox
    Friend WithEvents tvwMenus As System.Windows.Forms.TreeView

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form. 
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim ndNew As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("New")
        Dim ndOpen As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Open")
        Dim ndSave As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Save")
        Dim ndSaveAs As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Save as")
        Dim ndFile As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("File", New System.Windows.Forms.TreeNode() {ndNew, ndOpen, ndSave, ndSaveAs})
        Dim ndDatabases As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Database")
        Dim ndPreferences As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Preferences")
        Dim ndConfiguration As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Configuration", New System.Windows.Forms.TreeNode() {ndDatabases, ndPreferences})
        Dim ndFileConversion As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Convert .200/.201 in RENRENIA format")
        Dim ndLogoEditor As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Logo editor")
        Dim ndTools As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Tools", New System.Windows.Forms.TreeNode() {ndFileConversion, ndLogoEditor})
        Me.pnlOkApplyCancel = New System.Windows.Forms.Panel()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnApply = New System.Windows.Forms.Button()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.pctOperatorModeConfig = New System.Windows.Forms.PictureBox()
        Me.tcOperatorModeConfig = New System.Windows.Forms.TabControl()
        Me.tabBlocks = New System.Windows.Forms.TabPage()
        Me.btnUncheckAll = New System.Windows.Forms.Button()
        Me.btnCheckAll = New System.Windows.Forms.Button()
        Me.chkRotationSense = New System.Windows.Forms.CheckBox()
        Me.chkRadius = New System.Windows.Forms.CheckBox()
        Me.chkItalic = New System.Windows.Forms.CheckBox()
        Me.chkSpacing = New System.Windows.Forms.CheckBox()
        Me.chkCompression = New System.Windows.Forms.CheckBox()
        Me.chkMarkingSense = New System.Windows.Forms.CheckBox()
        Me.chkAlignment = New System.Windows.Forms.CheckBox()
        Me.chkEffect = New System.Windows.Forms.CheckBox()
        Me.chkAngle = New System.Windows.Forms.CheckBox()
        Me.chkStrength = New System.Windows.Forms.CheckBox()
        Me.chkFont = New System.Windows.Forms.CheckBox()
        Me.chkHeight = New System.Windows.Forms.CheckBox()
        Me.chkY = New System.Windows.Forms.CheckBox()
        Me.chkX = New System.Windows.Forms.CheckBox()
        Me.chkText = New System.Windows.Forms.CheckBox()
        Me.chkType = New System.Windows.Forms.CheckBox()
        Me.chkPause = New System.Windows.Forms.CheckBox()
        Me.chkLabel = New System.Windows.Forms.CheckBox()
        Me.chkStatus = New System.Windows.Forms.CheckBox()
        Me.gbAppliedOn = New System.Windows.Forms.GroupBox()
        Me.rdbAllBlocks = New System.Windows.Forms.RadioButton()
        Me.rdbFirstBlock = New System.Windows.Forms.RadioButton()
        Me.tabCCU = New System.Windows.Forms.TabPage()
        Me.chkOptions = New System.Windows.Forms.CheckBox()
        Me.chkInputsOutputs = New System.Windows.Forms.CheckBox()
        Me.gbMemory = New System.Windows.Forms.GroupBox()
        Me.chkLogos = New System.Windows.Forms.CheckBox()
        Me.chkFonts = New System.Windows.Forms.CheckBox()
        Me.chkMarkingFiles = New System.Windows.Forms.CheckBox()
        Me.gbTimeCodes = New System.Windows.Forms.GroupBox()
        Me.chkHours = New System.Windows.Forms.CheckBox()
        Me.chkDaysOfMonth = New System.Windows.Forms.CheckBox()
        Me.chkDays = New System.Windows.Forms.CheckBox()
        Me.chkMonths = New System.Windows.Forms.CheckBox()
        Me.chkYears = New System.Windows.Forms.CheckBox()
        Me.chkCCUDateTime = New System.Windows.Forms.CheckBox()
        Me.chkShifts = New System.Windows.Forms.CheckBox()
        Me.chkCounters = New System.Windows.Forms.CheckBox()
        Me.chkVariables = New System.Windows.Forms.CheckBox()
        Me.tabMarkingFile = New System.Windows.Forms.TabPage()
        Me.chkDatabaseProfile = New System.Windows.Forms.CheckBox()
        Me.chkComment = New System.Windows.Forms.CheckBox()
        Me.chkZAxis = New System.Windows.Forms.CheckBox()
        Me.chkRotativeDevice = New System.Windows.Forms.CheckBox()
        Me.chkXYAxis = New System.Windows.Forms.CheckBox()
        Me.chkFileCounters = New System.Windows.Forms.CheckBox()
        Me.chkFileVariables = New System.Windows.Forms.CheckBox()
        Me.tabMenus = New System.Windows.Forms.TabPage()
        Me.tvwMenus = New System.Windows.Forms.TreeView()
        Me.pnlOkApplyCancel.SuspendLayout()
        CType(Me.pctOperatorModeConfig, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tcOperatorModeConfig.SuspendLayout()
        Me.tabBlocks.SuspendLayout()
        Me.gbAppliedOn.SuspendLayout()
        Me.tabCCU.SuspendLayout()
        Me.gbMemory.SuspendLayout()
        Me.gbTimeCodes.SuspendLayout()
        Me.tabMarkingFile.SuspendLayout()
        Me.tabMenus.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlOkApplyCancel
        '
        Me.pnlOkApplyCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(175, Byte), Integer), CType(CType(175, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.pnlOkApplyCancel.Controls.Add(Me.btnCancel)
        Me.pnlOkApplyCancel.Controls.Add(Me.btnApply)
        Me.pnlOkApplyCancel.Controls.Add(Me.btnOk)
        Me.pnlOkApplyCancel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlOkApplyCancel.Location = New System.Drawing.Point(0, 578)
        Me.pnlOkApplyCancel.Name = "pnlOkApplyCancel"
        Me.pnlOkApplyCancel.Size = New System.Drawing.Size(485, 50)
        Me.pnlOkApplyCancel.TabIndex = 5
        '
        'btnCancel
        '
        Me.btnCancel.AccessibleName = ""
        Me.btnCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(179, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(34, Byte), Integer))
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(324, 6)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(150, 40)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'btnApply
        '
        Me.btnApply.AccessibleName = "Apply"
        Me.btnApply.BackColor = System.Drawing.Color.FromArgb(CType(CType(179, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(34, Byte), Integer))
        Me.btnApply.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnApply.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnApply.Location = New System.Drawing.Point(168, 6)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(150, 40)
        Me.btnApply.TabIndex = 1
        Me.btnApply.Text = "Apply"
        Me.btnApply.UseVisualStyleBackColor = False
        '
        'btnOk
        '
        Me.btnOk.AccessibleName = ""
        Me.btnOk.BackColor = System.Drawing.Color.FromArgb(CType(CType(179, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(34, Byte), Integer))
        Me.btnOk.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnOk.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOk.Location = New System.Drawing.Point(12, 6)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(150, 40)
        Me.btnOk.TabIndex = 0
        Me.btnOk.Text = "OK"
        Me.btnOk.UseVisualStyleBackColor = False
        '
        'pctOperatorModeConfig
        '
        Me.pctOperatorModeConfig.BackColor = System.Drawing.Color.FromArgb(CType(CType(175, Byte), Integer), CType(CType(175, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.pctOperatorModeConfig.Dock = System.Windows.Forms.DockStyle.Top
        Me.pctOperatorModeConfig.Image = My.Resources.Images.operator_access
        Me.pctOperatorModeConfig.Location = New System.Drawing.Point(0, 0)
        Me.pctOperatorModeConfig.Name = "pctOperatorModeConfig"
        Me.pctOperatorModeConfig.Size = New System.Drawing.Size(485, 48)
        Me.pctOperatorModeConfig.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pctOperatorModeConfig.TabIndex = 7
        Me.pctOperatorModeConfig.TabStop = False
        '
        'tcOperatorModeConfig
        '
        Me.tcOperatorModeConfig.Controls.Add(Me.tabBlocks)
        Me.tcOperatorModeConfig.Controls.Add(Me.tabCCU)
        Me.tcOperatorModeConfig.Controls.Add(Me.tabMarkingFile)
        Me.tcOperatorModeConfig.Controls.Add(Me.tabMenus)
        Me.tcOperatorModeConfig.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.tcOperatorModeConfig.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tcOperatorModeConfig.Location = New System.Drawing.Point(0, 49)
        Me.tcOperatorModeConfig.Name = "tcOperatorModeConfig"
        Me.tcOperatorModeConfig.SelectedIndex = 0
        Me.tcOperatorModeConfig.Size = New System.Drawing.Size(485, 529)
        Me.tcOperatorModeConfig.TabIndex = 6
        '
        'tabBlocks
        '
        Me.tabBlocks.AccessibleName = "Blocks"
        Me.tabBlocks.BackColor = System.Drawing.Color.Transparent
        Me.tabBlocks.Controls.Add(Me.btnUncheckAll)
        Me.tabBlocks.Controls.Add(Me.btnCheckAll)
        Me.tabBlocks.Controls.Add(Me.chkRotationSense)
        Me.tabBlocks.Controls.Add(Me.chkRadius)
        Me.tabBlocks.Controls.Add(Me.chkItalic)
        Me.tabBlocks.Controls.Add(Me.chkSpacing)
        Me.tabBlocks.Controls.Add(Me.chkCompression)
        Me.tabBlocks.Controls.Add(Me.chkMarkingSense)
        Me.tabBlocks.Controls.Add(Me.chkAlignment)
        Me.tabBlocks.Controls.Add(Me.chkEffect)
        Me.tabBlocks.Controls.Add(Me.chkAngle)
        Me.tabBlocks.Controls.Add(Me.chkStrength)
        Me.tabBlocks.Controls.Add(Me.chkFont)
        Me.tabBlocks.Controls.Add(Me.chkHeight)
        Me.tabBlocks.Controls.Add(Me.chkY)
        Me.tabBlocks.Controls.Add(Me.chkX)
        Me.tabBlocks.Controls.Add(Me.chkText)
        Me.tabBlocks.Controls.Add(Me.chkType)
        Me.tabBlocks.Controls.Add(Me.chkPause)
        Me.tabBlocks.Controls.Add(Me.chkLabel)
        Me.tabBlocks.Controls.Add(Me.chkStatus)
        Me.tabBlocks.Controls.Add(Me.gbAppliedOn)
        Me.tabBlocks.Location = New System.Drawing.Point(4, 25)
        Me.tabBlocks.Name = "tabBlocks"
        Me.tabBlocks.Padding = New System.Windows.Forms.Padding(3)
        Me.tabBlocks.Size = New System.Drawing.Size(477, 500)
        Me.tabBlocks.TabIndex = 0
        Me.tabBlocks.Text = "Blocks"
        '
        'btnUncheckAll
        '
        Me.btnUncheckAll.AccessibleName = "UncheckAll"
        Me.btnUncheckAll.BackColor = System.Drawing.Color.FromArgb(CType(CType(179, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(34, Byte), Integer))
        Me.btnUncheckAll.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnUncheckAll.Location = New System.Drawing.Point(251, 166)
        Me.btnUncheckAll.Name = "btnUncheckAll"
        Me.btnUncheckAll.Size = New System.Drawing.Size(218, 23)
        Me.btnUncheckAll.TabIndex = 21
        Me.btnUncheckAll.Text = "Uncheck all"
        Me.btnUncheckAll.UseVisualStyleBackColor = False
        Me.btnUncheckAll.Visible = False
        '
        'btnCheckAll
        '
        Me.btnCheckAll.AccessibleName = ""
        Me.btnCheckAll.BackColor = System.Drawing.Color.FromArgb(CType(CType(179, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(34, Byte), Integer))
        Me.btnCheckAll.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCheckAll.Location = New System.Drawing.Point(6, 166)
        Me.btnCheckAll.Name = "btnCheckAll"
        Me.btnCheckAll.Size = New System.Drawing.Size(218, 23)
        Me.btnCheckAll.TabIndex = 20
        Me.btnCheckAll.Text = "Check all"
        Me.btnCheckAll.UseVisualStyleBackColor = False
        Me.btnCheckAll.Visible = False
        '
        'chkRotationSense
        '
        Me.chkRotationSense.AccessibleName = "RotationSense"
        Me.chkRotationSense.AutoSize = True
        Me.chkRotationSense.Location = New System.Drawing.Point(273, 261)
        Me.chkRotationSense.Name = "chkRotationSense"
        Me.chkRotationSense.Size = New System.Drawing.Size(117, 20)
        Me.chkRotationSense.TabIndex = 19
        Me.chkRotationSense.Text = "Rotation sense"
        Me.chkRotationSense.UseVisualStyleBackColor = True
        Me.chkRotationSense.Visible = False
        '
        'chkRadius
        '
        Me.chkRadius.AccessibleName = ""
        Me.chkRadius.AutoSize = True
        Me.chkRadius.Location = New System.Drawing.Point(196, 140)
        Me.chkRadius.Name = "chkRadius"
        Me.chkRadius.Size = New System.Drawing.Size(70, 20)
        Me.chkRadius.TabIndex = 18
        Me.chkRadius.Text = "Radius"
        Me.chkRadius.UseVisualStyleBackColor = True
        '
        'chkItalic
        '
        Me.chkItalic.AccessibleName = "Italic"
        Me.chkItalic.AutoSize = True
        Me.chkItalic.Location = New System.Drawing.Point(85, 365)
        Me.chkItalic.Name = "chkItalic"
        Me.chkItalic.Size = New System.Drawing.Size(54, 20)
        Me.chkItalic.TabIndex = 17
        Me.chkItalic.Text = "Italic"
        Me.chkItalic.UseVisualStyleBackColor = True
        Me.chkItalic.Visible = False
        '
        'chkSpacing
        '
        Me.chkSpacing.AccessibleName = ""
        Me.chkSpacing.AutoSize = True
        Me.chkSpacing.Location = New System.Drawing.Point(196, 114)
        Me.chkSpacing.Name = "chkSpacing"
        Me.chkSpacing.Size = New System.Drawing.Size(77, 20)
        Me.chkSpacing.TabIndex = 16
        Me.chkSpacing.Text = "Spacing"
        Me.chkSpacing.UseVisualStyleBackColor = True
        '
        'chkCompression
        '
        Me.chkCompression.AccessibleName = ""
        Me.chkCompression.AutoSize = True
        Me.chkCompression.Location = New System.Drawing.Point(196, 88)
        Me.chkCompression.Name = "chkCompression"
        Me.chkCompression.Size = New System.Drawing.Size(107, 20)
        Me.chkCompression.TabIndex = 15
        Me.chkCompression.Text = "Compression"
        Me.chkCompression.UseVisualStyleBackColor = True
        '
        'chkMarkingSense
        '
        Me.chkMarkingSense.AccessibleName = "MarkingSense"
        Me.chkMarkingSense.AutoSize = True
        Me.chkMarkingSense.Location = New System.Drawing.Point(85, 390)
        Me.chkMarkingSense.Name = "chkMarkingSense"
        Me.chkMarkingSense.Size = New System.Drawing.Size(115, 20)
        Me.chkMarkingSense.TabIndex = 14
        Me.chkMarkingSense.Text = "Marking sense"
        Me.chkMarkingSense.UseVisualStyleBackColor = True
        Me.chkMarkingSense.Visible = False
        '
        'chkAlignment
        '
        Me.chkAlignment.AccessibleName = "Alignment"
        Me.chkAlignment.AutoSize = True
        Me.chkAlignment.Location = New System.Drawing.Point(273, 365)
        Me.chkAlignment.Name = "chkAlignment"
        Me.chkAlignment.Size = New System.Drawing.Size(86, 20)
        Me.chkAlignment.TabIndex = 13
        Me.chkAlignment.Text = "Alignment"
        Me.chkAlignment.UseVisualStyleBackColor = True
        Me.chkAlignment.Visible = False
        '
        'chkEffect
        '
        Me.chkEffect.AccessibleName = "Effect"
        Me.chkEffect.AutoSize = True
        Me.chkEffect.Location = New System.Drawing.Point(273, 339)
        Me.chkEffect.Name = "chkEffect"
        Me.chkEffect.Size = New System.Drawing.Size(60, 20)
        Me.chkEffect.TabIndex = 12
        Me.chkEffect.Text = "Effect"
        Me.chkEffect.UseVisualStyleBackColor = True
        Me.chkEffect.Visible = False
        '
        'chkAngle
        '
        Me.chkAngle.AccessibleName = ""
        Me.chkAngle.AutoSize = True
        Me.chkAngle.Location = New System.Drawing.Point(196, 62)
        Me.chkAngle.Name = "chkAngle"
        Me.chkAngle.Size = New System.Drawing.Size(62, 20)
        Me.chkAngle.TabIndex = 11
        Me.chkAngle.Text = "Angle"
        Me.chkAngle.UseVisualStyleBackColor = True
        '
        'chkStrength
        '
        Me.chkStrength.AccessibleName = "Strength"
        Me.chkStrength.AutoSize = True
        Me.chkStrength.Location = New System.Drawing.Point(273, 313)
        Me.chkStrength.Name = "chkStrength"
        Me.chkStrength.Size = New System.Drawing.Size(76, 20)
        Me.chkStrength.TabIndex = 10
        Me.chkStrength.Text = "Strength"
        Me.chkStrength.UseVisualStyleBackColor = True
        Me.chkStrength.Visible = False
        '
        'chkFont
        '
        Me.chkFont.AccessibleName = "Font"
        Me.chkFont.AutoSize = True
        Me.chkFont.Location = New System.Drawing.Point(273, 287)
        Me.chkFont.Name = "chkFont"
        Me.chkFont.Size = New System.Drawing.Size(53, 20)
        Me.chkFont.TabIndex = 9
        Me.chkFont.Text = "Font"
        Me.chkFont.UseVisualStyleBackColor = True
        Me.chkFont.Visible = False
        '
        'chkHeight
        '
        Me.chkHeight.AccessibleName = ""
        Me.chkHeight.AutoSize = True
        Me.chkHeight.Location = New System.Drawing.Point(8, 137)
        Me.chkHeight.Name = "chkHeight"
        Me.chkHeight.Size = New System.Drawing.Size(66, 20)
        Me.chkHeight.TabIndex = 8
        Me.chkHeight.Text = "Height"
        Me.chkHeight.UseVisualStyleBackColor = True
        '
        'chkY
        '
        Me.chkY.AccessibleName = ""
        Me.chkY.AutoSize = True
        Me.chkY.Location = New System.Drawing.Point(8, 111)
        Me.chkY.Name = "chkY"
        Me.chkY.Size = New System.Drawing.Size(36, 20)
        Me.chkY.TabIndex = 7
        Me.chkY.Text = "Y"
        Me.chkY.UseVisualStyleBackColor = True
        '
        'chkX
        '
        Me.chkX.AccessibleName = ""
        Me.chkX.AutoSize = True
        Me.chkX.Location = New System.Drawing.Point(8, 88)
        Me.chkX.Name = "chkX"
        Me.chkX.Size = New System.Drawing.Size(35, 20)
        Me.chkX.TabIndex = 6
        Me.chkX.Text = "X"
        Me.chkX.UseVisualStyleBackColor = True
        '
        'chkText
        '
        Me.chkText.AccessibleName = "Text"
        Me.chkText.AutoSize = True
        Me.chkText.Location = New System.Drawing.Point(8, 62)
        Me.chkText.Name = "chkText"
        Me.chkText.Size = New System.Drawing.Size(53, 20)
        Me.chkText.TabIndex = 5
        Me.chkText.Text = "Text"
        Me.chkText.UseVisualStyleBackColor = True
        '
        'chkType
        '
        Me.chkType.AccessibleName = "Type"
        Me.chkType.AutoSize = True
        Me.chkType.Location = New System.Drawing.Point(85, 339)
        Me.chkType.Name = "chkType"
        Me.chkType.Size = New System.Drawing.Size(59, 20)
        Me.chkType.TabIndex = 4
        Me.chkType.Text = "Type"
        Me.chkType.UseVisualStyleBackColor = True
        Me.chkType.Visible = False
        '
        'chkPause
        '
        Me.chkPause.AccessibleName = "Pause"
        Me.chkPause.AutoSize = True
        Me.chkPause.Location = New System.Drawing.Point(85, 313)
        Me.chkPause.Name = "chkPause"
        Me.chkPause.Size = New System.Drawing.Size(66, 20)
        Me.chkPause.TabIndex = 3
        Me.chkPause.Text = "Pause"
        Me.chkPause.UseVisualStyleBackColor = True
        Me.chkPause.Visible = False
        '
        'chkLabel
        '
        Me.chkLabel.AccessibleName = "Label"
        Me.chkLabel.AutoSize = True
        Me.chkLabel.Location = New System.Drawing.Point(85, 287)
        Me.chkLabel.Name = "chkLabel"
        Me.chkLabel.Size = New System.Drawing.Size(61, 20)
        Me.chkLabel.TabIndex = 2
        Me.chkLabel.Text = "Label"
        Me.chkLabel.UseVisualStyleBackColor = True
        Me.chkLabel.Visible = False
        '
        'chkStatus
        '
        Me.chkStatus.AccessibleName = "Status"
        Me.chkStatus.AutoSize = True
        Me.chkStatus.Location = New System.Drawing.Point(85, 261)
        Me.chkStatus.Name = "chkStatus"
        Me.chkStatus.Size = New System.Drawing.Size(64, 20)
        Me.chkStatus.TabIndex = 1
        Me.chkStatus.Text = "Status"
        Me.chkStatus.UseVisualStyleBackColor = True
        Me.chkStatus.Visible = False
        '
        'gbAppliedOn
        '
        Me.gbAppliedOn.AccessibleName = ""
        Me.gbAppliedOn.Controls.Add(Me.rdbAllBlocks)
        Me.gbAppliedOn.Controls.Add(Me.rdbFirstBlock)
        Me.gbAppliedOn.Location = New System.Drawing.Point(8, 6)
        Me.gbAppliedOn.Name = "gbAppliedOn"
        Me.gbAppliedOn.Size = New System.Drawing.Size(551, 50)
        Me.gbAppliedOn.TabIndex = 0
        Me.gbAppliedOn.TabStop = False
        Me.gbAppliedOn.Text = "Applied on"
        '
        'rdbAllBlocks
        '
        Me.rdbAllBlocks.AccessibleName = ""
        Me.rdbAllBlocks.AutoSize = True
        Me.rdbAllBlocks.Location = New System.Drawing.Point(233, 22)
        Me.rdbAllBlocks.Name = "rdbAllBlocks"
        Me.rdbAllBlocks.Size = New System.Drawing.Size(84, 20)
        Me.rdbAllBlocks.TabIndex = 1
        Me.rdbAllBlocks.Text = "All blocks"
        Me.rdbAllBlocks.UseVisualStyleBackColor = True
        '
        'rdbFirstBlock
        '
        Me.rdbFirstBlock.AccessibleName = ""
        Me.rdbFirstBlock.AutoSize = True
        Me.rdbFirstBlock.Checked = True
        Me.rdbFirstBlock.Location = New System.Drawing.Point(7, 22)
        Me.rdbFirstBlock.Name = "rdbFirstBlock"
        Me.rdbFirstBlock.Size = New System.Drawing.Size(115, 20)
        Me.rdbFirstBlock.TabIndex = 0
        Me.rdbFirstBlock.TabStop = True
        Me.rdbFirstBlock.Text = "First block only"
        Me.rdbFirstBlock.UseVisualStyleBackColor = True
        '
        'tabCCU
        '
        Me.tabCCU.AccessibleName = "CCU"
        Me.tabCCU.Controls.Add(Me.chkOptions)
        Me.tabCCU.Controls.Add(Me.chkInputsOutputs)
        Me.tabCCU.Controls.Add(Me.gbMemory)
        Me.tabCCU.Controls.Add(Me.gbTimeCodes)
        Me.tabCCU.Controls.Add(Me.chkCCUDateTime)
        Me.tabCCU.Controls.Add(Me.chkShifts)
        Me.tabCCU.Controls.Add(Me.chkCounters)
        Me.tabCCU.Controls.Add(Me.chkVariables)
        Me.tabCCU.Location = New System.Drawing.Point(4, 25)
        Me.tabCCU.Name = "tabCCU"
        Me.tabCCU.Padding = New System.Windows.Forms.Padding(3)
        Me.tabCCU.Size = New System.Drawing.Size(477, 500)
        Me.tabCCU.TabIndex = 1
        Me.tabCCU.Text = "CCU"
        Me.tabCCU.UseVisualStyleBackColor = True
        '
        'chkOptions
        '
        Me.chkOptions.AccessibleName = ""
        Me.chkOptions.AutoSize = True
        Me.chkOptions.Location = New System.Drawing.Point(8, 136)
        Me.chkOptions.Name = "chkOptions"
        Me.chkOptions.Size = New System.Drawing.Size(73, 20)
        Me.chkOptions.TabIndex = 9
        Me.chkOptions.Text = "Options"
        Me.chkOptions.UseVisualStyleBackColor = True
        '
        'chkInputsOutputs
        '
        Me.chkInputsOutputs.AccessibleName = ""
        Me.chkInputsOutputs.AutoSize = True
        Me.chkInputsOutputs.Location = New System.Drawing.Point(8, 110)
        Me.chkInputsOutputs.Name = "chkInputsOutputs"
        Me.chkInputsOutputs.Size = New System.Drawing.Size(117, 20)
        Me.chkInputsOutputs.TabIndex = 8
        Me.chkInputsOutputs.Text = "Inputs / Outputs"
        Me.chkInputsOutputs.UseVisualStyleBackColor = True
        '
        'gbMemory
        '
        Me.gbMemory.AccessibleName = "Memory"
        Me.gbMemory.Controls.Add(Me.chkLogos)
        Me.gbMemory.Controls.Add(Me.chkFonts)
        Me.gbMemory.Controls.Add(Me.chkMarkingFiles)
        Me.gbMemory.Location = New System.Drawing.Point(269, 162)
        Me.gbMemory.Name = "gbMemory"
        Me.gbMemory.Size = New System.Drawing.Size(200, 100)
        Me.gbMemory.TabIndex = 7
        Me.gbMemory.TabStop = False
        Me.gbMemory.Text = "Memory"
        '
        'chkLogos
        '
        Me.chkLogos.AccessibleName = ""
        Me.chkLogos.AutoSize = True
        Me.chkLogos.Location = New System.Drawing.Point(6, 73)
        Me.chkLogos.Name = "chkLogos"
        Me.chkLogos.Size = New System.Drawing.Size(65, 20)
        Me.chkLogos.TabIndex = 7
        Me.chkLogos.Text = "Logos"
        Me.chkLogos.UseVisualStyleBackColor = True
        '
        'chkFonts
        '
        Me.chkFonts.AccessibleName = ""
        Me.chkFonts.AutoSize = True
        Me.chkFonts.Location = New System.Drawing.Point(6, 47)
        Me.chkFonts.Name = "chkFonts"
        Me.chkFonts.Size = New System.Drawing.Size(60, 20)
        Me.chkFonts.TabIndex = 6
        Me.chkFonts.Text = "Fonts"
        Me.chkFonts.UseVisualStyleBackColor = True
        '
        'chkMarkingFiles
        '
        Me.chkMarkingFiles.AccessibleName = ""
        Me.chkMarkingFiles.AutoSize = True
        Me.chkMarkingFiles.Location = New System.Drawing.Point(6, 21)
        Me.chkMarkingFiles.Name = "chkMarkingFiles"
        Me.chkMarkingFiles.Size = New System.Drawing.Size(102, 20)
        Me.chkMarkingFiles.TabIndex = 5
        Me.chkMarkingFiles.Text = "Marking files"
        Me.chkMarkingFiles.UseVisualStyleBackColor = True
        '
        'gbTimeCodes
        '
        Me.gbTimeCodes.AccessibleName = "TimeCodes"
        Me.gbTimeCodes.Controls.Add(Me.chkHours)
        Me.gbTimeCodes.Controls.Add(Me.chkDaysOfMonth)
        Me.gbTimeCodes.Controls.Add(Me.chkDays)
        Me.gbTimeCodes.Controls.Add(Me.chkMonths)
        Me.gbTimeCodes.Controls.Add(Me.chkYears)
        Me.gbTimeCodes.Location = New System.Drawing.Point(269, 6)
        Me.gbTimeCodes.Name = "gbTimeCodes"
        Me.gbTimeCodes.Size = New System.Drawing.Size(200, 150)
        Me.gbTimeCodes.TabIndex = 6
        Me.gbTimeCodes.TabStop = False
        Me.gbTimeCodes.Text = "Time codes"
        '
        'chkHours
        '
        Me.chkHours.AccessibleName = ""
        Me.chkHours.AutoSize = True
        Me.chkHours.Location = New System.Drawing.Point(6, 125)
        Me.chkHours.Name = "chkHours"
        Me.chkHours.Size = New System.Drawing.Size(63, 20)
        Me.chkHours.TabIndex = 9
        Me.chkHours.Text = "Hours"
        Me.chkHours.UseVisualStyleBackColor = True
        '
        'chkDaysOfMonth
        '
        Me.chkDaysOfMonth.AccessibleName = ""
        Me.chkDaysOfMonth.AutoSize = True
        Me.chkDaysOfMonth.Location = New System.Drawing.Point(6, 99)
        Me.chkDaysOfMonth.Name = "chkDaysOfMonth"
        Me.chkDaysOfMonth.Size = New System.Drawing.Size(112, 20)
        Me.chkDaysOfMonth.TabIndex = 8
        Me.chkDaysOfMonth.Text = "Days of month"
        Me.chkDaysOfMonth.UseVisualStyleBackColor = True
        '
        'chkDays
        '
        Me.chkDays.AccessibleName = ""
        Me.chkDays.AutoSize = True
        Me.chkDays.Location = New System.Drawing.Point(6, 73)
        Me.chkDays.Name = "chkDays"
        Me.chkDays.Size = New System.Drawing.Size(59, 20)
        Me.chkDays.TabIndex = 7
        Me.chkDays.Text = "Days"
        Me.chkDays.UseVisualStyleBackColor = True
        '
        'chkMonths
        '
        Me.chkMonths.AccessibleName = ""
        Me.chkMonths.AutoSize = True
        Me.chkMonths.Location = New System.Drawing.Point(6, 47)
        Me.chkMonths.Name = "chkMonths"
        Me.chkMonths.Size = New System.Drawing.Size(70, 20)
        Me.chkMonths.TabIndex = 6
        Me.chkMonths.Text = "Months"
        Me.chkMonths.UseVisualStyleBackColor = True
        '
        'chkYears
        '
        Me.chkYears.AccessibleName = ""
        Me.chkYears.AutoSize = True
        Me.chkYears.Location = New System.Drawing.Point(6, 21)
        Me.chkYears.Name = "chkYears"
        Me.chkYears.Size = New System.Drawing.Size(63, 20)
        Me.chkYears.TabIndex = 5
        Me.chkYears.Text = "Years"
        Me.chkYears.UseVisualStyleBackColor = True
        '
        'chkCCUDateTime
        '
        Me.chkCCUDateTime.AccessibleName = ""
        Me.chkCCUDateTime.AutoSize = True
        Me.chkCCUDateTime.Location = New System.Drawing.Point(8, 84)
        Me.chkCCUDateTime.Name = "chkCCUDateTime"
        Me.chkCCUDateTime.Size = New System.Drawing.Size(114, 20)
        Me.chkCCUDateTime.TabIndex = 3
        Me.chkCCUDateTime.Text = "CCU date/time"
        Me.chkCCUDateTime.UseVisualStyleBackColor = True
        '
        'chkShifts
        '
        Me.chkShifts.AccessibleName = ""
        Me.chkShifts.AutoSize = True
        Me.chkShifts.Location = New System.Drawing.Point(8, 58)
        Me.chkShifts.Name = "chkShifts"
        Me.chkShifts.Size = New System.Drawing.Size(59, 20)
        Me.chkShifts.TabIndex = 2
        Me.chkShifts.Text = "Shifts"
        Me.chkShifts.UseVisualStyleBackColor = True
        '
        'chkCounters
        '
        Me.chkCounters.AccessibleName = "Counters"
        Me.chkCounters.AutoSize = True
        Me.chkCounters.Location = New System.Drawing.Point(8, 32)
        Me.chkCounters.Name = "chkCounters"
        Me.chkCounters.Size = New System.Drawing.Size(80, 20)
        Me.chkCounters.TabIndex = 1
        Me.chkCounters.Text = "Counters"
        Me.chkCounters.UseVisualStyleBackColor = True
        '
        'chkVariables
        '
        Me.chkVariables.AccessibleName = "Variables"
        Me.chkVariables.AutoSize = True
        Me.chkVariables.Location = New System.Drawing.Point(8, 6)
        Me.chkVariables.Name = "chkVariables"
        Me.chkVariables.Size = New System.Drawing.Size(85, 20)
        Me.chkVariables.TabIndex = 0
        Me.chkVariables.Text = "Variables"
        Me.chkVariables.UseVisualStyleBackColor = True
        '
        'tabMarkingFile
        '
        Me.tabMarkingFile.AccessibleName = "MarkingFile"
        Me.tabMarkingFile.Controls.Add(Me.chkDatabaseProfile)
        Me.tabMarkingFile.Controls.Add(Me.chkComment)
        Me.tabMarkingFile.Controls.Add(Me.chkZAxis)
        Me.tabMarkingFile.Controls.Add(Me.chkRotativeDevice)
        Me.tabMarkingFile.Controls.Add(Me.chkXYAxis)
        Me.tabMarkingFile.Controls.Add(Me.chkFileCounters)
        Me.tabMarkingFile.Controls.Add(Me.chkFileVariables)
        Me.tabMarkingFile.Location = New System.Drawing.Point(4, 25)
        Me.tabMarkingFile.Name = "tabMarkingFile"
        Me.tabMarkingFile.Size = New System.Drawing.Size(477, 500)
        Me.tabMarkingFile.TabIndex = 2
        Me.tabMarkingFile.Text = "Marking File"
        Me.tabMarkingFile.UseVisualStyleBackColor = True
        '
        'chkDatabaseProfile
        '
        Me.chkDatabaseProfile.AccessibleName = ""
        Me.chkDatabaseProfile.AutoSize = True
        Me.chkDatabaseProfile.Location = New System.Drawing.Point(8, 136)
        Me.chkDatabaseProfile.Name = "chkDatabaseProfile"
        Me.chkDatabaseProfile.Size = New System.Drawing.Size(127, 20)
        Me.chkDatabaseProfile.TabIndex = 11
        Me.chkDatabaseProfile.Text = "Database profile"
        Me.chkDatabaseProfile.UseVisualStyleBackColor = True
        '
        'chkComment
        '
        Me.chkComment.AccessibleName = ""
        Me.chkComment.AutoSize = True
        Me.chkComment.Location = New System.Drawing.Point(8, 162)
        Me.chkComment.Name = "chkComment"
        Me.chkComment.Size = New System.Drawing.Size(84, 20)
        Me.chkComment.TabIndex = 10
        Me.chkComment.Text = "Comment"
        Me.chkComment.UseVisualStyleBackColor = True
        Me.chkComment.Visible = False
        '
        'chkZAxis
        '
        Me.chkZAxis.AccessibleName = ""
        Me.chkZAxis.AutoSize = True
        Me.chkZAxis.Location = New System.Drawing.Point(8, 110)
        Me.chkZAxis.Name = "chkZAxis"
        Me.chkZAxis.Size = New System.Drawing.Size(62, 20)
        Me.chkZAxis.TabIndex = 9
        Me.chkZAxis.Text = "Z axis"
        Me.chkZAxis.UseVisualStyleBackColor = True
        '
        'chkRotativeDevice
        '
        Me.chkRotativeDevice.AccessibleName = ""
        Me.chkRotativeDevice.AutoSize = True
        Me.chkRotativeDevice.Location = New System.Drawing.Point(8, 84)
        Me.chkRotativeDevice.Name = "chkRotativeDevice"
        Me.chkRotativeDevice.Size = New System.Drawing.Size(121, 20)
        Me.chkRotativeDevice.TabIndex = 8
        Me.chkRotativeDevice.Text = "Rotative device"
        Me.chkRotativeDevice.UseVisualStyleBackColor = True
        '
        'chkXYAxis
        '
        Me.chkXYAxis.AccessibleName = ""
        Me.chkXYAxis.AutoSize = True
        Me.chkXYAxis.Location = New System.Drawing.Point(8, 58)
        Me.chkXYAxis.Name = "chkXYAxis"
        Me.chkXYAxis.Size = New System.Drawing.Size(74, 20)
        Me.chkXYAxis.TabIndex = 7
        Me.chkXYAxis.Text = "X,Y axis"
        Me.chkXYAxis.UseVisualStyleBackColor = True
        '
        'chkFileCounters
        '
        Me.chkFileCounters.AccessibleName = "FileCounters"
        Me.chkFileCounters.AutoSize = True
        Me.chkFileCounters.Location = New System.Drawing.Point(8, 32)
        Me.chkFileCounters.Name = "chkFileCounters"
        Me.chkFileCounters.Size = New System.Drawing.Size(103, 20)
        Me.chkFileCounters.TabIndex = 5
        Me.chkFileCounters.Text = "File counters"
        Me.chkFileCounters.UseVisualStyleBackColor = True
        '
        'chkFileVariables
        '
        Me.chkFileVariables.AccessibleName = "FileVariables"
        Me.chkFileVariables.AutoSize = True
        Me.chkFileVariables.Location = New System.Drawing.Point(8, 6)
        Me.chkFileVariables.Name = "chkFileVariables"
        Me.chkFileVariables.Size = New System.Drawing.Size(108, 20)
        Me.chkFileVariables.TabIndex = 4
        Me.chkFileVariables.Text = "File variables"
        Me.chkFileVariables.UseVisualStyleBackColor = True
        '
        'tabMenus
        '
        Me.tabMenus.AccessibleName = "Menus"
        Me.tabMenus.Controls.Add(Me.tvwMenus)
        Me.tabMenus.Location = New System.Drawing.Point(4, 25)
        Me.tabMenus.Name = "tabMenus"
        Me.tabMenus.Size = New System.Drawing.Size(477, 500)
        Me.tabMenus.TabIndex = 3
        Me.tabMenus.Text = "Menus"
        Me.tabMenus.UseVisualStyleBackColor = True
        '
        'tvwMenus
        '
        Me.tvwMenus.CheckBoxes = True
        Me.tvwMenus.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tvwMenus.Location = New System.Drawing.Point(0, 0)
        Me.tvwMenus.Name = "tvwMenus"
        ndNew.Name = "ndNew"
        ndNew.Tag = "sNew"
        ndNew.Text = "New"
        ndOpen.Checked = True
        ndOpen.Name = "ndOpen"
        ndOpen.Tag = "Open"
        ndOpen.Text = "Open"
        ndSave.Name = "ndSave"
        ndSave.Tag = "Save"
        ndSave.Text = "Save"
        ndSaveAs.Name = "ndSaveAs"
        ndSaveAs.Tag = "SaveAs"
        ndSaveAs.Text = "Save as"
        ndFile.Checked = True
        ndFile.Name = "ndFile"
        ndFile.Tag = "File"
        ndFile.Text = "File"
        ndDatabases.Name = "ndDatabases"
        ndDatabases.Tag = "Database"
        ndDatabases.Text = "Database"
        ndPreferences.Name = "ndPreferences"
        ndPreferences.Tag = "Preferences"
        ndPreferences.Text = "Preferences"
        ndConfiguration.Checked = True
        ndConfiguration.Name = "ndConfiguration"
        ndConfiguration.Tag = "Configuration"
        ndConfiguration.Text = "Configuration"
        ndFileConversion.Name = "ndFileConversion"
        ndFileConversion.Tag = "Convert200InRENRENIA"
        ndFileConversion.Text = "Convert .200/.201 in RENRENIA format"
        ndLogoEditor.Name = "ndLogoEditor"
        ndLogoEditor.Tag = "LogoEditor"
        ndLogoEditor.Text = "Logo editor"
        ndTools.Checked = True
        ndTools.Name = "ndTools"
        ndTools.Tag = "Tools"
        ndTools.Text = "Tools"
        Me.tvwMenus.Nodes.AddRange(New System.Windows.Forms.TreeNode() {ndFile, ndConfiguration, ndTools})
        Me.tvwMenus.Size = New System.Drawing.Size(477, 500)
        Me.tvwMenus.TabIndex = 13
        '
        'frmOperatorAccess
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(485, 628)
        Me.ControlBox = False
        Me.Controls.Add(Me.pctOperatorModeConfig)
        Me.Controls.Add(Me.tcOperatorModeConfig)
        Me.Controls.Add(Me.pnlOkApplyCancel)
        Me.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmOperatorAccess"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Operator mode config"
        Me.pnlOkApplyCancel.ResumeLayout(False)
        CType(Me.pctOperatorModeConfig, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tcOperatorModeConfig.ResumeLayout(False)
        Me.tabBlocks.ResumeLayout(False)
        Me.tabBlocks.PerformLayout()
        Me.gbAppliedOn.ResumeLayout(False)
        Me.gbAppliedOn.PerformLayout()
        Me.tabCCU.ResumeLayout(False)
        Me.tabCCU.PerformLayout()
        Me.gbMemory.ResumeLayout(False)
        Me.gbMemory.PerformLayout()
        Me.gbTimeCodes.ResumeLayout(False)
        Me.gbTimeCodes.PerformLayout()
        Me.tabMarkingFile.ResumeLayout(False)
        Me.tabMarkingFile.PerformLayout()
        Me.tabMenus.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
