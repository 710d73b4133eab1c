<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImageProperties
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents trckbarOpacity As System.Windows.Forms.TrackBar
    Friend WithEvents pctOpacity As System.Windows.Forms.PictureBox
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents lblHeight As System.Windows.Forms.Label
    Friend WithEvents nupHeight As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblWidth As System.Windows.Forms.Label
    Friend WithEvents nupWidth As System.Windows.Forms.NumericUpDown
    Friend WithEvents nupY As System.Windows.Forms.NumericUpDown
    Friend WithEvents nupX As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblX As System.Windows.Forms.Label
    Friend WithEvents lblY As System.Windows.Forms.Label
    Friend WithEvents lblOpacityValue As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmImageProperties))
        Me.trckbarOpacity = New System.Windows.Forms.TrackBar
        Me.pctOpacity = New System.Windows.Forms.PictureBox
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOk = New System.Windows.Forms.Button
        Me.lblHeight = New System.Windows.Forms.Label
        Me.nupHeight = New System.Windows.Forms.NumericUpDown
        Me.lblWidth = New System.Windows.Forms.Label
        Me.nupWidth = New System.Windows.Forms.NumericUpDown
        Me.nupY = New System.Windows.Forms.NumericUpDown
        Me.nupX = New System.Windows.Forms.NumericUpDown
        Me.lblX = New System.Windows.Forms.Label
        Me.lblY = New System.Windows.Forms.Label
        Me.lblOpacityValue = New System.Windows.Forms.Label
        CType(Me.trckbarOpacity, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nupHeight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nupWidth, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nupY, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nupX, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'trckbarOpacity
        '
        Me.trckbarOpacity.Location = New System.Drawing.Point(16, 55)
        Me.trckbarOpacity.Name = "trckbarOpacity"
        Me.trckbarOpacity.Size = New System.Drawing.Size(364, 45)
        Me.trckbarOpacity.TabIndex = 82
        '
        'pctOpacity
        '
        Me.pctOpacity.Image = CType(resources.GetObject("pctOpacity.Image"), System.Drawing.Image)
        Me.pctOpacity.Location = New System.Drawing.Point(24, 33)
        Me.pctOpacity.Name = "pctOpacity"
        Me.pctOpacity.Size = New System.Drawing.Size(352, 24)
        Me.pctOpacity.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pctOpacity.TabIndex = 85
        Me.pctOpacity.TabStop = False
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(288, 110)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(92, 24)
        Me.btnCancel.TabIndex = 84
        Me.btnCancel.Text = "&Cancel"
        '
        'btnOk
        '
        Me.btnOk.Location = New System.Drawing.Point(16, 112)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(92, 24)
        Me.btnOk.TabIndex = 83
        Me.btnOk.Text = "&Ok"
        '
        'lblHeight
        '
        Me.lblHeight.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblHeight.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeight.Location = New System.Drawing.Point(272, 5)
        Me.lblHeight.Name = "lblHeight"
        Me.lblHeight.Size = New System.Drawing.Size(56, 18)
        Me.lblHeight.TabIndex = 81
        Me.lblHeight.Text = "Height"
        '
        'nupHeight
        '
        Me.nupHeight.Location = New System.Drawing.Point(328, 5)
        Me.nupHeight.Maximum = New Decimal(New Integer() {5000, 0, 0, 0})
        Me.nupHeight.Name = "nupHeight"
        Me.nupHeight.Size = New System.Drawing.Size(55, 20)
        Me.nupHeight.TabIndex = 80
        '
        'lblWidth
        '
        Me.lblWidth.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblWidth.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWidth.Location = New System.Drawing.Point(160, 6)
        Me.lblWidth.Name = "lblWidth"
        Me.lblWidth.Size = New System.Drawing.Size(54, 18)
        Me.lblWidth.TabIndex = 79
        Me.lblWidth.Text = "Width"
        '
        'nupWidth
        '
        Me.nupWidth.Location = New System.Drawing.Point(216, 5)
        Me.nupWidth.Maximum = New Decimal(New Integer() {5000, 0, 0, 0})
        Me.nupWidth.Name = "nupWidth"
        Me.nupWidth.Size = New System.Drawing.Size(55, 20)
        Me.nupWidth.TabIndex = 78
        '
        'nupY
        '
        Me.nupY.Location = New System.Drawing.Point(104, 5)
        Me.nupY.Maximum = New Decimal(New Integer() {2500, 0, 0, 0})
        Me.nupY.Name = "nupY"
        Me.nupY.Size = New System.Drawing.Size(55, 20)
        Me.nupY.TabIndex = 76
        '
        'nupX
        '
        Me.nupX.Location = New System.Drawing.Point(24, 5)
        Me.nupX.Maximum = New Decimal(New Integer() {2500, 0, 0, 0})
        Me.nupX.Name = "nupX"
        Me.nupX.Size = New System.Drawing.Size(55, 20)
        Me.nupX.TabIndex = 74
        '
        'lblX
        '
        Me.lblX.AutoSize = True
        Me.lblX.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblX.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblX.Location = New System.Drawing.Point(8, 5)
        Me.lblX.Name = "lblX"
        Me.lblX.Size = New System.Drawing.Size(14, 18)
        Me.lblX.TabIndex = 75
        Me.lblX.Text = "X"
        '
        'lblY
        '
        Me.lblY.AutoSize = True
        Me.lblY.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblY.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblY.Location = New System.Drawing.Point(88, 5)
        Me.lblY.Name = "lblY"
        Me.lblY.Size = New System.Drawing.Size(14, 18)
        Me.lblY.TabIndex = 77
        Me.lblY.Text = "Y"
        '
        'lblOpacityValue
        '
        Me.lblOpacityValue.AutoSize = True
        Me.lblOpacityValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOpacityValue.Location = New System.Drawing.Point(185, 112)
        Me.lblOpacityValue.Name = "lblOpacityValue"
        Me.lblOpacityValue.Size = New System.Drawing.Size(20, 18)
        Me.lblOpacityValue.TabIndex = 86
        Me.lblOpacityValue.Text = "10"
        Me.lblOpacityValue.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmImageProperties
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(390, 138)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblOpacityValue)
        Me.Controls.Add(Me.trckbarOpacity)
        Me.Controls.Add(Me.pctOpacity)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.lblHeight)
        Me.Controls.Add(Me.nupHeight)
        Me.Controls.Add(Me.lblWidth)
        Me.Controls.Add(Me.nupWidth)
        Me.Controls.Add(Me.nupY)
        Me.Controls.Add(Me.nupX)
        Me.Controls.Add(Me.lblX)
        Me.Controls.Add(Me.lblY)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmImageProperties"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Image Properties"
        CType(Me.trckbarOpacity, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nupHeight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nupWidth, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nupY, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nupX, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
