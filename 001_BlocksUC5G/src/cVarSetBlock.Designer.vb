Partial Class CVarSetBlock
    Inherits BlocksUC5G.GenBlock

    'Le UserControl remplace la méthode Dispose pour nettoyer la liste des composants.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    Friend WithEvents lblV As System.Windows.Forms.Label
    Friend WithEvents nupVariable As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkUseFileVariables As System.Windows.Forms.CheckBox
    Friend WithEvents txtText As System.Windows.Forms.TextBox
    Friend WithEvents btnText As System.Windows.Forms.Button
    Private components As System.ComponentModel.IContainer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.nupVariable = New System.Windows.Forms.NumericUpDown
        Me.lblV = New System.Windows.Forms.Label
        Me.chkUseFileVariables = New System.Windows.Forms.CheckBox
        Me.btnText = New System.Windows.Forms.Button
        Me.txtText = New System.Windows.Forms.TextBox
        CType(Me.nupVariable, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.chkUseFileVariables.Location = New System.Drawing.Point(560, 3)
        Me.chkUseFileVariables.Name = "chkUseFileVariables"
        Me.chkUseFileVariables.Size = New System.Drawing.Size(46, 46)
        Me.chkUseFileVariables.TabIndex = 8
        '
        'btnText
        '
        Me.btnText.AccessibleName = "VariableText"
        Me.btnText.BackColor = System.Drawing.Color.White
        Me.btnText.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnText.Location = New System.Drawing.Point(625, 11)
        Me.btnText.Name = "btnText"
        Me.btnText.Size = New System.Drawing.Size(300, 30)
        Me.btnText.TabIndex = 26
        Me.btnText.UseMnemonic = False
        Me.btnText.UseVisualStyleBackColor = False
        '
        'txtText
        '
        Me.txtText.AccessibleName = "VariableText"
        Me.txtText.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtText.Location = New System.Drawing.Point(625, 9)
        Me.txtText.Name = "txtText"
        Me.txtText.Size = New System.Drawing.Size(200, 31)
        Me.txtText.TabIndex = 65
        Me.txtText.Visible = False
        '
        'CVarSetBlock
        '
        Me.Controls.Add(Me.txtText)
        Me.Controls.Add(Me.btnText)
        Me.Controls.Add(Me.chkUseFileVariables)
        Me.Controls.Add(Me.lblV)
        Me.Controls.Add(Me.nupVariable)
        Me.Name = "CVarSetBlock"
        Me.Size = New System.Drawing.Size(930, 53)
        Me.Controls.SetChildIndex(Me.nupVariable, 0)
        Me.Controls.SetChildIndex(Me.lblV, 0)
        Me.Controls.SetChildIndex(Me.chkUseFileVariables, 0)
        Me.Controls.SetChildIndex(Me.btnText, 0)
        Me.Controls.SetChildIndex(Me.txtText, 0)
        CType(Me.nupVariable, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
