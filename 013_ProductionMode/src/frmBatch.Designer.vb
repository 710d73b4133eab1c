Partial Class frmBatch
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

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

    Friend WithEvents chkSaveLastInputedBatch As System.Windows.Forms.CheckBox
    Friend WithEvents ofdMarkingFiles As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ofdMarkingFilesLibrary As System.Windows.Forms.OpenFileDialog
    Friend WithEvents sfdMarkingFilesLibrary As System.Windows.Forms.SaveFileDialog
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents nudNumberOfMarkings As System.Windows.Forms.NumericUpDown

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer. 
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.ofdMarkingFiles = New System.Windows.Forms.OpenFileDialog()
        Me.ofdMarkingFilesLibrary = New System.Windows.Forms.OpenFileDialog()
        Me.sfdMarkingFilesLibrary = New System.Windows.Forms.SaveFileDialog()
        Me.nudNumberOfMarkings = New System.Windows.Forms.NumericUpDown()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.chkSaveLastInputedBatch = New System.Windows.Forms.CheckBox()
        CType(Me.nudNumberOfMarkings, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'nudNumberOfMarkings
        '
        Me.nudNumberOfMarkings.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudNumberOfMarkings.Location = New System.Drawing.Point(12, 8)
        Me.nudNumberOfMarkings.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.nudNumberOfMarkings.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudNumberOfMarkings.Name = "nudNumberOfMarkings"
        Me.nudNumberOfMarkings.Size = New System.Drawing.Size(75, 26)
        Me.nudNumberOfMarkings.TabIndex = 0
        Me.nudNumberOfMarkings.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nudNumberOfMarkings.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'btnOk
        '
        Me.btnOk.BackColor = System.Drawing.Color.FromArgb(CType(CType(9, Byte), Integer), CType(CType(173, Byte), Integer), CType(CType(20, Byte), Integer))
        Me.btnOk.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnOk.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOk.Location = New System.Drawing.Point(108, 8)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(174, 26)
        Me.btnOk.TabIndex = 1
        Me.btnOk.Text = "OK"
        Me.btnOk.UseVisualStyleBackColor = False
        '
        'chkSaveLastInputedBatch
        '
        Me.chkSaveLastInputedBatch.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSaveLastInputedBatch.Location = New System.Drawing.Point(12, 40)
        Me.chkSaveLastInputedBatch.Name = "chkSaveLastInputedBatch"
        Me.chkSaveLastInputedBatch.Size = New System.Drawing.Size(270, 56)
        Me.chkSaveLastInputedBatch.TabIndex = 2
        Me.chkSaveLastInputedBatch.Text = "Save the last inputed batch"
        Me.chkSaveLastInputedBatch.UseVisualStyleBackColor = True
        '
        'frmBatch
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(175, Byte), Integer), CType(CType(175, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(294, 101)
        Me.Controls.Add(Me.chkSaveLastInputedBatch)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.nudNumberOfMarkings)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmBatch"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Number of markings"
        CType(Me.nudNumberOfMarkings, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
