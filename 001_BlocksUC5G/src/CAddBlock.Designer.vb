Partial Class CAddBlock
    Inherits GenBlock

    'UserControl overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents chkUseFileVariables As System.Windows.Forms.CheckBox
    Friend WithEvents lblV As System.Windows.Forms.Label
    Friend WithEvents nupVariable As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtParameterA As System.Windows.Forms.TextBox
    Friend WithEvents txtParameterB As System.Windows.Forms.TextBox
    Friend WithEvents ucComposedParameterA As ucComposedText
    Friend WithEvents ucComposedParameterB As ucComposedText
    Friend WithEvents Label3 As System.Windows.Forms.Label

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.chkUseFileVariables = New System.Windows.Forms.CheckBox()
        Me.lblV = New System.Windows.Forms.Label()
        Me.nupVariable = New System.Windows.Forms.NumericUpDown()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtParameterA = New System.Windows.Forms.TextBox()
        Me.txtParameterB = New System.Windows.Forms.TextBox()
        Me.ucComposedParameterA = New ucComposedText()
        Me.ucComposedParameterB = New ucComposedText()
        CType(Me.nupVariable, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'chkUseFileVariables
        '
        Me.chkUseFileVariables.AccessibleName = "ActivateDeactivateFileVariables"
        Me.chkUseFileVariables.Image = Images.filevariable
        Me.chkUseFileVariables.Location = New System.Drawing.Point(570, 6)
        Me.chkUseFileVariables.Name = "chkUseFileVariables"
        Me.chkUseFileVariables.Size = New System.Drawing.Size(46, 40)
        Me.chkUseFileVariables.TabIndex = 3
        '
        'lblV
        '
        Me.lblV.AutoSize = True
        Me.lblV.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblV.Location = New System.Drawing.Point(478, 16)
        Me.lblV.Name = "lblV"
        Me.lblV.Size = New System.Drawing.Size(36, 20)
        Me.lblV.TabIndex = 30
        Me.lblV.Text = "V ="
        '
        'nupVariable
        '
        Me.nupVariable.AccessibleName = "VariableNumber"
        Me.nupVariable.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nupVariable.Location = New System.Drawing.Point(514, 15)
        Me.nupVariable.Name = "nupVariable"
        Me.nupVariable.Size = New System.Drawing.Size(45, 22)
        Me.nupVariable.TabIndex = 2
        Me.nupVariable.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(730, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(24, 23)
        Me.Label1.TabIndex = 31
        Me.Label1.Text = "A"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(965, 15)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(24, 23)
        Me.Label2.TabIndex = 32
        Me.Label2.Text = "B"
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(635, 15)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(78, 23)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = """A + B"""
        '
        'txtParameterA
        '
        Me.txtParameterA.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtParameterA.Location = New System.Drawing.Point(757, 10)
        Me.txtParameterA.Name = "txtParameterA"
        Me.txtParameterA.Size = New System.Drawing.Size(200, 31)
        Me.txtParameterA.TabIndex = 0
        '
        'txtParameterB
        '
        Me.txtParameterB.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtParameterB.Location = New System.Drawing.Point(991, 10)
        Me.txtParameterB.Name = "txtParameterB"
        Me.txtParameterB.Size = New System.Drawing.Size(200, 31)
        Me.txtParameterB.TabIndex = 1
        '
        'ucComposedParameterA
        '
        Me.ucComposedParameterA.AutoScroll = True
        Me.ucComposedParameterA.BackColor = System.Drawing.SystemColors.Window
        Me.ucComposedParameterA.Location = New System.Drawing.Point(757, 10)
        Me.ucComposedParameterA.Name = "ucComposedParameterA"
        Me.ucComposedParameterA.Size = New System.Drawing.Size(99, 31)
        Me.ucComposedParameterA.TabIndex = 66
        '
        'ucComposedParameterB
        '
        Me.ucComposedParameterB.AutoScroll = True
        Me.ucComposedParameterB.BackColor = System.Drawing.SystemColors.Window
        Me.ucComposedParameterB.Location = New System.Drawing.Point(991, 10)
        Me.ucComposedParameterB.Name = "ucComposedParameterB"
        Me.ucComposedParameterB.Size = New System.Drawing.Size(99, 31)
        Me.ucComposedParameterB.TabIndex = 67
        '
        'CAddBlock
        '
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(28, Byte), Integer), CType(CType(28, Byte), Integer), CType(CType(28, Byte), Integer))
        Me.Controls.Add(Me.ucComposedParameterB)
        Me.Controls.Add(Me.ucComposedParameterA)
        Me.Controls.Add(Me.txtParameterB)
        Me.Controls.Add(Me.txtParameterA)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.chkUseFileVariables)
        Me.Controls.Add(Me.lblV)
        Me.Controls.Add(Me.nupVariable)
        Me.Name = "CAddBlock"
        Me.Size = New System.Drawing.Size(1204, 53)
        Me.Controls.SetChildIndex(Me.nupVariable, 0)
        Me.Controls.SetChildIndex(Me.lblV, 0)
        Me.Controls.SetChildIndex(Me.chkUseFileVariables, 0)
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.Controls.SetChildIndex(Me.Label2, 0)
        Me.Controls.SetChildIndex(Me.Label3, 0)
        Me.Controls.SetChildIndex(Me.txtParameterA, 0)
        Me.Controls.SetChildIndex(Me.txtParameterB, 0)
        Me.Controls.SetChildIndex(Me.ucComposedParameterA, 0)
        Me.Controls.SetChildIndex(Me.ucComposedParameterB, 0)
        CType(Me.nupVariable, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
