<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmValidationBox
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
        Me.lblMarkingFile = New System.Windows.Forms.Label()
        Me.nudMarkings = New System.Windows.Forms.NumericUpDown()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.lblNumberOfMarkings = New System.Windows.Forms.Label()
        CType(Me.nudMarkings, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblMarkingFile
        '
        Me.lblMarkingFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMarkingFile.ForeColor = System.Drawing.Color.FromArgb(CType(CType(9, Byte), Integer), CType(CType(173, Byte), Integer), CType(CType(20, Byte), Integer))
        Me.lblMarkingFile.Location = New System.Drawing.Point(12, 0)
        Me.lblMarkingFile.Name = "lblMarkingFile"
        Me.lblMarkingFile.Size = New System.Drawing.Size(560, 44)
        Me.lblMarkingFile.TabIndex = 0
        Me.lblMarkingFile.Text = "Marking file"
        Me.lblMarkingFile.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblMarkingFile.Visible = False
        '
        'nudMarkings
        '
        Me.nudMarkings.Enabled = False
        Me.nudMarkings.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudMarkings.Location = New System.Drawing.Point(325, 47)
        Me.nudMarkings.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.nudMarkings.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudMarkings.Name = "nudMarkings"
        Me.nudMarkings.Size = New System.Drawing.Size(70, 26)
        Me.nudMarkings.TabIndex = 1
        Me.nudMarkings.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nudMarkings.Value = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudMarkings.Visible = False
        '
        'btnOk
        '
        Me.btnOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnOk.BackColor = System.Drawing.Color.FromArgb(CType(CType(9, Byte), Integer), CType(CType(173, Byte), Integer), CType(CType(20, Byte), Integer))
        Me.btnOk.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnOk.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOk.Location = New System.Drawing.Point(189, 83)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(100, 32)
        Me.btnOk.TabIndex = 11
        Me.btnOk.Text = "OK"
        Me.btnOk.UseVisualStyleBackColor = False
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(9, Byte), Integer), CType(CType(173, Byte), Integer), CType(CType(20, Byte), Integer))
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(295, 83)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(100, 32)
        Me.btnCancel.TabIndex = 10
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'lblNumberOfMarkings
        '
        Me.lblNumberOfMarkings.AccessibleName = "NumberOfMarkings"
        Me.lblNumberOfMarkings.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumberOfMarkings.ForeColor = System.Drawing.Color.Black
        Me.lblNumberOfMarkings.Location = New System.Drawing.Point(12, 47)
        Me.lblNumberOfMarkings.Name = "lblNumberOfMarkings"
        Me.lblNumberOfMarkings.Size = New System.Drawing.Size(307, 26)
        Me.lblNumberOfMarkings.TabIndex = 12
        Me.lblNumberOfMarkings.Text = "Number of markings"
        Me.lblNumberOfMarkings.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'frmValidationBox
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(175, Byte), Integer), CType(CType(175, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(584, 122)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblNumberOfMarkings)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.nudMarkings)
        Me.Controls.Add(Me.lblMarkingFile)
        Me.Name = "frmValidationBox"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Validation of marking cycle"
        CType(Me.nudMarkings, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblMarkingFile As System.Windows.Forms.Label
    Friend WithEvents nudMarkings As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents lblNumberOfMarkings As System.Windows.Forms.Label
End Class
