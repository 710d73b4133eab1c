Partial Class CLinearBlockDetailsUC5G
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents cmEffects As BlocksUC5G.BlockContextMenu
    Friend WithEvents mnuNormal As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuInverted As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuReflected As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmJusfification As BlocksUC5G.BlockContextMenu
    Friend WithEvents mnuLeft As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmMarkingDirection As BlocksUC5G.BlockContextMenu
    Friend WithEvents mnuL2R As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuR2L As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMirrored As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCentered As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRight As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbStrength As System.Windows.Forms.TrackBar
    Friend WithEvents lblStrength As System.Windows.Forms.Label
    Friend WithEvents HelpTips As System.Windows.Forms.ToolTip
    Friend WithEvents cmbEffect As BlocksUC5G.ComboBoxWithImage
    Friend WithEvents cmbJustification As BlocksUC5G.ComboBoxWithImage
    Friend WithEvents cmbMarkingDirection As BlocksUC5G.ComboBoxWithImage
    Friend WithEvents UcComposedAngle As BlocksUC5G.ucComposedText
    Friend WithEvents nupAngle As System.Windows.Forms.NumericUpDown
    Friend WithEvents cmbFont As System.Windows.Forms.ComboBox
    Friend WithEvents pctFont As System.Windows.Forms.PictureBox
    Friend WithEvents pctStrength As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.nupAngle = New System.Windows.Forms.NumericUpDown()
        Me.cmbFont = New System.Windows.Forms.ComboBox()
        Me.pctFont = New System.Windows.Forms.PictureBox()
        Me.pctStrength = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.tbStrength = New System.Windows.Forms.TrackBar()
        Me.lblStrength = New System.Windows.Forms.Label()
        Me.HelpTips = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmbMarkingDirection = New BlocksUC5G.ComboBoxWithImage()
        Me.cmMarkingDirection = New BlocksUC5G.BlockContextMenu()
        Me.mnuL2R = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuR2L = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmbJustification = New BlocksUC5G.ComboBoxWithImage()
        Me.cmJusfification = New BlocksUC5G.BlockContextMenu()
        Me.mnuLeft = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCentered = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRight = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmbEffect = New BlocksUC5G.ComboBoxWithImage()
        Me.cmEffects = New BlocksUC5G.BlockContextMenu()
        Me.mnuNormal = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMirrored = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuInverted = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuReflected = New System.Windows.Forms.ToolStripMenuItem()
        Me.UcComposedAngle = New BlocksUC5G.ucComposedText()
        CType(Me.nupAngle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctFont, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctStrength, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tbStrength, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmMarkingDirection.SuspendLayout()
        Me.cmJusfification.SuspendLayout()
        Me.cmEffects.SuspendLayout()
        Me.SuspendLayout()
        '
        'nupAngle
        '
        Me.nupAngle.AccessibleName = "AngleInDegrees"
        Me.nupAngle.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.nupAngle.DecimalPlaces = 1
        Me.nupAngle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nupAngle.Location = New System.Drawing.Point(441, 34)
        Me.nupAngle.Name = "nupAngle"
        Me.nupAngle.Size = New System.Drawing.Size(56, 22)
        Me.nupAngle.TabIndex = 2
        Me.nupAngle.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nupAngle.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'cmbFont
        '
        Me.cmbFont.AccessibleName = "Font"
        Me.cmbFont.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFont.DropDownWidth = 200
        Me.cmbFont.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbFont.Location = New System.Drawing.Point(35, 33)
        Me.cmbFont.Name = "cmbFont"
        Me.cmbFont.Size = New System.Drawing.Size(215, 24)
        Me.cmbFont.TabIndex = 0
        '
        'pctFont
        '
        Me.pctFont.Image = CType(Global.BlocksUC5G.Images.font, System.Drawing.Image)
        Me.pctFont.Location = New System.Drawing.Point(5, 30)
        Me.pctFont.Name = "pctFont"
        Me.pctFont.Size = New System.Drawing.Size(30, 30)
        Me.pctFont.TabIndex = 110
        Me.pctFont.TabStop = False
        '
        'pctStrength
        '
        Me.pctStrength.Image = CType(Global.BlocksUC5G.Images.strength, System.Drawing.Image)
        Me.pctStrength.Location = New System.Drawing.Point(266, 30)
        Me.pctStrength.Name = "pctStrength"
        Me.pctStrength.Size = New System.Drawing.Size(30, 30)
        Me.pctStrength.TabIndex = 111
        Me.pctStrength.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(Global.BlocksUC5G.Images.angle, System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(411, 30)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(30, 30)
        Me.PictureBox1.TabIndex = 112
        Me.PictureBox1.TabStop = False
        '
        'tbStrength
        '
        Me.tbStrength.AccessibleName = "MarkingForce"
        Me.tbStrength.AutoSize = False
        Me.tbStrength.Location = New System.Drawing.Point(296, 29)
        Me.tbStrength.Maximum = 100
        Me.tbStrength.Name = "tbStrength"
        Me.tbStrength.Size = New System.Drawing.Size(110, 32)
        Me.tbStrength.TabIndex = 1
        Me.tbStrength.TickFrequency = 25
        Me.tbStrength.TickStyle = System.Windows.Forms.TickStyle.TopLeft
        Me.tbStrength.Value = 50
        '
        'lblStrength
        '
        Me.lblStrength.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStrength.Location = New System.Drawing.Point(297, 57)
        Me.lblStrength.Name = "lblStrength"
        Me.lblStrength.Size = New System.Drawing.Size(110, 13)
        Me.lblStrength.TabIndex = 120
        Me.lblStrength.Text = "50"
        Me.lblStrength.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'HelpTips
        '
        Me.HelpTips.IsBalloon = True
        '
        'cmbMarkingDirection
        '
        Me.cmbMarkingDirection.AccessibleName = "MarkingDirection"
        Me.cmbMarkingDirection.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cmbMarkingDirection.ContextMenuStrip = Me.cmMarkingDirection
        Me.cmbMarkingDirection.Location = New System.Drawing.Point(521, 45)
        Me.cmbMarkingDirection.Name = "cmbMarkingDirection"
        Me.cmbMarkingDirection.Size = New System.Drawing.Size(60, 40)
        Me.cmbMarkingDirection.TabIndex = 126
        '
        'cmMarkingDirection
        '
        Me.cmMarkingDirection.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuL2R, Me.mnuR2L})
        Me.cmMarkingDirection.Name = "cmEffects"
        Me.cmMarkingDirection.Size = New System.Drawing.Size(197, 68)
        '
        'mnuL2R
        '
        Me.mnuL2R.AccessibleName = "LeftToRight"
        Me.mnuL2R.BackColor = System.Drawing.Color.DarkGray
        Me.mnuL2R.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.mnuL2R.ForeColor = System.Drawing.Color.White
        Me.mnuL2R.Image = CType(Global.BlocksUC5G.Images.L2R, System.Drawing.Image)
        Me.mnuL2R.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuL2R.Name = "mnuL2R"
        Me.mnuL2R.Size = New System.Drawing.Size(196, 32)
        Me.mnuL2R.Text = "Gauche à droite"
        '
        'mnuR2L
        '
        Me.mnuR2L.AccessibleName = "RightToLeft"
        Me.mnuR2L.BackColor = System.Drawing.Color.DarkGray
        Me.mnuR2L.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.mnuR2L.ForeColor = System.Drawing.Color.White
        Me.mnuR2L.Image = CType(Global.BlocksUC5G.Images.R2L, System.Drawing.Image)
        Me.mnuR2L.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuR2L.Name = "mnuR2L"
        Me.mnuR2L.Size = New System.Drawing.Size(196, 32)
        Me.mnuR2L.Text = "Droite à gauche"
        '
        'cmbJustification
        '
        Me.cmbJustification.AccessibleName = "Alignment"
        Me.cmbJustification.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cmbJustification.ContextMenuStrip = Me.cmJusfification
        Me.cmbJustification.Location = New System.Drawing.Point(587, 3)
        Me.cmbJustification.Name = "cmbJustification"
        Me.cmbJustification.Size = New System.Drawing.Size(60, 40)
        Me.cmbJustification.TabIndex = 125
        '
        'cmJusfification
        '
        Me.cmJusfification.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuLeft, Me.mnuCentered, Me.mnuRight})
        Me.cmJusfification.Name = "cmEffects"
        Me.cmJusfification.Size = New System.Drawing.Size(146, 118)
        '
        'mnuLeft
        '
        Me.mnuLeft.AccessibleName = "Left"
        Me.mnuLeft.BackColor = System.Drawing.Color.DarkGray
        Me.mnuLeft.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.mnuLeft.ForeColor = System.Drawing.Color.White
        Me.mnuLeft.Image = CType(Global.BlocksUC5G.Images.left, System.Drawing.Image)
        Me.mnuLeft.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuLeft.Name = "mnuLeft"
        Me.mnuLeft.Size = New System.Drawing.Size(145, 38)
        Me.mnuLeft.Text = "Gauche"
        '
        'mnuCentered
        '
        Me.mnuCentered.AccessibleName = "Center"
        Me.mnuCentered.BackColor = System.Drawing.Color.DarkGray
        Me.mnuCentered.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.mnuCentered.ForeColor = System.Drawing.Color.White
        Me.mnuCentered.Image = CType(Global.BlocksUC5G.Images.center, System.Drawing.Image)
        Me.mnuCentered.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuCentered.Name = "mnuCentered"
        Me.mnuCentered.Size = New System.Drawing.Size(145, 38)
        Me.mnuCentered.Text = "Centrer"
        '
        'mnuRight
        '
        Me.mnuRight.AccessibleName = "Right"
        Me.mnuRight.BackColor = System.Drawing.Color.DarkGray
        Me.mnuRight.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.mnuRight.ForeColor = System.Drawing.Color.White
        Me.mnuRight.Image = CType(Global.BlocksUC5G.Images.right, System.Drawing.Image)
        Me.mnuRight.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuRight.Name = "mnuRight"
        Me.mnuRight.Size = New System.Drawing.Size(145, 38)
        Me.mnuRight.Text = "Droite"
        '
        'cmbEffect
        '
        Me.cmbEffect.AccessibleName = "SymetryEffect"
        Me.cmbEffect.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cmbEffect.ContextMenuStrip = Me.cmEffects
        Me.cmbEffect.Location = New System.Drawing.Point(521, 3)
        Me.cmbEffect.Name = "cmbEffect"
        Me.cmbEffect.Size = New System.Drawing.Size(60, 40)
        Me.cmbEffect.TabIndex = 124
        '
        'cmEffects
        '
        Me.cmEffects.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuNormal, Me.mnuMirrored, Me.mnuInverted, Me.mnuReflected})
        Me.cmEffects.Name = "cmEffects"
        Me.cmEffects.Size = New System.Drawing.Size(147, 156)
        '
        'mnuNormal
        '
        Me.mnuNormal.AccessibleName = "Normal"
        Me.mnuNormal.BackColor = System.Drawing.Color.DarkGray
        Me.mnuNormal.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.mnuNormal.ForeColor = System.Drawing.Color.White
        Me.mnuNormal.Image = CType(Global.BlocksUC5G.Images.normal, System.Drawing.Image)
        Me.mnuNormal.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuNormal.Name = "mnuNormal"
        Me.mnuNormal.Size = New System.Drawing.Size(146, 38)
        Me.mnuNormal.Text = "Normal"
        '
        'mnuMirrored
        '
        Me.mnuMirrored.AccessibleName = "Mirrored"
        Me.mnuMirrored.BackColor = System.Drawing.Color.DarkGray
        Me.mnuMirrored.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.mnuMirrored.ForeColor = System.Drawing.Color.White
        Me.mnuMirrored.Image = CType(Global.BlocksUC5G.Images.mirrored, System.Drawing.Image)
        Me.mnuMirrored.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuMirrored.Name = "mnuMirrored"
        Me.mnuMirrored.Size = New System.Drawing.Size(146, 38)
        Me.mnuMirrored.Text = "Miroir"
        '
        'mnuInverted
        '
        Me.mnuInverted.AccessibleName = "Inverted"
        Me.mnuInverted.BackColor = System.Drawing.Color.DarkGray
        Me.mnuInverted.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.mnuInverted.ForeColor = System.Drawing.Color.White
        Me.mnuInverted.Image = CType(Global.BlocksUC5G.Images.inverted, System.Drawing.Image)
        Me.mnuInverted.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuInverted.Name = "mnuInverted"
        Me.mnuInverted.Size = New System.Drawing.Size(146, 38)
        Me.mnuInverted.Text = "Inversé"
        '
        'mnuReflected
        '
        Me.mnuReflected.AccessibleName = "Reflected"
        Me.mnuReflected.BackColor = System.Drawing.Color.DarkGray
        Me.mnuReflected.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.mnuReflected.ForeColor = System.Drawing.Color.White
        Me.mnuReflected.Image = CType(Global.BlocksUC5G.Images.reflected, System.Drawing.Image)
        Me.mnuReflected.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuReflected.Name = "mnuReflected"
        Me.mnuReflected.Size = New System.Drawing.Size(146, 38)
        Me.mnuReflected.Text = "Reflet"
        '
        'UcComposedAngle
        '
        Me.UcComposedAngle.AccessibleName = "Double click to open text wizard"
        Me.UcComposedAngle.AutoScroll = True
        Me.UcComposedAngle.BackColor = System.Drawing.SystemColors.Window
        Me.UcComposedAngle.Location = New System.Drawing.Point(441, 33)
        Me.UcComposedAngle.Name = "UcComposedAngle"
        Me.UcComposedAngle.Size = New System.Drawing.Size(62, 26)
        Me.UcComposedAngle.TabIndex = 127
        Me.UcComposedAngle.Visible = False
        '
        'CLinearBlockDetailsUC5G
        '
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Controls.Add(Me.cmbMarkingDirection)
        Me.Controls.Add(Me.cmbJustification)
        Me.Controls.Add(Me.cmbEffect)
        Me.Controls.Add(Me.lblStrength)
        Me.Controls.Add(Me.tbStrength)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.pctStrength)
        Me.Controls.Add(Me.pctFont)
        Me.Controls.Add(Me.nupAngle)
        Me.Controls.Add(Me.cmbFont)
        Me.Controls.Add(Me.UcComposedAngle)
        Me.Name = "CLinearBlockDetailsUC5G"
        Me.Size = New System.Drawing.Size(650, 90)
        CType(Me.nupAngle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctFont, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctStrength, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tbStrength, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmMarkingDirection.ResumeLayout(False)
        Me.cmJusfification.ResumeLayout(False)
        Me.cmEffects.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
