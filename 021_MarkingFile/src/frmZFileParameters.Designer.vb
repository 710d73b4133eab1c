Partial Class frmZFileParameters
    Inherits System.Windows.Forms.Form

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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer. 
    'Do not modify it using the code editor.
    Friend WithEvents tckbrSpeedT08 As System.Windows.Forms.TrackBar
    Friend WithEvents pctRabbit As System.Windows.Forms.PictureBox
    Friend WithEvents lblSpeedT08 As System.Windows.Forms.Label
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents tabSpeeds As System.Windows.Forms.TabPage
    Friend WithEvents pctSnail As System.Windows.Forms.PictureBox
    Friend WithEvents tabOrigin As System.Windows.Forms.TabPage
    Friend WithEvents TabControl As System.Windows.Forms.TabControl
    Friend WithEvents lblAcceleration As System.Windows.Forms.Label
    Friend WithEvents tckbrAcceleration As System.Windows.Forms.TrackBar
    Friend WithEvents tckbrSpeed As System.Windows.Forms.TrackBar
    Friend WithEvents lblApproachSpeed As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmZFileParameters))
        Me.btnOk = New System.Windows.Forms.Button
        Me.tabSpeeds = New System.Windows.Forms.TabPage
        Me.lblSpeedT08 = New System.Windows.Forms.Label
        Me.tckbrSpeedT08 = New System.Windows.Forms.TrackBar
        Me.lblApproachSpeed = New System.Windows.Forms.Label
        Me.tckbrSpeed = New System.Windows.Forms.TrackBar
        Me.lblAcceleration = New System.Windows.Forms.Label
        Me.pctSnail = New System.Windows.Forms.PictureBox
        Me.pctRabbit = New System.Windows.Forms.PictureBox
        Me.tckbrAcceleration = New System.Windows.Forms.TrackBar
        Me.tabOrigin = New System.Windows.Forms.TabPage
        Me.TabControl = New System.Windows.Forms.TabControl
        Me.tabSpeeds.SuspendLayout()
        CType(Me.tckbrSpeedT08, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tckbrSpeed, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctSnail, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctRabbit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tckbrAcceleration, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnOk
        '
        Me.btnOk.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.btnOk.Location = New System.Drawing.Point(0, 309)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(443, 21)
        Me.btnOk.TabIndex = 6
        Me.btnOk.Text = "&Ok"
        '
        'tabSpeeds
        '
        Me.tabSpeeds.Controls.Add(Me.lblSpeedT08)
        Me.tabSpeeds.Controls.Add(Me.tckbrSpeedT08)
        Me.tabSpeeds.Controls.Add(Me.lblApproachSpeed)
        Me.tabSpeeds.Controls.Add(Me.tckbrSpeed)
        Me.tabSpeeds.Controls.Add(Me.lblAcceleration)
        Me.tabSpeeds.Controls.Add(Me.pctSnail)
        Me.tabSpeeds.Controls.Add(Me.pctRabbit)
        Me.tabSpeeds.Controls.Add(Me.tckbrAcceleration)
        Me.tabSpeeds.Location = New System.Drawing.Point(4, 22)
        Me.tabSpeeds.Name = "tabSpeeds"
        Me.tabSpeeds.Size = New System.Drawing.Size(435, 283)
        Me.tabSpeeds.TabIndex = 0
        Me.tabSpeeds.Text = "Speeds"
        '
        'lblSpeedT08
        '
        Me.lblSpeedT08.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSpeedT08.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSpeedT08.Location = New System.Drawing.Point(188, 141)
        Me.lblSpeedT08.Name = "lblSpeedT08"
        Me.lblSpeedT08.Size = New System.Drawing.Size(61, 40)
        Me.lblSpeedT08.TabIndex = 52
        Me.lblSpeedT08.Text = "10"
        Me.lblSpeedT08.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tckbrSpeedT08
        '
        Me.tckbrSpeedT08.LargeChange = 1
        Me.tckbrSpeedT08.Location = New System.Drawing.Point(48, 119)
        Me.tckbrSpeedT08.Minimum = 1
        Me.tckbrSpeedT08.Name = "tckbrSpeedT08"
        Me.tckbrSpeedT08.Size = New System.Drawing.Size(340, 45)
        Me.tckbrSpeedT08.TabIndex = 50
        Me.tckbrSpeedT08.TickStyle = System.Windows.Forms.TickStyle.TopLeft
        Me.tckbrSpeedT08.Value = 10
        '
        'lblApproachSpeed
        '
        Me.lblApproachSpeed.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblApproachSpeed.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblApproachSpeed.Location = New System.Drawing.Point(187, 212)
        Me.lblApproachSpeed.Name = "lblApproachSpeed"
        Me.lblApproachSpeed.Size = New System.Drawing.Size(61, 40)
        Me.lblApproachSpeed.TabIndex = 4
        Me.lblApproachSpeed.Text = "50"
        Me.lblApproachSpeed.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tckbrSpeed
        '
        Me.tckbrSpeed.LargeChange = 1
        Me.tckbrSpeed.Location = New System.Drawing.Point(47, 184)
        Me.tckbrSpeed.Maximum = 100
        Me.tckbrSpeed.Name = "tckbrSpeed"
        Me.tckbrSpeed.Size = New System.Drawing.Size(340, 45)
        Me.tckbrSpeed.TabIndex = 2
        Me.tckbrSpeed.TickStyle = System.Windows.Forms.TickStyle.None
        Me.tckbrSpeed.Value = 50
        '
        'lblAcceleration
        '
        Me.lblAcceleration.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblAcceleration.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAcceleration.Location = New System.Drawing.Point(188, 91)
        Me.lblAcceleration.Name = "lblAcceleration"
        Me.lblAcceleration.Size = New System.Drawing.Size(61, 40)
        Me.lblAcceleration.TabIndex = 3
        Me.lblAcceleration.Text = "50"
        Me.lblAcceleration.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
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
        Me.pctRabbit.Location = New System.Drawing.Point(388, 124)
        Me.pctRabbit.Name = "pctRabbit"
        Me.pctRabbit.Size = New System.Drawing.Size(40, 40)
        Me.pctRabbit.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pctRabbit.TabIndex = 41
        Me.pctRabbit.TabStop = False
        '
        'tckbrAcceleration
        '
        Me.tckbrAcceleration.LargeChange = 1
        Me.tckbrAcceleration.Location = New System.Drawing.Point(48, 63)
        Me.tckbrAcceleration.Maximum = 100
        Me.tckbrAcceleration.Name = "tckbrAcceleration"
        Me.tckbrAcceleration.Size = New System.Drawing.Size(340, 45)
        Me.tckbrAcceleration.TabIndex = 1
        Me.tckbrAcceleration.TickStyle = System.Windows.Forms.TickStyle.None
        Me.tckbrAcceleration.Value = 50
        '
        'tabOrigin
        '
        Me.tabOrigin.Location = New System.Drawing.Point(4, 22)
        Me.tabOrigin.Name = "tabOrigin"
        Me.tabOrigin.Size = New System.Drawing.Size(435, 283)
        Me.tabOrigin.TabIndex = 1
        Me.tabOrigin.Text = "Origin"
        Me.tabOrigin.Visible = False
        '
        'TabControl
        '
        Me.TabControl.Controls.Add(Me.tabSpeeds)
        Me.TabControl.Controls.Add(Me.tabOrigin)
        Me.TabControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl.ItemSize = New System.Drawing.Size(48, 18)
        Me.TabControl.Location = New System.Drawing.Point(0, 0)
        Me.TabControl.Name = "TabControl"
        Me.TabControl.SelectedIndex = 0
        Me.TabControl.Size = New System.Drawing.Size(443, 309)
        Me.TabControl.TabIndex = 7
        '
        'frmZFileParameters
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(443, 330)
        Me.ControlBox = False
        Me.Controls.Add(Me.TabControl)
        Me.Controls.Add(Me.btnOk)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmZFileParameters"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.TopMost = True
        Me.tabSpeeds.ResumeLayout(False)
        Me.tabSpeeds.PerformLayout()
        CType(Me.tckbrSpeedT08, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tckbrSpeed, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctSnail, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctRabbit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tckbrAcceleration, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
