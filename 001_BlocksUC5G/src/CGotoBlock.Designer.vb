Imports System.ComponentModel
Partial Class CGotoBlock
    Inherits GenBlock

    Private components As IContainer
    Friend WithEvents cmbBlockNumber As System.Windows.Forms.ComboBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.cmbBlockNumber = New System.Windows.Forms.ComboBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmbBlockNumber
        '
        Me.cmbBlockNumber.AccessibleName = "GoToBlockNumber"
        Me.cmbBlockNumber.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBlockNumber.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbBlockNumber.Location = New System.Drawing.Point(508, 14)
        Me.cmbBlockNumber.Name = "cmbBlockNumber"
        Me.cmbBlockNumber.Size = New System.Drawing.Size(68, 24)
        Me.cmbBlockNumber.TabIndex = 4
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = Images.gotoblock
        Me.PictureBox1.Location = New System.Drawing.Point(475, 11)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(30, 30)
        Me.PictureBox1.TabIndex = 5
        Me.PictureBox1.TabStop = False
        '
        'CGotoBlock
        '
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.cmbBlockNumber)
        Me.Name = "CGotoBlock"
        Me.Size = New System.Drawing.Size(788, 53)
        Me.Controls.SetChildIndex(Me.cmbBlockNumber, 0)
        Me.Controls.SetChildIndex(Me.PictureBox1, 0)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()


    End Sub
End Class
