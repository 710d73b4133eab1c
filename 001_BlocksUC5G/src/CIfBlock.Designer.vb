Option Strict Off
Option Explicit On
Partial Class CIfBlock
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Friend WithEvents cmbBlockNumber As System.Windows.Forms.ComboBox
    Friend WithEvents cmbCondition As System.Windows.Forms.ComboBox
    Friend WithEvents cmbSign As System.Windows.Forms.ComboBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents chkTailleEnChiffres As System.Windows.Forms.CheckBox
    Friend WithEvents btnText1 As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnText2 As System.Windows.Forms.Button
    'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.cmbBlockNumber = New System.Windows.Forms.ComboBox()
        Me.cmbCondition = New System.Windows.Forms.ComboBox()
        Me.cmbSign = New System.Windows.Forms.ComboBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.chkTailleEnChiffres = New System.Windows.Forms.CheckBox()
        Me.btnText1 = New System.Windows.Forms.Button()
        Me.btnText2 = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmbBlockNumber
        '
        Me.cmbBlockNumber.AccessibleName = "JumpToBlockFalseCondition"
        Me.cmbBlockNumber.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBlockNumber.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbBlockNumber.Location = New System.Drawing.Point(1162, 12)
        Me.cmbBlockNumber.Name = "cmbBlockNumber"
        Me.cmbBlockNumber.Size = New System.Drawing.Size(50, 24)
        Me.cmbBlockNumber.TabIndex = 8
        '
        'cmbCondition
        '
        Me.cmbCondition.AccessibleName = "ConditionType"
        Me.cmbCondition.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCondition.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbCondition.Items.AddRange(New Object() {"TEXT", "LENGTH", "NUMERICAL"})
        Me.cmbCondition.Location = New System.Drawing.Point(475, 14)
        Me.cmbCondition.Name = "cmbCondition"
        Me.cmbCondition.Size = New System.Drawing.Size(95, 24)
        Me.cmbCondition.TabIndex = 4
        '
        'cmbSign
        '
        Me.cmbSign.AccessibleName = "Condition"
        Me.cmbSign.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSign.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbSign.Location = New System.Drawing.Point(815, 12)
        Me.cmbSign.Name = "cmbSign"
        Me.cmbSign.Size = New System.Drawing.Size(45, 28)
        Me.cmbSign.TabIndex = 6
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(Images.gotoblock, System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(1126, 10)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(30, 30)
        Me.PictureBox1.TabIndex = 9
        Me.PictureBox1.TabStop = False
        '
        'chkTailleEnChiffres
        '
        Me.chkTailleEnChiffres.AccessibleName = "LengthDefinedByNumber"
        Me.chkTailleEnChiffres.Location = New System.Drawing.Point(584, 14)
        Me.chkTailleEnChiffres.Name = "chkTailleEnChiffres"
        Me.chkTailleEnChiffres.Size = New System.Drawing.Size(20, 24)
        Me.chkTailleEnChiffres.TabIndex = 10
        Me.chkTailleEnChiffres.Visible = False
        '
        'btnText1
        '
        Me.btnText1.AccessibleName = "Parameter"
        Me.btnText1.BackColor = System.Drawing.Color.White
        Me.btnText1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnText1.Location = New System.Drawing.Point(610, 11)
        Me.btnText1.Name = "btnText1"
        Me.btnText1.Size = New System.Drawing.Size(200, 30)
        Me.btnText1.TabIndex = 26
        Me.btnText1.UseVisualStyleBackColor = False
        '
        'btnText2
        '
        Me.btnText2.AccessibleName = "Parameter"
        Me.btnText2.BackColor = System.Drawing.Color.White
        Me.btnText2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnText2.Location = New System.Drawing.Point(865, 11)
        Me.btnText2.Name = "btnText2"
        Me.btnText2.Size = New System.Drawing.Size(200, 30)
        Me.btnText2.TabIndex = 27
        Me.btnText2.UseMnemonic = False
        Me.btnText2.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(1080, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(40, 20)
        Me.Label1.TabIndex = 65
        Me.Label1.Text = "Else"
        '
        'CIfBlock
        '
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnText2)
        Me.Controls.Add(Me.btnText1)
        Me.Controls.Add(Me.chkTailleEnChiffres)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.cmbSign)
        Me.Controls.Add(Me.cmbCondition)
        Me.Controls.Add(Me.cmbBlockNumber)
        Me.Name = "CIfBlock"
        Me.Size = New System.Drawing.Size(1222, 53)
        Me.Controls.SetChildIndex(Me.cmbBlockNumber, 0)
        Me.Controls.SetChildIndex(Me.cmbCondition, 0)
        Me.Controls.SetChildIndex(Me.cmbSign, 0)
        Me.Controls.SetChildIndex(Me.PictureBox1, 0)
        Me.Controls.SetChildIndex(Me.chkTailleEnChiffres, 0)
        Me.Controls.SetChildIndex(Me.btnText1, 0)
        Me.Controls.SetChildIndex(Me.btnText2, 0)
        Me.Controls.SetChildIndex(Me.Label1, 0)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region 
End Class
