<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class COffsetBlock
    Inherits BlocksUC5G.GenBlock

    'Component reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents nudAppliedOn As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudXr As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudYr As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblYr As System.Windows.Forms.Label
    Friend WithEvents nudY As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblY As System.Windows.Forms.Label
    Friend WithEvents nudX As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblX As System.Windows.Forms.Label
    Friend WithEvents cmbTypeOffset As System.Windows.Forms.ComboBox
    Friend WithEvents nudBatch As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblXr As System.Windows.Forms.Label
    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.cmbTypeOffset = New System.Windows.Forms.ComboBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.nudBatch = New System.Windows.Forms.NumericUpDown
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.nudAppliedOn = New System.Windows.Forms.NumericUpDown
        Me.nudXr = New System.Windows.Forms.NumericUpDown
        Me.nudYr = New System.Windows.Forms.NumericUpDown
        Me.lblYr = New System.Windows.Forms.Label
        Me.nudY = New System.Windows.Forms.NumericUpDown
        Me.lblY = New System.Windows.Forms.Label
        Me.nudX = New System.Windows.Forms.NumericUpDown
        Me.lblX = New System.Windows.Forms.Label
        Me.lblXr = New System.Windows.Forms.Label
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudBatch, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudAppliedOn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudXr, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudYr, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudY, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudX, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmbTypeOffset
        '
        Me.cmbTypeOffset.AccessibleName = "OffsetType"
        Me.cmbTypeOffset.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTypeOffset.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbTypeOffset.Items.AddRange(New Object() {"ADJUSTMENT", "INPUT", "FIXED"})
        Me.cmbTypeOffset.Location = New System.Drawing.Point(475, 14)
        Me.cmbTypeOffset.Name = "cmbTypeOffset"
        Me.cmbTypeOffset.Size = New System.Drawing.Size(120, 24)
        Me.cmbTypeOffset.TabIndex = 5
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = Images.batch
        Me.PictureBox1.Location = New System.Drawing.Point(610, 11)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(30, 30)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 6
        Me.PictureBox1.TabStop = False
        '
        'nudBatch
        '
        Me.nudBatch.AccessibleName = "Batch"
        Me.nudBatch.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudBatch.Location = New System.Drawing.Point(642, 16)
        Me.nudBatch.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.nudBatch.Name = "nudBatch"
        Me.nudBatch.Size = New System.Drawing.Size(55, 22)
        Me.nudBatch.TabIndex = 6
        Me.nudBatch.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = Images.nbblocks
        Me.PictureBox2.Location = New System.Drawing.Point(710, 11)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(30, 30)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox2.TabIndex = 8
        Me.PictureBox2.TabStop = False
        '
        'nudAppliedOn
        '
        Me.nudAppliedOn.AccessibleName = "ApplyToNBlocks"
        Me.nudAppliedOn.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudAppliedOn.Location = New System.Drawing.Point(742, 15)
        Me.nudAppliedOn.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.nudAppliedOn.Name = "nudAppliedOn"
        Me.nudAppliedOn.Size = New System.Drawing.Size(55, 22)
        Me.nudAppliedOn.TabIndex = 7
        Me.nudAppliedOn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'nudXr
        '
        Me.nudXr.AccessibleName = "XReferenceCoordinate"
        Me.nudXr.DecimalPlaces = 2
        Me.nudXr.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudXr.Location = New System.Drawing.Point(837, 14)
        Me.nudXr.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.nudXr.Name = "nudXr"
        Me.nudXr.Size = New System.Drawing.Size(70, 22)
        Me.nudXr.TabIndex = 8
        Me.nudXr.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'nudYr
        '
        Me.nudYr.AccessibleName = "YReferenceCoordinate"
        Me.nudYr.DecimalPlaces = 2
        Me.nudYr.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudYr.Location = New System.Drawing.Point(942, 15)
        Me.nudYr.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.nudYr.Name = "nudYr"
        Me.nudYr.Size = New System.Drawing.Size(69, 22)
        Me.nudYr.TabIndex = 9
        Me.nudYr.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblYr
        '
        Me.lblYr.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblYr.Location = New System.Drawing.Point(915, 14)
        Me.lblYr.Name = "lblYr"
        Me.lblYr.Size = New System.Drawing.Size(30, 25)
        Me.lblYr.TabIndex = 13
        Me.lblYr.Text = "Yr"
        '
        'nudY
        '
        Me.nudY.AccessibleName = "YCoordinate"
        Me.nudY.DecimalPlaces = 2
        Me.nudY.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudY.Location = New System.Drawing.Point(1145, 15)
        Me.nudY.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.nudY.Name = "nudY"
        Me.nudY.Size = New System.Drawing.Size(70, 22)
        Me.nudY.TabIndex = 11
        Me.nudY.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nudY.Visible = False
        '
        'lblY
        '
        Me.lblY.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblY.Location = New System.Drawing.Point(1120, 14)
        Me.lblY.Name = "lblY"
        Me.lblY.Size = New System.Drawing.Size(30, 25)
        Me.lblY.TabIndex = 15
        Me.lblY.Text = "Y"
        Me.lblY.Visible = False
        '
        'nudX
        '
        Me.nudX.AccessibleName = "XCoordinate"
        Me.nudX.DecimalPlaces = 2
        Me.nudX.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudX.Location = New System.Drawing.Point(1045, 15)
        Me.nudX.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.nudX.Name = "nudX"
        Me.nudX.Size = New System.Drawing.Size(70, 22)
        Me.nudX.TabIndex = 10
        Me.nudX.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nudX.Visible = False
        '
        'lblX
        '
        Me.lblX.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblX.Location = New System.Drawing.Point(1020, 14)
        Me.lblX.Name = "lblX"
        Me.lblX.Size = New System.Drawing.Size(30, 25)
        Me.lblX.TabIndex = 14
        Me.lblX.Text = "X"
        Me.lblX.Visible = False
        '
        'lblXr
        '
        Me.lblXr.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblXr.Location = New System.Drawing.Point(810, 14)
        Me.lblXr.Name = "lblXr"
        Me.lblXr.Size = New System.Drawing.Size(30, 25)
        Me.lblXr.TabIndex = 12
        Me.lblXr.Text = "Xr"
        '
        'COffsetBlock
        '
        Me.Controls.Add(Me.nudY)
        Me.Controls.Add(Me.lblY)
        Me.Controls.Add(Me.nudX)
        Me.Controls.Add(Me.lblX)
        Me.Controls.Add(Me.nudYr)
        Me.Controls.Add(Me.lblYr)
        Me.Controls.Add(Me.nudXr)
        Me.Controls.Add(Me.lblXr)
        Me.Controls.Add(Me.nudAppliedOn)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.nudBatch)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.cmbTypeOffset)
        Me.Name = "COffsetBlock"
        Me.Size = New System.Drawing.Size(1220, 53)
        Me.Controls.SetChildIndex(Me.cmbTypeOffset, 0)
        Me.Controls.SetChildIndex(Me.PictureBox1, 0)
        Me.Controls.SetChildIndex(Me.nudBatch, 0)
        Me.Controls.SetChildIndex(Me.PictureBox2, 0)
        Me.Controls.SetChildIndex(Me.nudAppliedOn, 0)
        Me.Controls.SetChildIndex(Me.lblXr, 0)
        Me.Controls.SetChildIndex(Me.nudXr, 0)
        Me.Controls.SetChildIndex(Me.lblYr, 0)
        Me.Controls.SetChildIndex(Me.nudYr, 0)
        Me.Controls.SetChildIndex(Me.lblX, 0)
        Me.Controls.SetChildIndex(Me.nudX, 0)
        Me.Controls.SetChildIndex(Me.lblY, 0)
        Me.Controls.SetChildIndex(Me.nudY, 0)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudBatch, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudAppliedOn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudXr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudYr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudY, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudX, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
