Partial Class frmLogoSize
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents lblWidth As System.Windows.Forms.Label
    Friend WithEvents lblHeight As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents rdbLO3 As System.Windows.Forms.RadioButton
    Friend WithEvents rdbPLT As System.Windows.Forms.RadioButton
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    Friend WithEvents nupWidth As System.Windows.Forms.NumericUpDown
    Friend WithEvents nupHeight As System.Windows.Forms.NumericUpDown

    '
    'Observación: el Diseñador de Windows Forms requiere el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblWidth = New System.Windows.Forms.Label()
        Me.lblHeight = New System.Windows.Forms.Label()
        Me.nupWidth = New System.Windows.Forms.NumericUpDown()
        Me.nupHeight = New System.Windows.Forms.NumericUpDown()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.rdbPLT = New System.Windows.Forms.RadioButton()
        Me.rdbLO3 = New System.Windows.Forms.RadioButton()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        CType(Me.nupWidth,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.nupHeight,System.ComponentModel.ISupportInitialize).BeginInit
        Me.GroupBox1.SuspendLayout
        Me.SuspendLayout
        '
        'lblWidth
        '
        Me.lblWidth.Location = New System.Drawing.Point(8, 8)
        Me.lblWidth.Name = "lblWidth"
        Me.lblWidth.TabIndex = 0
        Me.lblWidth.Text = "lblWidth"
        '
        'lblHeight
        '
        Me.lblHeight.Location = New System.Drawing.Point(8, 40)
        Me.lblHeight.Name = "lblHeight"
        Me.lblHeight.TabIndex = 1
        Me.lblHeight.Text = "lblHeigt"
        '
        'nupWidth
        '
        Me.nupWidth.Location = New System.Drawing.Point(112, 8)
        Me.nupWidth.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.nupWidth.Name = "nupWidth"
        Me.nupWidth.Size = New System.Drawing.Size(72, 20)
        Me.nupWidth.TabIndex = 2
        Me.nupWidth.Value = New Decimal(New Integer() {500, 0, 0, 0})
        '
        'nupHeight
        '
        Me.nupHeight.Location = New System.Drawing.Point(112, 40)
        Me.nupHeight.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.nupHeight.Name = "nupHeight"
        Me.nupHeight.Size = New System.Drawing.Size(72, 20)
        Me.nupHeight.TabIndex = 3
        Me.nupHeight.Value = New Decimal(New Integer() {500, 0, 0, 0})
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rdbPLT)
        Me.GroupBox1.Controls.Add(Me.rdbLO3)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 64)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(176, 48)
        Me.GroupBox1.TabIndex = 4
        Me.GroupBox1.TabStop = false
        '
        'rdbPLT
        '
        Me.rdbPLT.Location = New System.Drawing.Point(104, 16)
        Me.rdbPLT.Name = "rdbPLT"
        Me.rdbPLT.Size = New System.Drawing.Size(64, 24)
        Me.rdbPLT.TabIndex = 1
        Me.rdbPLT.Text = "PLT"
        '
        'rdbLO3
        '
        Me.rdbLO3.Checked = true
        Me.rdbLO3.Location = New System.Drawing.Point(16, 16)
        Me.rdbLO3.Name = "rdbLO3"
        Me.rdbLO3.Size = New System.Drawing.Size(64, 24)
        Me.rdbLO3.TabIndex = 0
        Me.rdbLO3.TabStop = true
        Me.rdbLO3.Text = "LO3"
        '
        'btnOk
        '
        Me.btnOk.Location = New System.Drawing.Point(8, 120)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(88, 23)
        Me.btnOk.TabIndex = 5
        Me.btnOk.Text = "btnOk"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(96, 120)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(88, 23)
        Me.btnCancel.TabIndex = 6
        Me.btnCancel.Text = "btnCancel"
        '
        'frmLogoSize
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(190, 150)
        Me.ControlBox = false
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.nupHeight)
        Me.Controls.Add(Me.nupWidth)
        Me.Controls.Add(Me.lblHeight)
        Me.Controls.Add(Me.lblWidth)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = false
        Me.MinimizeBox = false
        Me.Name = "frmLogoSize"
        Me.ShowInTaskbar = false
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        CType(Me.nupWidth,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.nupHeight,System.ComponentModel.ISupportInitialize).EndInit
        Me.GroupBox1.ResumeLayout(false)
        Me.ResumeLayout(false)

End Sub

End Class
