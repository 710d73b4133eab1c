Partial Class CVarInBlock
    Inherits BlocksUC5G.GenBlock

    'UserControl overrides dispose to clean up the component list.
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.nupVariable = New System.Windows.Forms.NumericUpDown
        Me.nupBatch = New System.Windows.Forms.NumericUpDown
        Me.chkChecksum = New System.Windows.Forms.CheckBox
        Me.pctChecksum = New System.Windows.Forms.PictureBox
        Me.lblV = New System.Windows.Forms.Label
        Me.chkUseFileVariables = New System.Windows.Forms.CheckBox
        Me.cmbPort = New System.Windows.Forms.ComboBox
        Me.gbTimeOut = New System.Windows.Forms.GroupBox
        Me.cmbGoTo = New System.Windows.Forms.ComboBox
        Me.pctGoTo = New System.Windows.Forms.PictureBox
        Me.lblSecond = New System.Windows.Forms.Label
        Me.nudTimeOut = New System.Windows.Forms.NumericUpDown
        Me.chkTimeOut = New System.Windows.Forms.CheckBox
        Me.chkUVT = New System.Windows.Forms.CheckBox
        CType(Me.nupVariable, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nupBatch, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctChecksum, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbTimeOut.SuspendLayout()
        CType(Me.pctGoTo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudTimeOut, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'nupVariable
        '
        Me.nupVariable.AccessibleName = "VariableNumber"
        Me.nupVariable.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nupVariable.Location = New System.Drawing.Point(651, 16)
        Me.nupVariable.Name = "nupVariable"
        Me.nupVariable.Size = New System.Drawing.Size(45, 22)
        Me.nupVariable.TabIndex = 5
        Me.nupVariable.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'nupBatch
        '
        Me.nupBatch.AccessibleName = "Batch"
        Me.nupBatch.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nupBatch.Location = New System.Drawing.Point(807, 16)
        Me.nupBatch.Name = "nupBatch"
        Me.nupBatch.Size = New System.Drawing.Size(40, 22)
        Me.nupBatch.TabIndex = 7
        Me.nupBatch.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'chkChecksum
        '
        Me.chkChecksum.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkChecksum.Location = New System.Drawing.Point(865, 15)
        Me.chkChecksum.Name = "chkChecksum"
        Me.chkChecksum.Size = New System.Drawing.Size(117, 24)
        Me.chkChecksum.TabIndex = 8
        Me.chkChecksum.Text = "Checksum"
        '
        'pctChecksum
        '
        Me.pctChecksum.Image = Images.batch
        Me.pctChecksum.Location = New System.Drawing.Point(775, 12)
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
        Me.lblV.Location = New System.Drawing.Point(615, 17)
        Me.lblV.Name = "lblV"
        Me.lblV.Size = New System.Drawing.Size(36, 20)
        Me.lblV.TabIndex = 7
        Me.lblV.Text = "V ="
        '
        'chkUseFileVariables
        '
        Me.chkUseFileVariables.AccessibleName = "ActivateDeactivateFileVariables"
        Me.chkUseFileVariables.Image = Images.filevariable
        Me.chkUseFileVariables.Location = New System.Drawing.Point(705, 6)
        Me.chkUseFileVariables.Name = "chkUseFileVariables"
        Me.chkUseFileVariables.Size = New System.Drawing.Size(46, 42)
        Me.chkUseFileVariables.TabIndex = 6
        '
        'cmbPort
        '
        Me.cmbPort.AccessibleName = "InputDevice"
        Me.cmbPort.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPort.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbPort.Location = New System.Drawing.Point(475, 15)
        Me.cmbPort.Name = "cmbPort"
        Me.cmbPort.Size = New System.Drawing.Size(121, 24)
        Me.cmbPort.TabIndex = 4
        '
        'gbTimeOut
        '
        Me.gbTimeOut.Controls.Add(Me.cmbGoTo)
        Me.gbTimeOut.Controls.Add(Me.pctGoTo)
        Me.gbTimeOut.Controls.Add(Me.lblSecond)
        Me.gbTimeOut.Controls.Add(Me.nudTimeOut)
        Me.gbTimeOut.Controls.Add(Me.chkTimeOut)
        Me.gbTimeOut.Location = New System.Drawing.Point(1059, -1)
        Me.gbTimeOut.Name = "gbTimeOut"
        Me.gbTimeOut.Size = New System.Drawing.Size(265, 48)
        Me.gbTimeOut.TabIndex = 14
        Me.gbTimeOut.TabStop = False
        '
        'cmbGoTo
        '
        Me.cmbGoTo.AccessibleName = "GoToBlockNumber"
        Me.cmbGoTo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbGoTo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbGoTo.Location = New System.Drawing.Point(182, 15)
        Me.cmbGoTo.Name = "cmbGoTo"
        Me.cmbGoTo.Size = New System.Drawing.Size(75, 24)
        Me.cmbGoTo.TabIndex = 11
        '
        'pctGoTo
        '
        Me.pctGoTo.Image = Images.gotoblock
        Me.pctGoTo.Location = New System.Drawing.Point(150, 12)
        Me.pctGoTo.Name = "pctGoTo"
        Me.pctGoTo.Size = New System.Drawing.Size(30, 30)
        Me.pctGoTo.TabIndex = 3
        Me.pctGoTo.TabStop = False
        '
        'lblSecond
        '
        Me.lblSecond.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSecond.Location = New System.Drawing.Point(116, 16)
        Me.lblSecond.Name = "lblSecond"
        Me.lblSecond.Size = New System.Drawing.Size(15, 23)
        Me.lblSecond.TabIndex = 2
        Me.lblSecond.Text = "s"
        '
        'nudTimeOut
        '
        Me.nudTimeOut.AccessibleName = "Delay"
        Me.nudTimeOut.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudTimeOut.Location = New System.Drawing.Point(54, 16)
        Me.nudTimeOut.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.nudTimeOut.Name = "nudTimeOut"
        Me.nudTimeOut.Size = New System.Drawing.Size(60, 22)
        Me.nudTimeOut.TabIndex = 10
        Me.nudTimeOut.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'chkTimeOut
        '
        Me.chkTimeOut.Image = Images.timer
        Me.chkTimeOut.Location = New System.Drawing.Point(8, 9)
        Me.chkTimeOut.Name = "chkTimeOut"
        Me.chkTimeOut.Size = New System.Drawing.Size(45, 37)
        Me.chkTimeOut.TabIndex = 9
        '
        'chkUVT
        '
        Me.chkUVT.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkUVT.Location = New System.Drawing.Point(978, 13)
        Me.chkUVT.Name = "chkUVT"
        Me.chkUVT.Size = New System.Drawing.Size(75, 24)
        Me.chkUVT.TabIndex = 65
        Me.chkUVT.Text = "U,V,T"
        '
        'CVarInBlock
        '
        Me.Controls.Add(Me.chkUVT)
        Me.Controls.Add(Me.gbTimeOut)
        Me.Controls.Add(Me.cmbPort)
        Me.Controls.Add(Me.chkUseFileVariables)
        Me.Controls.Add(Me.lblV)
        Me.Controls.Add(Me.pctChecksum)
        Me.Controls.Add(Me.chkChecksum)
        Me.Controls.Add(Me.nupBatch)
        Me.Controls.Add(Me.nupVariable)
        Me.Name = "CVarInBlock"
        Me.Size = New System.Drawing.Size(1332, 53)
        Me.Controls.SetChildIndex(Me.nupVariable, 0)
        Me.Controls.SetChildIndex(Me.nupBatch, 0)
        Me.Controls.SetChildIndex(Me.chkChecksum, 0)
        Me.Controls.SetChildIndex(Me.pctChecksum, 0)
        Me.Controls.SetChildIndex(Me.lblV, 0)
        Me.Controls.SetChildIndex(Me.chkUseFileVariables, 0)
        Me.Controls.SetChildIndex(Me.cmbPort, 0)
        Me.Controls.SetChildIndex(Me.gbTimeOut, 0)
        Me.Controls.SetChildIndex(Me.chkUVT, 0)
        CType(Me.nupVariable, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nupBatch, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctChecksum, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbTimeOut.ResumeLayout(False)
        CType(Me.pctGoTo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudTimeOut, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents pctChecksum As System.Windows.Forms.PictureBox
    Friend WithEvents lblV As System.Windows.Forms.Label
    Friend WithEvents nupVariable As System.Windows.Forms.NumericUpDown
    Friend WithEvents nupBatch As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkChecksum As System.Windows.Forms.CheckBox
    Friend WithEvents chkUseFileVariables As System.Windows.Forms.CheckBox
    Friend WithEvents cmbPort As System.Windows.Forms.ComboBox
    Friend WithEvents gbTimeOut As System.Windows.Forms.GroupBox
    Friend WithEvents cmbGoTo As System.Windows.Forms.ComboBox
    Friend WithEvents pctGoTo As System.Windows.Forms.PictureBox
    Friend WithEvents lblSecond As System.Windows.Forms.Label
    Friend WithEvents nudTimeOut As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkUVT As System.Windows.Forms.CheckBox
    Friend WithEvents chkTimeOut As System.Windows.Forms.CheckBox

End Class
