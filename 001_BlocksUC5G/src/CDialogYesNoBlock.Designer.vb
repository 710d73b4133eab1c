<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CDialogYesNoBlock
    Inherits BlocksUC5G.GenBlock

    'Component overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Component Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Component Designer
    'It can be modified using the Component Designer.
    'Do not modify it using the code editor.
    Friend WithEvents cmbBlockNumber As System.Windows.Forms.ComboBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents pctQuestion As System.Windows.Forms.PictureBox
    Friend WithEvents btnQuestion As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.cmbBlockNumber = New System.Windows.Forms.ComboBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.pctQuestion = New System.Windows.Forms.PictureBox
        Me.btnQuestion = New System.Windows.Forms.Button
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctQuestion, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmbBlockNumber
        '
        Me.cmbBlockNumber.AccessibleName = "JumpToBlockFalseCondition"
        Me.cmbBlockNumber.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBlockNumber.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbBlockNumber.Location = New System.Drawing.Point(1030, 14)
        Me.cmbBlockNumber.Name = "cmbBlockNumber"
        Me.cmbBlockNumber.Size = New System.Drawing.Size(68, 24)
        Me.cmbBlockNumber.TabIndex = 5
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = Global.BlocksUC5G.My.Resources.Images.gotoblock
        Me.PictureBox1.Location = New System.Drawing.Point(995, 11)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(30, 30)
        Me.PictureBox1.TabIndex = 5
        Me.PictureBox1.TabStop = False
        '
        'pctQuestion
        '
        Me.pctQuestion.Image = Global.BlocksUC5G.My.Resources.Images.text
        Me.pctQuestion.Location = New System.Drawing.Point(475, 11)
        Me.pctQuestion.Name = "pctQuestion"
        Me.pctQuestion.Size = New System.Drawing.Size(30, 30)
        Me.pctQuestion.TabIndex = 7
        Me.pctQuestion.TabStop = False
        '
        'btnQuestion
        '
        Me.btnQuestion.AccessibleName = "TextToDisplay"
        Me.btnQuestion.BackColor = System.Drawing.Color.White
        Me.btnQuestion.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnQuestion.Location = New System.Drawing.Point(505, 11)
        Me.btnQuestion.Name = "btnQuestion"
        Me.btnQuestion.Size = New System.Drawing.Size(476, 30)
        Me.btnQuestion.TabIndex = 26
        Me.btnQuestion.UseMnemonic = False
        Me.btnQuestion.UseVisualStyleBackColor = False
        '
        'CDialogYesNoBlock
        '
        Me.Controls.Add(Me.btnQuestion)
        Me.Controls.Add(Me.pctQuestion)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.cmbBlockNumber)
        Me.Name = "CDialogYesNoBlock"
        Me.Size = New System.Drawing.Size(1105, 53)
        Me.Controls.SetChildIndex(Me.cmbBlockNumber, 0)
        Me.Controls.SetChildIndex(Me.PictureBox1, 0)
        Me.Controls.SetChildIndex(Me.pctQuestion, 0)
        Me.Controls.SetChildIndex(Me.btnQuestion, 0)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctQuestion, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
