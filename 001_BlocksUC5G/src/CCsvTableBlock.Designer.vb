Partial Class CCsvTableBlock
    Inherits BlocksUC5G.GenBlock

    'Form overrides dispose to clean up the component list.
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
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.chkBatch = New System.Windows.Forms.CheckBox()
        Me.nudBatch = New System.Windows.Forms.NumericUpDown()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.txtSeparator = New System.Windows.Forms.TextBox()
        Me.nudFirstLine = New System.Windows.Forms.NumericUpDown()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.nudReadColumn = New System.Windows.Forms.NumericUpDown()
        Me.nudVariableRead = New System.Windows.Forms.NumericUpDown()
        Me.lblVariable = New System.Windows.Forms.Label()
        Me.chkFileVariablesRead = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.nudVariableSearch = New System.Windows.Forms.NumericUpDown()
        Me.nudSearchColumn = New System.Windows.Forms.NumericUpDown()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.chkFileVariablesSearch = New System.Windows.Forms.CheckBox()
        Me.chkErrorContinue = New System.Windows.Forms.CheckBox()
        Me.btnFilename = New System.Windows.Forms.Button()
        Me.btnTxtAppend = New System.Windows.Forms.Button()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.rbDelete = New System.Windows.Forms.RadioButton()
        Me.rbAddText = New System.Windows.Forms.RadioButton()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        CType(Me.nudBatch, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudFirstLine, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudReadColumn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudVariableRead, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudVariableSearch, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudSearchColumn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'chkBatch
        '
        Me.chkBatch.AccessibleName = "ActivateBatch"
        Me.chkBatch.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkBatch.Image = Images.nbblocks
        Me.chkBatch.Location = New System.Drawing.Point(475, 7)
        Me.chkBatch.Name = "chkBatch"
        Me.chkBatch.Size = New System.Drawing.Size(50, 31)
        Me.chkBatch.TabIndex = 5
        '
        'nudBatch
        '
        Me.nudBatch.AccessibleName = "ColumNumberBatch"
        Me.nudBatch.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudBatch.Location = New System.Drawing.Point(526, 11)
        Me.nudBatch.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.nudBatch.Name = "nudBatch"
        Me.nudBatch.Size = New System.Drawing.Size(55, 22)
        Me.nudBatch.TabIndex = 6
        Me.nudBatch.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = Images.folder
        Me.PictureBox1.Location = New System.Drawing.Point(597, 6)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 7
        Me.PictureBox1.TabStop = False
        '
        'txtSeparator
        '
        Me.txtSeparator.AccessibleName = "FieldSeparator"
        Me.txtSeparator.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSeparator.Location = New System.Drawing.Point(886, 8)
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
        Me.nudFirstLine.Location = New System.Drawing.Point(962, 11)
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
        Me.PictureBox2.Location = New System.Drawing.Point(740, 46)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox2.TabIndex = 14
        Me.PictureBox2.TabStop = False
        '
        'nudReadColumn
        '
        Me.nudReadColumn.AccessibleName = "ReadingColumn"
        Me.nudReadColumn.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudReadColumn.Location = New System.Drawing.Point(770, 49)
        Me.nudReadColumn.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.nudReadColumn.Name = "nudReadColumn"
        Me.nudReadColumn.Size = New System.Drawing.Size(55, 22)
        Me.nudReadColumn.TabIndex = 16
        Me.nudReadColumn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'nudVariableRead
        '
        Me.nudVariableRead.AccessibleName = "VariableNumber"
        Me.nudVariableRead.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudVariableRead.Location = New System.Drawing.Point(871, 49)
        Me.nudVariableRead.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.nudVariableRead.Name = "nudVariableRead"
        Me.nudVariableRead.Size = New System.Drawing.Size(55, 22)
        Me.nudVariableRead.TabIndex = 17
        Me.nudVariableRead.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblVariable
        '
        Me.lblVariable.AutoSize = True
        Me.lblVariable.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVariable.Location = New System.Drawing.Point(835, 50)
        Me.lblVariable.Name = "lblVariable"
        Me.lblVariable.Size = New System.Drawing.Size(36, 20)
        Me.lblVariable.TabIndex = 17
        Me.lblVariable.Text = "V ="
        '
        'chkFileVariablesRead
        '
        Me.chkFileVariablesRead.AccessibleName = "ActivateDeactivateFileVariables"
        Me.chkFileVariablesRead.Image = Images.filevariable
        Me.chkFileVariablesRead.Location = New System.Drawing.Point(940, 40)
        Me.chkFileVariablesRead.Name = "chkFileVariablesRead"
        Me.chkFileVariablesRead.Size = New System.Drawing.Size(49, 41)
        Me.chkFileVariablesRead.TabIndex = 18
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(575, 50)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(36, 20)
        Me.Label1.TabIndex = 22
        Me.Label1.Text = "V ="
        '
        'nudVariableSearch
        '
        Me.nudVariableSearch.AccessibleName = "VariableNumber"
        Me.nudVariableSearch.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudVariableSearch.Location = New System.Drawing.Point(611, 49)
        Me.nudVariableSearch.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.nudVariableSearch.Name = "nudVariableSearch"
        Me.nudVariableSearch.Size = New System.Drawing.Size(55, 22)
        Me.nudVariableSearch.TabIndex = 14
        Me.nudVariableSearch.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'nudSearchColumn
        '
        Me.nudSearchColumn.AccessibleName = "SearchingColumn"
        Me.nudSearchColumn.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudSearchColumn.Location = New System.Drawing.Point(509, 49)
        Me.nudSearchColumn.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.nudSearchColumn.Name = "nudSearchColumn"
        Me.nudSearchColumn.Size = New System.Drawing.Size(55, 22)
        Me.nudSearchColumn.TabIndex = 13
        Me.nudSearchColumn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = Images.search
        Me.PictureBox3.Location = New System.Drawing.Point(475, 44)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox3.TabIndex = 19
        Me.PictureBox3.TabStop = False
        '
        'chkFileVariablesSearch
        '
        Me.chkFileVariablesSearch.AccessibleName = "ActivateDeactivateFileVariables"
        Me.chkFileVariablesSearch.Image = Images.filevariable
        Me.chkFileVariablesSearch.Location = New System.Drawing.Point(670, 36)
        Me.chkFileVariablesSearch.Name = "chkFileVariablesSearch"
        Me.chkFileVariablesSearch.Size = New System.Drawing.Size(50, 49)
        Me.chkFileVariablesSearch.TabIndex = 15
        '
        'chkErrorContinue
        '
        Me.chkErrorContinue.AccessibleName = "ContinueOnError"
        Me.chkErrorContinue.Image = Images.continueiferror
        Me.chkErrorContinue.Location = New System.Drawing.Point(1000, 42)
        Me.chkErrorContinue.Name = "chkErrorContinue"
        Me.chkErrorContinue.Size = New System.Drawing.Size(51, 37)
        Me.chkErrorContinue.TabIndex = 23
        '
        'btnFilename
        '
        Me.btnFilename.AccessibleName = "FileName"
        Me.btnFilename.BackColor = System.Drawing.Color.White
        Me.btnFilename.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFilename.Location = New System.Drawing.Point(635, 6)
        Me.btnFilename.Name = "btnFilename"
        Me.btnFilename.Size = New System.Drawing.Size(200, 30)
        Me.btnFilename.TabIndex = 26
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
        Me.btnTxtAppend.TabIndex = 27
        Me.btnTxtAppend.UseMnemonic = False
        Me.btnTxtAppend.UseVisualStyleBackColor = False
        '
        'PictureBox4
        '
        Me.PictureBox4.Image = Images.separator
        Me.PictureBox4.Location = New System.Drawing.Point(850, 6)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(30, 30)
        Me.PictureBox4.TabIndex = 66
        Me.PictureBox4.TabStop = False
        '
        'PictureBox5
        '
        Me.PictureBox5.Image = Images.startline
        Me.PictureBox5.Location = New System.Drawing.Point(926, 5)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(30, 30)
        Me.PictureBox5.TabIndex = 67
        Me.PictureBox5.TabStop = False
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
        Me.GroupBox1.Location = New System.Drawing.Point(1035, -4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(251, 47)
        Me.GroupBox1.TabIndex = 70
        Me.GroupBox1.TabStop = False
        '
        'CCsvTableBlock
        '
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.PictureBox5)
        Me.Controls.Add(Me.PictureBox4)
        Me.Controls.Add(Me.btnFilename)
        Me.Controls.Add(Me.chkErrorContinue)
        Me.Controls.Add(Me.chkFileVariablesSearch)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.nudVariableSearch)
        Me.Controls.Add(Me.nudSearchColumn)
        Me.Controls.Add(Me.PictureBox3)
        Me.Controls.Add(Me.chkFileVariablesRead)
        Me.Controls.Add(Me.lblVariable)
        Me.Controls.Add(Me.nudVariableRead)
        Me.Controls.Add(Me.nudReadColumn)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.nudFirstLine)
        Me.Controls.Add(Me.txtSeparator)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.nudBatch)
        Me.Controls.Add(Me.chkBatch)
        Me.Name = "CCsvTableBlock"
        Me.Size = New System.Drawing.Size(1291, 86)
        Me.Controls.SetChildIndex(Me.chkBatch, 0)
        Me.Controls.SetChildIndex(Me.nudBatch, 0)
        Me.Controls.SetChildIndex(Me.PictureBox1, 0)
        Me.Controls.SetChildIndex(Me.txtSeparator, 0)
        Me.Controls.SetChildIndex(Me.nudFirstLine, 0)
        Me.Controls.SetChildIndex(Me.PictureBox2, 0)
        Me.Controls.SetChildIndex(Me.nudReadColumn, 0)
        Me.Controls.SetChildIndex(Me.nudVariableRead, 0)
        Me.Controls.SetChildIndex(Me.lblVariable, 0)
        Me.Controls.SetChildIndex(Me.chkFileVariablesRead, 0)
        Me.Controls.SetChildIndex(Me.PictureBox3, 0)
        Me.Controls.SetChildIndex(Me.nudSearchColumn, 0)
        Me.Controls.SetChildIndex(Me.nudVariableSearch, 0)
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.Controls.SetChildIndex(Me.chkFileVariablesSearch, 0)
        Me.Controls.SetChildIndex(Me.chkErrorContinue, 0)
        Me.Controls.SetChildIndex(Me.btnFilename, 0)
        Me.Controls.SetChildIndex(Me.PictureBox4, 0)
        Me.Controls.SetChildIndex(Me.PictureBox5, 0)
        Me.Controls.SetChildIndex(Me.GroupBox1, 0)
        CType(Me.nudBatch, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudFirstLine, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudReadColumn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudVariableRead, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudVariableSearch, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudSearchColumn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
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
    Friend WithEvents nudReadColumn As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblVariable As System.Windows.Forms.Label
    Friend WithEvents nudVariableRead As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkFileVariablesRead As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents nudVariableSearch As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudSearchColumn As System.Windows.Forms.NumericUpDown
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents nudBatch As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkFileVariablesSearch As System.Windows.Forms.CheckBox
    Friend WithEvents chkErrorContinue As System.Windows.Forms.CheckBox
    Friend WithEvents btnFilename As System.Windows.Forms.Button
    Friend WithEvents btnTxtAppend As System.Windows.Forms.Button
    Friend WithEvents rbDelete As System.Windows.Forms.RadioButton
    Friend WithEvents rbAddText As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
End Class
