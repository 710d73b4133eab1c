Partial Class frmOCR
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents btnModifyXYOffsets As System.Windows.Forms.Button
    Friend WithEvents btnNewBatch As System.Windows.Forms.Button
    Friend WithEvents btnQuit As System.Windows.Forms.Button
    Friend WithEvents txtCastingSerialNumber As System.Windows.Forms.TextBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.btnModifyXYOffsets = New System.Windows.Forms.Button
        Me.btnNewBatch = New System.Windows.Forms.Button
        Me.btnQuit = New System.Windows.Forms.Button
        Me.txtCastingSerialNumber = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'btnModifyXYOffsets
        '
        Me.btnModifyXYOffsets.Location = New System.Drawing.Point(188, 80)
        Me.btnModifyXYOffsets.Name = "btnModifyXYOffsets"
        Me.btnModifyXYOffsets.Size = New System.Drawing.Size(375, 40)
        Me.btnModifyXYOffsets.TabIndex = 38
        Me.btnModifyXYOffsets.Text = "Modify X,Y Offsets"
        '
        'btnNewBatch
        '
        Me.btnNewBatch.Location = New System.Drawing.Point(0, 40)
        Me.btnNewBatch.Name = "btnNewBatch"
        Me.btnNewBatch.Size = New System.Drawing.Size(375, 40)
        Me.btnNewBatch.TabIndex = 40
        Me.btnNewBatch.Text = "New Batch"
        '
        'btnQuit
        '
        Me.btnQuit.Location = New System.Drawing.Point(376, 40)
        Me.btnQuit.Name = "btnQuit"
        Me.btnQuit.Size = New System.Drawing.Size(375, 40)
        Me.btnQuit.TabIndex = 41
        Me.btnQuit.Text = "Quit"
        '
        'txtCastingSerialNumber
        '
        Me.txtCastingSerialNumber.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCastingSerialNumber.Location = New System.Drawing.Point(0, 0)
        Me.txtCastingSerialNumber.Name = "txtCastingSerialNumber"
        Me.txtCastingSerialNumber.Size = New System.Drawing.Size(752, 38)
        Me.txtCastingSerialNumber.TabIndex = 42
        Me.txtCastingSerialNumber.Text = ""
        '
        'frmOCR
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(10, 22)
        Me.ClientSize = New System.Drawing.Size(750, 120)
        Me.ControlBox = False
        Me.Controls.Add(Me.txtCastingSerialNumber)
        Me.Controls.Add(Me.btnQuit)
        Me.Controls.Add(Me.btnNewBatch)
        Me.Controls.Add(Me.btnModifyXYOffsets)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Name = "frmOCR"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Casting Serial Number"
        Me.ResumeLayout(False)

    End Sub

End Class
