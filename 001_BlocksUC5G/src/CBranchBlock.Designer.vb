<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CBranchBlock
    Inherits GenBlock

    'Overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents nupStart As System.Windows.Forms.NumericUpDown

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.nupStart = New System.Windows.Forms.NumericUpDown()
        Me.nupStop = New System.Windows.Forms.NumericUpDown()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        CType(Me.nupStart, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nupStop, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'nupStart
        '
        Me.nupStart.AccessibleName = "StartInput"
        Me.nupStart.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nupStart.Location = New System.Drawing.Point(501, 16)
        Me.nupStart.Name = "nupStart"
        Me.nupStart.Size = New System.Drawing.Size(72, 22)
        Me.nupStart.TabIndex = 6
        Me.nupStart.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'nupStop
        '
        Me.nupStop.AccessibleName = "EndInput"
        Me.nupStop.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nupStop.Location = New System.Drawing.Point(627, 16)
        Me.nupStop.Name = "nupStop"
        Me.nupStop.Size = New System.Drawing.Size(72, 22)
        Me.nupStop.TabIndex = 8
        Me.nupStop.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = Global.BlocksUC5G.My.Resources.Images.startinput
        Me.PictureBox1.Location = New System.Drawing.Point(463, 8)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox1.TabIndex = 65
        Me.PictureBox1.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = Global.BlocksUC5G.My.Resources.Images.endinput
        Me.PictureBox2.Location = New System.Drawing.Point(589, 8)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox2.TabIndex = 66
        Me.PictureBox2.TabStop = False
        '
        'CBranchBlock
        '
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.nupStop)
        Me.Controls.Add(Me.nupStart)
        Me.Name = "CBranchBlock"
        Me.Size = New System.Drawing.Size(715, 53)
        Me.Controls.SetChildIndex(Me.nupStart, 0)
        Me.Controls.SetChildIndex(Me.nupStop, 0)
        Me.Controls.SetChildIndex(Me.PictureBox1, 0)
        Me.Controls.SetChildIndex(Me.PictureBox2, 0)
        CType(Me.nupStart, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nupStop, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents nupStop As System.Windows.Forms.NumericUpDown

End Class
