<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUC5GFileParameters
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents gbDatabaseProfile As System.Windows.Forms.GroupBox
    Friend WithEvents cmbDatabaseProfile As System.Windows.Forms.ComboBox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.gbDatabaseProfile = New System.Windows.Forms.GroupBox
        Me.cmbDatabaseProfile = New System.Windows.Forms.ComboBox
        Me.btnZAxis = New System.Windows.Forms.Button
        Me.btnFileCounters = New System.Windows.Forms.Button
        Me.btnFileVariables = New System.Windows.Forms.Button
        Me.btnDMC = New System.Windows.Forms.Button
        Me.btnMarkingHead = New System.Windows.Forms.Button
        Me.gbDatabaseProfile.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbDatabaseProfile
        '
        Me.gbDatabaseProfile.Controls.Add(Me.cmbDatabaseProfile)
        Me.gbDatabaseProfile.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbDatabaseProfile.Location = New System.Drawing.Point(8, 231)
        Me.gbDatabaseProfile.Name = "gbDatabaseProfile"
        Me.gbDatabaseProfile.Size = New System.Drawing.Size(348, 65)
        Me.gbDatabaseProfile.TabIndex = 5
        Me.gbDatabaseProfile.TabStop = False
        Me.gbDatabaseProfile.Text = "Database profile"
        '
        'cmbDatabaseProfile
        '
        Me.cmbDatabaseProfile.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDatabaseProfile.FormattingEnabled = True
        Me.cmbDatabaseProfile.Location = New System.Drawing.Point(61, 25)
        Me.cmbDatabaseProfile.Name = "cmbDatabaseProfile"
        Me.cmbDatabaseProfile.Size = New System.Drawing.Size(224, 28)
        Me.cmbDatabaseProfile.TabIndex = 0
        '
        'btnZAxis
        '
        Me.btnZAxis.BackColor = System.Drawing.SystemColors.Control
        Me.btnZAxis.Enabled = False
        Me.btnZAxis.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnZAxis.Image = Global.MarkingFile.Images.Zaxis
        Me.btnZAxis.Location = New System.Drawing.Point(256, 8)
        Me.btnZAxis.Name = "btnZAxis"
        Me.btnZAxis.Size = New System.Drawing.Size(100, 96)
        Me.btnZAxis.TabIndex = 1
        Me.btnZAxis.UseVisualStyleBackColor = True
        '
        'btnFileCounters
        '
        Me.btnFileCounters.BackColor = System.Drawing.SystemColors.Control
        Me.btnFileCounters.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnFileCounters.Image = Global.MarkingFile.Images.filecounters
        Me.btnFileCounters.Location = New System.Drawing.Point(193, 120)
        Me.btnFileCounters.Name = "btnFileCounters"
        Me.btnFileCounters.Size = New System.Drawing.Size(100, 96)
        Me.btnFileCounters.TabIndex = 4
        Me.btnFileCounters.UseVisualStyleBackColor = True
        '
        'btnFileVariables
        '
        Me.btnFileVariables.BackColor = System.Drawing.SystemColors.Control
        Me.btnFileVariables.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnFileVariables.Image = Global.MarkingFile.Images.filevariables
        Me.btnFileVariables.Location = New System.Drawing.Point(69, 120)
        Me.btnFileVariables.Name = "btnFileVariables"
        Me.btnFileVariables.Size = New System.Drawing.Size(100, 96)
        Me.btnFileVariables.TabIndex = 3
        Me.btnFileVariables.UseVisualStyleBackColor = True
        '
        'btnDMC
        '
        Me.btnDMC.BackColor = System.Drawing.SystemColors.Control
        Me.btnDMC.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDMC.Image = Global.MarkingFile.Images.Raxis
        Me.btnDMC.Location = New System.Drawing.Point(132, 8)
        Me.btnDMC.Name = "btnDMC"
        Me.btnDMC.Size = New System.Drawing.Size(100, 96)
        Me.btnDMC.TabIndex = 2
        Me.btnDMC.UseVisualStyleBackColor = True
        '
        'btnMarkingHead
        '
        Me.btnMarkingHead.BackColor = System.Drawing.SystemColors.Control
        Me.btnMarkingHead.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnMarkingHead.Image = Global.MarkingFile.Images.XYaxis
        Me.btnMarkingHead.Location = New System.Drawing.Point(8, 8)
        Me.btnMarkingHead.Name = "btnMarkingHead"
        Me.btnMarkingHead.Size = New System.Drawing.Size(100, 96)
        Me.btnMarkingHead.TabIndex = 0
        Me.btnMarkingHead.UseVisualStyleBackColor = True
        '
        'frmUC5GFileParameters
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(175, Byte), Integer), CType(CType(175, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(364, 306)
        Me.Controls.Add(Me.gbDatabaseProfile)
        Me.Controls.Add(Me.btnZAxis)
        Me.Controls.Add(Me.btnFileCounters)
        Me.Controls.Add(Me.btnFileVariables)
        Me.Controls.Add(Me.btnDMC)
        Me.Controls.Add(Me.btnMarkingHead)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmUC5GFileParameters"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.gbDatabaseProfile.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnMarkingHead As System.Windows.Forms.Button
    Friend WithEvents btnDMC As System.Windows.Forms.Button
    Friend WithEvents btnFileVar As System.Windows.Forms.Button
    Friend WithEvents btnFileCounters As System.Windows.Forms.Button
    Friend WithEvents btnFileVariables As System.Windows.Forms.Button
    Friend WithEvents btnZAxis As System.Windows.Forms.Button

End Class
