Partial Public Class CLogoBlockDetailsUC5G
    Inherits System.Windows.Forms.UserControl

    'UserControl menifeste quelques problèmes dans sa procédure Dispose. _
    'Nettoyez le code ci-dessous en ajoutant votre propre code de traitement de nettoyage du composant.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents cmJusfification As BlockContextMenu
    Friend WithEvents mnuLeft As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCentered As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRight As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmEffects As BlockContextMenu
    Friend WithEvents mnuNormal As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMirrored As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuInverted As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuReflected As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmMarkingDirection As BlockContextMenu
    Friend WithEvents mnuL2R As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuR2L As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpTips As System.Windows.Forms.ToolTip
    Friend WithEvents lblStrength As System.Windows.Forms.Label
    Friend WithEvents tbStrength As System.Windows.Forms.TrackBar
    Friend WithEvents cmbEffect As BlocksUC5G.ComboBoxWithImage
    Friend WithEvents cmbJustification As BlocksUC5G.ComboBoxWithImage
    Friend WithEvents cmbMarkingDirection As BlocksUC5G.ComboBoxWithImage
    Friend WithEvents UcComposedAngle As ucComposedText
    Friend WithEvents nupAngle As System.Windows.Forms.NumericUpDown
    Friend WithEvents nupCompression As System.Windows.Forms.NumericUpDown
    Friend WithEvents pctStrength As System.Windows.Forms.PictureBox
    Friend WithEvents pctAngle As System.Windows.Forms.PictureBox
    Friend WithEvents pctCompression As System.Windows.Forms.PictureBox

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.nupCompression = New System.Windows.Forms.NumericUpDown()
        Me.nupAngle = New System.Windows.Forms.NumericUpDown()
        Me.pctStrength = New System.Windows.Forms.PictureBox()
        Me.pctAngle = New System.Windows.Forms.PictureBox()
        Me.pctCompression = New System.Windows.Forms.PictureBox()
        Me.cmJusfification = New BlocksUC5G.BlockContextMenu()
        Me.mnuLeft = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCentered = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRight = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmEffects = New BlocksUC5G.BlockContextMenu()
        Me.mnuNormal = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMirrored = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuInverted = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuReflected = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmMarkingDirection = New BlocksUC5G.BlockContextMenu()
        Me.mnuL2R = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuR2L = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpTips = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblStrength = New System.Windows.Forms.Label()
        Me.tbStrength = New System.Windows.Forms.TrackBar()
        Me.cmbEffect = New BlocksUC5G.ComboBoxWithImage()
        Me.cmbJustification = New BlocksUC5G.ComboBoxWithImage()
        Me.cmbMarkingDirection = New BlocksUC5G.ComboBoxWithImage()
        Me.UcComposedAngle = New BlocksUC5G.ucComposedText()
        CType(Me.nupCompression, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nupAngle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctStrength, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctAngle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctCompression, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmJusfification.SuspendLayout()
        Me.cmEffects.SuspendLayout()
        Me.cmMarkingDirection.SuspendLayout()
        CType(Me.tbStrength, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'nupCompression
        '
        Me.nupCompression.AccessibleName = "Compression"
        Me.nupCompression.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.nupCompression.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nupCompression.Location = New System.Drawing.Point(284, 33)
        Me.nupCompression.Name = "nupCompression"
        Me.nupCompression.Size = New System.Drawing.Size(56, 22)
        Me.nupCompression.TabIndex = 2
        Me.nupCompression.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nupCompression.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'nupAngle
        '
        Me.nupAngle.AccessibleName = "Angle"
        Me.nupAngle.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.nupAngle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nupAngle.Location = New System.Drawing.Point(184, 33)
        Me.nupAngle.Name = "nupAngle"
        Me.nupAngle.Size = New System.Drawing.Size(56, 22)
        Me.nupAngle.TabIndex = 1
        Me.nupAngle.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'pctStrength
        '
        Me.pctStrength.Image = CType(Global.BlocksUC5G.Images.strength, System.Drawing.Image)
        Me.pctStrength.Location = New System.Drawing.Point(5, 28)
        Me.pctStrength.Name = "pctStrength"
        Me.pctStrength.Size = New System.Drawing.Size(30, 30)
        Me.pctStrength.TabIndex = 26
        Me.pctStrength.TabStop = False
        '
        'pctAngle
        '
        Me.pctAngle.Image = CType(Global.BlocksUC5G.Images.angle, System.Drawing.Image)
        Me.pctAngle.Location = New System.Drawing.Point(154, 28)
        Me.pctAngle.Name = "pctAngle"
        Me.pctAngle.Size = New System.Drawing.Size(30, 30)
        Me.pctAngle.TabIndex = 27
        Me.pctAngle.TabStop = False
        '
        'pctCompression
        '
        Me.pctCompression.Image = CType(Global.BlocksUC5G.Images.compression, System.Drawing.Image)
        Me.pctCompression.Location = New System.Drawing.Point(254, 28)
        Me.pctCompression.Name = "pctCompression"
        Me.pctCompression.Size = New System.Drawing.Size(30, 30)
        Me.pctCompression.TabIndex = 28
        Me.pctCompression.TabStop = False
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
        Me.mnuLeft.BackColor = System.Drawing.SystemColors.Control
        Me.mnuLeft.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.mnuLeft.ForeColor = System.Drawing.SystemColors.ControlText
        Me.mnuLeft.Image = CType(Global.BlocksUC5G.Images.left, System.Drawing.Image)
        Me.mnuLeft.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuLeft.Name = "mnuLeft"
        Me.mnuLeft.Size = New System.Drawing.Size(145, 38)
        Me.mnuLeft.Text = "Gauche"
        '
        'mnuCentered
        '
        Me.mnuCentered.AccessibleName = "Center"
        Me.mnuCentered.BackColor = System.Drawing.SystemColors.Control
        Me.mnuCentered.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.mnuCentered.ForeColor = System.Drawing.SystemColors.ControlText
        Me.mnuCentered.Image = CType(Global.BlocksUC5G.Images.center, System.Drawing.Image)
        Me.mnuCentered.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuCentered.Name = "mnuCentered"
        Me.mnuCentered.Size = New System.Drawing.Size(145, 38)
        Me.mnuCentered.Text = "Centrer"
        '
        'mnuRight
        '
        Me.mnuRight.AccessibleName = "Right"
        Me.mnuRight.BackColor = System.Drawing.SystemColors.Control
        Me.mnuRight.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.mnuRight.ForeColor = System.Drawing.SystemColors.ControlText
        Me.mnuRight.Image = CType(Global.BlocksUC5G.Images.right, System.Drawing.Image)
        Me.mnuRight.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuRight.Name = "mnuRight"
        Me.mnuRight.Size = New System.Drawing.Size(145, 38)
        Me.mnuRight.Text = "Droite"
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
        Me.mnuNormal.BackColor = System.Drawing.SystemColors.Control
        Me.mnuNormal.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.mnuNormal.ForeColor = System.Drawing.SystemColors.ControlText
        Me.mnuNormal.Image = CType(Global.BlocksUC5G.Images.normal, System.Drawing.Image)
        Me.mnuNormal.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuNormal.Name = "mnuNormal"
        Me.mnuNormal.Size = New System.Drawing.Size(146, 38)
        Me.mnuNormal.Text = "Normal"
        '
        'mnuMirrored
        '
        Me.mnuMirrored.AccessibleName = "Mirrored"
        Me.mnuMirrored.BackColor = System.Drawing.SystemColors.Control
        Me.mnuMirrored.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.mnuMirrored.ForeColor = System.Drawing.SystemColors.ControlText
        Me.mnuMirrored.Image = CType(Global.BlocksUC5G.Images.mirrored, System.Drawing.Image)
        Me.mnuMirrored.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuMirrored.Name = "mnuMirrored"
        Me.mnuMirrored.Size = New System.Drawing.Size(146, 38)
        Me.mnuMirrored.Text = "Miroir"
        '
        'mnuInverted
        '
        Me.mnuInverted.AccessibleName = "Inverted"
        Me.mnuInverted.BackColor = System.Drawing.SystemColors.Control
        Me.mnuInverted.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.mnuInverted.ForeColor = System.Drawing.SystemColors.ControlText
        Me.mnuInverted.Image = CType(Global.BlocksUC5G.Images.inverted, System.Drawing.Image)
        Me.mnuInverted.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuInverted.Name = "mnuInverted"
        Me.mnuInverted.Size = New System.Drawing.Size(146, 38)
        Me.mnuInverted.Text = "Inversé"
        '
        'mnuReflected
        '
        Me.mnuReflected.AccessibleName = "Reflected"
        Me.mnuReflected.BackColor = System.Drawing.SystemColors.Control
        Me.mnuReflected.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.mnuReflected.ForeColor = System.Drawing.SystemColors.ControlText
        Me.mnuReflected.Image = CType(Global.BlocksUC5G.Images.reflected, System.Drawing.Image)
        Me.mnuReflected.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuReflected.Name = "mnuReflected"
        Me.mnuReflected.Size = New System.Drawing.Size(146, 38)
        Me.mnuReflected.Text = "Reflet"
        '
        'cmMarkingDirection
        '
        Me.cmMarkingDirection.AccessibleName = "LeftToRight"
        Me.cmMarkingDirection.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuL2R, Me.mnuR2L})
        Me.cmMarkingDirection.Name = "cmEffects"
        Me.cmMarkingDirection.Size = New System.Drawing.Size(197, 68)
        '
        'mnuL2R
        '
        Me.mnuL2R.AccessibleName = "LeftToRight"
        Me.mnuL2R.BackColor = System.Drawing.SystemColors.Control
        Me.mnuL2R.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.mnuL2R.ForeColor = System.Drawing.SystemColors.ControlText
        Me.mnuL2R.Image = CType(Global.BlocksUC5G.Images.L2R, System.Drawing.Image)
        Me.mnuL2R.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuL2R.Name = "mnuL2R"
        Me.mnuL2R.Size = New System.Drawing.Size(196, 32)
        Me.mnuL2R.Text = "Gauche à droite"
        '
        'mnuR2L
        '
        Me.mnuR2L.AccessibleName = "RightToLeft"
        Me.mnuR2L.BackColor = System.Drawing.SystemColors.Control
        Me.mnuR2L.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.mnuR2L.ForeColor = System.Drawing.SystemColors.ControlText
        Me.mnuR2L.Image = CType(Global.BlocksUC5G.Images.R2L, System.Drawing.Image)
        Me.mnuR2L.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuR2L.Name = "mnuR2L"
        Me.mnuR2L.Size = New System.Drawing.Size(196, 32)
        Me.mnuR2L.Text = "Droite à gauche"
        '
        'HelpTips
        '
        Me.HelpTips.IsBalloon = True
        '
        'lblStrength
        '
        Me.lblStrength.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStrength.Location = New System.Drawing.Point(37, 53)
        Me.lblStrength.Name = "lblStrength"
        Me.lblStrength.Size = New System.Drawing.Size(110, 13)
        Me.lblStrength.TabIndex = 126
        Me.lblStrength.Text = "50"
        Me.lblStrength.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'tbStrength
        '
        Me.tbStrength.AccessibleName = "MarkingForce"
        Me.tbStrength.AutoSize = False
        Me.tbStrength.Location = New System.Drawing.Point(36, 25)
        Me.tbStrength.Maximum = 100
        Me.tbStrength.Name = "tbStrength"
        Me.tbStrength.Size = New System.Drawing.Size(110, 32)
        Me.tbStrength.TabIndex = 0
        Me.tbStrength.TickFrequency = 25
        Me.tbStrength.TickStyle = System.Windows.Forms.TickStyle.TopLeft
        Me.tbStrength.Value = 50
        '
        'cmbEffect
        '
        Me.cmbEffect.AccessibleName = "SymetryEffect"
        Me.cmbEffect.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cmbEffect.ContextMenuStrip = Me.cmEffects
        Me.cmbEffect.Location = New System.Drawing.Point(365, 3)
        Me.cmbEffect.Name = "cmbEffect"
        Me.cmbEffect.Size = New System.Drawing.Size(60, 40)
        Me.cmbEffect.TabIndex = 135
        '
        'cmbJustification
        '
        Me.cmbJustification.AccessibleName = "Alignment"
        Me.cmbJustification.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cmbJustification.ContextMenuStrip = Me.cmJusfification
        Me.cmbJustification.Location = New System.Drawing.Point(431, 3)
        Me.cmbJustification.Name = "cmbJustification"
        Me.cmbJustification.Size = New System.Drawing.Size(60, 40)
        Me.cmbJustification.TabIndex = 136
        '
        'cmbMarkingDirection
        '
        Me.cmbMarkingDirection.AccessibleName = "MarkingDirection"
        Me.cmbMarkingDirection.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cmbMarkingDirection.ContextMenuStrip = Me.cmMarkingDirection
        Me.cmbMarkingDirection.Location = New System.Drawing.Point(365, 47)
        Me.cmbMarkingDirection.Name = "cmbMarkingDirection"
        Me.cmbMarkingDirection.Size = New System.Drawing.Size(60, 40)
        Me.cmbMarkingDirection.TabIndex = 137
        '
        'UcComposedAngle
        '
        Me.UcComposedAngle.AccessibleName = "Double click to open text wizard"
        Me.UcComposedAngle.AutoScroll = True
        Me.UcComposedAngle.BackColor = System.Drawing.SystemColors.Window
        Me.UcComposedAngle.Location = New System.Drawing.Point(184, 32)
        Me.UcComposedAngle.Name = "UcComposedAngle"
        Me.UcComposedAngle.Size = New System.Drawing.Size(62, 26)
        Me.UcComposedAngle.TabIndex = 138
        Me.UcComposedAngle.Visible = False
        '
        'CLogoBlockDetailsUC5G
        '
        Me.Controls.Add(Me.cmbMarkingDirection)
        Me.Controls.Add(Me.cmbJustification)
        Me.Controls.Add(Me.cmbEffect)
        Me.Controls.Add(Me.lblStrength)
        Me.Controls.Add(Me.tbStrength)
        Me.Controls.Add(Me.pctCompression)
        Me.Controls.Add(Me.pctAngle)
        Me.Controls.Add(Me.pctStrength)
        Me.Controls.Add(Me.nupCompression)
        Me.Controls.Add(Me.nupAngle)
        Me.Controls.Add(Me.UcComposedAngle)
        Me.Name = "CLogoBlockDetailsUC5G"
        Me.Size = New System.Drawing.Size(500, 90)
        CType(Me.nupCompression, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nupAngle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctStrength, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctAngle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctCompression, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmJusfification.ResumeLayout(False)
        Me.cmEffects.ResumeLayout(False)
        Me.cmMarkingDirection.ResumeLayout(False)
        CType(Me.tbStrength, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
