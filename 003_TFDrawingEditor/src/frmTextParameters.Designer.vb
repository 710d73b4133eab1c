<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTextParameters
    Inherits System.Windows.Forms.Form

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblText As System.Windows.Forms.Label
    Friend WithEvents txtText As System.Windows.Forms.TextBox
    Friend WithEvents lblX As System.Windows.Forms.Label
    Friend WithEvents nudX As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblY As System.Windows.Forms.Label
    Friend WithEvents nudY As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblHeight As System.Windows.Forms.Label
    Friend WithEvents nudHeight As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnFont As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblText = New System.Windows.Forms.Label()
        Me.txtText = New System.Windows.Forms.TextBox()
        Me.lblX = New System.Windows.Forms.Label()
        Me.nudX = New System.Windows.Forms.NumericUpDown()
        Me.lblY = New System.Windows.Forms.Label()
        Me.nudY = New System.Windows.Forms.NumericUpDown()
        Me.lblHeight = New System.Windows.Forms.Label()
        Me.nudHeight = New System.Windows.Forms.NumericUpDown()
        Me.btnFont = New System.Windows.Forms.Button()
        CType(Me.nudX, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudY, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudHeight, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblText
        '
        Me.lblText.Location = New System.Drawing.Point(8, 11)
        Me.lblText.Name = "lblText"
        Me.lblText.Size = New System.Drawing.Size(56, 16)
        Me.lblText.Text = "Text"
        '
        'txtText
        '
        Me.txtText.Location = New System.Drawing.Point(72, 8)
        Me.txtText.Name = "txtText"
        Me.txtText.Size = New System.Drawing.Size(200, 20)
        Me.txtText.TabIndex = 0
        '
        'lblX
        '
        Me.lblX.Location = New System.Drawing.Point(8, 39)
        Me.lblX.Name = "lblX"
        Me.lblX.Size = New System.Drawing.Size(56, 16)
        Me.lblX.Text = "X"
        '
        'nudX
        '
        Me.nudX.Location = New System.Drawing.Point(72, 36)
        Me.nudX.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.nudX.Minimum = New Decimal(New Integer() {100000, 0, 0, -2147483648})
        Me.nudX.Name = "nudX"
        Me.nudX.Size = New System.Drawing.Size(80, 20)
        Me.nudX.TabIndex = 1
        '
        'lblY
        '
        Me.lblY.Location = New System.Drawing.Point(8, 67)
        Me.lblY.Name = "lblY"
        Me.lblY.Size = New System.Drawing.Size(56, 16)
        Me.lblY.Text = "Y"
        '
        'nudY
        '
        Me.nudY.Location = New System.Drawing.Point(72, 64)
        Me.nudY.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.nudY.Minimum = New Decimal(New Integer() {100000, 0, 0, -2147483648})
        Me.nudY.Name = "nudY"
        Me.nudY.Size = New System.Drawing.Size(80, 20)
        Me.nudY.TabIndex = 2
        '
        'lblHeight
        '
        Me.lblHeight.Location = New System.Drawing.Point(8, 95)
        Me.lblHeight.Name = "lblHeight"
        Me.lblHeight.Size = New System.Drawing.Size(56, 16)
        Me.lblHeight.Text = "Height"
        '
        'nudHeight
        '
        Me.nudHeight.Location = New System.Drawing.Point(72, 92)
        Me.nudHeight.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.nudHeight.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudHeight.Name = "nudHeight"
        Me.nudHeight.Size = New System.Drawing.Size(80, 20)
        Me.nudHeight.TabIndex = 3
        Me.nudHeight.Value = New Decimal(New Integer() {20, 0, 0, 0})
        '
        'btnFont
        '
        Me.btnFont.Location = New System.Drawing.Point(192, 90)
        Me.btnFont.Name = "btnFont"
        Me.btnFont.Size = New System.Drawing.Size(80, 23)
        Me.btnFont.TabIndex = 4
        Me.btnFont.Text = "Font..."
        '
        'frmTextParameters
        '
        Me.ClientSize = New System.Drawing.Size(280, 122)
        Me.Controls.Add(Me.lblText)
        Me.Controls.Add(Me.txtText)
        Me.Controls.Add(Me.lblX)
        Me.Controls.Add(Me.nudX)
        Me.Controls.Add(Me.lblY)
        Me.Controls.Add(Me.nudY)
        Me.Controls.Add(Me.lblHeight)
        Me.Controls.Add(Me.nudHeight)
        Me.Controls.Add(Me.btnFont)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmTextParameters"
        Me.Text = "Text"
        CType(Me.nudX, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudY, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudHeight, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
