<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CDatamatrixBlockDetailsUC5G

    Inherits System.Windows.Forms.UserControl

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents nupAngle As System.Windows.Forms.NumericUpDown

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents cmMarkingDirection As BlocksUC5G.BlockContextMenu
    Public WithEvents mnuSimple As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDouble As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents pbMarkingDirection As System.Windows.Forms.PictureBox
    Friend WithEvents mnuSnail As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpTips As System.Windows.Forms.ToolTip
    Friend WithEvents lblStrength As System.Windows.Forms.Label
    Friend WithEvents tbStrength As System.Windows.Forms.TrackBar
    Public WithEvents cmbMarkingDirection As BlocksUC5G.ComboBoxWithImage
    Public WithEvents cmbQRShape As System.Windows.Forms.ComboBox
    Friend WithEvents chkCompression As System.Windows.Forms.CheckBox

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.nupCellSize = New System.Windows.Forms.NumericUpDown()
        Me.nupAngle = New System.Windows.Forms.NumericUpDown()
        Me.cmbQRecLevel = New System.Windows.Forms.ComboBox()
        Me.HelpTips = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblStrength = New System.Windows.Forms.Label()
        Me.tbStrength = New System.Windows.Forms.TrackBar()
        Me.cmbQRShape = New System.Windows.Forms.ComboBox()
        Me.chkCompression = New System.Windows.Forms.CheckBox()
        Me.cmbMarkingDirection = New BlocksUC5G.ComboBoxWithImage()
        Me.cmMarkingDirection = New BlocksUC5G.BlockContextMenu()
        Me.mnuSimple = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDouble = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSnail = New System.Windows.Forms.ToolStripMenuItem()
        Me.pbMarkingDirection = New System.Windows.Forms.PictureBox()
        Me.pctCellSize = New System.Windows.Forms.PictureBox()
        Me.pctAngle = New System.Windows.Forms.PictureBox()
        Me.pctStrength = New System.Windows.Forms.PictureBox()
        Me.UcComposedAngle = New BlocksUC5G.ucComposedText()
        CType(Me.nupCellSize, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nupAngle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tbStrength, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmMarkingDirection.SuspendLayout()
        CType(Me.pbMarkingDirection, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctCellSize, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctAngle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctStrength, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'nupCellSize
        '
        Me.nupCellSize.AccessibleName = "CellSize"
        Me.nupCellSize.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.nupCellSize.DecimalPlaces = 2
        Me.nupCellSize.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nupCellSize.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.nupCellSize.Location = New System.Drawing.Point(286, 34)
        Me.nupCellSize.Maximum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.nupCellSize.Minimum = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.nupCellSize.Name = "nupCellSize"
        Me.nupCellSize.Size = New System.Drawing.Size(56, 22)
        Me.nupCellSize.TabIndex = 2
        Me.nupCellSize.Value = New Decimal(New Integer() {1, 0, 0, 131072})
        '
        'nupAngle
        '
        Me.nupAngle.AccessibleName = "Angle"
        Me.nupAngle.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.nupAngle.DecimalPlaces = 1
        Me.nupAngle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nupAngle.Location = New System.Drawing.Point(181, 34)
        Me.nupAngle.Name = "nupAngle"
        Me.nupAngle.Size = New System.Drawing.Size(56, 22)
        Me.nupAngle.TabIndex = 1
        Me.nupAngle.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cmbQRecLevel
        '
        Me.cmbQRecLevel.AccessibleName = "LevelErrorCorrector"
        Me.cmbQRecLevel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbQRecLevel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbQRecLevel.Items.AddRange(New Object() {"L", "M", "Q", "H"})
        Me.cmbQRecLevel.Location = New System.Drawing.Point(440, 35)
        Me.cmbQRecLevel.Name = "cmbQRecLevel"
        Me.cmbQRecLevel.Size = New System.Drawing.Size(60, 21)
        Me.cmbQRecLevel.TabIndex = 3
        Me.cmbQRecLevel.Visible = False
        '
        'HelpTips
        '
        Me.HelpTips.IsBalloon = True
        '
        'lblStrength
        '
        Me.lblStrength.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStrength.Location = New System.Drawing.Point(36, 57)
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
        Me.tbStrength.Location = New System.Drawing.Point(35, 29)
        Me.tbStrength.Maximum = 100
        Me.tbStrength.Name = "tbStrength"
        Me.tbStrength.Size = New System.Drawing.Size(110, 32)
        Me.tbStrength.TabIndex = 0
        Me.tbStrength.TickFrequency = 25
        Me.tbStrength.TickStyle = System.Windows.Forms.TickStyle.TopLeft
        Me.tbStrength.Value = 50
        '
        'cmbQRShape
        '
        Me.cmbQRShape.AccessibleName = "ShapeType"
        Me.cmbQRShape.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbQRShape.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbQRShape.Location = New System.Drawing.Point(515, 34)
        Me.cmbQRShape.Name = "cmbQRShape"
        Me.cmbQRShape.Size = New System.Drawing.Size(120, 21)
        Me.cmbQRShape.TabIndex = 133
        Me.cmbQRShape.Visible = False
        '
        'chkCompression
        '
        Me.chkCompression.AutoSize = True
        Me.chkCompression.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkCompression.Location = New System.Drawing.Point(650, 34)
        Me.chkCompression.Name = "chkCompression"
        Me.chkCompression.Size = New System.Drawing.Size(107, 20)
        Me.chkCompression.TabIndex = 134
        Me.chkCompression.Text = "Compression"
        Me.chkCompression.UseVisualStyleBackColor = True
        '
        'cmbMarkingDirection
        '
        Me.cmbMarkingDirection.AccessibleName = "MarkingType"
        Me.cmbMarkingDirection.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cmbMarkingDirection.ContextMenuStrip = Me.cmMarkingDirection
        Me.cmbMarkingDirection.Location = New System.Drawing.Point(361, 25)
        Me.cmbMarkingDirection.Name = "cmbMarkingDirection"
        Me.cmbMarkingDirection.Size = New System.Drawing.Size(60, 40)
        Me.cmbMarkingDirection.TabIndex = 132
        '
        'cmMarkingDirection
        '
        Me.cmMarkingDirection.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSimple, Me.mnuDouble, Me.mnuSnail})
        Me.cmMarkingDirection.Name = "cmEffects"
        Me.cmMarkingDirection.Size = New System.Drawing.Size(151, 112)
        '
        'mnuSimple
        '
        Me.mnuSimple.AccessibleName = "Simple"
        Me.mnuSimple.BackColor = System.Drawing.SystemColors.Control
        Me.mnuSimple.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.mnuSimple.ForeColor = System.Drawing.SystemColors.ControlText
        Me.mnuSimple.Image = Global.BlocksUC5G.Images.simple
        Me.mnuSimple.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuSimple.Name = "mnuSimple"
        Me.mnuSimple.Size = New System.Drawing.Size(150, 36)
        Me.mnuSimple.Text = "Simple"
        '
        'mnuDouble
        '
        Me.mnuDouble.AccessibleName = "Double"
        Me.mnuDouble.BackColor = System.Drawing.SystemColors.Control
        Me.mnuDouble.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.mnuDouble.ForeColor = System.Drawing.SystemColors.ControlText
        Me.mnuDouble.Image = Global.BlocksUC5G.Images._double
        Me.mnuDouble.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuDouble.Name = "mnuDouble"
        Me.mnuDouble.Size = New System.Drawing.Size(150, 36)
        Me.mnuDouble.Text = "Double"
        '
        'mnuSnail
        '
        Me.mnuSnail.AccessibleName = "Snail"
        Me.mnuSnail.BackColor = System.Drawing.SystemColors.Control
        Me.mnuSnail.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.mnuSnail.ForeColor = System.Drawing.SystemColors.ControlText
        Me.mnuSnail.Image = Global.BlocksUC5G.Images.snail
        Me.mnuSnail.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuSnail.Name = "mnuSnail"
        Me.mnuSnail.Size = New System.Drawing.Size(150, 36)
        Me.mnuSnail.Text = "Escargot"
        '
        'pbMarkingDirection
        '
        Me.pbMarkingDirection.AccessibleName = "MarkingType"
        Me.pbMarkingDirection.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.pbMarkingDirection.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pbMarkingDirection.ContextMenuStrip = Me.cmMarkingDirection
        Me.pbMarkingDirection.Image = Global.BlocksUC5G.Images.simple
        Me.pbMarkingDirection.Location = New System.Drawing.Point(361, 29)
        Me.pbMarkingDirection.Name = "pbMarkingDirection"
        Me.pbMarkingDirection.Size = New System.Drawing.Size(32, 32)
        Me.pbMarkingDirection.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pbMarkingDirection.TabIndex = 119
        Me.pbMarkingDirection.TabStop = False
        Me.pbMarkingDirection.Visible = False
        '
        'pctCellSize
        '
        Me.pctCellSize.Image = Global.BlocksUC5G.Images.cell_size
        Me.pctCellSize.Location = New System.Drawing.Point(251, 30)
        Me.pctCellSize.Name = "pctCellSize"
        Me.pctCellSize.Size = New System.Drawing.Size(30, 30)
        Me.pctCellSize.TabIndex = 27
        Me.pctCellSize.TabStop = False
        '
        'pctAngle
        '
        Me.pctAngle.Image = Global.BlocksUC5G.Images.angle
        Me.pctAngle.Location = New System.Drawing.Point(151, 30)
        Me.pctAngle.Name = "pctAngle"
        Me.pctAngle.Size = New System.Drawing.Size(30, 30)
        Me.pctAngle.TabIndex = 26
        Me.pctAngle.TabStop = False
        '
        'pctStrength
        '
        Me.pctStrength.Image = Global.BlocksUC5G.Images.strength
        Me.pctStrength.Location = New System.Drawing.Point(5, 30)
        Me.pctStrength.Name = "pctStrength"
        Me.pctStrength.Size = New System.Drawing.Size(30, 30)
        Me.pctStrength.TabIndex = 25
        Me.pctStrength.TabStop = False
        '
        'UcComposedAngle
        '
        Me.UcComposedAngle.AccessibleName = "Double click to open text wizard"
        Me.UcComposedAngle.AutoScroll = True
        Me.UcComposedAngle.BackColor = System.Drawing.SystemColors.Window
        Me.UcComposedAngle.Location = New System.Drawing.Point(181, 34)
        Me.UcComposedAngle.Name = "UcComposedAngle"
        Me.UcComposedAngle.Size = New System.Drawing.Size(62, 26)
        Me.UcComposedAngle.TabIndex = 135
        Me.UcComposedAngle.Visible = False
        '
        'CDatamatrixBlockDetailsUC5G
        '
        Me.Controls.Add(Me.chkCompression)
        Me.Controls.Add(Me.cmbQRShape)
        Me.Controls.Add(Me.lblStrength)
        Me.Controls.Add(Me.cmbMarkingDirection)
        Me.Controls.Add(Me.tbStrength)
        Me.Controls.Add(Me.pbMarkingDirection)
        Me.Controls.Add(Me.cmbQRecLevel)
        Me.Controls.Add(Me.pctCellSize)
        Me.Controls.Add(Me.pctAngle)
        Me.Controls.Add(Me.pctStrength)
        Me.Controls.Add(Me.nupCellSize)
        Me.Controls.Add(Me.nupAngle)
        Me.Controls.Add(Me.UcComposedAngle)
        Me.Name = "CDatamatrixBlockDetailsUC5G"
        Me.Size = New System.Drawing.Size(760, 90)
        CType(Me.nupCellSize, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nupAngle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tbStrength, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmMarkingDirection.ResumeLayout(False)
        CType(Me.pbMarkingDirection, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctCellSize, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctAngle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctStrength, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents pctCellSize As System.Windows.Forms.PictureBox
    Friend WithEvents pctAngle As System.Windows.Forms.PictureBox
    Friend WithEvents pctStrength As System.Windows.Forms.PictureBox
    Public WithEvents nupCellSize As System.Windows.Forms.NumericUpDown
    Public WithEvents cmbQRecLevel As System.Windows.Forms.ComboBox
    Friend WithEvents UcComposedAngle As BlocksUC5G.ucComposedText

End Class
