Partial Class CVarBranchBlock
    Inherits BlocksUC5G.GenBlock

    'UserControl reemplaza a Dispose para limpiar la lista de componentes.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)

        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)

    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblV As System.Windows.Forms.Label
    Friend WithEvents nupVariable As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkUseFileVariables As System.Windows.Forms.CheckBox
    Friend WithEvents rdbName As System.Windows.Forms.RadioButton
    Friend WithEvents rdbID As System.Windows.Forms.RadioButton

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.nupVariable = New System.Windows.Forms.NumericUpDown()
        Me.lblV = New System.Windows.Forms.Label()
        Me.chkUseFileVariables = New System.Windows.Forms.CheckBox()
        Me.rdbName = New System.Windows.Forms.RadioButton()
        Me.rdbID = New System.Windows.Forms.RadioButton()
        CType(Me.nupVariable, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'nupVariable
        '
        Me.nupVariable.AccessibleName = "VariableNumber"
        Me.nupVariable.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nupVariable.Location = New System.Drawing.Point(511, 15)
        Me.nupVariable.Maximum = New Decimal(New Integer() {9, 0, 0, 0})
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
        Me.chkUseFileVariables.Image = CType(Images.filevariable, System.Drawing.Image)
        Me.chkUseFileVariables.Location = New System.Drawing.Point(565, 4)
        Me.chkUseFileVariables.Name = "chkUseFileVariables"
        Me.chkUseFileVariables.Size = New System.Drawing.Size(46, 44)
        Me.chkUseFileVariables.TabIndex = 8
        '
        'rdbName
        '
        Me.rdbName.AccessibleName = "SelectionByFileName"
        Me.rdbName.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdbName.Location = New System.Drawing.Point(641, 14)
        Me.rdbName.Name = "rdbName"
        Me.rdbName.Size = New System.Drawing.Size(104, 24)
        Me.rdbName.TabIndex = 9
        Me.rdbName.Text = "rdbName"
        '
        'rdbID
        '
        Me.rdbID.AccessibleName = "SelectionByFileID"
        Me.rdbID.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdbID.Location = New System.Drawing.Point(765, 14)
        Me.rdbID.Name = "rdbID"
        Me.rdbID.Size = New System.Drawing.Size(104, 24)
        Me.rdbID.TabIndex = 10
        Me.rdbID.Text = "rdbID"
        '
        'CVarBranchBlock
        '
        Me.Controls.Add(Me.rdbID)
        Me.Controls.Add(Me.rdbName)
        Me.Controls.Add(Me.chkUseFileVariables)
        Me.Controls.Add(Me.lblV)
        Me.Controls.Add(Me.nupVariable)
        Me.Name = "CVarBranchBlock"
        Me.Size = New System.Drawing.Size(1237, 53)
        Me.Controls.SetChildIndex(Me.nupVariable, 0)
        Me.Controls.SetChildIndex(Me.lblV, 0)
        Me.Controls.SetChildIndex(Me.chkUseFileVariables, 0)
        Me.Controls.SetChildIndex(Me.rdbName, 0)
        Me.Controls.SetChildIndex(Me.rdbID, 0)
        CType(Me.nupVariable, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
