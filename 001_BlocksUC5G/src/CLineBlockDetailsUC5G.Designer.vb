Partial Public Class CLineBlockDetailsUC5G
    Inherits System.Windows.Forms.UserControl

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If

        MyBase.Dispose(disposing)
    End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents pnlTitles As System.Windows.Forms.Panel
    Friend WithEvents pctX As System.Windows.Forms.PictureBox
    Friend WithEvents pctY As System.Windows.Forms.PictureBox
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnInsert As System.Windows.Forms.Button
    Friend WithEvents pnlCoordinates As System.Windows.Forms.Panel
    Friend WithEvents cmMarkingDirection As BlockContextMenu
    Friend WithEvents mnuL2R As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuR2L As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpTips As System.Windows.Forms.ToolTip
    Friend WithEvents lblStrength As System.Windows.Forms.Label
    Friend WithEvents tbStrength As System.Windows.Forms.TrackBar
    Friend WithEvents cmbMarkingDirection As ComboBoxWithImage
    Friend WithEvents pctStrength As System.Windows.Forms.PictureBox

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.pnlTitles = New System.Windows.Forms.Panel
        Me.pctY = New System.Windows.Forms.PictureBox
        Me.pctX = New System.Windows.Forms.PictureBox
        Me.pnlCoordinates = New System.Windows.Forms.Panel
        Me.btnAdd = New System.Windows.Forms.Button
        Me.btnDelete = New System.Windows.Forms.Button
        Me.btnInsert = New System.Windows.Forms.Button
        Me.cmMarkingDirection = New BlockContextMenu
        Me.mnuL2R = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuR2L = New System.Windows.Forms.ToolStripMenuItem
        Me.HelpTips = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblStrength = New System.Windows.Forms.Label
        Me.tbStrength = New System.Windows.Forms.TrackBar
        Me.cmbMarkingDirection = New ComboBoxWithImage
        Me.pctStrength = New System.Windows.Forms.PictureBox
        Me.pnlTitles.SuspendLayout()
        CType(Me.pctY, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctX, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmMarkingDirection.SuspendLayout()
        CType(Me.tbStrength, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctStrength, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlTitles
        '
        Me.pnlTitles.Controls.Add(Me.pctY)
        Me.pnlTitles.Controls.Add(Me.pctX)
        Me.pnlTitles.Location = New System.Drawing.Point(149, 9)
        Me.pnlTitles.Name = "pnlTitles"
        Me.pnlTitles.Size = New System.Drawing.Size(176, 32)
        Me.pnlTitles.TabIndex = 0
        '
        'pctY
        '
        Me.pctY.Image = Global.BlocksUC5G.Images.y
        Me.pctY.Location = New System.Drawing.Point(128, 3)
        Me.pctY.Name = "pctY"
        Me.pctY.Size = New System.Drawing.Size(32, 26)
        Me.pctY.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pctY.TabIndex = 1
        Me.pctY.TabStop = False
        '
        'pctX
        '
        Me.pctX.Image = Global.BlocksUC5G.Images.x
        Me.pctX.Location = New System.Drawing.Point(64, 4)
        Me.pctX.Name = "pctX"
        Me.pctX.Size = New System.Drawing.Size(32, 24)
        Me.pctX.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pctX.TabIndex = 0
        Me.pctX.TabStop = False
        '
        'pnlCoordinates
        '
        Me.pnlCoordinates.AccessibleName = "ListPoints"
        Me.pnlCoordinates.AutoScroll = True
        Me.pnlCoordinates.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlCoordinates.Location = New System.Drawing.Point(149, 40)
        Me.pnlCoordinates.Name = "pnlCoordinates"
        Me.pnlCoordinates.Size = New System.Drawing.Size(176, 148)
        Me.pnlCoordinates.TabIndex = 1
        '
        'btnAdd
        '
        Me.btnAdd.AccessibleName = "AddPoint"
        Me.btnAdd.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAdd.Image = Global.BlocksUC5G.Images.add
        Me.btnAdd.Location = New System.Drawing.Point(329, 56)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(32, 28)
        Me.btnAdd.TabIndex = 2
        '
        'btnDelete
        '
        Me.btnDelete.AccessibleName = "RemovePoint"
        Me.btnDelete.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDelete.Image = Global.BlocksUC5G.Images.remove
        Me.btnDelete.Location = New System.Drawing.Point(329, 140)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(32, 28)
        Me.btnDelete.TabIndex = 4
        '
        'btnInsert
        '
        Me.btnInsert.AccessibleName = "InsertPoint"
        Me.btnInsert.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnInsert.Image = Global.BlocksUC5G.Images.insert
        Me.btnInsert.Location = New System.Drawing.Point(329, 97)
        Me.btnInsert.Name = "btnInsert"
        Me.btnInsert.Size = New System.Drawing.Size(32, 28)
        Me.btnInsert.TabIndex = 3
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
        'HelpTips
        '
        Me.HelpTips.IsBalloon = True
        '
        'lblStrength
        '
        Me.lblStrength.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStrength.Location = New System.Drawing.Point(39, 104)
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
        Me.tbStrength.Location = New System.Drawing.Point(38, 76)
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
        Me.cmbMarkingDirection.Location = New System.Drawing.Point(383, 79)
        Me.cmbMarkingDirection.Name = "cmbMarkingDirection"
        Me.cmbMarkingDirection.Size = New System.Drawing.Size(60, 40)
        Me.cmbMarkingDirection.TabIndex = 134
        '
        'pctStrength
        '
        Me.pctStrength.Image = Global.BlocksUC5G.Images.strength
        Me.pctStrength.Location = New System.Drawing.Point(5, 85)
        Me.pctStrength.Name = "pctStrength"
        Me.pctStrength.Size = New System.Drawing.Size(30, 30)
        Me.pctStrength.TabIndex = 15
        Me.pctStrength.TabStop = False
        '
        'CLineBlockDetailsUC5G
        '
        Me.Controls.Add(Me.cmbMarkingDirection)
        Me.Controls.Add(Me.lblStrength)
        Me.Controls.Add(Me.tbStrength)
        Me.Controls.Add(Me.pctStrength)
        Me.Controls.Add(Me.btnInsert)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.pnlCoordinates)
        Me.Controls.Add(Me.pnlTitles)
        Me.Name = "CLineBlockDetailsUC5G"
        Me.Size = New System.Drawing.Size(454, 198)
        Me.pnlTitles.ResumeLayout(False)
        CType(Me.pctY, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctX, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmMarkingDirection.ResumeLayout(False)
        CType(Me.tbStrength, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctStrength, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
