Partial Class frmBatchCharactersSelection
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents gbIntegratedBatchCharactersPosition As System.Windows.Forms.GroupBox
    Friend WithEvents rdbAtRightBarcode As System.Windows.Forms.RadioButton
    Friend WithEvents rdbAtLeftBarcode As System.Windows.Forms.RadioButton
    Friend WithEvents nudNumberCharacters As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblNumberCharacters As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOk = New System.Windows.Forms.Button
        Me.gbIntegratedBatchCharactersPosition = New System.Windows.Forms.GroupBox
        Me.nudNumberCharacters = New System.Windows.Forms.NumericUpDown
        Me.lblNumberCharacters = New System.Windows.Forms.Label
        Me.rdbAtLeftBarcode = New System.Windows.Forms.RadioButton
        Me.rdbAtRightBarcode = New System.Windows.Forms.RadioButton
        Me.gbIntegratedBatchCharactersPosition.SuspendLayout()
        CType(Me.nudNumberCharacters, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(9, Byte), Integer), CType(CType(173, Byte), Integer), CType(CType(20, Byte), Integer))
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(192, 128)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(168, 32)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'btnOk
        '
        Me.btnOk.BackColor = System.Drawing.Color.FromArgb(CType(CType(9, Byte), Integer), CType(CType(173, Byte), Integer), CType(CType(20, Byte), Integer))
        Me.btnOk.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnOk.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOk.Location = New System.Drawing.Point(8, 128)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(168, 32)
        Me.btnOk.TabIndex = 3
        Me.btnOk.Text = "Ok"
        Me.btnOk.UseVisualStyleBackColor = False
        '
        'gbIntegratedBatchCharactersPosition
        '
        Me.gbIntegratedBatchCharactersPosition.Controls.Add(Me.nudNumberCharacters)
        Me.gbIntegratedBatchCharactersPosition.Controls.Add(Me.lblNumberCharacters)
        Me.gbIntegratedBatchCharactersPosition.Controls.Add(Me.rdbAtLeftBarcode)
        Me.gbIntegratedBatchCharactersPosition.Controls.Add(Me.rdbAtRightBarcode)
        Me.gbIntegratedBatchCharactersPosition.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbIntegratedBatchCharactersPosition.Location = New System.Drawing.Point(8, 8)
        Me.gbIntegratedBatchCharactersPosition.Name = "gbIntegratedBatchCharactersPosition"
        Me.gbIntegratedBatchCharactersPosition.Size = New System.Drawing.Size(350, 112)
        Me.gbIntegratedBatchCharactersPosition.TabIndex = 5
        Me.gbIntegratedBatchCharactersPosition.TabStop = False
        Me.gbIntegratedBatchCharactersPosition.Text = "Integrated batch characters position"
        '
        'nudNumberCharacters
        '
        Me.nudNumberCharacters.Location = New System.Drawing.Point(288, 80)
        Me.nudNumberCharacters.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudNumberCharacters.Name = "nudNumberCharacters"
        Me.nudNumberCharacters.Size = New System.Drawing.Size(56, 22)
        Me.nudNumberCharacters.TabIndex = 3
        Me.nudNumberCharacters.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'lblNumberCharacters
        '
        Me.lblNumberCharacters.Location = New System.Drawing.Point(8, 80)
        Me.lblNumberCharacters.Name = "lblNumberCharacters"
        Me.lblNumberCharacters.Size = New System.Drawing.Size(272, 23)
        Me.lblNumberCharacters.TabIndex = 2
        Me.lblNumberCharacters.Text = "Number of characters"
        Me.lblNumberCharacters.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'rdbAtLeftBarcode
        '
        Me.rdbAtLeftBarcode.Location = New System.Drawing.Point(8, 48)
        Me.rdbAtLeftBarcode.Name = "rdbAtLeftBarcode"
        Me.rdbAtLeftBarcode.Size = New System.Drawing.Size(336, 24)
        Me.rdbAtLeftBarcode.TabIndex = 1
        Me.rdbAtLeftBarcode.Text = "At left of barcode"
        '
        'rdbAtRightBarcode
        '
        Me.rdbAtRightBarcode.Location = New System.Drawing.Point(8, 24)
        Me.rdbAtRightBarcode.Name = "rdbAtRightBarcode"
        Me.rdbAtRightBarcode.Size = New System.Drawing.Size(336, 24)
        Me.rdbAtRightBarcode.TabIndex = 0
        Me.rdbAtRightBarcode.Text = "At right of barcode"
        '
        'frmBatchCharactersSelection
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(175, Byte), Integer), CType(CType(175, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(366, 168)
        Me.ControlBox = False
        Me.Controls.Add(Me.gbIntegratedBatchCharactersPosition)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmBatchCharactersSelection"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Selection of 'Batch' characters"
        Me.gbIntegratedBatchCharactersPosition.ResumeLayout(False)
        CType(Me.nudNumberCharacters, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
