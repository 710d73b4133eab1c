<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSemiAutomatedProductionConfiguration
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
    Friend WithEvents gbProductionByPO As System.Windows.Forms.GroupBox
    Friend WithEvents gbProductionByFreeSelection As System.Windows.Forms.GroupBox
    Friend WithEvents gbProductionWithDuplicateChecking As System.Windows.Forms.GroupBox
    Friend WithEvents lblActionOncePORecordsProcessed As System.Windows.Forms.Label
    Friend WithEvents rdbHoldInputNextPO As System.Windows.Forms.RadioButton
    Friend WithEvents rdbAutomaticShutdownProductionPO As System.Windows.Forms.RadioButton
    Friend WithEvents rdbAutomaticReinitializationOfSelection As System.Windows.Forms.RadioButton
    Friend WithEvents rdbDisplayRecordsSelectionBox As System.Windows.Forms.RadioButton
    Friend WithEvents rdbAutomaticShutdownProductionFS As System.Windows.Forms.RadioButton
    Friend WithEvents lblActionOnceSelectionRecordsProcessed As System.Windows.Forms.Label
    Friend WithEvents rdbAllowMarkingAfterPasswordInput As System.Windows.Forms.RadioButton
    Friend WithEvents rdbAllowMarkingAfterValidationRequest As System.Windows.Forms.RadioButton
    Friend WithEvents rdbIgnoreRecordsWithDuplicate As System.Windows.Forms.RadioButton
    Friend WithEvents lblActionWhenDuplicateDetected As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.gbProductionByPO = New System.Windows.Forms.GroupBox()
        Me.lblActionOncePORecordsProcessed = New System.Windows.Forms.Label()
        Me.rdbHoldInputNextPO = New System.Windows.Forms.RadioButton()
        Me.rdbAutomaticShutdownProductionPO = New System.Windows.Forms.RadioButton()
        Me.gbProductionByFreeSelection = New System.Windows.Forms.GroupBox()
        Me.rdbAutomaticReinitializationOfSelection = New System.Windows.Forms.RadioButton()
        Me.rdbDisplayRecordsSelectionBox = New System.Windows.Forms.RadioButton()
        Me.rdbAutomaticShutdownProductionFS = New System.Windows.Forms.RadioButton()
        Me.lblActionOnceSelectionRecordsProcessed = New System.Windows.Forms.Label()
        Me.gbProductionWithDuplicateChecking = New System.Windows.Forms.GroupBox()
        Me.rdbAllowMarkingAfterPasswordInput = New System.Windows.Forms.RadioButton()
        Me.rdbAllowMarkingAfterValidationRequest = New System.Windows.Forms.RadioButton()
        Me.rdbIgnoreRecordsWithDuplicate = New System.Windows.Forms.RadioButton()
        Me.lblActionWhenDuplicateDetected = New System.Windows.Forms.Label()
        Me.gbProductionByPO.SuspendLayout()
        Me.gbProductionByFreeSelection.SuspendLayout()
        Me.gbProductionWithDuplicateChecking.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(9, Byte), Integer), CType(CType(173, Byte), Integer), CType(CType(20, Byte), Integer))
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(484, 470)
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
        Me.btnOk.Location = New System.Drawing.Point(378, 470)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(100, 32)
        Me.btnOk.TabIndex = 9
        Me.btnOk.Text = "OK"
        Me.btnOk.UseVisualStyleBackColor = False
        '
        'gbProductionByPO
        '
        Me.gbProductionByPO.Controls.Add(Me.lblActionOncePORecordsProcessed)
        Me.gbProductionByPO.Controls.Add(Me.rdbHoldInputNextPO)
        Me.gbProductionByPO.Controls.Add(Me.rdbAutomaticShutdownProductionPO)
        Me.gbProductionByPO.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbProductionByPO.Location = New System.Drawing.Point(8, 8)
        Me.gbProductionByPO.Name = "gbProductionByPO"
        Me.gbProductionByPO.Size = New System.Drawing.Size(576, 112)
        Me.gbProductionByPO.TabIndex = 10
        Me.gbProductionByPO.TabStop = False
        Me.gbProductionByPO.Text = "Production by P.O."
        '
        'lblActionOncePORecordsProcessed
        '
        Me.lblActionOncePORecordsProcessed.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblActionOncePORecordsProcessed.Location = New System.Drawing.Point(8, 22)
        Me.lblActionOncePORecordsProcessed.Name = "lblActionOncePORecordsProcessed"
        Me.lblActionOncePORecordsProcessed.Size = New System.Drawing.Size(560, 32)
        Me.lblActionOncePORecordsProcessed.TabIndex = 2
        Me.lblActionOncePORecordsProcessed.Text = "Action to take once all the records of the production order processed"
        Me.lblActionOncePORecordsProcessed.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'rdbHoldInputNextPO
        '
        Me.rdbHoldInputNextPO.Location = New System.Drawing.Point(8, 82)
        Me.rdbHoldInputNextPO.Name = "rdbHoldInputNextPO"
        Me.rdbHoldInputNextPO.Size = New System.Drawing.Size(560, 24)
        Me.rdbHoldInputNextPO.TabIndex = 1
        Me.rdbHoldInputNextPO.Text = "Hold input of the next P.O."
        '
        'rdbAutomaticShutdownProductionPO
        '
        Me.rdbAutomaticShutdownProductionPO.Checked = True
        Me.rdbAutomaticShutdownProductionPO.Location = New System.Drawing.Point(8, 56)
        Me.rdbAutomaticShutdownProductionPO.Name = "rdbAutomaticShutdownProductionPO"
        Me.rdbAutomaticShutdownProductionPO.Size = New System.Drawing.Size(560, 24)
        Me.rdbAutomaticShutdownProductionPO.TabIndex = 0
        Me.rdbAutomaticShutdownProductionPO.TabStop = True
        Me.rdbAutomaticShutdownProductionPO.Text = "Automatic shutdown of production"
        '
        'gbProductionByFreeSelection
        '
        Me.gbProductionByFreeSelection.Controls.Add(Me.rdbAutomaticReinitializationOfSelection)
        Me.gbProductionByFreeSelection.Controls.Add(Me.rdbDisplayRecordsSelectionBox)
        Me.gbProductionByFreeSelection.Controls.Add(Me.rdbAutomaticShutdownProductionFS)
        Me.gbProductionByFreeSelection.Controls.Add(Me.lblActionOnceSelectionRecordsProcessed)
        Me.gbProductionByFreeSelection.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbProductionByFreeSelection.Location = New System.Drawing.Point(8, 128)
        Me.gbProductionByFreeSelection.Name = "gbProductionByFreeSelection"
        Me.gbProductionByFreeSelection.Size = New System.Drawing.Size(576, 144)
        Me.gbProductionByFreeSelection.TabIndex = 11
        Me.gbProductionByFreeSelection.TabStop = False
        Me.gbProductionByFreeSelection.Text = "Production by free selection"
        '
        'rdbAutomaticReinitializationOfSelection
        '
        Me.rdbAutomaticReinitializationOfSelection.Location = New System.Drawing.Point(8, 114)
        Me.rdbAutomaticReinitializationOfSelection.Name = "rdbAutomaticReinitializationOfSelection"
        Me.rdbAutomaticReinitializationOfSelection.Size = New System.Drawing.Size(560, 24)
        Me.rdbAutomaticReinitializationOfSelection.TabIndex = 4
        Me.rdbAutomaticReinitializationOfSelection.Text = "Automatic reinitialization of the selection"
        '
        'rdbDisplayRecordsSelectionBox
        '
        Me.rdbDisplayRecordsSelectionBox.Location = New System.Drawing.Point(8, 85)
        Me.rdbDisplayRecordsSelectionBox.Name = "rdbDisplayRecordsSelectionBox"
        Me.rdbDisplayRecordsSelectionBox.Size = New System.Drawing.Size(560, 24)
        Me.rdbDisplayRecordsSelectionBox.TabIndex = 3
        Me.rdbDisplayRecordsSelectionBox.Text = "Display records selection box"
        '
        'rdbAutomaticShutdownProductionFS
        '
        Me.rdbAutomaticShutdownProductionFS.Checked = True
        Me.rdbAutomaticShutdownProductionFS.Location = New System.Drawing.Point(8, 56)
        Me.rdbAutomaticShutdownProductionFS.Name = "rdbAutomaticShutdownProductionFS"
        Me.rdbAutomaticShutdownProductionFS.Size = New System.Drawing.Size(560, 24)
        Me.rdbAutomaticShutdownProductionFS.TabIndex = 2
        Me.rdbAutomaticShutdownProductionFS.TabStop = True
        Me.rdbAutomaticShutdownProductionFS.Text = "Automatic shutdown of production"
        '
        'lblActionOnceSelectionRecordsProcessed
        '
        Me.lblActionOnceSelectionRecordsProcessed.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblActionOnceSelectionRecordsProcessed.Location = New System.Drawing.Point(8, 22)
        Me.lblActionOnceSelectionRecordsProcessed.Name = "lblActionOnceSelectionRecordsProcessed"
        Me.lblActionOnceSelectionRecordsProcessed.Size = New System.Drawing.Size(560, 32)
        Me.lblActionOnceSelectionRecordsProcessed.TabIndex = 3
        Me.lblActionOnceSelectionRecordsProcessed.Text = "Action to take once all the records of the selection processed"
        Me.lblActionOnceSelectionRecordsProcessed.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'gbProductionWithDuplicateChecking
        '
        Me.gbProductionWithDuplicateChecking.Controls.Add(Me.rdbAllowMarkingAfterPasswordInput)
        Me.gbProductionWithDuplicateChecking.Controls.Add(Me.rdbAllowMarkingAfterValidationRequest)
        Me.gbProductionWithDuplicateChecking.Controls.Add(Me.rdbIgnoreRecordsWithDuplicate)
        Me.gbProductionWithDuplicateChecking.Controls.Add(Me.lblActionWhenDuplicateDetected)
        Me.gbProductionWithDuplicateChecking.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbProductionWithDuplicateChecking.Location = New System.Drawing.Point(8, 288)
        Me.gbProductionWithDuplicateChecking.Name = "gbProductionWithDuplicateChecking"
        Me.gbProductionWithDuplicateChecking.Size = New System.Drawing.Size(576, 176)
        Me.gbProductionWithDuplicateChecking.TabIndex = 12
        Me.gbProductionWithDuplicateChecking.TabStop = False
        Me.gbProductionWithDuplicateChecking.Text = "Production with duplicate checking"
        '
        'rdbAllowMarkingAfterPasswordInput
        '
        Me.rdbAllowMarkingAfterPasswordInput.Checked = True
        Me.rdbAllowMarkingAfterPasswordInput.Location = New System.Drawing.Point(7, 126)
        Me.rdbAllowMarkingAfterPasswordInput.Name = "rdbAllowMarkingAfterPasswordInput"
        Me.rdbAllowMarkingAfterPasswordInput.Size = New System.Drawing.Size(561, 43)
        Me.rdbAllowMarkingAfterPasswordInput.TabIndex = 8
        Me.rdbAllowMarkingAfterPasswordInput.TabStop = True
        Me.rdbAllowMarkingAfterPasswordInput.Text = "Allow data items in the record to be marked after a password input"
        '
        'rdbAllowMarkingAfterValidationRequest
        '
        Me.rdbAllowMarkingAfterValidationRequest.Location = New System.Drawing.Point(7, 80)
        Me.rdbAllowMarkingAfterValidationRequest.Name = "rdbAllowMarkingAfterValidationRequest"
        Me.rdbAllowMarkingAfterValidationRequest.Size = New System.Drawing.Size(561, 46)
        Me.rdbAllowMarkingAfterValidationRequest.TabIndex = 7
        Me.rdbAllowMarkingAfterValidationRequest.Text = "Allow data items in the record to be marked after a validation request"
        '
        'rdbIgnoreRecordsWithDuplicate
        '
        Me.rdbIgnoreRecordsWithDuplicate.Location = New System.Drawing.Point(7, 56)
        Me.rdbIgnoreRecordsWithDuplicate.Name = "rdbIgnoreRecordsWithDuplicate"
        Me.rdbIgnoreRecordsWithDuplicate.Size = New System.Drawing.Size(561, 24)
        Me.rdbIgnoreRecordsWithDuplicate.TabIndex = 5
        Me.rdbIgnoreRecordsWithDuplicate.Text = "Ignore records with duplicate"
        '
        'lblActionWhenDuplicateDetected
        '
        Me.lblActionWhenDuplicateDetected.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblActionWhenDuplicateDetected.Location = New System.Drawing.Point(7, 22)
        Me.lblActionWhenDuplicateDetected.Name = "lblActionWhenDuplicateDetected"
        Me.lblActionWhenDuplicateDetected.Size = New System.Drawing.Size(561, 32)
        Me.lblActionWhenDuplicateDetected.TabIndex = 6
        Me.lblActionWhenDuplicateDetected.Text = "Action to take when a duplicate is detected in the current record"
        Me.lblActionWhenDuplicateDetected.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmSemiAutomatedProductionConfiguration
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(175, Byte), Integer), CType(CType(175, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(590, 512)
        Me.ControlBox = False
        Me.Controls.Add(Me.gbProductionByFreeSelection)
        Me.Controls.Add(Me.gbProductionByPO)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.gbProductionWithDuplicateChecking)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSemiAutomatedProductionConfiguration"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Table used in semi-automated production"
        Me.gbProductionByPO.ResumeLayout(False)
        Me.gbProductionByFreeSelection.ResumeLayout(False)
        Me.gbProductionWithDuplicateChecking.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
