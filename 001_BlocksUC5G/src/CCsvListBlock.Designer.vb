Partial Class CCsvListBlock
    Inherits GenBlock

    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents rbDelete As System.Windows.Forms.RadioButton
    Friend WithEvents rbAddText As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox

    'REQUIRED BY THE DESIGNER
    Private components As System.ComponentModel.IContainer

    'UserControl overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.chkBatch = New System.Windows.Forms.CheckBox()
        Me.nudBatch = New System.Windows.Forms.NumericUpDown()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.txtSeparator = New System.Windows.Forms.TextBox()
        Me.nudFirstLine = New System.Windows.Forms.NumericUpDown()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.nudColumn = New System.Windows.Forms.NumericUpDown()
        Me.nudVariable = New System.Windows.Forms.NumericUpDown()
        Me.lblVariable = New System.Windows.Forms.Label()
        Me.chkFileVariables = New System.Windows.Forms.CheckBox()
        Me.chkErrorContinue = New System.Windows.Forms.CheckBox()
        Me.btnFilename = New System.Windows.Forms.Button()
        Me.btnTxtAppend = New System.Windows.Forms.Button()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.rbDelete = New System.Windows.Forms.RadioButton()
        Me.rbAddText = New System.Windows.Forms.RadioButton()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        CType(Me.nudBatch, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudFirstLine, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudColumn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudVariable, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'chkBatch
        '
        Me.chkBatch.AccessibleName = "ActivateBatch"
        Me.chkBatch.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkBatch.Image = Images.nbblocks
        Me.chkBatch.Location = New System.Drawing.Point(467, 10)
        Me.chkBatch.Name = "chkBatch"
        Me.chkBatch.Size = New System.Drawing.Size(51, 33)
        Me.chkBatch.TabIndex = 5
        '
        'nudBatch
        '
        Me.nudBatch.AccessibleName = "ColumNumberBatch"
        Me.nudBatch.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudBatch.Location = New System.Drawing.Point(517, 15)
        Me.nudBatch.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.nudBatch.Name = "nudBatch"
        Me.nudBatch.Size = New System.Drawing.Size(55, 22)
        Me.nudBatch.TabIndex = 6
        Me.nudBatch.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = Images.folder
        Me.PictureBox1.Location = New System.Drawing.Point(584, 10)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(30, 30)
        Me.PictureBox1.TabIndex = 7
        Me.PictureBox1.TabStop = False
        '
        'txtSeparator
        '
        Me.txtSeparator.AccessibleName = "FieldSeparator"
        Me.txtSeparator.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSeparator.Location = New System.Drawing.Point(871, 12)
        Me.txtSeparator.MaxLength = 1
        Me.txtSeparator.Name = "txtSeparator"
        Me.txtSeparator.Size = New System.Drawing.Size(25, 26)
        Me.txtSeparator.TabIndex = 8
        Me.txtSeparator.Text = ";"
        Me.txtSeparator.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'nudFirstLine
        '
        Me.nudFirstLine.AccessibleName = "StartLineNumber"
        Me.nudFirstLine.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudFirstLine.Location = New System.Drawing.Point(947, 13)
        Me.nudFirstLine.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.nudFirstLine.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudFirstLine.Name = "nudFirstLine"
        Me.nudFirstLine.Size = New System.Drawing.Size(55, 22)
        Me.nudFirstLine.TabIndex = 9
        Me.nudFirstLine.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nudFirstLine.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = Images.text
        Me.PictureBox2.Location = New System.Drawing.Point(1284, 11)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox2.TabIndex = 14
        Me.PictureBox2.TabStop = False
        '
        'nudColumn
        '
        Me.nudColumn.AccessibleName = "ReadingColumn"
        Me.nudColumn.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudColumn.Location = New System.Drawing.Point(1318, 13)
        Me.nudColumn.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.nudColumn.Name = "nudColumn"
        Me.nudColumn.Size = New System.Drawing.Size(55, 22)
        Me.nudColumn.TabIndex = 13
        Me.nudColumn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'nudVariable
        '
        Me.nudVariable.AccessibleName = "VariableNumber"
        Me.nudVariable.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudVariable.Location = New System.Drawing.Point(1430, 13)
        Me.nudVariable.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.nudVariable.Name = "nudVariable"
        Me.nudVariable.Size = New System.Drawing.Size(55, 22)
        Me.nudVariable.TabIndex = 14
        Me.nudVariable.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblVariable
        '
        Me.lblVariable.AutoSize = True
        Me.lblVariable.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVariable.Location = New System.Drawing.Point(1388, 14)
        Me.lblVariable.Name = "lblVariable"
        Me.lblVariable.Size = New System.Drawing.Size(36, 20)
        Me.lblVariable.TabIndex = 17
        Me.lblVariable.Text = "V ="
        '
        'chkFileVariables
        '
        Me.chkFileVariables.AccessibleName = "ActivateDeactivateFileVariables"
        Me.chkFileVariables.Image = Images.filevariable
        Me.chkFileVariables.Location = New System.Drawing.Point(1491, 0)
        Me.chkFileVariables.Name = "chkFileVariables"
        Me.chkFileVariables.Size = New System.Drawing.Size(55, 48)
        Me.chkFileVariables.TabIndex = 15
        '
        'chkErrorContinue
        '
        Me.chkErrorContinue.AccessibleName = "ContinueOnError"
        Me.chkErrorContinue.Image = Images.continueiferror
        Me.chkErrorContinue.Location = New System.Drawing.Point(1552, 1)
        Me.chkErrorContinue.Name = "chkErrorContinue"
        Me.chkErrorContinue.Size = New System.Drawing.Size(51, 46)
        Me.chkErrorContinue.TabIndex = 24
        '
        'btnFilename
        '
        Me.btnFilename.AccessibleName = "FileName"
        Me.btnFilename.BackColor = System.Drawing.Color.White
        Me.btnFilename.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFilename.Location = New System.Drawing.Point(620, 10)
        Me.btnFilename.Name = "btnFilename"
        Me.btnFilename.Size = New System.Drawing.Size(200, 30)
        Me.btnFilename.TabIndex = 25
        Me.btnFilename.UseMnemonic = False
        Me.btnFilename.UseVisualStyleBackColor = False
        '
        'btnTxtAppend
        '
        Me.btnTxtAppend.AccessibleName = "MarkedLineTag"
        Me.btnTxtAppend.BackColor = System.Drawing.Color.White
        Me.btnTxtAppend.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTxtAppend.Location = New System.Drawing.Point(117, 11)
        Me.btnTxtAppend.Name = "btnTxtAppend"
        Me.btnTxtAppend.Size = New System.Drawing.Size(124, 30)
        Me.btnTxtAppend.TabIndex = 26
        Me.btnTxtAppend.UseMnemonic = False
        Me.btnTxtAppend.UseVisualStyleBackColor = False
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = Images.separator
        Me.PictureBox3.Location = New System.Drawing.Point(835, 10)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(30, 30)
        Me.PictureBox3.TabIndex = 65
        Me.PictureBox3.TabStop = False
        '
        'PictureBox4
        '
        Me.PictureBox4.Image = Images.startline
        Me.PictureBox4.Location = New System.Drawing.Point(911, 10)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(30, 30)
        Me.PictureBox4.TabIndex = 66
        Me.PictureBox4.TabStop = False
        '
        'rbDelete
        '
        Me.rbDelete.AccessibleName = "DeleteMarkedLine"
        Me.rbDelete.AutoSize = True
        Me.rbDelete.Image = Images.trash
        Me.rbDelete.Location = New System.Drawing.Point(6, 9)
        Me.rbDelete.Name = "rbDelete"
        Me.rbDelete.Size = New System.Drawing.Size(46, 32)
        Me.rbDelete.TabIndex = 67
        Me.rbDelete.TabStop = True
        Me.rbDelete.UseVisualStyleBackColor = True
        '
        'rbAddText
        '
        Me.rbAddText.AccessibleName = "AddTagEndOfLine"
        Me.rbAddText.AutoSize = True
        Me.rbAddText.Image = Images.quality
        Me.rbAddText.Location = New System.Drawing.Point(67, 10)
        Me.rbAddText.Name = "rbAddText"
        Me.rbAddText.Size = New System.Drawing.Size(44, 30)
        Me.rbAddText.TabIndex = 68
        Me.rbAddText.TabStop = True
        Me.rbAddText.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rbDelete)
        Me.GroupBox1.Controls.Add(Me.rbAddText)
        Me.GroupBox1.Controls.Add(Me.btnTxtAppend)
        Me.GroupBox1.Location = New System.Drawing.Point(1018, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(251, 47)
        Me.GroupBox1.TabIndex = 69
        Me.GroupBox1.TabStop = False
        '
        'CCsvListBlock
        '
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.PictureBox4)
        Me.Controls.Add(Me.PictureBox3)
        Me.Controls.Add(Me.btnFilename)
        Me.Controls.Add(Me.chkErrorContinue)
        Me.Controls.Add(Me.chkFileVariables)
        Me.Controls.Add(Me.lblVariable)
        Me.Controls.Add(Me.nudVariable)
        Me.Controls.Add(Me.nudColumn)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.nudFirstLine)
        Me.Controls.Add(Me.txtSeparator)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.nudBatch)
        Me.Controls.Add(Me.chkBatch)
        Me.Name = "CCsvListBlock"
        Me.Size = New System.Drawing.Size(1609, 53)
        Me.Controls.SetChildIndex(Me.chkBatch, 0)
        Me.Controls.SetChildIndex(Me.nudBatch, 0)
        Me.Controls.SetChildIndex(Me.PictureBox1, 0)
        Me.Controls.SetChildIndex(Me.txtSeparator, 0)
        Me.Controls.SetChildIndex(Me.nudFirstLine, 0)
        Me.Controls.SetChildIndex(Me.PictureBox2, 0)
        Me.Controls.SetChildIndex(Me.nudColumn, 0)
        Me.Controls.SetChildIndex(Me.nudVariable, 0)
        Me.Controls.SetChildIndex(Me.lblVariable, 0)
        Me.Controls.SetChildIndex(Me.chkFileVariables, 0)
        Me.Controls.SetChildIndex(Me.chkErrorContinue, 0)
        Me.Controls.SetChildIndex(Me.btnFilename, 0)
        Me.Controls.SetChildIndex(Me.PictureBox3, 0)
        Me.Controls.SetChildIndex(Me.PictureBox4, 0)
        Me.Controls.SetChildIndex(Me.GroupBox1, 0)
        CType(Me.nudBatch, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudFirstLine, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudColumn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudVariable, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents chkBatch As System.Windows.Forms.CheckBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents txtSeparator As System.Windows.Forms.TextBox
    Friend WithEvents nudFirstLine As System.Windows.Forms.NumericUpDown
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents nudVariable As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblVariable As System.Windows.Forms.Label
    Friend WithEvents chkFileVariables As System.Windows.Forms.CheckBox
    Friend WithEvents nudBatch As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudColumn As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkErrorContinue As System.Windows.Forms.CheckBox
    Friend WithEvents btnFilename As System.Windows.Forms.Button
    Friend WithEvents btnTxtAppend As System.Windows.Forms.Button

End Class
