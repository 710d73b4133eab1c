<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CDelayBlock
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
    Friend WithEvents pctDelay As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents nupDelay As System.Windows.Forms.NumericUpDown
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.pctDelay = New System.Windows.Forms.PictureBox
        Me.nupDelay = New System.Windows.Forms.NumericUpDown
        Me.Label1 = New System.Windows.Forms.Label
        CType(Me.pctDelay, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nupDelay, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pctDelay
        '
        Me.pctDelay.Image = Global.BlocksUC5G.My.Resources.Images.timer
        Me.pctDelay.Location = New System.Drawing.Point(475, 11)
        Me.pctDelay.Name = "pctDelay"
        Me.pctDelay.Size = New System.Drawing.Size(30, 30)
        Me.pctDelay.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pctDelay.TabIndex = 3
        Me.pctDelay.TabStop = False
        '
        'nupDelay
        '
        Me.nupDelay.AccessibleName = "DelayInMs"
        Me.nupDelay.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nupDelay.Location = New System.Drawing.Point(506, 15)
        Me.nupDelay.Maximum = New Decimal(New Integer() {99999, 0, 0, 0})
        Me.nupDelay.Name = "nupDelay"
        Me.nupDelay.Size = New System.Drawing.Size(72, 22)
        Me.nupDelay.TabIndex = 4
        Me.nupDelay.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(584, 17)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(32, 20)
        Me.Label1.TabIndex = 65
        Me.Label1.Text = "ms"
        '
        'CDelayBlock
        '
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.nupDelay)
        Me.Controls.Add(Me.pctDelay)
        Me.Name = "CDelayBlock"
        Me.Size = New System.Drawing.Size(646, 53)
        Me.Controls.SetChildIndex(Me.pctDelay, 0)
        Me.Controls.SetChildIndex(Me.nupDelay, 0)
        Me.Controls.SetChildIndex(Me.Label1, 0)
        CType(Me.pctDelay, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nupDelay, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
