Partial Class CZAxisBlock
    Inherits GenBlock

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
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
        Me.cmbZFunction = New System.Windows.Forms.ComboBox()
        Me.pctMovement = New System.Windows.Forms.PictureBox()
        Me.nudMovement = New System.Windows.Forms.NumericUpDown()
        Me.cmDistance = New BlocksUC5G.BlockContextMenu()
        Me.mnuAbsolute = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRelative = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmbDistance = New BlocksUC5G.ComboBoxWithImage()
        Me.tckbrSensor = New System.Windows.Forms.TrackBar()
        Me.lblSensor = New System.Windows.Forms.Label()
        Me.lblStylusOutIntensity = New System.Windows.Forms.Label()
        Me.tckbrStylusOutIntensity = New System.Windows.Forms.TrackBar()
        Me.cmbUpDown = New BlocksUC5G.ComboBoxWithImage()
        Me.cmUpDown = New BlocksUC5G.BlockContextMenu()
        Me.mnuDown = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuUp = New System.Windows.Forms.ToolStripMenuItem()
        Me.UcComposedZ = New ucComposedText()
        CType(Me.pctMovement, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudMovement, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmDistance.SuspendLayout()
        CType(Me.tckbrSensor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tckbrStylusOutIntensity, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmUpDown.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmbZFunction
        '
        Me.cmbZFunction.AccessibleName = "TypeZMovement"
        Me.cmbZFunction.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbZFunction.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbZFunction.Location = New System.Drawing.Point(302, 14)
        Me.cmbZFunction.Name = "cmbZFunction"
        Me.cmbZFunction.Size = New System.Drawing.Size(148, 24)
        Me.cmbZFunction.TabIndex = 0
        '
        'pctMovement
        '
        Me.pctMovement.Image = Images.zmove
        Me.pctMovement.Location = New System.Drawing.Point(545, 11)
        Me.pctMovement.Name = "pctMovement"
        Me.pctMovement.Size = New System.Drawing.Size(30, 30)
        Me.pctMovement.TabIndex = 5
        Me.pctMovement.TabStop = False
        '
        'nudMovement
        '
        Me.nudMovement.AccessibleName = "ZClearance"
        Me.nudMovement.DecimalPlaces = 2
        Me.nudMovement.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudMovement.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudMovement.Location = New System.Drawing.Point(577, 15)
        Me.nudMovement.Maximum = New Decimal(New Integer() {320, 0, 0, 0})
        Me.nudMovement.Name = "nudMovement"
        Me.nudMovement.Size = New System.Drawing.Size(75, 22)
        Me.nudMovement.TabIndex = 1
        Me.nudMovement.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cmDistance
        '
        Me.cmDistance.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAbsolute, Me.mnuRelative})
        Me.cmDistance.Name = "cmEffects"
        Me.cmDistance.Size = New System.Drawing.Size(144, 68)
        '
        'mnuAbsolute
        '
        Me.mnuAbsolute.AccessibleName = "Absolute"
        Me.mnuAbsolute.BackColor = System.Drawing.SystemColors.Control
        Me.mnuAbsolute.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.mnuAbsolute.ForeColor = System.Drawing.SystemColors.ControlText
        Me.mnuAbsolute.Image = Images.absolute
        Me.mnuAbsolute.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuAbsolute.Name = "mnuAbsolute"
        Me.mnuAbsolute.Size = New System.Drawing.Size(143, 32)
        Me.mnuAbsolute.Text = "Absolue"
        '
        'mnuRelative
        '
        Me.mnuRelative.AccessibleName = "Relative"
        Me.mnuRelative.BackColor = System.Drawing.SystemColors.Control
        Me.mnuRelative.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.mnuRelative.ForeColor = System.Drawing.SystemColors.ControlText
        Me.mnuRelative.Image = Images.relative
        Me.mnuRelative.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuRelative.Name = "mnuRelative"
        Me.mnuRelative.Size = New System.Drawing.Size(143, 32)
        Me.mnuRelative.Text = "Relative"
        '
        'cmbDistance
        '
        Me.cmbDistance.AccessibleName = "AbsoluteRelativeDistance"
        Me.cmbDistance.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cmbDistance.ContextMenuStrip = Me.cmDistance
        Me.cmbDistance.Location = New System.Drawing.Point(469, 6)
        Me.cmbDistance.Name = "cmbDistance"
        Me.cmbDistance.Size = New System.Drawing.Size(60, 40)
        Me.cmbDistance.TabIndex = 137
        '
        'tckbrSensor
        '
        Me.tckbrSensor.AccessibleName = "SensorIntensitySustain"
        Me.tckbrSensor.Location = New System.Drawing.Point(774, 5)
        Me.tckbrSensor.Minimum = 1
        Me.tckbrSensor.Name = "tckbrSensor"
        Me.tckbrSensor.Size = New System.Drawing.Size(104, 45)
        Me.tckbrSensor.TabIndex = 138
        Me.tckbrSensor.Value = 5
        '
        'lblSensor
        '
        Me.lblSensor.AccessibleName = "SensorIntensity"
        Me.lblSensor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSensor.Location = New System.Drawing.Point(881, 32)
        Me.lblSensor.Name = "lblSensor"
        Me.lblSensor.Size = New System.Drawing.Size(104, 15)
        Me.lblSensor.TabIndex = 139
        Me.lblSensor.Text = "5"
        Me.lblSensor.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblStylusOutIntensity
        '
        Me.lblStylusOutIntensity.AccessibleName = ""
        Me.lblStylusOutIntensity.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStylusOutIntensity.Location = New System.Drawing.Point(771, 32)
        Me.lblStylusOutIntensity.Name = "lblStylusOutIntensity"
        Me.lblStylusOutIntensity.Size = New System.Drawing.Size(104, 15)
        Me.lblStylusOutIntensity.TabIndex = 141
        Me.lblStylusOutIntensity.Text = "5"
        Me.lblStylusOutIntensity.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'tckbrStylusOutIntensity
        '
        Me.tckbrStylusOutIntensity.AccessibleName = "SensorIntensityOutput"
        Me.tckbrStylusOutIntensity.Location = New System.Drawing.Point(881, 5)
        Me.tckbrStylusOutIntensity.Minimum = 1
        Me.tckbrStylusOutIntensity.Name = "tckbrStylusOutIntensity"
        Me.tckbrStylusOutIntensity.Size = New System.Drawing.Size(104, 45)
        Me.tckbrStylusOutIntensity.TabIndex = 140
        Me.tckbrStylusOutIntensity.Value = 5
        '
        'cmbUpDown
        '
        Me.cmbUpDown.AccessibleName = "SymetryEffect"
        Me.cmbUpDown.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cmbUpDown.ContextMenuStrip = Me.cmUpDown
        Me.cmbUpDown.Location = New System.Drawing.Point(667, 6)
        Me.cmbUpDown.Name = "cmbUpDown"
        Me.cmbUpDown.Size = New System.Drawing.Size(60, 40)
        Me.cmbUpDown.TabIndex = 142
        Me.cmbUpDown.Visible = False
        '
        'cmUpDown
        '
        Me.cmUpDown.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuDown, Me.mnuUp})
        Me.cmUpDown.Name = "cmEffects"
        Me.cmUpDown.Size = New System.Drawing.Size(135, 80)
        '
        'mnuDown
        '
        Me.mnuDown.AccessibleName = "Normal"
        Me.mnuDown.BackColor = System.Drawing.SystemColors.Control
        Me.mnuDown.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.mnuDown.ForeColor = System.Drawing.SystemColors.ControlText
        Me.mnuDown.Image = Images.sensor_down
        Me.mnuDown.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuDown.Name = "mnuDown"
        Me.mnuDown.Size = New System.Drawing.Size(134, 38)
        Me.mnuDown.Text = "Down"
        '
        'mnuUp
        '
        Me.mnuUp.AccessibleName = "Mirrored"
        Me.mnuUp.BackColor = System.Drawing.SystemColors.Control
        Me.mnuUp.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.mnuUp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.mnuUp.Image = Images.sensor_up
        Me.mnuUp.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuUp.Name = "mnuUp"
        Me.mnuUp.Size = New System.Drawing.Size(134, 38)
        Me.mnuUp.Text = "Up"
        '
        'UcComposedZ
        '
        Me.UcComposedZ.AccessibleName = "Double click to open text wizard"
        Me.UcComposedZ.AutoScroll = True
        Me.UcComposedZ.BackColor = System.Drawing.SystemColors.Window
        Me.UcComposedZ.Location = New System.Drawing.Point(577, 15)
        Me.UcComposedZ.Name = "UcComposedZ"
        Me.UcComposedZ.Size = New System.Drawing.Size(75, 26)
        Me.UcComposedZ.TabIndex = 143
        Me.UcComposedZ.Visible = False
        '
        'CZAxisBlock
        '
        Me.AccessibleName = "ZClearance"
        Me.Controls.Add(Me.cmbUpDown)
        Me.Controls.Add(Me.lblStylusOutIntensity)
        Me.Controls.Add(Me.tckbrStylusOutIntensity)
        Me.Controls.Add(Me.lblSensor)
        Me.Controls.Add(Me.tckbrSensor)
        Me.Controls.Add(Me.cmbDistance)
        Me.Controls.Add(Me.nudMovement)
        Me.Controls.Add(Me.pctMovement)
        Me.Controls.Add(Me.cmbZFunction)
        Me.Controls.Add(Me.UcComposedZ)
        Me.Name = "CZAxisBlock"
        Me.Size = New System.Drawing.Size(998, 53)
        Me.Controls.SetChildIndex(Me.UcComposedZ, 0)
        Me.Controls.SetChildIndex(Me.cmbZFunction, 0)
        Me.Controls.SetChildIndex(Me.pctMovement, 0)
        Me.Controls.SetChildIndex(Me.nudMovement, 0)
        Me.Controls.SetChildIndex(Me.cmbDistance, 0)
        Me.Controls.SetChildIndex(Me.tckbrSensor, 0)
        Me.Controls.SetChildIndex(Me.lblSensor, 0)
        Me.Controls.SetChildIndex(Me.tckbrStylusOutIntensity, 0)
        Me.Controls.SetChildIndex(Me.lblStylusOutIntensity, 0)
        Me.Controls.SetChildIndex(Me.cmbUpDown, 0)
        CType(Me.pctMovement, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudMovement, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmDistance.ResumeLayout(False)
        CType(Me.tckbrSensor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tckbrStylusOutIntensity, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmUpDown.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmbZFunction As System.Windows.Forms.ComboBox
    Friend WithEvents pctMovement As System.Windows.Forms.PictureBox
    Friend WithEvents nudMovement As System.Windows.Forms.NumericUpDown
    Friend WithEvents cmDistance As BlocksUC5G.BlockContextMenu
    Friend WithEvents mnuAbsolute As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRelative As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmbDistance As BlocksUC5G.ComboBoxWithImage
    Friend WithEvents tckbrSensor As System.Windows.Forms.TrackBar
    Friend WithEvents lblSensor As System.Windows.Forms.Label
    Friend WithEvents lblStylusOutIntensity As System.Windows.Forms.Label
    Friend WithEvents tckbrStylusOutIntensity As System.Windows.Forms.TrackBar
    Friend WithEvents cmbUpDown As BlocksUC5G.ComboBoxWithImage
    Friend WithEvents cmUpDown As BlocksUC5G.BlockContextMenu
    Friend WithEvents mnuDown As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuUp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UcComposedZ As BlocksUC5G.ucComposedText
End Class
