Imports CommonStructure
Imports TorroZa
Imports UCTranslation

Partial Class CDMCBlockDetailsUC5G
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents cmEffects As BlockContextMenu
    Friend WithEvents mnuToDown As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuToRight As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuToUp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuToLeft As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmMarkingDirection As BlockContextMenu
    Friend WithEvents mnuL2R As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmJusfification As BlockContextMenu
    Friend WithEvents mnuLeft As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCentered As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRight As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmMarkingSense As BlockContextMenu
    Friend WithEvents mnuClockwise As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCounterclockwise As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpTips As System.Windows.Forms.ToolTip
    Friend WithEvents lblStrength As System.Windows.Forms.Label
    Friend WithEvents tbStrength As System.Windows.Forms.TrackBar
    Friend WithEvents cmbTextOrientation As ComboBoxWithImage
    Friend WithEvents cmbMarkingSense As ComboBoxWithImage
    Friend WithEvents cmbJustification As ComboBoxWithImage
    Friend WithEvents cmbMarkingDirection As ComboBoxWithImage
    Friend WithEvents chkRelative As System.Windows.Forms.CheckBox
    Friend WithEvents UcComposedDMCAngle As ucComposedText
    Friend WithEvents lblms As System.Windows.Forms.Label
    Friend WithEvents cmbFont As System.Windows.Forms.ComboBox
    Friend WithEvents nupDMCAngle As System.Windows.Forms.NumericUpDown
    Friend WithEvents nupDMCRadius As System.Windows.Forms.NumericUpDown
    Friend WithEvents pctFont As System.Windows.Forms.PictureBox
    Friend WithEvents pctStrength As System.Windows.Forms.PictureBox
    Friend WithEvents pctDMCAngle As System.Windows.Forms.PictureBox
    Friend WithEvents pctDMCRadius As System.Windows.Forms.PictureBox
    Friend WithEvents pctCharByRotate As System.Windows.Forms.PictureBox
    Friend WithEvents nudCharByRotate As System.Windows.Forms.NumericUpDown
    Friend WithEvents pctTempo As System.Windows.Forms.PictureBox
    Friend WithEvents nudTempo As System.Windows.Forms.NumericUpDown

    'OBSERVARE: Metodo obligatorio utilizzato dal Windows Form Designer
    'Può essere modificato utilizzando il Windows Form Designer. 
    'Non modificarlo nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        components = New System.ComponentModel.Container()
        nupDMCAngle = New System.Windows.Forms.NumericUpDown()
        cmbFont = New System.Windows.Forms.ComboBox()
        nupDMCRadius = New System.Windows.Forms.NumericUpDown()
        nudCharByRotate = New System.Windows.Forms.NumericUpDown()
        nudTempo = New System.Windows.Forms.NumericUpDown()
        HelpTips = New System.Windows.Forms.ToolTip(components)
        lblStrength = New System.Windows.Forms.Label()
        tbStrength = New System.Windows.Forms.TrackBar()
        chkRelative = New System.Windows.Forms.CheckBox()
        pctTempo = New System.Windows.Forms.PictureBox()
        pctCharByRotate = New System.Windows.Forms.PictureBox()
        pctDMCRadius = New System.Windows.Forms.PictureBox()
        pctDMCAngle = New System.Windows.Forms.PictureBox()
        pctStrength = New System.Windows.Forms.PictureBox()
        pctFont = New System.Windows.Forms.PictureBox()
        lblms = New System.Windows.Forms.Label()
        cmbMarkingDirection = New ComboBoxWithImage()
        cmMarkingDirection = New BlockContextMenu()
        mnuL2R = New System.Windows.Forms.ToolStripMenuItem()
        cmbJustification = New ComboBoxWithImage()
        cmJusfification = New BlockContextMenu()
        mnuLeft = New System.Windows.Forms.ToolStripMenuItem()
        mnuCentered = New System.Windows.Forms.ToolStripMenuItem()
        mnuRight = New System.Windows.Forms.ToolStripMenuItem()
        cmbMarkingSense = New ComboBoxWithImage()
        cmMarkingSense = New BlockContextMenu()
        mnuClockwise = New System.Windows.Forms.ToolStripMenuItem()
        mnuCounterclockwise = New System.Windows.Forms.ToolStripMenuItem()
        cmbTextOrientation = New ComboBoxWithImage()
        cmEffects = New BlockContextMenu()
        mnuToDown = New System.Windows.Forms.ToolStripMenuItem()
        mnuToRight = New System.Windows.Forms.ToolStripMenuItem()
        mnuToUp = New System.Windows.Forms.ToolStripMenuItem()
        mnuToLeft = New System.Windows.Forms.ToolStripMenuItem()
        UcComposedDMCAngle = New ucComposedText()
        CType(nupDMCAngle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(nupDMCRadius, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(nudCharByRotate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(nudTempo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(tbStrength, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(pctTempo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(pctCharByRotate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(pctDMCRadius, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(pctDMCAngle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(pctStrength, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(pctFont, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmMarkingDirection.SuspendLayout()
        Me.cmJusfification.SuspendLayout()
        Me.cmMarkingSense.SuspendLayout()
        Me.cmEffects.SuspendLayout()
        Me.SuspendLayout()
        '
        'nupDMCAngle
        '
        nupDMCAngle.AccessibleName = "Angle"
        nupDMCAngle.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        nupDMCAngle.DecimalPlaces = 1
        nupDMCAngle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        nupDMCAngle.Location = New System.Drawing.Point(455, 33)
        nupDMCAngle.Name = "nupDMCAngle"
        nupDMCAngle.Size = New System.Drawing.Size(56, 22)
        nupDMCAngle.TabIndex = 2
        nupDMCAngle.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        nupDMCAngle.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'cmbFont
        '
        cmbFont.AccessibleName = "Font"
        cmbFont.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        cmbFont.DropDownWidth = 200
        cmbFont.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        cmbFont.Location = New System.Drawing.Point(35, 32)
        cmbFont.Name = "cmbFont"
        cmbFont.Size = New System.Drawing.Size(221, 24)
        cmbFont.TabIndex = 0
        '
        'nupDMCRadius
        '
        nupDMCRadius.AccessibleName = "PartRadius"
        nupDMCRadius.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        nupDMCRadius.DecimalPlaces = 2
        nupDMCRadius.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        nupDMCRadius.Location = New System.Drawing.Point(619, 33)
        nupDMCRadius.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        nupDMCRadius.Name = "nupDMCRadius"
        nupDMCRadius.Size = New System.Drawing.Size(56, 22)
        nupDMCRadius.TabIndex = 4
        nupDMCRadius.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        nupDMCRadius.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'nudCharByRotate
        '
        nudCharByRotate.AccessibleName = "NumberOfCharactersPerBatch"
        nudCharByRotate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        nudCharByRotate.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        nudCharByRotate.Location = New System.Drawing.Point(715, 33)
        nudCharByRotate.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        nudCharByRotate.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        nudCharByRotate.Name = "nudCharByRotate"
        nudCharByRotate.Size = New System.Drawing.Size(56, 22)
        nudCharByRotate.TabIndex = 5
        nudCharByRotate.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        nudCharByRotate.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'nudTempo
        '
        nudTempo.AccessibleName = "StabilizationTimer"
        nudTempo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        nudTempo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        nudTempo.Location = New System.Drawing.Point(815, 33)
        nudTempo.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        nudTempo.Name = "nudTempo"
        nudTempo.Size = New System.Drawing.Size(56, 22)
        nudTempo.TabIndex = 6
        nudTempo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        nudTempo.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'HelpTips
        '
        HelpTips.IsBalloon = True
        '
        'lblStrength
        '
        lblStrength.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        lblStrength.Location = New System.Drawing.Point(307, 53)
        lblStrength.Name = "lblStrength"
        lblStrength.Size = New System.Drawing.Size(110, 13)
        lblStrength.TabIndex = 128
        lblStrength.Text = "50"
        lblStrength.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'tbStrength
        '
        tbStrength.AccessibleName = "MarkingForce"
        tbStrength.AutoSize = False
        tbStrength.Location = New System.Drawing.Point(306, 25)
        tbStrength.Maximum = 100
        tbStrength.Name = "tbStrength"
        tbStrength.Size = New System.Drawing.Size(110, 32)
        tbStrength.TabIndex = 1
        tbStrength.TickFrequency = 25
        tbStrength.TickStyle = System.Windows.Forms.TickStyle.TopLeft
        tbStrength.Value = 50
        '
        'chkRelative
        '
        chkRelative.AccessibleName = "RelativeMovement"
        chkRelative.Image = Global.BlocksUC5G.Images.relative
        chkRelative.Location = New System.Drawing.Point(523, 25)
        chkRelative.Name = "chkRelative"
        chkRelative.Size = New System.Drawing.Size(48, 38)
        chkRelative.TabIndex = 3
        '
        'pctTempo
        '
        pctTempo.Image = Global.BlocksUC5G.Images.timer
        pctTempo.Location = New System.Drawing.Point(783, 29)
        pctTempo.Name = "pctTempo"
        pctTempo.Size = New System.Drawing.Size(30, 30)
        pctTempo.TabIndex = 36
        pctTempo.TabStop = False
        '
        'pctCharByRotate
        '
        pctCharByRotate.Image = Global.BlocksUC5G.Images.charbetweenrotation
        pctCharByRotate.Location = New System.Drawing.Point(683, 29)
        pctCharByRotate.Name = "pctCharByRotate"
        pctCharByRotate.Size = New System.Drawing.Size(30, 30)
        pctCharByRotate.TabIndex = 34
        pctCharByRotate.TabStop = False
        '
        'pctDMCRadius
        '
        pctDMCRadius.Image = Global.BlocksUC5G.Images.radius
        pctDMCRadius.Location = New System.Drawing.Point(587, 29)
        pctDMCRadius.Name = "pctDMCRadius"
        pctDMCRadius.Size = New System.Drawing.Size(30, 30)
        pctDMCRadius.TabIndex = 32
        pctDMCRadius.TabStop = False
        '
        'pctDMCAngle
        '
        pctDMCAngle.Image = Global.BlocksUC5G.Images.dmc_angle
        pctDMCAngle.Location = New System.Drawing.Point(423, 29)
        pctDMCAngle.Name = "pctDMCAngle"
        pctDMCAngle.Size = New System.Drawing.Size(30, 30)
        pctDMCAngle.TabIndex = 31
        pctDMCAngle.TabStop = False
        '
        'pctStrength
        '
        pctStrength.Image = Global.BlocksUC5G.Images.strength
        pctStrength.Location = New System.Drawing.Point(275, 29)
        pctStrength.Name = "pctStrength"
        pctStrength.Size = New System.Drawing.Size(30, 30)
        pctStrength.TabIndex = 30
        pctStrength.TabStop = False
        '
        'pctFont
        '
        pctFont.Image = Global.BlocksUC5G.Images.font
        pctFont.Location = New System.Drawing.Point(5, 29)
        pctFont.Name = "pctFont"
        pctFont.Size = New System.Drawing.Size(30, 30)
        pctFont.TabIndex = 29
        pctFont.TabStop = False
        '
        'lblms
        '
        lblms.AutoSize = True
        lblms.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        lblms.Location = New System.Drawing.Point(868, 36)
        lblms.Name = "lblms"
        lblms.Size = New System.Drawing.Size(28, 16)
        lblms.TabIndex = 138
        lblms.Text = "ms"
        lblms.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbMarkingDirection
        '
        cmbMarkingDirection.AccessibleName = "MarkingDirection"
        cmbMarkingDirection.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        cmbMarkingDirection.ContextMenuStrip = cmMarkingDirection
        cmbMarkingDirection.Location = New System.Drawing.Point(977, 47)
        cmbMarkingDirection.Name = "cmbMarkingDirection"
        cmbMarkingDirection.Size = New System.Drawing.Size(60, 40)
        cmbMarkingDirection.TabIndex = 136
        '
        'cmMarkingDirection
        '
        cmMarkingDirection.Items.AddRange(New System.Windows.Forms.ToolStripItem() {mnuL2R})
        cmMarkingDirection.Name = "cmEffects"
        cmMarkingDirection.Size = New System.Drawing.Size(197, 36)
        '
        'mnuL2R
        '
        mnuL2R.AccessibleName = "LeftToRight"
        mnuL2R.BackColor = System.Drawing.SystemColors.Control
        mnuL2R.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        mnuL2R.ForeColor = System.Drawing.SystemColors.ControlText
        mnuL2R.Image = Global.BlocksUC5G.Images.L2R
        mnuL2R.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        mnuL2R.Name = "mnuL2R"
        mnuL2R.Size = New System.Drawing.Size(196, 32)
        mnuL2R.Text = "Gauche à droite"
        '
        'cmbJustification
        '
        cmbJustification.AccessibleName = "Alignment"
        cmbJustification.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        cmbJustification.ContextMenuStrip = cmJusfification
        cmbJustification.Location = New System.Drawing.Point(911, 47)
        cmbJustification.Name = "cmbJustification"
        cmbJustification.Size = New System.Drawing.Size(60, 40)
        cmbJustification.TabIndex = 135
        '
        'cmJusfification
        '
        cmJusfification.Items.AddRange(New System.Windows.Forms.ToolStripItem() {mnuLeft, mnuCentered, mnuRight})
        cmJusfification.Name = "cmEffects"
        cmJusfification.Size = New System.Drawing.Size(146, 118)
        '
        'mnuLeft
        '
        mnuLeft.AccessibleName = "Left"
        mnuLeft.BackColor = System.Drawing.SystemColors.Control
        mnuLeft.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        mnuLeft.ForeColor = System.Drawing.SystemColors.ControlText
        mnuLeft.Image = Global.BlocksUC5G.Images.left
        mnuLeft.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        mnuLeft.Name = "mnuLeft"
        mnuLeft.Size = New System.Drawing.Size(145, 38)
        mnuLeft.Text = "Gauche"
        '
        'mnuCentered
        '
        mnuCentered.AccessibleName = "Center"
        mnuCentered.BackColor = System.Drawing.SystemColors.Control
        mnuCentered.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        mnuCentered.ForeColor = System.Drawing.SystemColors.ControlText
        mnuCentered.Image = Global.BlocksUC5G.Images.center
        mnuCentered.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        mnuCentered.Name = "mnuCentered"
        mnuCentered.Size = New System.Drawing.Size(145, 38)
        mnuCentered.Text = "Centrer"
        '
        'mnuRight
        '
        mnuRight.AccessibleName = "Right"
        mnuRight.BackColor = System.Drawing.SystemColors.Control
        mnuRight.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        mnuRight.ForeColor = System.Drawing.SystemColors.ControlText
        mnuRight.Image = Global.BlocksUC5G.Images.right
        mnuRight.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        mnuRight.Name = "mnuRight"
        mnuRight.Size = New System.Drawing.Size(145, 38)
        mnuRight.Text = "Droite"
        '
        'cmbMarkingSense
        '
        cmbMarkingSense.AccessibleName = "RotationDirection"
        cmbMarkingSense.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        cmbMarkingSense.ContextMenuStrip = cmMarkingSense
        cmbMarkingSense.Location = New System.Drawing.Point(977, 3)
        cmbMarkingSense.Name = "cmbMarkingSense"
        cmbMarkingSense.Size = New System.Drawing.Size(60, 40)
        cmbMarkingSense.TabIndex = 134
        '
        'cmMarkingSense
        '
        cmMarkingSense.Items.AddRange(New System.Windows.Forms.ToolStripItem() {mnuClockwise, mnuCounterclockwise})
        cmMarkingSense.Name = "cmEffects"
        cmMarkingSense.Size = New System.Drawing.Size(178, 80)
        '
        'mnuClockwise
        '
        mnuClockwise.AccessibleName = "ClockWise"
        mnuClockwise.BackColor = System.Drawing.SystemColors.Control
        mnuClockwise.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        mnuClockwise.ForeColor = System.Drawing.SystemColors.ControlText
        mnuClockwise.Image = Global.BlocksUC5G.Images.clockwise
        mnuClockwise.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        mnuClockwise.Name = "mnuClockwise"
        mnuClockwise.Size = New System.Drawing.Size(177, 38)
        mnuClockwise.Text = "Horaire"
        '
        'mnuCounterclockwise
        '
        mnuCounterclockwise.AccessibleName = "CounterClockWise"
        mnuCounterclockwise.BackColor = System.Drawing.SystemColors.Control
        mnuCounterclockwise.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        mnuCounterclockwise.ForeColor = System.Drawing.SystemColors.ControlText
        mnuCounterclockwise.Image = Global.BlocksUC5G.Images.counterclockwise
        mnuCounterclockwise.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        mnuCounterclockwise.Name = "mnuCounterclockwise"
        mnuCounterclockwise.Size = New System.Drawing.Size(177, 38)
        mnuCounterclockwise.Text = "Anti-horaire"
        '
        'cmbTextOrientation
        '
        cmbTextOrientation.AccessibleName = "CharactersPosition"
        cmbTextOrientation.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        cmbTextOrientation.ContextMenuStrip = cmEffects
        cmbTextOrientation.Location = New System.Drawing.Point(911, 3)
        cmbTextOrientation.Name = "cmbTextOrientation"
        cmbTextOrientation.Size = New System.Drawing.Size(60, 40)
        cmbTextOrientation.TabIndex = 133
        '
        'cmEffects
        '
        cmEffects.Items.AddRange(New System.Windows.Forms.ToolStripItem() {mnuToDown, mnuToRight, mnuToUp, mnuToLeft})
        cmEffects.Name = "cmEffects"
        cmEffects.Size = New System.Drawing.Size(194, 156)
        '
        'mnuToDown
        '
        mnuToDown.AccessibleName = "ToDown"
        mnuToDown.BackColor = System.Drawing.SystemColors.Control
        mnuToDown.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        mnuToDown.ForeColor = System.Drawing.SystemColors.ControlText
        mnuToDown.Image = Global.BlocksUC5G.Images.dmc_down
        mnuToDown.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        mnuToDown.Name = "mnuToDown"
        mnuToDown.Size = New System.Drawing.Size(193, 38)
        mnuToDown.Text = "Vers le bas"
        '
        'mnuToRight
        '
        mnuToRight.AccessibleName = "ToRight"
        mnuToRight.BackColor = System.Drawing.SystemColors.Control
        mnuToRight.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        mnuToRight.ForeColor = System.Drawing.SystemColors.ControlText
        mnuToRight.Image = Global.BlocksUC5G.Images.dmc_right
        mnuToRight.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        mnuToRight.Name = "mnuToRight"
        mnuToRight.Size = New System.Drawing.Size(193, 38)
        mnuToRight.Text = "Vers la droite"
        '
        'mnuToUp
        '
        mnuToUp.AccessibleName = "ToUp"
        mnuToUp.BackColor = System.Drawing.SystemColors.Control
        mnuToUp.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        mnuToUp.ForeColor = System.Drawing.SystemColors.ControlText
        mnuToUp.Image = Global.BlocksUC5G.Images.dmc_up
        mnuToUp.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        mnuToUp.Name = "mnuToUp"
        mnuToUp.Size = New System.Drawing.Size(193, 38)
        mnuToUp.Text = "Vers le haut"
        '
        'mnuToLeft
        '
        mnuToLeft.AccessibleName = "ToLeft"
        mnuToLeft.BackColor = System.Drawing.SystemColors.Control
        mnuToLeft.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        mnuToLeft.ForeColor = System.Drawing.SystemColors.ControlText
        mnuToLeft.Image = Global.BlocksUC5G.Images.dmc_left
        mnuToLeft.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        mnuToLeft.Name = "mnuToLeft"
        mnuToLeft.Size = New System.Drawing.Size(193, 38)
        mnuToLeft.Text = "Vers la gauche"
        '
        'UcComposedDMCAngle
        '
        UcComposedDMCAngle.AccessibleName = "Double click to open text wizard"
        UcComposedDMCAngle.AutoScroll = True
        UcComposedDMCAngle.BackColor = System.Drawing.SystemColors.Window
        UcComposedDMCAngle.Location = New System.Drawing.Point(455, 33)
        UcComposedDMCAngle.Name = "UcComposedDMCAngle"
        UcComposedDMCAngle.Size = New System.Drawing.Size(62, 26)
        UcComposedDMCAngle.TabIndex = 137
        UcComposedDMCAngle.Visible = False
        '
        'CDMCBlockDetailsUC5G
        '
        Controls.Add(cmbMarkingDirection)
        Controls.Add(cmbJustification)
        Controls.Add(cmbMarkingSense)
        Controls.Add(cmbTextOrientation)
        Controls.Add(lblStrength)
        Controls.Add(tbStrength)
        Controls.Add(chkRelative)
        Controls.Add(pctTempo)
        Controls.Add(nudTempo)
        Controls.Add(pctCharByRotate)
        Controls.Add(nudCharByRotate)
        Controls.Add(pctDMCRadius)
        Controls.Add(pctDMCAngle)
        Controls.Add(pctStrength)
        Controls.Add(pctFont)
        Controls.Add(nupDMCRadius)
        Controls.Add(nupDMCAngle)
        Controls.Add(cmbFont)
        Controls.Add(UcComposedDMCAngle)
        Controls.Add(lblms)
        Name = "CDMCBlockDetailsUC5G"
        Size = New System.Drawing.Size(1044, 90)
        CType(nupDMCAngle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(nupDMCRadius, System.ComponentModel.ISupportInitialize).EndInit()
        CType(nudCharByRotate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(nudTempo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(tbStrength, System.ComponentModel.ISupportInitialize).EndInit()
        CType(pctTempo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(pctCharByRotate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(pctDMCRadius, System.ComponentModel.ISupportInitialize).EndInit()
        CType(pctDMCAngle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(pctStrength, System.ComponentModel.ISupportInitialize).EndInit()
        CType(pctFont, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmMarkingDirection.ResumeLayout(False)
        Me.cmJusfification.ResumeLayout(False)
        Me.cmMarkingSense.ResumeLayout(False)
        Me.cmEffects.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
