<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMarkingCycleConfiguration
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblDisplayDialBoxValidationDuringMarkingCycle As System.Windows.Forms.Label
    Friend WithEvents chkShowMarkingFileName As System.Windows.Forms.CheckBox
    Friend WithEvents chkShowNumberMarkings As System.Windows.Forms.CheckBox
    Friend WithEvents chkAllowModificationNumberMarkings As System.Windows.Forms.CheckBox
    Friend WithEvents chkInAutomatedProduction As System.Windows.Forms.CheckBox
    Friend WithEvents chkInSemiAutomatedProduction As System.Windows.Forms.CheckBox

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.chkInAutomatedProduction = New System.Windows.Forms.CheckBox
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOk = New System.Windows.Forms.Button
        Me.chkInSemiAutomatedProduction = New System.Windows.Forms.CheckBox
        Me.lblDisplayDialBoxValidationDuringMarkingCycle = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.chkAllowModificationNumberMarkings = New System.Windows.Forms.CheckBox
        Me.chkShowMarkingFileName = New System.Windows.Forms.CheckBox
        Me.chkShowNumberMarkings = New System.Windows.Forms.CheckBox
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'chkInAutomatedProduction
        '
        Me.chkInAutomatedProduction.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkInAutomatedProduction.Location = New System.Drawing.Point(56, 48)
        Me.chkInAutomatedProduction.Name = "chkInAutomatedProduction"
        Me.chkInAutomatedProduction.Size = New System.Drawing.Size(432, 24)
        Me.chkInAutomatedProduction.TabIndex = 4
        Me.chkInAutomatedProduction.Text = "in automated production"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(9, Byte), Integer), CType(CType(173, Byte), Integer), CType(CType(20, Byte), Integer))
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(384, 216)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(100, 32)
        Me.btnCancel.TabIndex = 8
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'btnOk
        '
        Me.btnOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnOk.BackColor = System.Drawing.Color.FromArgb(CType(CType(9, Byte), Integer), CType(CType(173, Byte), Integer), CType(CType(20, Byte), Integer))
        Me.btnOk.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnOk.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOk.Location = New System.Drawing.Point(280, 216)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(100, 32)
        Me.btnOk.TabIndex = 9
        Me.btnOk.Text = "OK"
        Me.btnOk.UseVisualStyleBackColor = False
        '
        'chkInSemiAutomatedProduction
        '
        Me.chkInSemiAutomatedProduction.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkInSemiAutomatedProduction.Location = New System.Drawing.Point(56, 72)
        Me.chkInSemiAutomatedProduction.Name = "chkInSemiAutomatedProduction"
        Me.chkInSemiAutomatedProduction.Size = New System.Drawing.Size(432, 24)
        Me.chkInSemiAutomatedProduction.TabIndex = 11
        Me.chkInSemiAutomatedProduction.Text = "in semi-automated production"
        '
        'lblDisplayDialBoxValidationDuringMarkingCycle
        '
        Me.lblDisplayDialBoxValidationDuringMarkingCycle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDisplayDialBoxValidationDuringMarkingCycle.Location = New System.Drawing.Point(8, 8)
        Me.lblDisplayDialBoxValidationDuringMarkingCycle.Name = "lblDisplayDialBoxValidationDuringMarkingCycle"
        Me.lblDisplayDialBoxValidationDuringMarkingCycle.Size = New System.Drawing.Size(480, 40)
        Me.lblDisplayDialBoxValidationDuringMarkingCycle.TabIndex = 12
        Me.lblDisplayDialBoxValidationDuringMarkingCycle.Text = "Display a dialog box for validation during the marking cycle"
        Me.lblDisplayDialBoxValidationDuringMarkingCycle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkAllowModificationNumberMarkings)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(8, 96)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(472, 112)
        Me.GroupBox1.TabIndex = 13
        Me.GroupBox1.TabStop = False
        '
        'chkAllowModificationNumberMarkings
        '
        Me.chkAllowModificationNumberMarkings.Enabled = False
        Me.chkAllowModificationNumberMarkings.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAllowModificationNumberMarkings.Location = New System.Drawing.Point(32, 80)
        Me.chkAllowModificationNumberMarkings.Name = "chkAllowModificationNumberMarkings"
        Me.chkAllowModificationNumberMarkings.Size = New System.Drawing.Size(432, 24)
        Me.chkAllowModificationNumberMarkings.TabIndex = 16
        Me.chkAllowModificationNumberMarkings.Text = "Allow modification on number of markings"
        '
        'chkShowMarkingFileName
        '
        Me.chkShowMarkingFileName.Enabled = False
        Me.chkShowMarkingFileName.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkShowMarkingFileName.Location = New System.Drawing.Point(16, 120)
        Me.chkShowMarkingFileName.Name = "chkShowMarkingFileName"
        Me.chkShowMarkingFileName.Size = New System.Drawing.Size(456, 24)
        Me.chkShowMarkingFileName.TabIndex = 14
        Me.chkShowMarkingFileName.Text = "Show marking file name"
        '
        'chkShowNumberMarkings
        '
        Me.chkShowNumberMarkings.Enabled = False
        Me.chkShowNumberMarkings.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkShowNumberMarkings.Location = New System.Drawing.Point(16, 152)
        Me.chkShowNumberMarkings.Name = "chkShowNumberMarkings"
        Me.chkShowNumberMarkings.Size = New System.Drawing.Size(456, 24)
        Me.chkShowNumberMarkings.TabIndex = 15
        Me.chkShowNumberMarkings.Text = "Show number of markings"
        '
        'frmMarkingCycleConfiguration
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(175, Byte), Integer), CType(CType(175, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(490, 256)
        Me.ControlBox = False
        Me.Controls.Add(Me.chkShowNumberMarkings)
        Me.Controls.Add(Me.chkShowMarkingFileName)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.lblDisplayDialBoxValidationDuringMarkingCycle)
        Me.Controls.Add(Me.chkInSemiAutomatedProduction)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.chkInAutomatedProduction)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMarkingCycleConfiguration"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Configuration of marking cycle"
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
