Partial Class CFTPGetFileBlock
    Inherits GenBlock

    'UserControl overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents cmbType As System.Windows.Forms.ComboBox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.cmbType = New System.Windows.Forms.ComboBox()
        Me.btnTextFilename = New System.Windows.Forms.Button()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.nudBatch = New System.Windows.Forms.NumericUpDown()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudBatch, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmbType
        '
        Me.cmbType.AccessibleName = "FileTypeToDownload"
        Me.cmbType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbType.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbType.Items.AddRange(New Object() {"RENRENIA", "PO3", "LO3", "CSV", "LOG"})
        Me.cmbType.Location = New System.Drawing.Point(475, 14)
        Me.cmbType.Name = "cmbType"
        Me.cmbType.Size = New System.Drawing.Size(88, 24)
        Me.cmbType.TabIndex = 4
        '
        'btnTextFilename
        '
        Me.btnTextFilename.AccessibleName = "PathAndFilename"
        Me.btnTextFilename.BackColor = System.Drawing.Color.White
        Me.btnTextFilename.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTextFilename.Location = New System.Drawing.Point(610, 11)
        Me.btnTextFilename.Name = "btnTextFilename"
        Me.btnTextFilename.Size = New System.Drawing.Size(252, 30)
        Me.btnTextFilename.TabIndex = 26
        Me.btnTextFilename.UseMnemonic = False
        Me.btnTextFilename.UseVisualStyleBackColor = False
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = Images.text
        Me.PictureBox2.Location = New System.Drawing.Point(580, 11)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(30, 30)
        Me.PictureBox2.TabIndex = 27
        Me.PictureBox2.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = Images.batch
        Me.PictureBox1.Location = New System.Drawing.Point(885, 10)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(30, 30)
        Me.PictureBox1.TabIndex = 65
        Me.PictureBox1.TabStop = False
        '
        'nudBatch
        '
        Me.nudBatch.AccessibleName = "Batch"
        Me.nudBatch.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.nudBatch.Location = New System.Drawing.Point(921, 14)
        Me.nudBatch.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.nudBatch.Name = "nudBatch"
        Me.nudBatch.Size = New System.Drawing.Size(51, 22)
        Me.nudBatch.TabIndex = 66
        Me.nudBatch.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'CFTPGetFileBlock
        '
        Me.Controls.Add(Me.nudBatch)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.btnTextFilename)
        Me.Controls.Add(Me.cmbType)
        Me.Name = "CFTPGetFileBlock"
        Me.Size = New System.Drawing.Size(980, 53)
        Me.Controls.SetChildIndex(Me.cmbType, 0)
        Me.Controls.SetChildIndex(Me.btnTextFilename, 0)
        Me.Controls.SetChildIndex(Me.PictureBox2, 0)
        Me.Controls.SetChildIndex(Me.PictureBox1, 0)
        Me.Controls.SetChildIndex(Me.nudBatch, 0)
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudBatch, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnTextFilename As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents nudBatch As System.Windows.Forms.NumericUpDown
End Class
