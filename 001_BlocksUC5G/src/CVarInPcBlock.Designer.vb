Partial Class CVarInPcBlock
    Inherits BlocksUC5G.GenBlock

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    Friend WithEvents pctChecksum As System.Windows.Forms.PictureBox
    Friend WithEvents lblV As System.Windows.Forms.Label
    Friend WithEvents nupVariable As System.Windows.Forms.NumericUpDown
    Friend WithEvents nupBatch As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtComment As System.Windows.Forms.TextBox

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.nupVariable = New System.Windows.Forms.NumericUpDown()
        Me.nupBatch = New System.Windows.Forms.NumericUpDown()
        Me.pctChecksum = New System.Windows.Forms.PictureBox()
        Me.lblV = New System.Windows.Forms.Label()
        Me.txtComment = New System.Windows.Forms.TextBox()
        CType(Me.nupVariable, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nupBatch, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctChecksum, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'nupVariable
        '
        Me.nupVariable.AccessibleName = "VariableNumber"
        Me.nupVariable.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nupVariable.Location = New System.Drawing.Point(511, 15)
        Me.nupVariable.Name = "nupVariable"
        Me.nupVariable.Size = New System.Drawing.Size(45, 22)
        Me.nupVariable.TabIndex = 5
        Me.nupVariable.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'nupBatch
        '
        Me.nupBatch.AccessibleName = "Batch"
        Me.nupBatch.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nupBatch.Location = New System.Drawing.Point(607, 15)
        Me.nupBatch.Name = "nupBatch"
        Me.nupBatch.Size = New System.Drawing.Size(40, 22)
        Me.nupBatch.TabIndex = 7
        Me.nupBatch.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nupBatch.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'pctChecksum
        '
        Me.pctChecksum.Image = Images.batch
        Me.pctChecksum.Location = New System.Drawing.Point(575, 11)
        Me.pctChecksum.Name = "pctChecksum"
        Me.pctChecksum.Size = New System.Drawing.Size(30, 30)
        Me.pctChecksum.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pctChecksum.TabIndex = 6
        Me.pctChecksum.TabStop = False
        '
        'lblV
        '
        Me.lblV.AutoSize = True
        Me.lblV.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblV.Location = New System.Drawing.Point(475, 16)
        Me.lblV.Name = "lblV"
        Me.lblV.Size = New System.Drawing.Size(36, 20)
        Me.lblV.TabIndex = 7
        Me.lblV.Text = "V ="
        '
        'txtComment
        '
        Me.txtComment.AccessibleName = "TextToDisplay"
        Me.txtComment.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtComment.Location = New System.Drawing.Point(665, 15)
        Me.txtComment.MaxLength = 255
        Me.txtComment.Name = "txtComment"
        Me.txtComment.Size = New System.Drawing.Size(382, 22)
        Me.txtComment.TabIndex = 8
        '
        'CVarInPcBlock
        '
        Me.Controls.Add(Me.txtComment)
        Me.Controls.Add(Me.lblV)
        Me.Controls.Add(Me.pctChecksum)
        Me.Controls.Add(Me.nupBatch)
        Me.Controls.Add(Me.nupVariable)
        Me.Name = "CVarInPcBlock"
        Me.Size = New System.Drawing.Size(1050, 53)
        Me.Controls.SetChildIndex(Me.nupVariable, 0)
        Me.Controls.SetChildIndex(Me.nupBatch, 0)
        Me.Controls.SetChildIndex(Me.pctChecksum, 0)
        Me.Controls.SetChildIndex(Me.lblV, 0)
        Me.Controls.SetChildIndex(Me.txtComment, 0)
        CType(Me.nupVariable, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nupBatch, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctChecksum, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
