<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CDMCChuckBlock
    Inherits BlocksUC5G.GenBlock

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents rdbOpenChuck As System.Windows.Forms.RadioButton
    Friend WithEvents rdbCloseChuck As System.Windows.Forms.RadioButton
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.rdbCloseChuck = New System.Windows.Forms.RadioButton
        Me.rdbOpenChuck = New System.Windows.Forms.RadioButton
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rdbCloseChuck)
        Me.GroupBox1.Controls.Add(Me.rdbOpenChuck)
        Me.GroupBox1.Location = New System.Drawing.Point(475, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(340, 40)
        Me.GroupBox1.TabIndex = 4
        Me.GroupBox1.TabStop = False
        '
        'rdbCloseChuck
        '
        Me.rdbCloseChuck.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdbCloseChuck.Location = New System.Drawing.Point(185, 10)
        Me.rdbCloseChuck.Name = "rdbCloseChuck"
        Me.rdbCloseChuck.Size = New System.Drawing.Size(150, 24)
        Me.rdbCloseChuck.TabIndex = 0
        Me.rdbCloseChuck.Text = "Close chuck"
        '
        'rdbOpenChuck
        '
        Me.rdbOpenChuck.Checked = True
        Me.rdbOpenChuck.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdbOpenChuck.Location = New System.Drawing.Point(10, 10)
        Me.rdbOpenChuck.Name = "rdbOpenChuck"
        Me.rdbOpenChuck.Size = New System.Drawing.Size(150, 24)
        Me.rdbOpenChuck.TabIndex = 0
        Me.rdbOpenChuck.TabStop = True
        Me.rdbOpenChuck.Text = "Open chuck"
        '
        'CDMCChuckBlock
        '
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "CDMCChuckBlock"
        Me.Size = New System.Drawing.Size(820, 53)
        Me.Controls.SetChildIndex(Me.GroupBox1, 0)
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub 
End Class
