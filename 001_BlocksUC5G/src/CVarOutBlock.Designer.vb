<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CVarOutBlock
    Inherits GenBlock

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblV As System.Windows.Forms.Label
    Friend WithEvents nupVariable As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkUseFileVariables As System.Windows.Forms.CheckBox
    Friend WithEvents nudBatch As System.Windows.Forms.NumericUpDown
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents chkCarriageReturn As System.Windows.Forms.CheckBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.nupVariable = New System.Windows.Forms.NumericUpDown()
        Me.lblV = New System.Windows.Forms.Label()
        Me.chkUseFileVariables = New System.Windows.Forms.CheckBox()
        Me.chkCarriageReturn = New System.Windows.Forms.CheckBox()
        Me.nudBatch = New System.Windows.Forms.NumericUpDown()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        CType(Me.nupVariable, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudBatch, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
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
        'chkUseFileVariables
        '
        Me.chkUseFileVariables.AccessibleName = "ActivateDeactivateFileVariables"
        Me.chkUseFileVariables.Image = Global.BlocksUC5G.My.Resources.Images.filevariable
        Me.chkUseFileVariables.Location = New System.Drawing.Point(565, 4)
        Me.chkUseFileVariables.Name = "chkUseFileVariables"
        Me.chkUseFileVariables.Size = New System.Drawing.Size(46, 44)
        Me.chkUseFileVariables.TabIndex = 8
        '
        'chkCarriageReturn
        '
        Me.chkCarriageReturn.AccessibleName = "SendCarriageReturnEndString"
        Me.chkCarriageReturn.Image = Global.BlocksUC5G.My.Resources.Images.carriagereturn
        Me.chkCarriageReturn.Location = New System.Drawing.Point(728, 8)
        Me.chkCarriageReturn.Name = "chkCarriageReturn"
        Me.chkCarriageReturn.Size = New System.Drawing.Size(46, 38)
        Me.chkCarriageReturn.TabIndex = 9
        '
        'nudBatch
        '
        Me.nudBatch.AccessibleName = "Batch"
        Me.nudBatch.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.nudBatch.Location = New System.Drawing.Point(662, 16)
        Me.nudBatch.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.nudBatch.Name = "nudBatch"
        Me.nudBatch.Size = New System.Drawing.Size(51, 22)
        Me.nudBatch.TabIndex = 68
        Me.nudBatch.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = Global.BlocksUC5G.My.Resources.Images.batch
        Me.PictureBox1.Location = New System.Drawing.Point(626, 12)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(30, 30)
        Me.PictureBox1.TabIndex = 67
        Me.PictureBox1.TabStop = False
        '
        'CVarOutBlock
        '
        Me.Controls.Add(Me.nudBatch)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.chkCarriageReturn)
        Me.Controls.Add(Me.chkUseFileVariables)
        Me.Controls.Add(Me.lblV)
        Me.Controls.Add(Me.nupVariable)
        Me.Name = "CVarOutBlock"
        Me.Size = New System.Drawing.Size(779, 53)
        Me.Controls.SetChildIndex(Me.nupVariable, 0)
        Me.Controls.SetChildIndex(Me.lblV, 0)
        Me.Controls.SetChildIndex(Me.chkUseFileVariables, 0)
        Me.Controls.SetChildIndex(Me.chkCarriageReturn, 0)
        Me.Controls.SetChildIndex(Me.PictureBox1, 0)
        Me.Controls.SetChildIndex(Me.nudBatch, 0)
        CType(Me.nupVariable, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudBatch, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
