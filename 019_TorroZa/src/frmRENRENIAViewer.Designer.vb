<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRENRENIAViewer
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.txtRENRENIA = New System.Windows.Forms.RichTextBox()
        Me.gbMode = New System.Windows.Forms.GroupBox()
        Me.rbHuman = New System.Windows.Forms.RadioButton()
        Me.rbMachine = New System.Windows.Forms.RadioButton()
        Me.gbMode.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtRENRENIA
        '
        Me.txtRENRENIA.BackColor = System.Drawing.Color.White
        Me.txtRENRENIA.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtRENRENIA.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRENRENIA.Location = New System.Drawing.Point(0, 0)
        Me.txtRENRENIA.Name = "txtRENRENIA"
        Me.txtRENRENIA.ReadOnly = True
        Me.txtRENRENIA.Size = New System.Drawing.Size(584, 711)
        Me.txtRENRENIA.TabIndex = 2
        Me.txtRENRENIA.Text = ""
        '
        'gbMode
        '
        Me.gbMode.Controls.Add(Me.rbHuman)
        Me.gbMode.Controls.Add(Me.rbMachine)
        Me.gbMode.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.gbMode.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbMode.Location = New System.Drawing.Point(0, 711)
        Me.gbMode.Name = "gbMode"
        Me.gbMode.Size = New System.Drawing.Size(584, 51)
        Me.gbMode.TabIndex = 0
        Me.gbMode.TabStop = False
        Me.gbMode.Text = "Mode"
        '
        'rbHuman
        '
        Me.rbHuman.AutoSize = True
        Me.rbHuman.Location = New System.Drawing.Point(168, 25)
        Me.rbHuman.Name = "rbHuman"
        Me.rbHuman.Size = New System.Drawing.Size(74, 20)
        Me.rbHuman.TabIndex = 1
        Me.rbHuman.TabStop = True
        Me.rbHuman.Text = "Human"
        Me.rbHuman.UseVisualStyleBackColor = True
        '
        'rbMachine
        '
        Me.rbMachine.AutoSize = True
        Me.rbMachine.Location = New System.Drawing.Point(12, 25)
        Me.rbMachine.Name = "rbMachine"
        Me.rbMachine.Size = New System.Drawing.Size(84, 20)
        Me.rbMachine.TabIndex = 0
        Me.rbMachine.Text = "Machine"
        Me.rbMachine.UseVisualStyleBackColor = True
        '
        'frmRENRENIAViewer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(584, 762)
        Me.Controls.Add(Me.txtRENRENIA)
        Me.Controls.Add(Me.gbMode)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRENRENIAViewer"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "RENRENIA Viewer"
        Me.gbMode.ResumeLayout(False)
        Me.gbMode.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtRENRENIA As System.Windows.Forms.RichTextBox
    Friend WithEvents gbMode As System.Windows.Forms.GroupBox
    Friend WithEvents rbHuman As System.Windows.Forms.RadioButton
    Friend WithEvents rbMachine As System.Windows.Forms.RadioButton
End Class
