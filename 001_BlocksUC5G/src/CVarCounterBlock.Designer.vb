Partial Public Class CVarCounterBlock
    Inherits GenBlock

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer
    Friend WithEvents lblK As System.Windows.Forms.Label
    Friend WithEvents nupCounter As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkFileCounters As System.Windows.Forms.CheckBox
    Friend WithEvents btnText As System.Windows.Forms.Button

    '  REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    '  Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    '  Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        nupCounter = New System.Windows.Forms.NumericUpDown()
        Me.lblK = New System.Windows.Forms.Label()
        Me.btnText = New System.Windows.Forms.Button()
        Me.chkFileCounters = New System.Windows.Forms.CheckBox()
        CType(nupCounter, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'nupCounter
        '
        nupCounter.AccessibleName = "CounterNumber"
        nupCounter.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        nupCounter.Location = New System.Drawing.Point(511, 15)
        nupCounter.Maximum = New Decimal(New Integer() {9, 0, 0, 0})
        nupCounter.Name = "nupCounter"
        nupCounter.Size = New System.Drawing.Size(45, 22)
        nupCounter.TabIndex = 5
        nupCounter.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblK
        '
        Me.lblK.AutoSize = True
        Me.lblK.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblK.Location = New System.Drawing.Point(475, 16)
        Me.lblK.Name = "lblK"
        Me.lblK.Size = New System.Drawing.Size(35, 20)
        Me.lblK.TabIndex = 7
        Me.lblK.Text = "K ="
        '
        'btnText
        '
        Me.btnText.AccessibleName = "VariableText"
        Me.btnText.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnText.BackColor = System.Drawing.Color.White
        Me.btnText.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnText.Location = New System.Drawing.Point(623, 12)
        Me.btnText.Name = "btnText"
        Me.btnText.Size = New System.Drawing.Size(362, 30)
        Me.btnText.TabIndex = 26
        Me.btnText.UseMnemonic = False
        Me.btnText.UseVisualStyleBackColor = False
        '
        'chkFileCounters
        '
        Me.chkFileCounters.AccessibleName = "ActivateDeactivateFileVariables"
        Me.chkFileCounters.Image = Global.BlocksUC5G.My.Resources.Images.filecounter
        Me.chkFileCounters.Location = New System.Drawing.Point(562, 2)
        Me.chkFileCounters.Name = "chkFileCounters"
        Me.chkFileCounters.Size = New System.Drawing.Size(55, 48)
        Me.chkFileCounters.TabIndex = 65
        '
        'CVarCounterBlock
        '
        Me.Controls.Add(Me.chkFileCounters)
        Me.Controls.Add(Me.btnText)
        Me.Controls.Add(Me.lblK)
        Me.Controls.Add(nupCounter)
        Me.Name = "CVarCounterBlock"
        Me.Size = New System.Drawing.Size(1000, 53)
        Me.Controls.SetChildIndex(nupCounter, 0)
        Me.Controls.SetChildIndex(Me.lblK, 0)
        Me.Controls.SetChildIndex(Me.btnText, 0)
        Me.Controls.SetChildIndex(Me.chkFileCounters, 0)
        CType(nupCounter, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
