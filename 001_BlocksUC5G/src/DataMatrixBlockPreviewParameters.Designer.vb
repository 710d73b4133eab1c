Imports TorroZa

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DataMatrixBlockPreviewParameters
    Inherits GenericBlockPreviewParamaters

    'Form overrides dispose to clean up the component list.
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
        Me.txtLabel = New System.Windows.Forms.TextBox
        Me.cmbDimensions = New System.Windows.Forms.ComboBox
        Me.nudAngle = New TorroZa.FENNETIXNumericUpDown
        Me.nudHeight = New TorroZa.FENNETIXNumericUpDown
        Me.nudY = New TorroZa.FENNETIXNumericUpDown
        Me.nudX = New TorroZa.FENNETIXNumericUpDown
        Me.PictureBox7 = New System.Windows.Forms.PictureBox
        Me.PictureBox5 = New System.Windows.Forms.PictureBox
        Me.PictureBox6 = New System.Windows.Forms.PictureBox
        Me.PictureBox4 = New System.Windows.Forms.PictureBox
        Me.PictureBox3 = New System.Windows.Forms.PictureBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.nudCellSize = New TorroZa.FENNETIXNumericUpDown
        Me.PictureBox11 = New System.Windows.Forms.PictureBox
        Me.cmbSquareRectangle = New System.Windows.Forms.ComboBox
        Me.txtText = New System.Windows.Forms.TextBox
        Me.ucComposed2DCodeText = New ucComposedText
        CType(Me.nudAngle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudHeight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudY, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudX, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudCellSize, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox11, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtLabel
        '
        Me.txtLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLabel.Location = New System.Drawing.Point(46, 7)
        Me.txtLabel.MaxLength = 32
        Me.txtLabel.Name = "txtLabel"
        Me.txtLabel.Size = New System.Drawing.Size(200, 22)
        Me.txtLabel.TabIndex = 0
        '
        'cmbDimensions
        '
        Me.cmbDimensions.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDimensions.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbDimensions.FormattingEnabled = True
        Me.cmbDimensions.Location = New System.Drawing.Point(46, 150)
        Me.cmbDimensions.Name = "cmbDimensions"
        Me.cmbDimensions.Size = New System.Drawing.Size(200, 24)
        Me.cmbDimensions.TabIndex = 5
        '
        'nudAngle
        '
        Me.nudAngle.DecimalPlaces = 1
        Me.nudAngle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudAngle.Location = New System.Drawing.Point(46, 187)
        Me.nudAngle.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.nudAngle.Maximum = New Decimal(New Integer() {360, 0, 0, 0})
        Me.nudAngle.Name = "nudAngle"
        Me.nudAngle.Size = New System.Drawing.Size(65, 22)
        Me.nudAngle.TabIndex = 6
        Me.nudAngle.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'nudHeight
        '
        Me.nudHeight.DecimalPlaces = 2
        Me.nudHeight.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudHeight.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudHeight.Location = New System.Drawing.Point(46, 115)
        Me.nudHeight.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.nudHeight.Maximum = New Decimal(New Integer() {200, 0, 0, 0})
        Me.nudHeight.Name = "nudHeight"
        Me.nudHeight.Size = New System.Drawing.Size(65, 22)
        Me.nudHeight.TabIndex = 4
        Me.nudHeight.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'nudY
        '
        Me.nudY.DecimalPlaces = 2
        Me.nudY.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudY.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudY.Location = New System.Drawing.Point(181, 79)
        Me.nudY.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.nudY.Maximum = New Decimal(New Integer() {200, 0, 0, 0})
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
        Me.nudX.Location = New System.Drawing.Point(46, 79)
        Me.nudX.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.nudX.Maximum = New Decimal(New Integer() {200, 0, 0, 0})
        Me.nudX.Name = "nudX"
        Me.nudX.Size = New System.Drawing.Size(65, 22)
        Me.nudX.TabIndex = 2
        Me.nudX.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'PictureBox7
        '
        Me.PictureBox7.Image = Images.dmxdimensions
        Me.PictureBox7.Location = New System.Drawing.Point(3, 147)
        Me.PictureBox7.Name = "PictureBox7"
        Me.PictureBox7.Size = New System.Drawing.Size(37, 30)
        Me.PictureBox7.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox7.TabIndex = 33
        Me.PictureBox7.TabStop = False
        '
        'PictureBox5
        '
        Me.PictureBox5.Image = Images.angle
        Me.PictureBox5.Location = New System.Drawing.Point(3, 183)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(37, 30)
        Me.PictureBox5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox5.TabIndex = 31
        Me.PictureBox5.TabStop = False
        '
        'PictureBox6
        '
        Me.PictureBox6.Image = Images.height
        Me.PictureBox6.Location = New System.Drawing.Point(3, 111)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(37, 30)
        Me.PictureBox6.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox6.TabIndex = 29
        Me.PictureBox6.TabStop = False
        '
        'PictureBox4
        '
        Me.PictureBox4.Image = Images.y
        Me.PictureBox4.Location = New System.Drawing.Point(138, 75)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(36, 30)
        Me.PictureBox4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox4.TabIndex = 27
        Me.PictureBox4.TabStop = False
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = Images.x
        Me.PictureBox3.Location = New System.Drawing.Point(3, 75)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(37, 30)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox3.TabIndex = 25
        Me.PictureBox3.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = Images.text
        Me.PictureBox1.Location = New System.Drawing.Point(3, 39)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(37, 30)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox1.TabIndex = 23
        Me.PictureBox1.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = Images.label
        Me.PictureBox2.Location = New System.Drawing.Point(3, 3)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(37, 30)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox2.TabIndex = 3
        Me.PictureBox2.TabStop = False
        '
        'nudCellSize
        '
        Me.nudCellSize.DecimalPlaces = 2
        Me.nudCellSize.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudCellSize.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.nudCellSize.Location = New System.Drawing.Point(181, 187)
        Me.nudCellSize.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.nudCellSize.Maximum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.nudCellSize.Name = "nudCellSize"
        Me.nudCellSize.Size = New System.Drawing.Size(65, 22)
        Me.nudCellSize.TabIndex = 7
        Me.nudCellSize.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'PictureBox11
        '
        Me.PictureBox11.Image = Images.cell_size
        Me.PictureBox11.Location = New System.Drawing.Point(138, 183)
        Me.PictureBox11.Name = "PictureBox11"
        Me.PictureBox11.Size = New System.Drawing.Size(36, 30)
        Me.PictureBox11.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox11.TabIndex = 41
        Me.PictureBox11.TabStop = False
        '
        'cmbSquareRectangle
        '
        Me.cmbSquareRectangle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSquareRectangle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbSquareRectangle.FormattingEnabled = True
        Me.cmbSquareRectangle.Location = New System.Drawing.Point(46, 219)
        Me.cmbSquareRectangle.Name = "cmbSquareRectangle"
        Me.cmbSquareRectangle.Size = New System.Drawing.Size(200, 24)
        Me.cmbSquareRectangle.TabIndex = 8
        Me.cmbSquareRectangle.Visible = False
        '
        'txtText
        '
        Me.txtText.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtText.Location = New System.Drawing.Point(46, 38)
        Me.txtText.Name = "txtText"
        Me.txtText.Size = New System.Drawing.Size(200, 31)
        Me.txtText.TabIndex = 42
        '
        'ucComposed2DCodeText
        '
        Me.ucComposed2DCodeText.AutoScroll = True
        Me.ucComposed2DCodeText.BackColor = System.Drawing.SystemColors.Window
        Me.ucComposed2DCodeText.Location = New System.Drawing.Point(46, 38)
        Me.ucComposed2DCodeText.Name = "ucComposed2DCodeText"
        Me.ucComposed2DCodeText.Size = New System.Drawing.Size(88, 31)
        Me.ucComposed2DCodeText.TabIndex = 43
        '
        'DataMatrixBlockPreviewParameters
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.ucComposed2DCodeText)
        Me.Controls.Add(Me.txtText)
        Me.Controls.Add(Me.cmbSquareRectangle)
        Me.Controls.Add(Me.nudCellSize)
        Me.Controls.Add(Me.PictureBox11)
        Me.Controls.Add(Me.cmbDimensions)
        Me.Controls.Add(Me.PictureBox7)
        Me.Controls.Add(Me.nudAngle)
        Me.Controls.Add(Me.PictureBox5)
        Me.Controls.Add(Me.nudHeight)
        Me.Controls.Add(Me.PictureBox6)
        Me.Controls.Add(Me.nudY)
        Me.Controls.Add(Me.PictureBox4)
        Me.Controls.Add(Me.nudX)
        Me.Controls.Add(Me.PictureBox3)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.txtLabel)
        Me.Controls.Add(Me.PictureBox2)
        Me.Name = "DataMatrixBlockPreviewParameters"
        CType(Me.nudAngle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudHeight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudY, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudX, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudCellSize, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox11, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtLabel As System.Windows.Forms.TextBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents cmbDimensions As System.Windows.Forms.ComboBox
    Friend WithEvents PictureBox7 As System.Windows.Forms.PictureBox
    Friend WithEvents nudAngle As FENNETIXNumericUpDown
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents nudHeight As FENNETIXNumericUpDown
    Friend WithEvents PictureBox6 As System.Windows.Forms.PictureBox
    Friend WithEvents nudY As FENNETIXNumericUpDown
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents nudX As FENNETIXNumericUpDown
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents nudCellSize As FENNETIXNumericUpDown
    Friend WithEvents PictureBox11 As System.Windows.Forms.PictureBox
    Friend WithEvents cmbSquareRectangle As System.Windows.Forms.ComboBox
    Friend WithEvents txtText As System.Windows.Forms.TextBox
    Friend WithEvents ucComposed2DCodeText As ucComposedText
End Class
