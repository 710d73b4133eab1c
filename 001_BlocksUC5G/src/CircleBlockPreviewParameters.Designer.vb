<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CircleBlockPreviewParameters
    Inherits BlocksUC5G.GenericBlockPreviewParamaters

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.txtLabel = New System.Windows.Forms.TextBox()
        Me.nudXRadius = New TorroZa.GVTNumericUpDown()
        Me.nudY = New TorroZa.GVTNumericUpDown()
        Me.nudX = New TorroZa.GVTNumericUpDown()
        Me.PictureBox6 = New System.Windows.Forms.PictureBox()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.nudYRadius = New TorroZa.GVTNumericUpDown()
        Me.PictureBox11 = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.nudStartAngle = New TorroZa.GVTNumericUpDown()
        Me.nudEndAngle = New TorroZa.GVTNumericUpDown()
        CType(Me.nudXRadius, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudY, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudX, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudYRadius, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudStartAngle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudEndAngle, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtLabel
        '
        Me.txtLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLabel.Location = New System.Drawing.Point(53, 7)
        Me.txtLabel.MaxLength = 32
        Me.txtLabel.Name = "txtLabel"
        Me.txtLabel.Size = New System.Drawing.Size(200, 22)
        Me.txtLabel.TabIndex = 0
        '
        'nudXRadius
        '
        Me.nudXRadius.DecimalPlaces = 2
        Me.nudXRadius.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudXRadius.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudXRadius.Location = New System.Drawing.Point(53, 79)
        Me.nudXRadius.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.nudXRadius.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.nudXRadius.Name = "nudXRadius"
        Me.nudXRadius.Size = New System.Drawing.Size(65, 22)
        Me.nudXRadius.TabIndex = 4
        Me.nudXRadius.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'nudY
        '
        Me.nudY.DecimalPlaces = 2
        Me.nudY.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudY.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudY.Location = New System.Drawing.Point(188, 43)
        Me.nudY.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.nudY.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.nudY.Name = "nudY"
        Me.nudY.Size = New System.Drawing.Size(65, 22)
        Me.nudY.TabIndex = 3
        Me.nudY.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'nudX
        '
        Me.nudX.DecimalPlaces = 2
        Me.nudX.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudX.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudX.Location = New System.Drawing.Point(53, 43)
        Me.nudX.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.nudX.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.nudX.Name = "nudX"
        Me.nudX.Size = New System.Drawing.Size(65, 22)
        Me.nudX.TabIndex = 2
        Me.nudX.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'PictureBox6
        '
        Me.PictureBox6.Image = Images.xradius
        Me.PictureBox6.Location = New System.Drawing.Point(3, 75)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(43, 30)
        Me.PictureBox6.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox6.TabIndex = 29
        Me.PictureBox6.TabStop = False
        '
        'PictureBox4
        '
        Me.PictureBox4.Image = Images.y
        Me.PictureBox4.Location = New System.Drawing.Point(138, 39)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(43, 30)
        Me.PictureBox4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox4.TabIndex = 27
        Me.PictureBox4.TabStop = False
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = Images.x
        Me.PictureBox3.Location = New System.Drawing.Point(3, 39)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(43, 30)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox3.TabIndex = 25
        Me.PictureBox3.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = Images.label
        Me.PictureBox2.Location = New System.Drawing.Point(3, 3)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(44, 30)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox2.TabIndex = 3
        Me.PictureBox2.TabStop = False
        '
        'nudYRadius
        '
        Me.nudYRadius.DecimalPlaces = 2
        Me.nudYRadius.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudYRadius.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudYRadius.Location = New System.Drawing.Point(188, 79)
        Me.nudYRadius.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.nudYRadius.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.nudYRadius.Name = "nudYRadius"
        Me.nudYRadius.Size = New System.Drawing.Size(65, 22)
        Me.nudYRadius.TabIndex = 5
        Me.nudYRadius.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'PictureBox11
        '
        Me.PictureBox11.Image = Images.yradius
        Me.PictureBox11.Location = New System.Drawing.Point(138, 75)
        Me.PictureBox11.Name = "PictureBox11"
        Me.PictureBox11.Size = New System.Drawing.Size(43, 30)
        Me.PictureBox11.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox11.TabIndex = 42
        Me.PictureBox11.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = Images.arc
        Me.PictureBox1.Location = New System.Drawing.Point(3, 111)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(64, 64)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox1.TabIndex = 43
        Me.PictureBox1.TabStop = False
        '
        'nudStartAngle
        '
        Me.nudStartAngle.DecimalPlaces = 1
        Me.nudStartAngle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudStartAngle.Location = New System.Drawing.Point(73, 121)
        Me.nudStartAngle.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.nudStartAngle.Maximum = New Decimal(New Integer() {360, 0, 0, 0})
        Me.nudStartAngle.Name = "nudStartAngle"
        Me.nudStartAngle.Size = New System.Drawing.Size(65, 22)
        Me.nudStartAngle.TabIndex = 44
        Me.nudStartAngle.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'nudEndAngle
        '
        Me.nudEndAngle.DecimalPlaces = 1
        Me.nudEndAngle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudEndAngle.Location = New System.Drawing.Point(73, 149)
        Me.nudEndAngle.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.nudEndAngle.Maximum = New Decimal(New Integer() {360, 0, 0, 0})
        Me.nudEndAngle.Name = "nudEndAngle"
        Me.nudEndAngle.Size = New System.Drawing.Size(65, 22)
        Me.nudEndAngle.TabIndex = 45
        Me.nudEndAngle.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nudEndAngle.Value = New Decimal(New Integer() {360, 0, 0, 0})
        '
        'CircleBlockPreviewParameters
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Controls.Add(Me.nudEndAngle)
        Me.Controls.Add(Me.nudStartAngle)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.nudYRadius)
        Me.Controls.Add(Me.PictureBox11)
        Me.Controls.Add(Me.nudXRadius)
        Me.Controls.Add(Me.PictureBox6)
        Me.Controls.Add(Me.nudY)
        Me.Controls.Add(Me.PictureBox4)
        Me.Controls.Add(Me.nudX)
        Me.Controls.Add(Me.PictureBox3)
        Me.Controls.Add(Me.txtLabel)
        Me.Controls.Add(Me.PictureBox2)
        Me.Name = "CircleBlockPreviewParameters"
        Me.Size = New System.Drawing.Size(298, 798)
        CType(Me.nudXRadius, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudY, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudX, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudYRadius, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudStartAngle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudEndAngle, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtLabel As System.Windows.Forms.TextBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents nudXRadius As TorroZa.GVTNumericUpDown
    Friend WithEvents PictureBox6 As System.Windows.Forms.PictureBox
    Friend WithEvents nudY As TorroZa.GVTNumericUpDown
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents nudX As TorroZa.GVTNumericUpDown
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents nudYRadius As TorroZa.GVTNumericUpDown
    Friend WithEvents PictureBox11 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents nudStartAngle As TorroZa.GVTNumericUpDown
    Friend WithEvents nudEndAngle As TorroZa.GVTNumericUpDown
End Class
