<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUC5GStylusMovement
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents pnlField As System.Windows.Forms.Panel
    Friend WithEvents lblCoordinates As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents tckbrRotaryDevice As System.Windows.Forms.TrackBar
    Friend WithEvents gbRotaryDevice As System.Windows.Forms.GroupBox
    Friend WithEvents lbl0 As System.Windows.Forms.Label
    Friend WithEvents lbl360 As System.Windows.Forms.Label
    Friend WithEvents lblAngle As System.Windows.Forms.Label
    Friend WithEvents lblAngleValue As System.Windows.Forms.Label
    Friend WithEvents btnRotate As System.Windows.Forms.Button
    Friend WithEvents nudAngle As System.Windows.Forms.NumericUpDown
    Friend WithEvents gbZAxis As System.Windows.Forms.GroupBox
    Friend WithEvents btnZAxisOrigin As System.Windows.Forms.Button
    Friend WithEvents btnRotaryDeviceOrigin As System.Windows.Forms.Button
    Friend WithEvents gbXY As System.Windows.Forms.GroupBox
    Friend WithEvents gbMoving As System.Windows.Forms.GroupBox
    Friend WithEvents txtYRef As System.Windows.Forms.TextBox
    Friend WithEvents txtXRef As System.Windows.Forms.TextBox
    Friend WithEvents lblYref As System.Windows.Forms.Label
    Friend WithEvents lblXRef As System.Windows.Forms.Label
    Friend WithEvents rdbAbsolute As System.Windows.Forms.RadioButton
    Friend WithEvents rdbRelative As System.Windows.Forms.RadioButton
    Friend WithEvents gbCoordinates As System.Windows.Forms.GroupBox
    Friend WithEvents nupY As System.Windows.Forms.NumericUpDown
    Friend WithEvents nupX As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblX As System.Windows.Forms.Label
    Friend WithEvents lblY As System.Windows.Forms.Label
    Friend WithEvents btnMove As System.Windows.Forms.Button
    Friend WithEvents btnOriginReturn As System.Windows.Forms.Button
    Friend WithEvents pctTrigoW As System.Windows.Forms.PictureBox
    Friend WithEvents pctTrigoC As System.Windows.Forms.PictureBox
    Friend WithEvents gbAlternativeXYMove As System.Windows.Forms.GroupBox
    Friend WithEvents btnMoveUp As System.Windows.Forms.Button
    Friend WithEvents btnMoveRight As System.Windows.Forms.Button
    Friend WithEvents btnMoveDown As System.Windows.Forms.Button
    Friend WithEvents btnMoveLeft As System.Windows.Forms.Button
    Friend WithEvents rdb01mm As System.Windows.Forms.RadioButton
    Friend WithEvents rdb1mm As System.Windows.Forms.RadioButton
    Friend WithEvents rdb10mm As System.Windows.Forms.RadioButton
    Friend WithEvents lblZPosition As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnZDown As System.Windows.Forms.Button
    Friend WithEvents btnZUp As System.Windows.Forms.Button
    Friend WithEvents rdbZ10mm As System.Windows.Forms.RadioButton
    Friend WithEvents rdbZ1mm As System.Windows.Forms.RadioButton
    Friend WithEvents rdbZ01mm As System.Windows.Forms.RadioButton
    Friend WithEvents txtZPosition As System.Windows.Forms.TextBox
    Friend WithEvents txtZWarning As System.Windows.Forms.TextBox
    Friend WithEvents pctWarning As System.Windows.Forms.PictureBox
    Friend WithEvents btnMoveUpLeft As System.Windows.Forms.Button
    Friend WithEvents btnMoveDownLeft As System.Windows.Forms.Button
    Friend WithEvents btnMoveDownRight As System.Windows.Forms.Button
    Friend WithEvents btnMoveUpRight As System.Windows.Forms.Button
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmUC5GStylusMovement))
        Me.pnlField = New System.Windows.Forms.Panel
        Me.lblCoordinates = New System.Windows.Forms.Label
        Me.btnOk = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.tckbrRotaryDevice = New System.Windows.Forms.TrackBar
        Me.gbRotaryDevice = New System.Windows.Forms.GroupBox
        Me.pctTrigoC = New System.Windows.Forms.PictureBox
        Me.pctTrigoW = New System.Windows.Forms.PictureBox
        Me.btnRotaryDeviceOrigin = New System.Windows.Forms.Button
        Me.lblAngleValue = New System.Windows.Forms.Label
        Me.btnRotate = New System.Windows.Forms.Button
        Me.nudAngle = New System.Windows.Forms.NumericUpDown
        Me.lblAngle = New System.Windows.Forms.Label
        Me.lbl360 = New System.Windows.Forms.Label
        Me.lbl0 = New System.Windows.Forms.Label
        Me.gbZAxis = New System.Windows.Forms.GroupBox
        Me.txtZWarning = New System.Windows.Forms.TextBox
        Me.pctWarning = New System.Windows.Forms.PictureBox
        Me.txtZPosition = New System.Windows.Forms.TextBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.btnZDown = New System.Windows.Forms.Button
        Me.btnZUp = New System.Windows.Forms.Button
        Me.rdbZ10mm = New System.Windows.Forms.RadioButton
        Me.rdbZ1mm = New System.Windows.Forms.RadioButton
        Me.rdbZ01mm = New System.Windows.Forms.RadioButton
        Me.btnZAxisOrigin = New System.Windows.Forms.Button
        Me.lblZPosition = New System.Windows.Forms.Label
        Me.gbXY = New System.Windows.Forms.GroupBox
        Me.gbMoving = New System.Windows.Forms.GroupBox
        Me.gbAlternativeXYMove = New System.Windows.Forms.GroupBox
        Me.btnMoveUpRight = New System.Windows.Forms.Button
        Me.btnMoveDownRight = New System.Windows.Forms.Button
        Me.btnMoveDownLeft = New System.Windows.Forms.Button
        Me.btnMoveUpLeft = New System.Windows.Forms.Button
        Me.rdb10mm = New System.Windows.Forms.RadioButton
        Me.rdb1mm = New System.Windows.Forms.RadioButton
        Me.rdb01mm = New System.Windows.Forms.RadioButton
        Me.btnMoveLeft = New System.Windows.Forms.Button
        Me.btnMoveDown = New System.Windows.Forms.Button
        Me.btnMoveRight = New System.Windows.Forms.Button
        Me.btnMoveUp = New System.Windows.Forms.Button
        Me.txtYRef = New System.Windows.Forms.TextBox
        Me.txtXRef = New System.Windows.Forms.TextBox
        Me.lblYref = New System.Windows.Forms.Label
        Me.lblXRef = New System.Windows.Forms.Label
        Me.rdbAbsolute = New System.Windows.Forms.RadioButton
        Me.rdbRelative = New System.Windows.Forms.RadioButton
        Me.gbCoordinates = New System.Windows.Forms.GroupBox
        Me.nupY = New System.Windows.Forms.NumericUpDown
        Me.nupX = New System.Windows.Forms.NumericUpDown
        Me.lblX = New System.Windows.Forms.Label
        Me.lblY = New System.Windows.Forms.Label
        Me.btnMove = New System.Windows.Forms.Button
        Me.btnOriginReturn = New System.Windows.Forms.Button
        CType(Me.tckbrRotaryDevice, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbRotaryDevice.SuspendLayout()
        CType(Me.pctTrigoC, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctTrigoW, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudAngle, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbZAxis.SuspendLayout()
        CType(Me.pctWarning, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.gbXY.SuspendLayout()
        Me.gbMoving.SuspendLayout()
        Me.gbAlternativeXYMove.SuspendLayout()
        Me.gbCoordinates.SuspendLayout()
        CType(Me.nupY, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nupX, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlField
        '
        Me.pnlField.BackColor = System.Drawing.Color.Transparent
        Me.pnlField.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlField.Location = New System.Drawing.Point(325, 35)
        Me.pnlField.Name = "pnlField"
        Me.pnlField.Size = New System.Drawing.Size(100, 120)
        Me.pnlField.TabIndex = 9
        '
        'lblCoordinates
        '
        Me.lblCoordinates.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCoordinates.Location = New System.Drawing.Point(325, 8)
        Me.lblCoordinates.Name = "lblCoordinates"
        Me.lblCoordinates.Size = New System.Drawing.Size(208, 24)
        Me.lblCoordinates.TabIndex = 10
        Me.lblCoordinates.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnOk
        '
        Me.btnOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOk.BackColor = System.Drawing.Color.GreenYellow
        Me.btnOk.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnOk.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOk.Location = New System.Drawing.Point(264, 648)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(145, 40)
        Me.btnOk.TabIndex = 14
        Me.btnOk.Text = "btnOk"
        Me.btnOk.UseVisualStyleBackColor = False
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.BackColor = System.Drawing.Color.GreenYellow
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(416, 648)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(145, 40)
        Me.btnCancel.TabIndex = 15
        Me.btnCancel.Text = "btnCancel"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'tckbrRotaryDevice
        '
        Me.tckbrRotaryDevice.LargeChange = 1
        Me.tckbrRotaryDevice.Location = New System.Drawing.Point(8, 16)
        Me.tckbrRotaryDevice.Maximum = 360
        Me.tckbrRotaryDevice.Name = "tckbrRotaryDevice"
        Me.tckbrRotaryDevice.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.tckbrRotaryDevice.Size = New System.Drawing.Size(45, 352)
        Me.tckbrRotaryDevice.TabIndex = 16
        Me.tckbrRotaryDevice.TickStyle = System.Windows.Forms.TickStyle.Both
        '
        'gbRotaryDevice
        '
        Me.gbRotaryDevice.Controls.Add(Me.pctTrigoC)
        Me.gbRotaryDevice.Controls.Add(Me.pctTrigoW)
        Me.gbRotaryDevice.Controls.Add(Me.btnRotaryDeviceOrigin)
        Me.gbRotaryDevice.Controls.Add(Me.lblAngleValue)
        Me.gbRotaryDevice.Controls.Add(Me.btnRotate)
        Me.gbRotaryDevice.Controls.Add(Me.nudAngle)
        Me.gbRotaryDevice.Controls.Add(Me.lblAngle)
        Me.gbRotaryDevice.Controls.Add(Me.lbl360)
        Me.gbRotaryDevice.Controls.Add(Me.lbl0)
        Me.gbRotaryDevice.Controls.Add(Me.tckbrRotaryDevice)
        Me.gbRotaryDevice.Location = New System.Drawing.Point(8, 256)
        Me.gbRotaryDevice.Name = "gbRotaryDevice"
        Me.gbRotaryDevice.Size = New System.Drawing.Size(312, 376)
        Me.gbRotaryDevice.TabIndex = 17
        Me.gbRotaryDevice.TabStop = False
        Me.gbRotaryDevice.Text = "Rotary Device"
        '
        'pctTrigoC
        '
        Me.pctTrigoC.Image = CType(resources.GetObject("pctTrigoC.Image"), System.Drawing.Image)
        Me.pctTrigoC.Location = New System.Drawing.Point(272, 160)
        Me.pctTrigoC.Name = "pctTrigoC"
        Me.pctTrigoC.Size = New System.Drawing.Size(32, 32)
        Me.pctTrigoC.TabIndex = 25
        Me.pctTrigoC.TabStop = False
        Me.pctTrigoC.Visible = False
        '
        'pctTrigoW
        '
        Me.pctTrigoW.Image = CType(resources.GetObject("pctTrigoW.Image"), System.Drawing.Image)
        Me.pctTrigoW.Location = New System.Drawing.Point(272, 160)
        Me.pctTrigoW.Name = "pctTrigoW"
        Me.pctTrigoW.Size = New System.Drawing.Size(32, 32)
        Me.pctTrigoW.TabIndex = 24
        Me.pctTrigoW.TabStop = False
        Me.pctTrigoW.Visible = False
        '
        'btnRotaryDeviceOrigin
        '
        Me.btnRotaryDeviceOrigin.BackColor = System.Drawing.Color.GreenYellow
        Me.btnRotaryDeviceOrigin.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnRotaryDeviceOrigin.Location = New System.Drawing.Point(149, 224)
        Me.btnRotaryDeviceOrigin.Name = "btnRotaryDeviceOrigin"
        Me.btnRotaryDeviceOrigin.Size = New System.Drawing.Size(120, 24)
        Me.btnRotaryDeviceOrigin.TabIndex = 23
        Me.btnRotaryDeviceOrigin.Text = "Origin Return"
        Me.btnRotaryDeviceOrigin.UseVisualStyleBackColor = False
        '
        'lblAngleValue
        '
        Me.lblAngleValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAngleValue.ForeColor = System.Drawing.SystemColors.InactiveCaptionText
        Me.lblAngleValue.Location = New System.Drawing.Point(56, 184)
        Me.lblAngleValue.Name = "lblAngleValue"
        Me.lblAngleValue.Size = New System.Drawing.Size(56, 20)
        Me.lblAngleValue.TabIndex = 22
        Me.lblAngleValue.Text = "0 °"
        '
        'btnRotate
        '
        Me.btnRotate.BackColor = System.Drawing.Color.GreenYellow
        Me.btnRotate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnRotate.Location = New System.Drawing.Point(149, 190)
        Me.btnRotate.Name = "btnRotate"
        Me.btnRotate.Size = New System.Drawing.Size(120, 24)
        Me.btnRotate.TabIndex = 21
        Me.btnRotate.Text = "Rotate"
        Me.btnRotate.UseVisualStyleBackColor = False
        '
        'nudAngle
        '
        Me.nudAngle.DecimalPlaces = 2
        Me.nudAngle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudAngle.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudAngle.Location = New System.Drawing.Point(200, 162)
        Me.nudAngle.Maximum = New Decimal(New Integer() {360, 0, 0, 0})
        Me.nudAngle.Name = "nudAngle"
        Me.nudAngle.Size = New System.Drawing.Size(70, 22)
        Me.nudAngle.TabIndex = 20
        Me.nudAngle.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblAngle
        '
        Me.lblAngle.Location = New System.Drawing.Point(120, 162)
        Me.lblAngle.Name = "lblAngle"
        Me.lblAngle.Size = New System.Drawing.Size(72, 20)
        Me.lblAngle.TabIndex = 19
        Me.lblAngle.Text = "Angle"
        Me.lblAngle.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl360
        '
        Me.lbl360.AutoSize = True
        Me.lbl360.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl360.Location = New System.Drawing.Point(56, 19)
        Me.lbl360.Name = "lbl360"
        Me.lbl360.Size = New System.Drawing.Size(32, 16)
        Me.lbl360.TabIndex = 18
        Me.lbl360.Text = "360"
        '
        'lbl0
        '
        Me.lbl0.AutoSize = True
        Me.lbl0.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl0.Location = New System.Drawing.Point(56, 344)
        Me.lbl0.Name = "lbl0"
        Me.lbl0.Size = New System.Drawing.Size(16, 16)
        Me.lbl0.TabIndex = 17
        Me.lbl0.Text = "0"
        '
        'gbZAxis
        '
        Me.gbZAxis.Controls.Add(Me.txtZWarning)
        Me.gbZAxis.Controls.Add(Me.pctWarning)
        Me.gbZAxis.Controls.Add(Me.txtZPosition)
        Me.gbZAxis.Controls.Add(Me.GroupBox1)
        Me.gbZAxis.Controls.Add(Me.btnZAxisOrigin)
        Me.gbZAxis.Controls.Add(Me.lblZPosition)
        Me.gbZAxis.Location = New System.Drawing.Point(432, 0)
        Me.gbZAxis.Name = "gbZAxis"
        Me.gbZAxis.Size = New System.Drawing.Size(136, 400)
        Me.gbZAxis.TabIndex = 18
        Me.gbZAxis.TabStop = False
        Me.gbZAxis.Text = "Z Axis"
        Me.gbZAxis.Visible = False
        '
        'txtZWarning
        '
        Me.txtZWarning.BackColor = System.Drawing.Color.FromArgb(CType(CType(175, Byte), Integer), CType(CType(175, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.txtZWarning.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtZWarning.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtZWarning.ForeColor = System.Drawing.Color.Red
        Me.txtZWarning.Location = New System.Drawing.Point(8, 112)
        Me.txtZWarning.Multiline = True
        Me.txtZWarning.Name = "txtZWarning"
        Me.txtZWarning.Size = New System.Drawing.Size(120, 128)
        Me.txtZWarning.TabIndex = 25
        Me.txtZWarning.Text = "Attention ! Risques de pincement et / ou écrasement"
        Me.txtZWarning.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'pctWarning
        '
        Me.pctWarning.Image = CType(Images.warning, System.Drawing.Image)
        Me.pctWarning.Location = New System.Drawing.Point(20, 16)
        Me.pctWarning.Name = "pctWarning"
        Me.pctWarning.Size = New System.Drawing.Size(96, 96)
        Me.pctWarning.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pctWarning.TabIndex = 24
        Me.pctWarning.TabStop = False
        '
        'txtZPosition
        '
        Me.txtZPosition.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtZPosition.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtZPosition.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtZPosition.Location = New System.Drawing.Point(47, 243)
        Me.txtZPosition.Name = "txtZPosition"
        Me.txtZPosition.ReadOnly = True
        Me.txtZPosition.Size = New System.Drawing.Size(78, 26)
        Me.txtZPosition.TabIndex = 23
        Me.txtZPosition.Text = "0"
        Me.txtZPosition.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.btnZDown)
        Me.GroupBox1.Controls.Add(Me.btnZUp)
        Me.GroupBox1.Controls.Add(Me.rdbZ10mm)
        Me.GroupBox1.Controls.Add(Me.rdbZ1mm)
        Me.GroupBox1.Controls.Add(Me.rdbZ01mm)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 267)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(120, 101)
        Me.GroupBox1.TabIndex = 22
        Me.GroupBox1.TabStop = False
        '
        'btnZDown
        '
        Me.btnZDown.Image = CType(resources.GetObject("btnZDown.Image"), System.Drawing.Image)
        Me.btnZDown.Location = New System.Drawing.Point(8, 64)
        Me.btnZDown.Name = "btnZDown"
        Me.btnZDown.Size = New System.Drawing.Size(24, 24)
        Me.btnZDown.TabIndex = 7
        '
        'btnZUp
        '
        Me.btnZUp.Image = CType(resources.GetObject("btnZUp.Image"), System.Drawing.Image)
        Me.btnZUp.Location = New System.Drawing.Point(8, 16)
        Me.btnZUp.Name = "btnZUp"
        Me.btnZUp.Size = New System.Drawing.Size(24, 24)
        Me.btnZUp.TabIndex = 6
        '
        'rdbZ10mm
        '
        Me.rdbZ10mm.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdbZ10mm.Location = New System.Drawing.Point(38, 64)
        Me.rdbZ10mm.Name = "rdbZ10mm"
        Me.rdbZ10mm.Size = New System.Drawing.Size(74, 24)
        Me.rdbZ10mm.TabIndex = 10
        Me.rdbZ10mm.Text = "10 mm"
        Me.rdbZ10mm.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'rdbZ1mm
        '
        Me.rdbZ1mm.Checked = True
        Me.rdbZ1mm.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdbZ1mm.Location = New System.Drawing.Point(38, 40)
        Me.rdbZ1mm.Name = "rdbZ1mm"
        Me.rdbZ1mm.Size = New System.Drawing.Size(74, 24)
        Me.rdbZ1mm.TabIndex = 9
        Me.rdbZ1mm.TabStop = True
        Me.rdbZ1mm.Text = "1 mm"
        Me.rdbZ1mm.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'rdbZ01mm
        '
        Me.rdbZ01mm.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdbZ01mm.Location = New System.Drawing.Point(38, 16)
        Me.rdbZ01mm.Name = "rdbZ01mm"
        Me.rdbZ01mm.Size = New System.Drawing.Size(74, 24)
        Me.rdbZ01mm.TabIndex = 8
        Me.rdbZ01mm.Text = "0.1 mm"
        Me.rdbZ01mm.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnZAxisOrigin
        '
        Me.btnZAxisOrigin.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnZAxisOrigin.BackColor = System.Drawing.Color.GreenYellow
        Me.btnZAxisOrigin.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnZAxisOrigin.Location = New System.Drawing.Point(8, 371)
        Me.btnZAxisOrigin.Name = "btnZAxisOrigin"
        Me.btnZAxisOrigin.Size = New System.Drawing.Size(120, 24)
        Me.btnZAxisOrigin.TabIndex = 6
        Me.btnZAxisOrigin.Text = "Origin Return"
        Me.btnZAxisOrigin.UseVisualStyleBackColor = False
        '
        'lblZPosition
        '
        Me.lblZPosition.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblZPosition.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblZPosition.Location = New System.Drawing.Point(8, 243)
        Me.lblZPosition.Name = "lblZPosition"
        Me.lblZPosition.Size = New System.Drawing.Size(64, 20)
        Me.lblZPosition.TabIndex = 19
        Me.lblZPosition.Text = "Z="
        Me.lblZPosition.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'gbXY
        '
        Me.gbXY.Controls.Add(Me.gbMoving)
        Me.gbXY.Controls.Add(Me.gbCoordinates)
        Me.gbXY.Location = New System.Drawing.Point(8, 8)
        Me.gbXY.Name = "gbXY"
        Me.gbXY.Size = New System.Drawing.Size(312, 245)
        Me.gbXY.TabIndex = 21
        Me.gbXY.TabStop = False
        Me.gbXY.Text = "X,Y"
        '
        'gbMoving
        '
        Me.gbMoving.Controls.Add(Me.gbAlternativeXYMove)
        Me.gbMoving.Controls.Add(Me.txtYRef)
        Me.gbMoving.Controls.Add(Me.txtXRef)
        Me.gbMoving.Controls.Add(Me.lblYref)
        Me.gbMoving.Controls.Add(Me.lblXRef)
        Me.gbMoving.Controls.Add(Me.rdbAbsolute)
        Me.gbMoving.Controls.Add(Me.rdbRelative)
        Me.gbMoving.Location = New System.Drawing.Point(8, 128)
        Me.gbMoving.Name = "gbMoving"
        Me.gbMoving.Size = New System.Drawing.Size(296, 112)
        Me.gbMoving.TabIndex = 22
        Me.gbMoving.TabStop = False
        Me.gbMoving.Text = "Moving"
        '
        'gbAlternativeXYMove
        '
        Me.gbAlternativeXYMove.Controls.Add(Me.btnMoveUpRight)
        Me.gbAlternativeXYMove.Controls.Add(Me.btnMoveDownRight)
        Me.gbAlternativeXYMove.Controls.Add(Me.btnMoveDownLeft)
        Me.gbAlternativeXYMove.Controls.Add(Me.btnMoveUpLeft)
        Me.gbAlternativeXYMove.Controls.Add(Me.rdb10mm)
        Me.gbAlternativeXYMove.Controls.Add(Me.rdb1mm)
        Me.gbAlternativeXYMove.Controls.Add(Me.rdb01mm)
        Me.gbAlternativeXYMove.Controls.Add(Me.btnMoveLeft)
        Me.gbAlternativeXYMove.Controls.Add(Me.btnMoveDown)
        Me.gbAlternativeXYMove.Controls.Add(Me.btnMoveRight)
        Me.gbAlternativeXYMove.Controls.Add(Me.btnMoveUp)
        Me.gbAlternativeXYMove.Location = New System.Drawing.Point(120, 7)
        Me.gbAlternativeXYMove.Name = "gbAlternativeXYMove"
        Me.gbAlternativeXYMove.Size = New System.Drawing.Size(168, 100)
        Me.gbAlternativeXYMove.TabIndex = 10
        Me.gbAlternativeXYMove.TabStop = False
        Me.gbAlternativeXYMove.Visible = False
        '
        'btnMoveUpRight
        '
        Me.btnMoveUpRight.Image = CType(resources.GetObject("btnMoveUpRight.Image"), System.Drawing.Image)
        Me.btnMoveUpRight.Location = New System.Drawing.Point(56, 16)
        Me.btnMoveUpRight.Name = "btnMoveUpRight"
        Me.btnMoveUpRight.Size = New System.Drawing.Size(24, 24)
        Me.btnMoveUpRight.TabIndex = 10
        '
        'btnMoveDownRight
        '
        Me.btnMoveDownRight.Image = CType(resources.GetObject("btnMoveDownRight.Image"), System.Drawing.Image)
        Me.btnMoveDownRight.Location = New System.Drawing.Point(56, 64)
        Me.btnMoveDownRight.Name = "btnMoveDownRight"
        Me.btnMoveDownRight.Size = New System.Drawing.Size(24, 24)
        Me.btnMoveDownRight.TabIndex = 9
        '
        'btnMoveDownLeft
        '
        Me.btnMoveDownLeft.Image = CType(resources.GetObject("btnMoveDownLeft.Image"), System.Drawing.Image)
        Me.btnMoveDownLeft.Location = New System.Drawing.Point(8, 64)
        Me.btnMoveDownLeft.Name = "btnMoveDownLeft"
        Me.btnMoveDownLeft.Size = New System.Drawing.Size(24, 24)
        Me.btnMoveDownLeft.TabIndex = 8
        '
        'btnMoveUpLeft
        '
        Me.btnMoveUpLeft.Image = CType(resources.GetObject("btnMoveUpLeft.Image"), System.Drawing.Image)
        Me.btnMoveUpLeft.Location = New System.Drawing.Point(8, 16)
        Me.btnMoveUpLeft.Name = "btnMoveUpLeft"
        Me.btnMoveUpLeft.Size = New System.Drawing.Size(24, 24)
        Me.btnMoveUpLeft.TabIndex = 7
        '
        'rdb10mm
        '
        Me.rdb10mm.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdb10mm.Location = New System.Drawing.Point(86, 64)
        Me.rdb10mm.Name = "rdb10mm"
        Me.rdb10mm.Size = New System.Drawing.Size(74, 24)
        Me.rdb10mm.TabIndex = 6
        Me.rdb10mm.Text = "10 mm"
        Me.rdb10mm.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'rdb1mm
        '
        Me.rdb1mm.Checked = True
        Me.rdb1mm.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdb1mm.Location = New System.Drawing.Point(86, 40)
        Me.rdb1mm.Name = "rdb1mm"
        Me.rdb1mm.Size = New System.Drawing.Size(74, 24)
        Me.rdb1mm.TabIndex = 5
        Me.rdb1mm.TabStop = True
        Me.rdb1mm.Text = "1 mm"
        Me.rdb1mm.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'rdb01mm
        '
        Me.rdb01mm.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdb01mm.Location = New System.Drawing.Point(86, 16)
        Me.rdb01mm.Name = "rdb01mm"
        Me.rdb01mm.Size = New System.Drawing.Size(74, 24)
        Me.rdb01mm.TabIndex = 4
        Me.rdb01mm.Text = "0.1 mm"
        Me.rdb01mm.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnMoveLeft
        '
        Me.btnMoveLeft.Image = CType(resources.GetObject("btnMoveLeft.Image"), System.Drawing.Image)
        Me.btnMoveLeft.Location = New System.Drawing.Point(8, 40)
        Me.btnMoveLeft.Name = "btnMoveLeft"
        Me.btnMoveLeft.Size = New System.Drawing.Size(24, 24)
        Me.btnMoveLeft.TabIndex = 3
        '
        'btnMoveDown
        '
        Me.btnMoveDown.Image = CType(resources.GetObject("btnMoveDown.Image"), System.Drawing.Image)
        Me.btnMoveDown.Location = New System.Drawing.Point(32, 64)
        Me.btnMoveDown.Name = "btnMoveDown"
        Me.btnMoveDown.Size = New System.Drawing.Size(24, 24)
        Me.btnMoveDown.TabIndex = 2
        '
        'btnMoveRight
        '
        Me.btnMoveRight.Image = CType(resources.GetObject("btnMoveRight.Image"), System.Drawing.Image)
        Me.btnMoveRight.Location = New System.Drawing.Point(56, 38)
        Me.btnMoveRight.Name = "btnMoveRight"
        Me.btnMoveRight.Size = New System.Drawing.Size(24, 24)
        Me.btnMoveRight.TabIndex = 1
        '
        'btnMoveUp
        '
        Me.btnMoveUp.Image = CType(resources.GetObject("btnMoveUp.Image"), System.Drawing.Image)
        Me.btnMoveUp.Location = New System.Drawing.Point(32, 16)
        Me.btnMoveUp.Name = "btnMoveUp"
        Me.btnMoveUp.Size = New System.Drawing.Size(24, 24)
        Me.btnMoveUp.TabIndex = 0
        '
        'txtYRef
        '
        Me.txtYRef.Enabled = False
        Me.txtYRef.Location = New System.Drawing.Point(32, 85)
        Me.txtYRef.Name = "txtYRef"
        Me.txtYRef.Size = New System.Drawing.Size(80, 20)
        Me.txtYRef.TabIndex = 9
        '
        'txtXRef
        '
        Me.txtXRef.Enabled = False
        Me.txtXRef.Location = New System.Drawing.Point(32, 61)
        Me.txtXRef.Name = "txtXRef"
        Me.txtXRef.Size = New System.Drawing.Size(80, 20)
        Me.txtXRef.TabIndex = 8
        '
        'lblYref
        '
        Me.lblYref.Location = New System.Drawing.Point(10, 85)
        Me.lblYref.Name = "lblYref"
        Me.lblYref.Size = New System.Drawing.Size(18, 16)
        Me.lblYref.TabIndex = 7
        Me.lblYref.Text = "Y"
        '
        'lblXRef
        '
        Me.lblXRef.Location = New System.Drawing.Point(10, 61)
        Me.lblXRef.Name = "lblXRef"
        Me.lblXRef.Size = New System.Drawing.Size(19, 23)
        Me.lblXRef.TabIndex = 6
        Me.lblXRef.Text = "X"
        '
        'rdbAbsolute
        '
        Me.rdbAbsolute.Location = New System.Drawing.Point(10, 13)
        Me.rdbAbsolute.Name = "rdbAbsolute"
        Me.rdbAbsolute.Size = New System.Drawing.Size(105, 24)
        Me.rdbAbsolute.TabIndex = 4
        Me.rdbAbsolute.Text = "Absolute"
        '
        'rdbRelative
        '
        Me.rdbRelative.Location = New System.Drawing.Point(10, 37)
        Me.rdbRelative.Name = "rdbRelative"
        Me.rdbRelative.Size = New System.Drawing.Size(105, 24)
        Me.rdbRelative.TabIndex = 5
        Me.rdbRelative.Text = "Relative"
        '
        'gbCoordinates
        '
        Me.gbCoordinates.Controls.Add(Me.nupY)
        Me.gbCoordinates.Controls.Add(Me.nupX)
        Me.gbCoordinates.Controls.Add(Me.lblX)
        Me.gbCoordinates.Controls.Add(Me.lblY)
        Me.gbCoordinates.Controls.Add(Me.btnMove)
        Me.gbCoordinates.Controls.Add(Me.btnOriginReturn)
        Me.gbCoordinates.Location = New System.Drawing.Point(8, 16)
        Me.gbCoordinates.Name = "gbCoordinates"
        Me.gbCoordinates.Size = New System.Drawing.Size(296, 104)
        Me.gbCoordinates.TabIndex = 21
        Me.gbCoordinates.TabStop = False
        Me.gbCoordinates.Text = "Coordinates"
        '
        'nupY
        '
        Me.nupY.DecimalPlaces = 2
        Me.nupY.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nupY.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nupY.Location = New System.Drawing.Point(128, 24)
        Me.nupY.Name = "nupY"
        Me.nupY.Size = New System.Drawing.Size(70, 22)
        Me.nupY.TabIndex = 10
        Me.nupY.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'nupX
        '
        Me.nupX.DecimalPlaces = 2
        Me.nupX.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nupX.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nupX.Location = New System.Drawing.Point(30, 24)
        Me.nupX.Name = "nupX"
        Me.nupX.Size = New System.Drawing.Size(70, 22)
        Me.nupX.TabIndex = 9
        Me.nupX.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblX
        '
        Me.lblX.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblX.Location = New System.Drawing.Point(10, 24)
        Me.lblX.Name = "lblX"
        Me.lblX.Size = New System.Drawing.Size(19, 22)
        Me.lblX.TabIndex = 0
        Me.lblX.Text = "X"
        Me.lblX.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblY
        '
        Me.lblY.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblY.Location = New System.Drawing.Point(108, 24)
        Me.lblY.Name = "lblY"
        Me.lblY.Size = New System.Drawing.Size(19, 22)
        Me.lblY.TabIndex = 1
        Me.lblY.Text = "Y"
        Me.lblY.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnMove
        '
        Me.btnMove.BackColor = System.Drawing.Color.GreenYellow
        Me.btnMove.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnMove.Location = New System.Drawing.Point(208, 22)
        Me.btnMove.Name = "btnMove"
        Me.btnMove.Size = New System.Drawing.Size(80, 26)
        Me.btnMove.TabIndex = 8
        Me.btnMove.Text = "Move"
        Me.btnMove.UseVisualStyleBackColor = False
        '
        'btnOriginReturn
        '
        Me.btnOriginReturn.BackColor = System.Drawing.Color.GreenYellow
        Me.btnOriginReturn.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnOriginReturn.Location = New System.Drawing.Point(10, 56)
        Me.btnOriginReturn.Name = "btnOriginReturn"
        Me.btnOriginReturn.Size = New System.Drawing.Size(278, 40)
        Me.btnOriginReturn.TabIndex = 13
        Me.btnOriginReturn.Text = "Origin Return"
        Me.btnOriginReturn.UseVisualStyleBackColor = False
        '
        'frmUC5GStylusMovement
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(175, Byte), Integer), CType(CType(175, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(574, 694)
        Me.ControlBox = False
        Me.Controls.Add(Me.gbXY)
        Me.Controls.Add(Me.gbZAxis)
        Me.Controls.Add(Me.gbRotaryDevice)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.lblCoordinates)
        Me.Controls.Add(Me.pnlField)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmUC5GStylusMovement"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        CType(Me.tckbrRotaryDevice, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbRotaryDevice.ResumeLayout(False)
        Me.gbRotaryDevice.PerformLayout()
        CType(Me.pctTrigoC, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctTrigoW, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudAngle, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbZAxis.ResumeLayout(False)
        Me.gbZAxis.PerformLayout()
        CType(Me.pctWarning, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.gbXY.ResumeLayout(False)
        Me.gbMoving.ResumeLayout(False)
        Me.gbMoving.PerformLayout()
        Me.gbAlternativeXYMove.ResumeLayout(False)
        Me.gbCoordinates.ResumeLayout(False)
        CType(Me.nupY, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nupX, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
