Imports CommonStructure
Imports TorroZa
Imports NorteDor
Partial Class CSpeedsUC5GQualavik
    Inherits System.Windows.Forms.UserControl

    'Control overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents HelpTips As System.Windows.Forms.ToolTip
    Friend WithEvents pbDotmm As System.Windows.Forms.PictureBox
    Friend WithEvents nudDotmm As System.Windows.Forms.NumericUpDown
    Friend WithEvents trckbrSpeed As System.Windows.Forms.TrackBar
    Friend WithEvents lSpeed As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents nupQuality As System.Windows.Forms.NumericUpDown
    Friend WithEvents nupMarkingSpeed As System.Windows.Forms.NumericUpDown
    Friend WithEvents nupMovementSpeed As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkUseFileSpeeds As System.Windows.Forms.CheckBox
    Friend WithEvents pctMovementSpeed As System.Windows.Forms.PictureBox
    Friend WithEvents pctMarkingSpeed As System.Windows.Forms.PictureBox
    Friend WithEvents pctQuality As System.Windows.Forms.PictureBox
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.chkUseFileSpeeds = New System.Windows.Forms.CheckBox()
        Me.nupQuality = New System.Windows.Forms.NumericUpDown()
        Me.nupMarkingSpeed = New System.Windows.Forms.NumericUpDown()
        Me.nupMovementSpeed = New System.Windows.Forms.NumericUpDown()
        Me.HelpTips = New System.Windows.Forms.ToolTip(Me.components)
        Me.nudDotmm = New System.Windows.Forms.NumericUpDown()
        Me.pbDotmm = New System.Windows.Forms.PictureBox()
        Me.pctQuality = New System.Windows.Forms.PictureBox()
        Me.pctMarkingSpeed = New System.Windows.Forms.PictureBox()
        Me.pctMovementSpeed = New System.Windows.Forms.PictureBox()
        Me.trckbrSpeed = New System.Windows.Forms.TrackBar()
        Me.lSpeed = New System.Windows.Forms.Label()
        CType(Me.nupQuality, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nupMarkingSpeed, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nupMovementSpeed, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudDotmm, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbDotmm, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctQuality, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctMarkingSpeed, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctMovementSpeed, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.trckbrSpeed, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'chkUseFileSpeeds
        '
        Me.chkUseFileSpeeds.Checked = True
        Me.chkUseFileSpeeds.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkUseFileSpeeds.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkUseFileSpeeds.Location = New System.Drawing.Point(8, 4)
        Me.chkUseFileSpeeds.Name = "chkUseFileSpeeds"
        Me.chkUseFileSpeeds.Size = New System.Drawing.Size(320, 23)
        Me.chkUseFileSpeeds.TabIndex = 0
        Me.chkUseFileSpeeds.Text = "chkUseFileSpeeds"
        '
        'nupQuality
        '
        Me.nupQuality.AccessibleName = "Quality"
        Me.nupQuality.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.nupQuality.Location = New System.Drawing.Point(255, 33)
        Me.nupQuality.Name = "nupQuality"
        Me.nupQuality.Size = New System.Drawing.Size(56, 20)
        Me.nupQuality.TabIndex = 30
        Me.nupQuality.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'nupMarkingSpeed
        '
        Me.nupMarkingSpeed.AccessibleName = "MarkingSpeed"
        Me.nupMarkingSpeed.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.nupMarkingSpeed.Location = New System.Drawing.Point(150, 33)
        Me.nupMarkingSpeed.Name = "nupMarkingSpeed"
        Me.nupMarkingSpeed.Size = New System.Drawing.Size(56, 20)
        Me.nupMarkingSpeed.TabIndex = 20
        Me.nupMarkingSpeed.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'nupMovementSpeed
        '
        Me.nupMovementSpeed.AccessibleName = "MovementSpeed"
        Me.nupMovementSpeed.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.nupMovementSpeed.Location = New System.Drawing.Point(45, 33)
        Me.nupMovementSpeed.Name = "nupMovementSpeed"
        Me.nupMovementSpeed.Size = New System.Drawing.Size(56, 20)
        Me.nupMovementSpeed.TabIndex = 10
        Me.nupMovementSpeed.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'HelpTips
        '
        Me.HelpTips.IsBalloon = True
        '
        'nudDotmm
        '
        Me.nudDotmm.AccessibleName = "Quality"
        Me.nudDotmm.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.nudDotmm.DecimalPlaces = 1
        Me.nudDotmm.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudDotmm.Location = New System.Drawing.Point(361, 33)
        Me.nudDotmm.Maximum = New Decimal(New Integer() {3, 0, 0, 0})
        Me.nudDotmm.Minimum = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.nudDotmm.Name = "nudDotmm"
        Me.nudDotmm.Size = New System.Drawing.Size(56, 20)
        Me.nudDotmm.TabIndex = 44
        Me.nudDotmm.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nudDotmm.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'pbDotmm
        '
        Me.pbDotmm.AccessibleName = "Quality"
        Me.pbDotmm.Image = Global.BlocksUC5G.Images.dotmm
        Me.pbDotmm.Location = New System.Drawing.Point(326, 27)
        Me.pbDotmm.Name = "pbDotmm"
        Me.pbDotmm.Size = New System.Drawing.Size(32, 32)
        Me.pbDotmm.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pbDotmm.TabIndex = 45
        Me.pbDotmm.TabStop = False
        Me.pbDotmm.Visible = False
        '
        'pctQuality
        '
        Me.pctQuality.AccessibleName = "Quality"
        Me.pctQuality.Image = Global.BlocksUC5G.Images.quality
        Me.pctQuality.Location = New System.Drawing.Point(220, 27)
        Me.pctQuality.Name = "pctQuality"
        Me.pctQuality.Size = New System.Drawing.Size(32, 32)
        Me.pctQuality.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pctQuality.TabIndex = 43
        Me.pctQuality.TabStop = False
        '
        'pctMarkingSpeed
        '
        Me.pctMarkingSpeed.AccessibleName = "MarkingSpeed"
        Me.pctMarkingSpeed.Image = Global.BlocksUC5G.Images.marking_speed
        Me.pctMarkingSpeed.Location = New System.Drawing.Point(115, 27)
        Me.pctMarkingSpeed.Name = "pctMarkingSpeed"
        Me.pctMarkingSpeed.Size = New System.Drawing.Size(32, 32)
        Me.pctMarkingSpeed.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pctMarkingSpeed.TabIndex = 42
        Me.pctMarkingSpeed.TabStop = False
        '
        'pctMovementSpeed
        '
        Me.pctMovementSpeed.AccessibleName = "MovementSpeed"
        Me.pctMovementSpeed.Image = Global.BlocksUC5G.Images.move_speed
        Me.pctMovementSpeed.Location = New System.Drawing.Point(10, 27)
        Me.pctMovementSpeed.Name = "pctMovementSpeed"
        Me.pctMovementSpeed.Size = New System.Drawing.Size(32, 32)
        Me.pctMovementSpeed.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pctMovementSpeed.TabIndex = 41
        Me.pctMovementSpeed.TabStop = False
        '
        'trckbrSpeed
        '
        Me.trckbrSpeed.LargeChange = 1
        Me.trckbrSpeed.Location = New System.Drawing.Point(150, 22)
        Me.trckbrSpeed.Minimum = 1
        Me.trckbrSpeed.Name = "trckbrSpeed"
        Me.trckbrSpeed.Size = New System.Drawing.Size(161, 45)
        Me.trckbrSpeed.TabIndex = 46
        Me.trckbrSpeed.TickStyle = System.Windows.Forms.TickStyle.TopLeft
        Me.trckbrSpeed.Value = 2
        Me.trckbrSpeed.Visible = False
        '
        'lSpeed
        '
        Me.lSpeed.AutoSize = True
        Me.lSpeed.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lSpeed.Location = New System.Drawing.Point(222, 51)
        Me.lSpeed.Name = "lSpeed"
        Me.lSpeed.Size = New System.Drawing.Size(16, 16)
        Me.lSpeed.TabIndex = 47
        Me.lSpeed.Text = "2"
        Me.lSpeed.Visible = False
        '
        'CSpeedsUC5GQualavik
        '
        Me.Controls.Add(Me.lSpeed)
        Me.Controls.Add(Me.trckbrSpeed)
        Me.Controls.Add(Me.pbDotmm)
        Me.Controls.Add(Me.nudDotmm)
        Me.Controls.Add(Me.pctQuality)
        Me.Controls.Add(Me.pctMarkingSpeed)
        Me.Controls.Add(Me.pctMovementSpeed)
        Me.Controls.Add(Me.chkUseFileSpeeds)
        Me.Controls.Add(Me.nupQuality)
        Me.Controls.Add(Me.nupMarkingSpeed)
        Me.Controls.Add(Me.nupMovementSpeed)
        Me.Name = "CSpeedsUC5GQualavik"
        Me.Size = New System.Drawing.Size(319, 70)
        CType(Me.nupQuality, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nupMarkingSpeed, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nupMovementSpeed, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudDotmm, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbDotmm, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctQuality, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctMarkingSpeed, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctMovementSpeed, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.trckbrSpeed, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
