<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CWriteLineBlock
    Inherits GenBlock

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents cmbMode As System.Windows.Forms.ComboBox
    Friend WithEvents nudLines As System.Windows.Forms.NumericUpDown
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents btnText As Button
    Friend WithEvents btnFilename As Button

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.cmbMode = New System.Windows.Forms.ComboBox()
        Me.nudLines = New System.Windows.Forms.NumericUpDown()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.btnText = New System.Windows.Forms.Button()
        Me.btnFilename = New System.Windows.Forms.Button()
        CType(Me.nudLines, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmbMode
        '
        Me.cmbMode.AccessibleName = "FileFormat"
        Me.cmbMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMode.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbMode.Items.AddRange(New Object() {"ASCII", "UTF8", "HEADER+UTF8"})
        Me.cmbMode.Location = New System.Drawing.Point(475, 14)
        Me.cmbMode.Name = "cmbMode"
        Me.cmbMode.Size = New System.Drawing.Size(110, 24)
        Me.cmbMode.TabIndex = 4
        '
        'nudLines
        '
        Me.nudLines.AccessibleName = "NumberOfLinesInFile"
        Me.nudLines.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudLines.Location = New System.Drawing.Point(1252, 15)
        Me.nudLines.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.nudLines.Name = "nudLines"
        Me.nudLines.Size = New System.Drawing.Size(55, 22)
        Me.nudLines.TabIndex = 7
        Me.nudLines.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = Global.BlocksUC5G.My.Resources.Images.text
        Me.PictureBox1.Location = New System.Drawing.Point(600, 11)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(30, 30)
        Me.PictureBox1.TabIndex = 9
        Me.PictureBox1.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = Global.BlocksUC5G.My.Resources.Images.folder
        Me.PictureBox2.Location = New System.Drawing.Point(955, 11)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(30, 30)
        Me.PictureBox2.TabIndex = 10
        Me.PictureBox2.TabStop = False
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = Global.BlocksUC5G.My.Resources.Images.nblines
        Me.PictureBox3.Location = New System.Drawing.Point(1220, 11)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(30, 30)
        Me.PictureBox3.TabIndex = 11
        Me.PictureBox3.TabStop = False
        '
        'btnText
        '
        Me.btnText.AccessibleName = "TextToWrite"
        Me.btnText.BackColor = System.Drawing.Color.White
        Me.btnText.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnText.Location = New System.Drawing.Point(632, 11)
        Me.btnText.Name = "btnText"
        Me.btnText.Size = New System.Drawing.Size(310, 30)
        Me.btnText.TabIndex = 26
        Me.btnText.UseMnemonic = False
        Me.btnText.UseVisualStyleBackColor = False
        '
        'btnFilename
        '
        Me.btnFilename.AccessibleName = "FileName"
        Me.btnFilename.BackColor = System.Drawing.Color.White
        Me.btnFilename.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFilename.Location = New System.Drawing.Point(986, 11)
        Me.btnFilename.Name = "btnFilename"
        Me.btnFilename.Size = New System.Drawing.Size(220, 30)
        Me.btnFilename.TabIndex = 27
        Me.btnFilename.UseMnemonic = False
        Me.btnFilename.UseVisualStyleBackColor = False
        '
        'CWriteLineBlock
        '
        Me.Controls.Add(Me.btnFilename)
        Me.Controls.Add(Me.btnText)
        Me.Controls.Add(Me.PictureBox3)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.nudLines)
        Me.Controls.Add(Me.cmbMode)
        Me.Name = "CWriteLineBlock"
        Me.Size = New System.Drawing.Size(1310, 53)
        Me.Controls.SetChildIndex(Me.cmbMode, 0)
        Me.Controls.SetChildIndex(Me.nudLines, 0)
        Me.Controls.SetChildIndex(Me.PictureBox1, 0)
        Me.Controls.SetChildIndex(Me.PictureBox2, 0)
        Me.Controls.SetChildIndex(Me.PictureBox3, 0)
        Me.Controls.SetChildIndex(Me.btnText, 0)
        Me.Controls.SetChildIndex(Me.btnFilename, 0)
        CType(Me.nudLines, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
