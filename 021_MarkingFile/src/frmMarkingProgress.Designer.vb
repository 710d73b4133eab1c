<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMarkingProgress
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerStepThrough()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents btnGo As System.Windows.Forms.Button
    Friend WithEvents btnStop As System.Windows.Forms.Button
    Friend WithEvents lblActualMarking As System.Windows.Forms.Label
    Friend WithEvents lblSplash As System.Windows.Forms.Label
    Friend WithEvents lblTotalMarking As System.Windows.Forms.Label
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents tmrBlink As System.Windows.Forms.Timer
    Friend WithEvents pctPause As System.Windows.Forms.PictureBox
    Friend WithEvents pctChrono As System.Windows.Forms.PictureBox
    Friend WithEvents lblChrono As System.Windows.Forms.Label
    Friend WithEvents tmrChrono As System.Windows.Forms.Timer
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents tmrGoSimulation As System.Windows.Forms.Timer
    Friend WithEvents lblEnter As System.Windows.Forms.Label
    Friend WithEvents lblEsc As System.Windows.Forms.Label
    Friend WithEvents lblInfoSpe As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMarkingProgress))
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.lblActualMarking = New System.Windows.Forms.Label()
        Me.lblSplash = New System.Windows.Forms.Label()
        Me.lblTotalMarking = New System.Windows.Forms.Label()
        Me.tmrBlink = New System.Windows.Forms.Timer(Me.components)
        Me.lblChrono = New System.Windows.Forms.Label()
        Me.tmrChrono = New System.Windows.Forms.Timer(Me.components)
        Me.btnClose = New System.Windows.Forms.Button()
        Me.tmrGoSimulation = New System.Windows.Forms.Timer(Me.components)
        Me.lblEnter = New System.Windows.Forms.Label()
        Me.lblEsc = New System.Windows.Forms.Label()
        Me.lblInfoSpe = New System.Windows.Forms.Label()
        Me.pctChrono = New System.Windows.Forms.PictureBox()
        Me.pctPause = New System.Windows.Forms.PictureBox()
        Me.btnStop = New System.Windows.Forms.Button()
        Me.btnGo = New System.Windows.Forms.Button()
        CType(Me.pctChrono, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctPause, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "start.png")
        Me.ImageList1.Images.SetKeyName(1, "")
        '
        'lblActualMarking
        '
        Me.lblActualMarking.Font = New System.Drawing.Font("Arial", 36.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblActualMarking.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblActualMarking.Location = New System.Drawing.Point(16, 168)
        Me.lblActualMarking.Name = "lblActualMarking"
        Me.lblActualMarking.Size = New System.Drawing.Size(176, 53)
        Me.lblActualMarking.TabIndex = 2
        Me.lblActualMarking.Text = "x"
        Me.lblActualMarking.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSplash
        '
        Me.lblSplash.Font = New System.Drawing.Font("Arial", 36.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSplash.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblSplash.Location = New System.Drawing.Point(184, 168)
        Me.lblSplash.Name = "lblSplash"
        Me.lblSplash.Size = New System.Drawing.Size(30, 53)
        Me.lblSplash.TabIndex = 3
        Me.lblSplash.Text = "/"
        Me.lblSplash.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTotalMarking
        '
        Me.lblTotalMarking.Font = New System.Drawing.Font("Arial", 36.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalMarking.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblTotalMarking.Location = New System.Drawing.Point(208, 168)
        Me.lblTotalMarking.Name = "lblTotalMarking"
        Me.lblTotalMarking.Size = New System.Drawing.Size(176, 53)
        Me.lblTotalMarking.TabIndex = 4
        Me.lblTotalMarking.Text = "x"
        Me.lblTotalMarking.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tmrBlink
        '
        Me.tmrBlink.Enabled = True
        Me.tmrBlink.Interval = 300
        '
        'lblChrono
        '
        Me.lblChrono.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblChrono.Location = New System.Drawing.Point(45, 230)
        Me.lblChrono.Name = "lblChrono"
        Me.lblChrono.Size = New System.Drawing.Size(200, 22)
        Me.lblChrono.TabIndex = 7
        Me.lblChrono.Text = "0.000 s"
        Me.lblChrono.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tmrChrono
        '
        Me.tmrChrono.Interval = 94
        '
        'btnClose
        '
        Me.btnClose.BackColor = System.Drawing.SystemColors.Control
        Me.btnClose.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClose.Location = New System.Drawing.Point(254, 229)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(144, 24)
        Me.btnClose.TabIndex = 8
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'tmrGoSimulation
        '
        Me.tmrGoSimulation.Enabled = True
        Me.tmrGoSimulation.Interval = 1000
        '
        'lblEnter
        '
        Me.lblEnter.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEnter.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblEnter.Location = New System.Drawing.Point(8, 155)
        Me.lblEnter.Name = "lblEnter"
        Me.lblEnter.Size = New System.Drawing.Size(144, 22)
        Me.lblEnter.TabIndex = 9
        Me.lblEnter.Text = "(Enter)"
        '
        'lblEsc
        '
        Me.lblEsc.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEsc.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblEsc.Location = New System.Drawing.Point(248, 155)
        Me.lblEsc.Name = "lblEsc"
        Me.lblEsc.Size = New System.Drawing.Size(144, 22)
        Me.lblEsc.TabIndex = 10
        Me.lblEsc.Text = "(Esc)"
        Me.lblEsc.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblInfoSpe
        '
        Me.lblInfoSpe.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfoSpe.ForeColor = System.Drawing.Color.Black
        Me.lblInfoSpe.Location = New System.Drawing.Point(105, 155)
        Me.lblInfoSpe.Name = "lblInfoSpe"
        Me.lblInfoSpe.Size = New System.Drawing.Size(187, 22)
        Me.lblInfoSpe.TabIndex = 11
        Me.lblInfoSpe.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pctChrono
        '
        Me.pctChrono.Image = CType(resources.GetObject("pctChrono.Image"), System.Drawing.Image)
        Me.pctChrono.Location = New System.Drawing.Point(8, 224)
        Me.pctChrono.Name = "pctChrono"
        Me.pctChrono.Size = New System.Drawing.Size(24, 24)
        Me.pctChrono.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pctChrono.TabIndex = 6
        Me.pctChrono.TabStop = False
        '
        'pctPause
        '
        Me.pctPause.Image = CType(resources.GetObject("pctPause.Image"), System.Drawing.Image)
        Me.pctPause.Location = New System.Drawing.Point(155, 44)
        Me.pctPause.Name = "pctPause"
        Me.pctPause.Size = New System.Drawing.Size(86, 80)
        Me.pctPause.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pctPause.TabIndex = 5
        Me.pctPause.TabStop = False
        Me.pctPause.Visible = False
        '
        'btnStop
        '
        Me.btnStop.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.btnStop.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnStop.Enabled = False
        Me.btnStop.Image = Images._stop
        Me.btnStop.Location = New System.Drawing.Point(248, 8)
        Me.btnStop.Name = "btnStop"
        Me.btnStop.Size = New System.Drawing.Size(144, 144)
        Me.btnStop.TabIndex = 1
        Me.btnStop.UseVisualStyleBackColor = True
        '
        'btnGo
        '
        Me.btnGo.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.btnGo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnGo.Enabled = False
        Me.btnGo.Font = New System.Drawing.Font("Microsoft Sans Serif", 26.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnGo.Image = Images.start
        Me.btnGo.Location = New System.Drawing.Point(8, 8)
        Me.btnGo.Name = "btnGo"
        Me.btnGo.Size = New System.Drawing.Size(144, 144)
        Me.btnGo.TabIndex = 0
        Me.btnGo.UseVisualStyleBackColor = True
        '
        'frmMarkingProgress
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(175, Byte), Integer), CType(CType(175, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(398, 256)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblInfoSpe)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.lblChrono)
        Me.Controls.Add(Me.pctChrono)
        Me.Controls.Add(Me.pctPause)
        Me.Controls.Add(Me.lblTotalMarking)
        Me.Controls.Add(Me.lblSplash)
        Me.Controls.Add(Me.lblActualMarking)
        Me.Controls.Add(Me.btnStop)
        Me.Controls.Add(Me.btnGo)
        Me.Controls.Add(Me.lblEsc)
        Me.Controls.Add(Me.lblEnter)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMarkingProgress"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.TopMost = True
        CType(Me.pctChrono, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctPause, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
