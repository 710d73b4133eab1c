<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RadialBlockPreviewParameters
    Inherits GenericBlockPreviewParamaters

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.txtLabel = New System.Windows.Forms.TextBox()
        Me.cmEffects = New BlocksUC5G.BlockContextMenu()
        Me.mnuNormal = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMirrored = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmJusfification = New BlocksUC5G.BlockContextMenu()
        Me.mnuLeft = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCentered = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRight = New System.Windows.Forms.ToolStripMenuItem()
        Me.nudSpacing = New TorroZa.FENNETIXNumericUpDown()
        Me.nudItalic = New TorroZa.FENNETIXNumericUpDown()
        Me.nudCompression = New TorroZa.FENNETIXNumericUpDown()
        Me.cmbFont = New System.Windows.Forms.ComboBox()
        Me.nudAngle = New TorroZa.FENNETIXNumericUpDown()
        Me.nudHeight = New TorroZa.FENNETIXNumericUpDown()
        Me.nudY = New TorroZa.FENNETIXNumericUpDown()
        Me.nudX = New TorroZa.FENNETIXNumericUpDown()
        Me.PictureBox10 = New System.Windows.Forms.PictureBox()
        Me.PictureBox9 = New System.Windows.Forms.PictureBox()
        Me.PictureBox8 = New System.Windows.Forms.PictureBox()
        Me.PictureBox7 = New System.Windows.Forms.PictureBox()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.PictureBox6 = New System.Windows.Forms.PictureBox()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.cmbEffect = New BlocksUC5G.ComboBoxWithImage()
        Me.cmbAlignment = New BlocksUC5G.ComboBoxWithImage()
        Me.cmbMarkingSense = New BlocksUC5G.ComboBoxWithImage()
        Me.cmMarkingSense = New BlocksUC5G.BlockContextMenu()
        Me.mnuClockwise = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCounterclockwise = New System.Windows.Forms.ToolStripMenuItem()
        Me.nudRadius = New TorroZa.FENNETIXNumericUpDown()
        Me.PictureBox11 = New System.Windows.Forms.PictureBox()
        Me.txtText = New System.Windows.Forms.TextBox()
        Me.ucComposedRadialText = New BlocksUC5G.ucComposedText()
        Me.cmEffects.SuspendLayout()
        Me.cmJusfification.SuspendLayout()
        CType(Me.nudSpacing, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudItalic, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudCompression, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudAngle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudHeight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudY, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudX, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmMarkingSense.SuspendLayout()
        CType(Me.nudRadius, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox11, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtLabel
        '
        Me.txtLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLabel.Location = New System.Drawing.Point(46, 7)
        Me.txtLabel.MaxLength = 32
        Me.txtLabel.Name = "txtLabel"
        Me.txtLabel.Size = New System.Drawing.Size(200, 22)
        Me.txtLabel.TabIndex = 0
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
        Me.mnuNormal.BackColor = System.Drawing.SystemColors.Control
        Me.mnuNormal.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.mnuNormal.ForeColor = System.Drawing.SystemColors.ControlText
        Me.mnuNormal.Image = Images.normal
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
        Me.mnuMirrored.Image = Images.mirrored
        Me.mnuMirrored.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuMirrored.Name = "mnuMirrored"
        Me.mnuMirrored.Size = New System.Drawing.Size(146, 38)
        Me.mnuMirrored.Text = "Miroir"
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
        Me.mnuLeft.Image = Images.left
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
        Me.mnuCentered.Image = Images.center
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
        Me.mnuRight.Image = Images.right
        Me.mnuRight.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuRight.Name = "mnuRight"
        Me.mnuRight.Size = New System.Drawing.Size(145, 38)
        Me.mnuRight.Text = "Droite"
        '
        'nudSpacing
        '
        Me.nudSpacing.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudSpacing.Location = New System.Drawing.Point(46, 259)
        Me.nudSpacing.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.nudSpacing.Maximum = New Decimal(New Integer() {300, 0, 0, 0})
        Me.nudSpacing.Minimum = New Decimal(New Integer() {25, 0, 0, 0})
        Me.nudSpacing.Name = "nudSpacing"
        Me.nudSpacing.Size = New System.Drawing.Size(50, 22)
        Me.nudSpacing.TabIndex = 9
        Me.nudSpacing.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nudSpacing.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'nudItalic
        '
        Me.nudItalic.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudItalic.Location = New System.Drawing.Point(46, 295)
        Me.nudItalic.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.nudItalic.Maximum = New Decimal(New Integer() {80, 0, 0, 0})
        Me.nudItalic.Minimum = New Decimal(New Integer() {80, 0, 0, -2147483648})
        Me.nudItalic.Name = "nudItalic"
        Me.nudItalic.Size = New System.Drawing.Size(50, 22)
        Me.nudItalic.TabIndex = 10
        Me.nudItalic.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'nudCompression
        '
        Me.nudCompression.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudCompression.Location = New System.Drawing.Point(46, 223)
        Me.nudCompression.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.nudCompression.Maximum = New Decimal(New Integer() {300, 0, 0, 0})
        Me.nudCompression.Minimum = New Decimal(New Integer() {25, 0, 0, 0})
        Me.nudCompression.Name = "nudCompression"
        Me.nudCompression.Size = New System.Drawing.Size(50, 22)
        Me.nudCompression.TabIndex = 8
        Me.nudCompression.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nudCompression.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'cmbFont
        '
        Me.cmbFont.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFont.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbFont.FormattingEnabled = True
        Me.cmbFont.Location = New System.Drawing.Point(46, 186)
        Me.cmbFont.Name = "cmbFont"
        Me.cmbFont.Size = New System.Drawing.Size(200, 24)
        Me.cmbFont.TabIndex = 7
        '
        'nudAngle
        '
        Me.nudAngle.DecimalPlaces = 1
        Me.nudAngle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudAngle.Location = New System.Drawing.Point(46, 151)
        Me.nudAngle.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.nudAngle.Maximum = New Decimal(New Integer() {360, 0, 0, 0})
        Me.nudAngle.Name = "nudAngle"
        Me.nudAngle.Size = New System.Drawing.Size(65, 22)
        Me.nudAngle.TabIndex = 6
        Me.nudAngle.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'nudHeight
        '
        Me.nudHeight.DecimalPlaces = 2
        Me.nudHeight.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudHeight.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudHeight.Location = New System.Drawing.Point(46, 115)
        Me.nudHeight.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.nudHeight.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.nudHeight.Name = "nudHeight"
        Me.nudHeight.Size = New System.Drawing.Size(65, 22)
        Me.nudHeight.TabIndex = 4
        Me.nudHeight.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'nudY
        '
        Me.nudY.DecimalPlaces = 2
        Me.nudY.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudY.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudY.Location = New System.Drawing.Point(181, 79)
        Me.nudY.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.nudY.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.nudY.Name = "nudY"
        Me.nudY.Size = New System.Drawing.Size(65, 22)
        Me.nudY.TabIndex = 3
        Me.nudY.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'nudX
        '
        Me.nudX.DecimalPlaces = 2
        Me.nudX.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudX.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudX.Location = New System.Drawing.Point(46, 79)
        Me.nudX.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.nudX.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.nudX.Name = "nudX"
        Me.nudX.Size = New System.Drawing.Size(65, 22)
        Me.nudX.TabIndex = 2
        Me.nudX.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'PictureBox10
        '
        Me.PictureBox10.Image = Images.spacing
        Me.PictureBox10.Location = New System.Drawing.Point(3, 255)
        Me.PictureBox10.Name = "PictureBox10"
        Me.PictureBox10.Size = New System.Drawing.Size(37, 30)
        Me.PictureBox10.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox10.TabIndex = 39
        Me.PictureBox10.TabStop = False
        '
        'PictureBox9
        '
        Me.PictureBox9.Image = Images.italic
        Me.PictureBox9.Location = New System.Drawing.Point(3, 291)
        Me.PictureBox9.Name = "PictureBox9"
        Me.PictureBox9.Size = New System.Drawing.Size(37, 30)
        Me.PictureBox9.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox9.TabIndex = 37
        Me.PictureBox9.TabStop = False
        '
        'PictureBox8
        '
        Me.PictureBox8.Image = Images.compression
        Me.PictureBox8.Location = New System.Drawing.Point(3, 219)
        Me.PictureBox8.Name = "PictureBox8"
        Me.PictureBox8.Size = New System.Drawing.Size(37, 30)
        Me.PictureBox8.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox8.TabIndex = 35
        Me.PictureBox8.TabStop = False
        '
        'PictureBox7
        '
        Me.PictureBox7.Image = Images.font
        Me.PictureBox7.Location = New System.Drawing.Point(3, 183)
        Me.PictureBox7.Name = "PictureBox7"
        Me.PictureBox7.Size = New System.Drawing.Size(37, 30)
        Me.PictureBox7.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox7.TabIndex = 33
        Me.PictureBox7.TabStop = False
        '
        'PictureBox5
        '
        Me.PictureBox5.Image = Images.angle
        Me.PictureBox5.Location = New System.Drawing.Point(3, 147)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(37, 30)
        Me.PictureBox5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox5.TabIndex = 31
        Me.PictureBox5.TabStop = False
        '
        'PictureBox6
        '
        Me.PictureBox6.Image = Images.height
        Me.PictureBox6.Location = New System.Drawing.Point(3, 111)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(37, 30)
        Me.PictureBox6.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox6.TabIndex = 29
        Me.PictureBox6.TabStop = False
        '
        'PictureBox4
        '
        Me.PictureBox4.Image = Images.y
        Me.PictureBox4.Location = New System.Drawing.Point(138, 75)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(37, 30)
        Me.PictureBox4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox4.TabIndex = 27
        Me.PictureBox4.TabStop = False
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = Images.x
        Me.PictureBox3.Location = New System.Drawing.Point(3, 75)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(37, 30)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox3.TabIndex = 25
        Me.PictureBox3.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = Images.text
        Me.PictureBox1.Location = New System.Drawing.Point(3, 39)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(37, 30)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox1.TabIndex = 23
        Me.PictureBox1.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = Images.label
        Me.PictureBox2.Location = New System.Drawing.Point(3, 3)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(37, 30)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox2.TabIndex = 3
        Me.PictureBox2.TabStop = False
        '
        'cmbEffect
        '
        Me.cmbEffect.AccessibleName = "SymetryEffect"
        Me.cmbEffect.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cmbEffect.ContextMenuStrip = Me.cmEffects
        Me.cmbEffect.Location = New System.Drawing.Point(113, 219)
        Me.cmbEffect.Name = "cmbEffect"
        Me.cmbEffect.Size = New System.Drawing.Size(60, 40)
        Me.cmbEffect.TabIndex = 11
        '
        'cmbAlignment
        '
        Me.cmbAlignment.AccessibleName = "Alignment"
        Me.cmbAlignment.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cmbAlignment.ContextMenuStrip = Me.cmJusfification
        Me.cmbAlignment.Location = New System.Drawing.Point(113, 265)
        Me.cmbAlignment.Name = "cmbAlignment"
        Me.cmbAlignment.Size = New System.Drawing.Size(60, 40)
        Me.cmbAlignment.TabIndex = 13
        '
        'cmbMarkingSense
        '
        Me.cmbMarkingSense.AccessibleName = "SymetryEffect"
        Me.cmbMarkingSense.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cmbMarkingSense.ContextMenuStrip = Me.cmMarkingSense
        Me.cmbMarkingSense.Location = New System.Drawing.Point(186, 219)
        Me.cmbMarkingSense.Name = "cmbMarkingSense"
        Me.cmbMarkingSense.Size = New System.Drawing.Size(60, 40)
        Me.cmbMarkingSense.TabIndex = 12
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
        Me.mnuClockwise.BackColor = System.Drawing.SystemColors.Control
        Me.mnuClockwise.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.mnuClockwise.ForeColor = System.Drawing.SystemColors.ControlText
        Me.mnuClockwise.Image = Images.clockwise
        Me.mnuClockwise.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuClockwise.Name = "mnuClockwise"
        Me.mnuClockwise.Size = New System.Drawing.Size(177, 38)
        Me.mnuClockwise.Text = "Horaire"
        '
        'mnuCounterclockwise
        '
        Me.mnuCounterclockwise.AccessibleName = "CounterClockWise"
        Me.mnuCounterclockwise.BackColor = System.Drawing.SystemColors.Control
        Me.mnuCounterclockwise.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.mnuCounterclockwise.ForeColor = System.Drawing.SystemColors.ControlText
        Me.mnuCounterclockwise.Image = Images.counterclockwise
        Me.mnuCounterclockwise.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuCounterclockwise.Name = "mnuCounterclockwise"
        Me.mnuCounterclockwise.Size = New System.Drawing.Size(177, 38)
        Me.mnuCounterclockwise.Text = "Anti-horaire"
        '
        'nudRadius
        '
        Me.nudRadius.DecimalPlaces = 2
        Me.nudRadius.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudRadius.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudRadius.Location = New System.Drawing.Point(181, 115)
        Me.nudRadius.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.nudRadius.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.nudRadius.Name = "nudRadius"
        Me.nudRadius.Size = New System.Drawing.Size(65, 22)
        Me.nudRadius.TabIndex = 5
        Me.nudRadius.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'PictureBox11
        '
        Me.PictureBox11.Image = Images.radius
        Me.PictureBox11.Location = New System.Drawing.Point(138, 111)
        Me.PictureBox11.Name = "PictureBox11"
        Me.PictureBox11.Size = New System.Drawing.Size(37, 30)
        Me.PictureBox11.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox11.TabIndex = 42
        Me.PictureBox11.TabStop = False
        '
        'txtText
        '
        Me.txtText.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtText.Location = New System.Drawing.Point(46, 39)
        Me.txtText.Name = "txtText"
        Me.txtText.Size = New System.Drawing.Size(200, 31)
        Me.txtText.TabIndex = 43
        '
        'ucComposedRadialText
        '
        Me.ucComposedRadialText.AutoScroll = True
        Me.ucComposedRadialText.BackColor = System.Drawing.SystemColors.Window
        Me.ucComposedRadialText.Location = New System.Drawing.Point(46, 39)
        Me.ucComposedRadialText.Name = "ucComposedRadialText"
        Me.ucComposedRadialText.Size = New System.Drawing.Size(88, 31)
        Me.ucComposedRadialText.TabIndex = 44
        '
        'RadialBlockPreviewParameters
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Controls.Add(Me.ucComposedRadialText)
        Me.Controls.Add(Me.txtText)
        Me.Controls.Add(Me.nudRadius)
        Me.Controls.Add(Me.PictureBox11)
        Me.Controls.Add(Me.cmbMarkingSense)
        Me.Controls.Add(Me.cmbAlignment)
        Me.Controls.Add(Me.cmbEffect)
        Me.Controls.Add(Me.nudSpacing)
        Me.Controls.Add(Me.PictureBox10)
        Me.Controls.Add(Me.nudItalic)
        Me.Controls.Add(Me.PictureBox9)
        Me.Controls.Add(Me.nudCompression)
        Me.Controls.Add(Me.PictureBox8)
        Me.Controls.Add(Me.cmbFont)
        Me.Controls.Add(Me.PictureBox7)
        Me.Controls.Add(Me.nudAngle)
        Me.Controls.Add(Me.PictureBox5)
        Me.Controls.Add(Me.nudHeight)
        Me.Controls.Add(Me.PictureBox6)
        Me.Controls.Add(Me.nudY)
        Me.Controls.Add(Me.PictureBox4)
        Me.Controls.Add(Me.nudX)
        Me.Controls.Add(Me.PictureBox3)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.txtLabel)
        Me.Controls.Add(Me.PictureBox2)
        Me.Name = "RadialBlockPreviewParameters"
        Me.Size = New System.Drawing.Size(298, 798)
        Me.cmEffects.ResumeLayout(False)
        Me.cmJusfification.ResumeLayout(False)
        CType(Me.nudSpacing, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudItalic, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudCompression, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudAngle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudHeight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudY, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudX, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmMarkingSense.ResumeLayout(False)
        CType(Me.nudRadius, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox11, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtLabel As System.Windows.Forms.TextBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents nudSpacing As TorroZa.FENNETIXNumericUpDown
    Friend WithEvents PictureBox10 As System.Windows.Forms.PictureBox
    Friend WithEvents nudItalic As TorroZa.FENNETIXNumericUpDown
    Friend WithEvents PictureBox9 As System.Windows.Forms.PictureBox
    Friend WithEvents nudCompression As TorroZa.FENNETIXNumericUpDown
    Friend WithEvents PictureBox8 As System.Windows.Forms.PictureBox
    Friend WithEvents cmbFont As System.Windows.Forms.ComboBox
    Friend WithEvents PictureBox7 As System.Windows.Forms.PictureBox
    Friend WithEvents nudAngle As TorroZa.FENNETIXNumericUpDown
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents nudHeight As TorroZa.FENNETIXNumericUpDown
    Friend WithEvents PictureBox6 As System.Windows.Forms.PictureBox
    Friend WithEvents nudY As TorroZa.FENNETIXNumericUpDown
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents nudX As TorroZa.FENNETIXNumericUpDown
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents cmJusfification As BlockContextMenu
    Friend WithEvents mnuLeft As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCentered As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRight As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmEffects As BlockContextMenu
    Friend WithEvents mnuNormal As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMirrored As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmbEffect As ComboBoxWithImage
    Friend WithEvents cmbAlignment As ComboBoxWithImage
    Friend WithEvents cmbMarkingSense As ComboBoxWithImage
    Friend WithEvents nudRadius As TorroZa.FENNETIXNumericUpDown
    Friend WithEvents PictureBox11 As System.Windows.Forms.PictureBox
    Friend WithEvents cmMarkingSense As BlockContextMenu
    Friend WithEvents mnuClockwise As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCounterclockwise As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents txtText As TextBox
    Friend WithEvents ucComposedRadialText As ucComposedText
End Class
