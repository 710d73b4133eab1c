<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CCircleBlockDetailsUC5G
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents nupBeginAngle As System.Windows.Forms.NumericUpDown
    Friend WithEvents nupEndAngle As System.Windows.Forms.NumericUpDown
    Friend WithEvents pctStrength As System.Windows.Forms.PictureBox
    'REMARK: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer. 
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CCircleBlockDetailsUC5G))
        Me.nupBeginAngle = New System.Windows.Forms.NumericUpDown()
        Me.nupEndAngle = New System.Windows.Forms.NumericUpDown()
        Me.cmMarkingDirection = New BlocksUC5G.BlockContextMenu()
        Me.HelpTips = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblStrength = New System.Windows.Forms.Label()
        Me.tbStrength = New System.Windows.Forms.TrackBar()
        Me.cmbMarkingDirection = New BlocksUC5G.ComboBoxWithImage()
        Me.pctX = New System.Windows.Forms.PictureBox()
        Me.mnuL2R = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuR2L = New System.Windows.Forms.ToolStripMenuItem()
        Me.pctStrength = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        CType(Me.nupBeginAngle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nupEndAngle, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmMarkingDirection.SuspendLayout()
        CType(Me.tbStrength, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctX, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctStrength, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'nupBeginAngle
        '
        Me.nupBeginAngle.AccessibleName = "StartAngleInDegree"
        Me.nupBeginAngle.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.nupBeginAngle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nupBeginAngle.Location = New System.Drawing.Point(193, 12)
        Me.nupBeginAngle.Name = "nupBeginAngle"
        Me.nupBeginAngle.Size = New System.Drawing.Size(56, 22)
        Me.nupBeginAngle.TabIndex = 1
        Me.nupBeginAngle.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nupBeginAngle.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'nupEndAngle
        '
        Me.nupEndAngle.AccessibleName = "EndAngleInDegree"
        Me.nupEndAngle.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.nupEndAngle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nupEndAngle.Location = New System.Drawing.Point(193, 44)
        Me.nupEndAngle.Name = "nupEndAngle"
        Me.nupEndAngle.Size = New System.Drawing.Size(56, 22)
        Me.nupEndAngle.TabIndex = 2
        Me.nupEndAngle.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nupEndAngle.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'cmMarkingDirection
        '
        Me.cmMarkingDirection.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuL2R, Me.mnuR2L})
        Me.cmMarkingDirection.Name = "cmEffects"
        Me.cmMarkingDirection.Size = New System.Drawing.Size(197, 68)
        '
        'HelpTips
        '
        Me.HelpTips.IsBalloon = True
        '
        'lblStrength
        '
        Me.lblStrength.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStrength.Location = New System.Drawing.Point(36, 48)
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
        Me.tbStrength.Location = New System.Drawing.Point(35, 20)
        Me.tbStrength.Maximum = 100
        Me.tbStrength.Name = "tbStrength"
        Me.tbStrength.Size = New System.Drawing.Size(110, 32)
        Me.tbStrength.TabIndex = 0
        Me.tbStrength.TickFrequency = 25
        Me.tbStrength.TickStyle = System.Windows.Forms.TickStyle.TopLeft
        Me.tbStrength.Value = 50
        '
        'cmbMarkingDirection
        '
        Me.cmbMarkingDirection.AccessibleName = "MarkingDirection"
        Me.cmbMarkingDirection.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cmbMarkingDirection.ContextMenuStrip = Me.cmMarkingDirection
        Me.cmbMarkingDirection.Location = New System.Drawing.Point(266, 20)
        Me.cmbMarkingDirection.Name = "cmbMarkingDirection"
        Me.cmbMarkingDirection.Size = New System.Drawing.Size(60, 40)
        Me.cmbMarkingDirection.TabIndex = 130
        '
        'pctX
        '
        Me.pctX.Image = Global.BlocksUC5G.Images.angle_start
        Me.pctX.Location = New System.Drawing.Point(157, 8)
        Me.pctX.Name = "pctX"
        Me.pctX.Size = New System.Drawing.Size(30, 30)
        Me.pctX.TabIndex = 131
        Me.pctX.TabStop = False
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
        'pctStrength
        '
        Me.pctStrength.Image = CType(resources.GetObject("pctStrength.Image"), System.Drawing.Image)
        Me.pctStrength.Location = New System.Drawing.Point(5, 27)
        Me.pctStrength.Name = "pctStrength"
        Me.pctStrength.Size = New System.Drawing.Size(30, 30)
        Me.pctStrength.TabIndex = 42
        Me.pctStrength.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = Global.BlocksUC5G.Images.angle_end
        Me.PictureBox1.Location = New System.Drawing.Point(157, 40)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(30, 30)
        Me.PictureBox1.TabIndex = 132
        Me.PictureBox1.TabStop = False
        '
        'CCircleBlockDetailsUC5G
        '
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.pctX)
        Me.Controls.Add(Me.cmbMarkingDirection)
        Me.Controls.Add(Me.lblStrength)
        Me.Controls.Add(Me.tbStrength)
        Me.Controls.Add(Me.pctStrength)
        Me.Controls.Add(Me.nupEndAngle)
        Me.Controls.Add(Me.nupBeginAngle)
        Me.Name = "CCircleBlockDetailsUC5G"
        Me.Size = New System.Drawing.Size(339, 80)
        CType(Me.nupBeginAngle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nupEndAngle, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmMarkingDirection.ResumeLayout(False)
        CType(Me.tbStrength, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctX, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctStrength, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmMarkingDirection As BlocksUC5G.BlockContextMenu
    Friend WithEvents mnuL2R As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuR2L As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpTips As System.Windows.Forms.ToolTip
    Friend WithEvents lblStrength As System.Windows.Forms.Label
    Friend WithEvents tbStrength As System.Windows.Forms.TrackBar
    Friend WithEvents cmbMarkingDirection As BlocksUC5G.ComboBoxWithImage
    Friend WithEvents pctX As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox

End Class
