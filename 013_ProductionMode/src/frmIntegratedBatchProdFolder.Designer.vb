Partial Class frmIntegratedBatchProdFolder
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

    Friend WithEvents rdbNone As System.Windows.Forms.RadioButton
    Friend WithEvents rdbInMarkingFileComment As System.Windows.Forms.RadioButton
    Friend WithEvents rdbPartOfMarkingFileName As System.Windows.Forms.RadioButton
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents gbIntegratedBatchCharactersPosition As System.Windows.Forms.GroupBox
    Friend WithEvents rdbAtRight As System.Windows.Forms.RadioButton
    Friend WithEvents rdbAtLeft As System.Windows.Forms.RadioButton
    Friend WithEvents nudNumberCharacters As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblNumberCharacters As System.Windows.Forms.Label

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer. 
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.gbIntegratedBatchCharactersPosition = New System.Windows.Forms.GroupBox()
        Me.nudNumberCharacters = New System.Windows.Forms.NumericUpDown()
        Me.lblNumberCharacters = New System.Windows.Forms.Label()
        Me.rdbAtLeft = New System.Windows.Forms.RadioButton()
        Me.rdbAtRight = New System.Windows.Forms.RadioButton()
        Me.rdbNone = New System.Windows.Forms.RadioButton()
        Me.rdbInMarkingFileComment = New System.Windows.Forms.RadioButton()
        Me.rdbPartOfMarkingFileName = New System.Windows.Forms.RadioButton()
        Me.gbIntegratedBatchCharactersPosition.SuspendLayout()
        CType(Me.nudNumberCharacters, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(9, Byte), Integer), CType(CType(173, Byte), Integer), CType(CType(20, Byte), Integer))
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(177, 220)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(110, 32)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'btnOk
        '
        Me.btnOk.BackColor = System.Drawing.Color.FromArgb(CType(CType(9, Byte), Integer), CType(CType(173, Byte), Integer), CType(CType(20, Byte), Integer))
        Me.btnOk.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnOk.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOk.Location = New System.Drawing.Point(12, 220)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(110, 32)
        Me.btnOk.TabIndex = 3
        Me.btnOk.Text = "Ok"
        Me.btnOk.UseVisualStyleBackColor = False
        '
        'gbIntegratedBatchCharactersPosition
        '
        Me.gbIntegratedBatchCharactersPosition.Controls.Add(Me.nudNumberCharacters)
        Me.gbIntegratedBatchCharactersPosition.Controls.Add(Me.lblNumberCharacters)
        Me.gbIntegratedBatchCharactersPosition.Controls.Add(Me.rdbAtLeft)
        Me.gbIntegratedBatchCharactersPosition.Controls.Add(Me.rdbAtRight)
        Me.gbIntegratedBatchCharactersPosition.Location = New System.Drawing.Point(12, 102)
        Me.gbIntegratedBatchCharactersPosition.Name = "gbIntegratedBatchCharactersPosition"
        Me.gbIntegratedBatchCharactersPosition.Size = New System.Drawing.Size(275, 105)
        Me.gbIntegratedBatchCharactersPosition.TabIndex = 5
        Me.gbIntegratedBatchCharactersPosition.TabStop = False
        '
        'nudNumberCharacters
        '
        Me.nudNumberCharacters.Location = New System.Drawing.Point(212, 76)
        Me.nudNumberCharacters.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudNumberCharacters.Name = "nudNumberCharacters"
        Me.nudNumberCharacters.Size = New System.Drawing.Size(56, 22)
        Me.nudNumberCharacters.TabIndex = 2
        Me.nudNumberCharacters.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'lblNumberCharacters
        '
        Me.lblNumberCharacters.Location = New System.Drawing.Point(6, 75)
        Me.lblNumberCharacters.Name = "lblNumberCharacters"
        Me.lblNumberCharacters.Size = New System.Drawing.Size(200, 23)
        Me.lblNumberCharacters.TabIndex = 2
        Me.lblNumberCharacters.Text = "Number of characters"
        Me.lblNumberCharacters.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'rdbAtLeft
        '
        Me.rdbAtLeft.Location = New System.Drawing.Point(6, 48)
        Me.rdbAtLeft.Name = "rdbAtLeft"
        Me.rdbAtLeft.Size = New System.Drawing.Size(262, 24)
        Me.rdbAtLeft.TabIndex = 1
        Me.rdbAtLeft.Text = "At left"
        '
        'rdbAtRight
        '
        Me.rdbAtRight.Location = New System.Drawing.Point(6, 18)
        Me.rdbAtRight.Name = "rdbAtRight"
        Me.rdbAtRight.Size = New System.Drawing.Size(262, 24)
        Me.rdbAtRight.TabIndex = 0
        Me.rdbAtRight.Text = "At right"
        '
        'rdbNone
        '
        Me.rdbNone.Location = New System.Drawing.Point(12, 12)
        Me.rdbNone.Name = "rdbNone"
        Me.rdbNone.Size = New System.Drawing.Size(275, 24)
        Me.rdbNone.TabIndex = 0
        Me.rdbNone.Text = "None"
        '
        'rdbInMarkingFileComment
        '
        Me.rdbInMarkingFileComment.Location = New System.Drawing.Point(12, 42)
        Me.rdbInMarkingFileComment.Name = "rdbInMarkingFileComment"
        Me.rdbInMarkingFileComment.Size = New System.Drawing.Size(275, 24)
        Me.rdbInMarkingFileComment.TabIndex = 1
        Me.rdbInMarkingFileComment.Text = "In marking file comment"
        '
        'rdbPartOfMarkingFileName
        '
        Me.rdbPartOfMarkingFileName.Location = New System.Drawing.Point(12, 72)
        Me.rdbPartOfMarkingFileName.Name = "rdbPartOfMarkingFileName"
        Me.rdbPartOfMarkingFileName.Size = New System.Drawing.Size(275, 24)
        Me.rdbPartOfMarkingFileName.TabIndex = 2
        Me.rdbPartOfMarkingFileName.Text = "Part of marking file name"
        '
        'frmIntegratedBatchProdFolder
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 15)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(175, Byte), Integer), CType(CType(175, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(295, 258)
        Me.ControlBox = False
        Me.Controls.Add(Me.rdbPartOfMarkingFileName)
        Me.Controls.Add(Me.rdbInMarkingFileComment)
        Me.Controls.Add(Me.rdbNone)
        Me.Controls.Add(Me.gbIntegratedBatchCharactersPosition)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.btnCancel)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmIntegratedBatchProdFolder"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Integrated batch"
        Me.gbIntegratedBatchCharactersPosition.ResumeLayout(False)
        CType(Me.nudNumberCharacters, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
