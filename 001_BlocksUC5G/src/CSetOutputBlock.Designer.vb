Partial Class CSetOutputBlock
    Inherits GenBlock

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents CMidalinCmbIO0 As TorroZa.CMidalinCombobox
    Friend WithEvents CMidalinCmbIO1 As TorroZa.CMidalinCombobox
    Friend WithEvents CMidalinCmbIO2 As TorroZa.CMidalinCombobox
    Friend WithEvents CMidalinCmbIO3 As TorroZa.CMidalinCombobox
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.CMidalinCmbIO0 = New TorroZa.CMidalinCombobox
        Me.CMidalinCmbIO1 = New TorroZa.CMidalinCombobox
        Me.CMidalinCmbIO2 = New TorroZa.CMidalinCombobox
        Me.CMidalinCmbIO3 = New TorroZa.CMidalinCombobox
        Me.lblO0 = New System.Windows.Forms.Label
        Me.lblO1 = New System.Windows.Forms.Label
        Me.lblO2 = New System.Windows.Forms.Label
        Me.lblO3 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'CMidalinCmbIO0
        '
        Me.CMidalinCmbIO0.BackColor = System.Drawing.Color.Moccasin
        Me.CMidalinCmbIO0.Location = New System.Drawing.Point(517, 14)
        Me.CMidalinCmbIO0.Name = "CMidalinCmbIO0"
        Me.CMidalinCmbIO0.Size = New System.Drawing.Size(36, 24)
        Me.CMidalinCmbIO0.TabIndex = 7
        '
        'CMidalinCmbIO1
        '
        Me.CMidalinCmbIO1.BackColor = System.Drawing.Color.Moccasin
        Me.CMidalinCmbIO1.Location = New System.Drawing.Point(603, 14)
        Me.CMidalinCmbIO1.Name = "CMidalinCmbIO1"
        Me.CMidalinCmbIO1.Size = New System.Drawing.Size(36, 24)
        Me.CMidalinCmbIO1.TabIndex = 9
        '
        'CMidalinCmbIO2
        '
        Me.CMidalinCmbIO2.BackColor = System.Drawing.Color.Moccasin
        Me.CMidalinCmbIO2.Location = New System.Drawing.Point(689, 14)
        Me.CMidalinCmbIO2.Name = "CMidalinCmbIO2"
        Me.CMidalinCmbIO2.Size = New System.Drawing.Size(36, 24)
        Me.CMidalinCmbIO2.TabIndex = 11
        '
        'CMidalinCmbIO3
        '
        Me.CMidalinCmbIO3.BackColor = System.Drawing.Color.Moccasin
        Me.CMidalinCmbIO3.Location = New System.Drawing.Point(775, 14)
        Me.CMidalinCmbIO3.Name = "CMidalinCmbIO3"
        Me.CMidalinCmbIO3.Size = New System.Drawing.Size(40, 24)
        Me.CMidalinCmbIO3.TabIndex = 13
        '
        'lblO0
        '
        Me.lblO0.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblO0.Location = New System.Drawing.Point(475, 12)
        Me.lblO0.Name = "lblO0"
        Me.lblO0.Size = New System.Drawing.Size(39, 28)
        Me.lblO0.TabIndex = 14
        Me.lblO0.Text = "O0"
        Me.lblO0.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblO1
        '
        Me.lblO1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblO1.Location = New System.Drawing.Point(556, 12)
        Me.lblO1.Name = "lblO1"
        Me.lblO1.Size = New System.Drawing.Size(44, 28)
        Me.lblO1.TabIndex = 15
        Me.lblO1.Text = "O1"
        Me.lblO1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblO2
        '
        Me.lblO2.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblO2.Location = New System.Drawing.Point(642, 12)
        Me.lblO2.Name = "lblO2"
        Me.lblO2.Size = New System.Drawing.Size(44, 28)
        Me.lblO2.TabIndex = 16
        Me.lblO2.Text = "O2"
        Me.lblO2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblO3
        '
        Me.lblO3.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblO3.Location = New System.Drawing.Point(728, 12)
        Me.lblO3.Name = "lblO3"
        Me.lblO3.Size = New System.Drawing.Size(44, 28)
        Me.lblO3.TabIndex = 17
        Me.lblO3.Text = "O3"
        Me.lblO3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CSetOutputBlock
        '
        Me.Controls.Add(Me.lblO3)
        Me.Controls.Add(Me.lblO2)
        Me.Controls.Add(Me.lblO1)
        Me.Controls.Add(Me.lblO0)
        Me.Controls.Add(Me.CMidalinCmbIO3)
        Me.Controls.Add(Me.CMidalinCmbIO2)
        Me.Controls.Add(Me.CMidalinCmbIO1)
        Me.Controls.Add(Me.CMidalinCmbIO0)
        Me.Name = "CSetOutputBlock"
        Me.Size = New System.Drawing.Size(830, 53)
        Me.Controls.SetChildIndex(Me.CMidalinCmbIO0, 0)
        Me.Controls.SetChildIndex(Me.CMidalinCmbIO1, 0)
        Me.Controls.SetChildIndex(Me.CMidalinCmbIO2, 0)
        Me.Controls.SetChildIndex(Me.CMidalinCmbIO3, 0)
        Me.Controls.SetChildIndex(Me.lblO0, 0)
        Me.Controls.SetChildIndex(Me.lblO1, 0)
        Me.Controls.SetChildIndex(Me.lblO2, 0)
        Me.Controls.SetChildIndex(Me.lblO3, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblO0 As System.Windows.Forms.Label
    Friend WithEvents lblO1 As System.Windows.Forms.Label
    Friend WithEvents lblO2 As System.Windows.Forms.Label
    Friend WithEvents lblO3 As System.Windows.Forms.Label

End Class
