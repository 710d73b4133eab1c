Partial Class CVarXYBlock
    Inherits BlocksUC5G.GenBlock

    'Descartar substituições de formulário para limpar a lista de componentes.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Exigido pelo Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents chkX As System.Windows.Forms.CheckBox
    Friend WithEvents lblSecond As System.Windows.Forms.Label
    Friend WithEvents nudVariableX As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkFileVariablesX As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents chkFileVariablesY As System.Windows.Forms.CheckBox
    Friend WithEvents chkY As System.Windows.Forms.CheckBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents nudAppliedOn As System.Windows.Forms.NumericUpDown
    Friend WithEvents gbX As System.Windows.Forms.GroupBox
    Friend WithEvents gbY As System.Windows.Forms.GroupBox
    Friend WithEvents nudVariableY As System.Windows.Forms.NumericUpDown

    'OBSERVAÇÃO: O procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.chkX = New System.Windows.Forms.CheckBox()
        Me.gbX = New System.Windows.Forms.GroupBox()
        Me.lblSecond = New System.Windows.Forms.Label()
        Me.nudVariableX = New System.Windows.Forms.NumericUpDown()
        Me.chkFileVariablesX = New System.Windows.Forms.CheckBox()
        Me.gbY = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.nudVariableY = New System.Windows.Forms.NumericUpDown()
        Me.chkFileVariablesY = New System.Windows.Forms.CheckBox()
        Me.chkY = New System.Windows.Forms.CheckBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.nudAppliedOn = New System.Windows.Forms.NumericUpDown()
        Me.gbX.SuspendLayout()
        CType(Me.nudVariableX, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbY.SuspendLayout()
        CType(Me.nudVariableY, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudAppliedOn, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'chkX
        '
        Me.chkX.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkX.Location = New System.Drawing.Point(475, 14)
        Me.chkX.Name = "chkX"
        Me.chkX.Size = New System.Drawing.Size(35, 24)
        Me.chkX.TabIndex = 5
        Me.chkX.Text = "X"
        '
        'gbX
        '
        Me.gbX.Controls.Add(Me.lblSecond)
        Me.gbX.Controls.Add(Me.nudVariableX)
        Me.gbX.Controls.Add(Me.chkFileVariablesX)
        Me.gbX.Location = New System.Drawing.Point(515, -3)
        Me.gbX.Name = "gbX"
        Me.gbX.Size = New System.Drawing.Size(165, 50)
        Me.gbX.TabIndex = 100
        Me.gbX.TabStop = False
        '
        'lblSecond
        '
        Me.lblSecond.AutoSize = True
        Me.lblSecond.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lblSecond.Location = New System.Drawing.Point(60, 16)
        Me.lblSecond.Name = "lblSecond"
        Me.lblSecond.Size = New System.Drawing.Size(36, 20)
        Me.lblSecond.TabIndex = 101
        Me.lblSecond.Text = "V ="
        '
        'nudVariableX
        '
        Me.nudVariableX.AccessibleName = "VariableNumber"
        Me.nudVariableX.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudVariableX.Location = New System.Drawing.Point(96, 15)
        Me.nudVariableX.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.nudVariableX.Name = "nudVariableX"
        Me.nudVariableX.Size = New System.Drawing.Size(60, 22)
        Me.nudVariableX.TabIndex = 7
        Me.nudVariableX.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'chkFileVariablesX
        '
        Me.chkFileVariablesX.AccessibleName = "ActivateDeactivateFileVariables"
        Me.chkFileVariablesX.Image = Images.filevariable
        Me.chkFileVariablesX.Location = New System.Drawing.Point(8, 8)
        Me.chkFileVariablesX.Name = "chkFileVariablesX"
        Me.chkFileVariablesX.Size = New System.Drawing.Size(46, 40)
        Me.chkFileVariablesX.TabIndex = 6
        '
        'gbY
        '
        Me.gbY.Controls.Add(Me.Label1)
        Me.gbY.Controls.Add(Me.nudVariableY)
        Me.gbY.Controls.Add(Me.chkFileVariablesY)
        Me.gbY.Location = New System.Drawing.Point(740, -3)
        Me.gbY.Name = "gbY"
        Me.gbY.Size = New System.Drawing.Size(165, 50)
        Me.gbY.TabIndex = 102
        Me.gbY.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label1.Location = New System.Drawing.Point(60, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(36, 20)
        Me.Label1.TabIndex = 103
        Me.Label1.Text = "V ="
        '
        'nudVariableY
        '
        Me.nudVariableY.AccessibleName = "VariableNumber"
        Me.nudVariableY.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudVariableY.Location = New System.Drawing.Point(96, 15)
        Me.nudVariableY.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.nudVariableY.Name = "nudVariableY"
        Me.nudVariableY.Size = New System.Drawing.Size(60, 22)
        Me.nudVariableY.TabIndex = 10
        Me.nudVariableY.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'chkFileVariablesY
        '
        Me.chkFileVariablesY.AccessibleName = "ActivateDeactivateFileVariables"
        Me.chkFileVariablesY.Image = Images.filevariable
        Me.chkFileVariablesY.Location = New System.Drawing.Point(8, 8)
        Me.chkFileVariablesY.Name = "chkFileVariablesY"
        Me.chkFileVariablesY.Size = New System.Drawing.Size(46, 40)
        Me.chkFileVariablesY.TabIndex = 9
        '
        'chkY
        '
        Me.chkY.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkY.Location = New System.Drawing.Point(700, 14)
        Me.chkY.Name = "chkY"
        Me.chkY.Size = New System.Drawing.Size(35, 24)
        Me.chkY.TabIndex = 8
        Me.chkY.Text = "Y"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = Images.nbblocks
        Me.PictureBox1.Location = New System.Drawing.Point(925, 11)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(30, 30)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 9
        Me.PictureBox1.TabStop = False
        '
        'nudAppliedOn
        '
        Me.nudAppliedOn.AccessibleName = "ApplyToNBlocks"
        Me.nudAppliedOn.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudAppliedOn.Location = New System.Drawing.Point(957, 15)
        Me.nudAppliedOn.Name = "nudAppliedOn"
        Me.nudAppliedOn.Size = New System.Drawing.Size(64, 22)
        Me.nudAppliedOn.TabIndex = 11
        Me.nudAppliedOn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'CVarXYBlock
        '
        Me.Controls.Add(Me.nudAppliedOn)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.gbX)
        Me.Controls.Add(Me.chkX)
        Me.Controls.Add(Me.gbY)
        Me.Controls.Add(Me.chkY)
        Me.Name = "CVarXYBlock"
        Me.Size = New System.Drawing.Size(1025, 53)
        Me.Controls.SetChildIndex(Me.chkY, 0)
        Me.Controls.SetChildIndex(Me.gbY, 0)
        Me.Controls.SetChildIndex(Me.chkX, 0)
        Me.Controls.SetChildIndex(Me.gbX, 0)
        Me.Controls.SetChildIndex(Me.PictureBox1, 0)
        Me.Controls.SetChildIndex(Me.nudAppliedOn, 0)
        Me.gbX.ResumeLayout(False)
        Me.gbX.PerformLayout()
        CType(Me.nudVariableX, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbY.ResumeLayout(False)
        Me.gbY.PerformLayout()
        CType(Me.nudVariableY, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudAppliedOn, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
