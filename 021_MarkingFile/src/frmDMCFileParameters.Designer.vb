Partial Class frmDMCFileParameters
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    Friend WithEvents TabControl As System.Windows.Forms.TabControl
    Friend WithEvents tabSpeeds As System.Windows.Forms.TabPage
    Friend WithEvents tabOrigin As System.Windows.Forms.TabPage
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents tabOrientation As System.Windows.Forms.TabPage
    Friend WithEvents pctSnail As System.Windows.Forms.PictureBox
    Friend WithEvents pctRabbit As System.Windows.Forms.PictureBox
    Friend WithEvents trckBarVelsatraSpeeds As System.Windows.Forms.TrackBar
    Friend WithEvents lblValue As System.Windows.Forms.Label
    Friend WithEvents CdmcOrigin As BlocksUC5G.CDMCOrigin
    Friend WithEvents rdbDMCWest As System.Windows.Forms.RadioButton
    Friend WithEvents rdbDMCNorth As System.Windows.Forms.RadioButton
    Friend WithEvents rdbDMCEast As System.Windows.Forms.RadioButton
    Friend WithEvents rdbDMCSouth As System.Windows.Forms.RadioButton
    Friend WithEvents pctSpeed As System.Windows.Forms.PictureBox
    Friend WithEvents lblValueQualavik As System.Windows.Forms.Label

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmDMCFileParameters))
        Me.TabControl = New System.Windows.Forms.TabControl
        Me.tabSpeeds = New System.Windows.Forms.TabPage
        Me.lblValueQualavik = New System.Windows.Forms.Label
        Me.pctSpeed = New System.Windows.Forms.PictureBox
        Me.pctSnail = New System.Windows.Forms.PictureBox
        Me.pctRabbit = New System.Windows.Forms.PictureBox
        Me.trckBarVelsatraSpeeds = New System.Windows.Forms.TrackBar
        Me.lblValue = New System.Windows.Forms.Label
        Me.tabOrigin = New System.Windows.Forms.TabPage
        Me.CdmcOrigin = New BlocksUC5G.CDMCOrigin
        Me.tabOrientation = New System.Windows.Forms.TabPage
        Me.rdbDMCSouth = New System.Windows.Forms.RadioButton
        Me.rdbDMCEast = New System.Windows.Forms.RadioButton
        Me.rdbDMCNorth = New System.Windows.Forms.RadioButton
        Me.rdbDMCWest = New System.Windows.Forms.RadioButton
        Me.btnOk = New System.Windows.Forms.Button
        Me.TabControl.SuspendLayout()
        Me.tabSpeeds.SuspendLayout()
        CType(Me.trckBarVelsatraSpeeds, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabOrigin.SuspendLayout()
        Me.tabOrientation.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl
        '
        Me.TabControl.Controls.Add(Me.tabSpeeds)
        Me.TabControl.Controls.Add(Me.tabOrigin)
        Me.TabControl.Controls.Add(Me.tabOrientation)
        Me.TabControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl.Location = New System.Drawing.Point(0, 0)
        Me.TabControl.Name = "TabControl"
        Me.TabControl.SelectedIndex = 0
        Me.TabControl.Size = New System.Drawing.Size(330, 309)
        Me.TabControl.TabIndex = 7
        '
        'tabSpeeds
        '
        Me.tabSpeeds.Controls.Add(Me.lblValueQualavik)
        Me.tabSpeeds.Controls.Add(Me.pctSpeed)
        Me.tabSpeeds.Controls.Add(Me.pctSnail)
        Me.tabSpeeds.Controls.Add(Me.pctRabbit)
        Me.tabSpeeds.Controls.Add(Me.trckBarVelsatraSpeeds)
        Me.tabSpeeds.Controls.Add(Me.lblValue)
        Me.tabSpeeds.Location = New System.Drawing.Point(4, 22)
        Me.tabSpeeds.Name = "tabSpeeds"
        Me.tabSpeeds.Size = New System.Drawing.Size(322, 283)
        Me.tabSpeeds.TabIndex = 0
        Me.tabSpeeds.Text = "Speeds"
        '
        'lblValueQualavik
        '
        Me.lblValueQualavik.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblValueQualavik.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblValueQualavik.Location = New System.Drawing.Point(112, 172)
        Me.lblValueQualavik.Name = "lblValueQualavik"
        Me.lblValueQualavik.Size = New System.Drawing.Size(40, 40)
        Me.lblValueQualavik.TabIndex = 46
        Me.lblValueQualavik.Text = "5"
        Me.lblValueQualavik.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pctSpeed
        '
        Me.pctSpeed.Image = CType(resources.GetObject("pctSpeed.Image"), System.Drawing.Image)
        Me.pctSpeed.Location = New System.Drawing.Point(256, 124)
        Me.pctSpeed.Name = "pctSpeed"
        Me.pctSpeed.Size = New System.Drawing.Size(40, 40)
        Me.pctSpeed.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pctSpeed.TabIndex = 45
        Me.pctSpeed.TabStop = False
        '
        'pctSnail
        '
        Me.pctSnail.Image = CType(resources.GetObject("pctSnail.Image"), System.Drawing.Image)
        Me.pctSnail.Location = New System.Drawing.Point(8, 124)
        Me.pctSnail.Name = "pctSnail"
        Me.pctSnail.Size = New System.Drawing.Size(40, 40)
        Me.pctSnail.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pctSnail.TabIndex = 42
        Me.pctSnail.TabStop = False
        '
        'pctRabbit
        '
        Me.pctRabbit.Image = CType(resources.GetObject("pctRabbit.Image"), System.Drawing.Image)
        Me.pctRabbit.Location = New System.Drawing.Point(232, 124)
        Me.pctRabbit.Name = "pctRabbit"
        Me.pctRabbit.Size = New System.Drawing.Size(40, 40)
        Me.pctRabbit.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pctRabbit.TabIndex = 41
        Me.pctRabbit.TabStop = False
        '
        'trckBarVelsatraSpeeds
        '
        Me.trckBarVelsatraSpeeds.LargeChange = 1
        Me.trckBarVelsatraSpeeds.Location = New System.Drawing.Point(48, 124)
        Me.trckBarVelsatraSpeeds.Minimum = 1
        Me.trckBarVelsatraSpeeds.Name = "trckBarVelsatraSpeeds"
        Me.trckBarVelsatraSpeeds.Size = New System.Drawing.Size(184, 45)
        Me.trckBarVelsatraSpeeds.TabIndex = 44
        Me.trckBarVelsatraSpeeds.TickStyle = System.Windows.Forms.TickStyle.Both
        Me.trckBarVelsatraSpeeds.Value = 5
        '
        'lblValue
        '
        Me.lblValue.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblValue.Location = New System.Drawing.Point(275, 124)
        Me.lblValue.Name = "lblValue"
        Me.lblValue.Size = New System.Drawing.Size(40, 40)
        Me.lblValue.TabIndex = 43
        Me.lblValue.Text = "5"
        Me.lblValue.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tabOrigin
        '
        Me.tabOrigin.Controls.Add(Me.CdmcOrigin)
        Me.tabOrigin.Location = New System.Drawing.Point(4, 22)
        Me.tabOrigin.Name = "tabOrigin"
        Me.tabOrigin.Size = New System.Drawing.Size(322, 283)
        Me.tabOrigin.TabIndex = 1
        Me.tabOrigin.Text = "Origin"
        Me.tabOrigin.Visible = False
        '
        'CdmcOrigin
        '
        Me.CdmcOrigin.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CdmcOrigin.Location = New System.Drawing.Point(0, 0)
        Me.CdmcOrigin.Name = "CdmcOrigin"
        Me.CdmcOrigin.Size = New System.Drawing.Size(322, 283)
        Me.CdmcOrigin.TabIndex = 0
        '
        'tabOrientation
        '
        Me.tabOrientation.Controls.Add(Me.rdbDMCSouth)
        Me.tabOrientation.Controls.Add(Me.rdbDMCEast)
        Me.tabOrientation.Controls.Add(Me.rdbDMCNorth)
        Me.tabOrientation.Controls.Add(Me.rdbDMCWest)
        Me.tabOrientation.Location = New System.Drawing.Point(4, 22)
        Me.tabOrientation.Name = "tabOrientation"
        Me.tabOrientation.Size = New System.Drawing.Size(322, 283)
        Me.tabOrientation.TabIndex = 2
        Me.tabOrientation.Text = "Orientation"
        '
        'rdbDMCSouth
        '
        Me.rdbDMCSouth.Image = CType(resources.GetObject("rdbDMCSouth.Image"), System.Drawing.Image)
        Me.rdbDMCSouth.Location = New System.Drawing.Point(112, 192)
        Me.rdbDMCSouth.Name = "rdbDMCSouth"
        Me.rdbDMCSouth.Size = New System.Drawing.Size(108, 84)
        Me.rdbDMCSouth.TabIndex = 7
        '
        'rdbDMCEast
        '
        Me.rdbDMCEast.Image = CType(resources.GetObject("rdbDMCEast.Image"), System.Drawing.Image)
        Me.rdbDMCEast.Location = New System.Drawing.Point(208, 96)
        Me.rdbDMCEast.Name = "rdbDMCEast"
        Me.rdbDMCEast.Size = New System.Drawing.Size(108, 84)
        Me.rdbDMCEast.TabIndex = 6
        '
        'rdbDMCNorth
        '
        Me.rdbDMCNorth.Image = CType(resources.GetObject("rdbDMCNorth.Image"), System.Drawing.Image)
        Me.rdbDMCNorth.Location = New System.Drawing.Point(108, 8)
        Me.rdbDMCNorth.Name = "rdbDMCNorth"
        Me.rdbDMCNorth.Size = New System.Drawing.Size(108, 84)
        Me.rdbDMCNorth.TabIndex = 5
        '
        'rdbDMCWest
        '
        Me.rdbDMCWest.Image = CType(resources.GetObject("rdbDMCWest.Image"), System.Drawing.Image)
        Me.rdbDMCWest.Location = New System.Drawing.Point(8, 100)
        Me.rdbDMCWest.Name = "rdbDMCWest"
        Me.rdbDMCWest.Size = New System.Drawing.Size(108, 84)
        Me.rdbDMCWest.TabIndex = 4
        '
        'btnOk
        '
        Me.btnOk.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.btnOk.Location = New System.Drawing.Point(0, 309)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(330, 21)
        Me.btnOk.TabIndex = 6
        Me.btnOk.Text = "&Ok"
        '
        'frmDMCFileParameters
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(330, 330)
        Me.ControlBox = False
        Me.Controls.Add(Me.TabControl)
        Me.Controls.Add(Me.btnOk)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmDMCFileParameters"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.TopMost = True
        Me.TabControl.ResumeLayout(False)
        Me.tabSpeeds.ResumeLayout(False)
        CType(Me.trckBarVelsatraSpeeds, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabOrigin.ResumeLayout(False)
        Me.tabOrientation.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
