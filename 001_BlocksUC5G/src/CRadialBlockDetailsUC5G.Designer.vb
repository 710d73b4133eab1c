Partial Public Class CRadialBlockDetailsUC5G
    Inherits System.Windows.Forms.UserControl

    'UserControl1 remplace la méthode Dispose pour nettoyer la liste des composants.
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

#Region "ContextMenus STRIPs"

    Friend WithEvents cmMarkingDirection As BlockContextMenu
    Friend WithEvents mnuL2R As ToolStripMenuItem
    Friend WithEvents mnuR2L As ToolStripMenuItem

    Friend WithEvents cmJusfification As BlockContextMenu
    Friend WithEvents mnuLeft As ToolStripMenuItem
    Friend WithEvents mnuCentered As ToolStripMenuItem
    Friend WithEvents mnuRight As ToolStripMenuItem

    Friend WithEvents cmEffects As BlockContextMenu
    Friend WithEvents mnuNormal As ToolStripMenuItem
    Friend WithEvents mnuMirrored As ToolStripMenuItem

    Friend WithEvents cmMarkingSense As BlockContextMenu
    Friend WithEvents mnuClockwise As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCounterclockwise As System.Windows.Forms.ToolStripMenuItem

#End Region

    Friend WithEvents HelpTips As System.Windows.Forms.ToolTip
    Friend WithEvents lblStrength As System.Windows.Forms.Label
    Friend WithEvents tbStrength As System.Windows.Forms.TrackBar
    Friend WithEvents cmbEffect As ComboBoxWithImage
    Friend WithEvents cmbMarkingSense As ComboBoxWithImage
    Friend WithEvents cmbJustification As ComboBoxWithImage
    Friend WithEvents cmbMarkingDirection As ComboBoxWithImage
    Friend WithEvents UcComposedAngle As ucComposedText
    Friend WithEvents nupAngle As NumericUpDown
    Friend WithEvents cmbFont As ComboBox
    Friend WithEvents pctFont As PictureBox
    Friend WithEvents pctStrength As PictureBox
    Friend WithEvents pctAngle As PictureBox

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée en utilisant le Concepteur Windows Form.
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.nupAngle = New System.Windows.Forms.NumericUpDown()
        Me.cmbFont = New System.Windows.Forms.ComboBox()
        Me.pctFont = New System.Windows.Forms.PictureBox()
        Me.pctStrength = New System.Windows.Forms.PictureBox()
        Me.pctAngle = New System.Windows.Forms.PictureBox()
        Me.cmMarkingDirection = New BlockContextMenu()
        Me.mnuL2R = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuR2L = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmJusfification = New BlockContextMenu()
        Me.mnuLeft = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCentered = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRight = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmEffects = New BlockContextMenu()
        Me.mnuNormal = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMirrored = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmMarkingSense = New BlockContextMenu()
        Me.mnuClockwise = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCounterclockwise = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpTips = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblStrength = New System.Windows.Forms.Label()
        Me.tbStrength = New System.Windows.Forms.TrackBar()
        Me.cmbEffect = New BlocksUC5G.ComboBoxWithImage()
        Me.cmbMarkingSense = New BlocksUC5G.ComboBoxWithImage()
        Me.cmbJustification = New BlocksUC5G.ComboBoxWithImage()
        Me.cmbMarkingDirection = New BlocksUC5G.ComboBoxWithImage()
        Me.UcComposedAngle = New BlocksUC5G.ucComposedText()
        CType(Me.nupAngle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctFont, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctStrength, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctAngle, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmMarkingDirection.SuspendLayout()
        Me.cmJusfification.SuspendLayout()
        Me.cmEffects.SuspendLayout()
        Me.cmMarkingSense.SuspendLayout()
        CType(Me.tbStrength, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'nupAngle
        '
        Me.nupAngle.AccessibleName = "Angle"
        Me.nupAngle.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.nupAngle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nupAngle.Location = New System.Drawing.Point(441, 35)
        Me.nupAngle.Name = "nupAngle"
        Me.nupAngle.Size = New System.Drawing.Size(56, 22)
        Me.nupAngle.TabIndex = 103
        Me.nupAngle.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cmbFont
        '
        Me.cmbFont.AccessibleName = "Font"
        Me.cmbFont.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFont.DropDownWidth = 200
        Me.cmbFont.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.cmbFont.Location = New System.Drawing.Point(35, 33)
        Me.cmbFont.Name = "cmbFont"
        Me.cmbFont.Size = New System.Drawing.Size(208, 24)
        Me.cmbFont.TabIndex = 101
        '
        'pctFont
        '
        Me.pctFont.Image = Global.BlocksUC5G.Images.font
        Me.pctFont.Location = New System.Drawing.Point(5, 30)
        Me.pctFont.Name = "pctFont"
        Me.pctFont.Size = New System.Drawing.Size(30, 30)
        Me.pctFont.TabIndex = 107
        Me.pctFont.TabStop = False
        '
        'pctStrength
        '
        Me.pctStrength.Image = Global.BlocksUC5G.Images.strength
        Me.pctStrength.Location = New System.Drawing.Point(260, 30)
        Me.pctStrength.Name = "pctStrength"
        Me.pctStrength.Size = New System.Drawing.Size(30, 30)
        Me.pctStrength.TabIndex = 108
        Me.pctStrength.TabStop = False
        '
        'pctAngle
        '
        Me.pctAngle.Image = Global.BlocksUC5G.Images.angle
        Me.pctAngle.Location = New System.Drawing.Point(410, 30)
        Me.pctAngle.Name = "pctAngle"
        Me.pctAngle.Size = New System.Drawing.Size(30, 30)
        Me.pctAngle.TabIndex = 109
        Me.pctAngle.TabStop = False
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
        Me.mnuL2R.Image = Global.BlocksUC5G.Images.L2R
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
        Me.mnuR2L.Image = Global.BlocksUC5G.Images.R2L
        Me.mnuR2L.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuR2L.Name = "mnuR2L"
        Me.mnuR2L.Size = New System.Drawing.Size(196, 32)
        Me.mnuR2L.Text = "Droite à gauche"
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
        Me.mnuLeft.Image = Global.BlocksUC5G.Images.left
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
        Me.mnuCentered.Image = Global.BlocksUC5G.Images.center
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
        Me.mnuRight.Image = Global.BlocksUC5G.Images.right
        Me.mnuRight.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuRight.Name = "mnuRight"
        Me.mnuRight.Size = New System.Drawing.Size(145, 38)
        Me.mnuRight.Text = "Droite"
        '
        'cmEffects
        '
        Me.cmEffects.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuNormal, Me.mnuMirrored})
        Me.cmEffects.Name = "cmEffects"
        Me.cmEffects.Size = New System.Drawing.Size(147, 80)
        '
        'mnuNormal
        '
        Me.mnuNormal.AccessibleName = "Normal"
        Me.mnuNormal.BackColor = System.Drawing.Color.DarkGray
        Me.mnuNormal.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.mnuNormal.ForeColor = System.Drawing.Color.White
        Me.mnuNormal.Image = Global.BlocksUC5G.Images.normal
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
        Me.mnuMirrored.Image = Global.BlocksUC5G.Images.mirrored
        Me.mnuMirrored.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuMirrored.Name = "mnuMirrored"
        Me.mnuMirrored.Size = New System.Drawing.Size(146, 38)
        Me.mnuMirrored.Text = "Miroir"
        '
        'cmMarkingSense
        '
        Me.cmMarkingSense.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuClockwise, Me.mnuCounterclockwise})
        Me.cmMarkingSense.Name = "cmEffects"
        Me.cmMarkingSense.Size = New System.Drawing.Size(178, 80)
        '
        'mnuClockwise
        '
        Me.mnuClockwise.AccessibleName = "ClockWise"
        Me.mnuClockwise.BackColor = System.Drawing.Color.DarkGray
        Me.mnuClockwise.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.mnuClockwise.ForeColor = System.Drawing.Color.White
        Me.mnuClockwise.Image = Global.BlocksUC5G.Images.clockwise
        Me.mnuClockwise.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuClockwise.Name = "mnuClockwise"
        Me.mnuClockwise.Size = New System.Drawing.Size(177, 38)
        Me.mnuClockwise.Text = "Horaire"
        '
        'mnuCounterclockwise
        '
        Me.mnuCounterclockwise.AccessibleName = "CounterClockWise"
        Me.mnuCounterclockwise.BackColor = System.Drawing.Color.DarkGray
        Me.mnuCounterclockwise.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.mnuCounterclockwise.ForeColor = System.Drawing.Color.White
        Me.mnuCounterclockwise.Image = Global.BlocksUC5G.Images.counterclockwise
        Me.mnuCounterclockwise.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuCounterclockwise.Name = "mnuCounterclockwise"
        Me.mnuCounterclockwise.Size = New System.Drawing.Size(177, 38)
        Me.mnuCounterclockwise.Text = "Anti-horaire"
        '
        'HelpTips
        '
        Me.HelpTips.IsBalloon = True
        '
        'lblStrength
        '
        Me.lblStrength.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStrength.Location = New System.Drawing.Point(292, 53)
        Me.lblStrength.Name = "lblStrength"
        Me.lblStrength.Size = New System.Drawing.Size(110, 13)
        Me.lblStrength.TabIndex = 124
        Me.lblStrength.Text = "50"
        Me.lblStrength.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'tbStrength
        '
        Me.tbStrength.AccessibleName = "MarkingForce"
        Me.tbStrength.AutoSize = False
        Me.tbStrength.Location = New System.Drawing.Point(291, 25)
        Me.tbStrength.Maximum = 100
        Me.tbStrength.Name = "tbStrength"
        Me.tbStrength.Size = New System.Drawing.Size(110, 32)
        Me.tbStrength.TabIndex = 123
        Me.tbStrength.TickFrequency = 25
        Me.tbStrength.TickStyle = System.Windows.Forms.TickStyle.TopLeft
        Me.tbStrength.Value = 50
        '
        'cmbEffect
        '
        Me.cmbEffect.AccessibleName = "SymetryEffect"
        Me.cmbEffect.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cmbEffect.ContextMenuStrip = Me.cmEffects
        Me.cmbEffect.Location = New System.Drawing.Point(521, 3)
        Me.cmbEffect.Name = "cmbEffect"
        Me.cmbEffect.Size = New System.Drawing.Size(60, 40)
        Me.cmbEffect.TabIndex = 136
        '
        'cmbMarkingSense
        '
        Me.cmbMarkingSense.AccessibleName = "MarkingSense"
        Me.cmbMarkingSense.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cmbMarkingSense.ContextMenuStrip = Me.cmMarkingSense
        Me.cmbMarkingSense.Location = New System.Drawing.Point(587, 3)
        Me.cmbMarkingSense.Name = "cmbMarkingSense"
        Me.cmbMarkingSense.Size = New System.Drawing.Size(60, 40)
        Me.cmbMarkingSense.TabIndex = 137
        '
        'cmbJustification
        '
        Me.cmbJustification.AccessibleName = "Alignment"
        Me.cmbJustification.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cmbJustification.ContextMenuStrip = Me.cmJusfification
        Me.cmbJustification.Location = New System.Drawing.Point(521, 47)
        Me.cmbJustification.Name = "cmbJustification"
        Me.cmbJustification.Size = New System.Drawing.Size(60, 40)
        Me.cmbJustification.TabIndex = 138
        '
        'cmbMarkingDirection
        '
        Me.cmbMarkingDirection.AccessibleName = "MarkingDirection"
        Me.cmbMarkingDirection.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cmbMarkingDirection.ContextMenuStrip = Me.cmMarkingDirection
        Me.cmbMarkingDirection.Location = New System.Drawing.Point(587, 47)
        Me.cmbMarkingDirection.Name = "cmbMarkingDirection"
        Me.cmbMarkingDirection.Size = New System.Drawing.Size(60, 40)
        Me.cmbMarkingDirection.TabIndex = 139
        '
        'UcComposedAngle
        '
        Me.UcComposedAngle.AccessibleName = "Double click to open text wizard"
        Me.UcComposedAngle.AutoScroll = True
        Me.UcComposedAngle.BackColor = System.Drawing.SystemColors.Window
        Me.UcComposedAngle.Location = New System.Drawing.Point(441, 33)
        Me.UcComposedAngle.Name = "UcComposedAngle"
        Me.UcComposedAngle.Size = New System.Drawing.Size(62, 26)
        Me.UcComposedAngle.TabIndex = 140
        Me.UcComposedAngle.Visible = False
        '
        'CRadialBlockDetailsUC5G
        '
        Me.Controls.Add(Me.cmbMarkingDirection)
        Me.Controls.Add(Me.cmbJustification)
        Me.Controls.Add(Me.cmbMarkingSense)
        Me.Controls.Add(Me.cmbEffect)
        Me.Controls.Add(Me.lblStrength)
        Me.Controls.Add(Me.tbStrength)
        Me.Controls.Add(Me.pctAngle)
        Me.Controls.Add(Me.pctStrength)
        Me.Controls.Add(Me.pctFont)
        Me.Controls.Add(Me.nupAngle)
        Me.Controls.Add(Me.cmbFont)
        Me.Controls.Add(Me.UcComposedAngle)
        Me.Name = "CRadialBlockDetailsUC5G"
        Me.Size = New System.Drawing.Size(650, 90)
        CType(Me.nupAngle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctFont, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctStrength, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctAngle, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmMarkingDirection.ResumeLayout(False)
        Me.cmJusfification.ResumeLayout(False)
        Me.cmEffects.ResumeLayout(False)
        Me.cmMarkingSense.ResumeLayout(False)
        CType(Me.tbStrength, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
