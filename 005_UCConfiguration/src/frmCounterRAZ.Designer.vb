<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCounterRAZ
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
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

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOk = New System.Windows.Forms.Button
        Me.gbInput = New System.Windows.Forms.GroupBox
        Me.nudInput = New System.Windows.Forms.NumericUpDown
        Me.gbDate = New System.Windows.Forms.GroupBox
        Me.nudMinute = New System.Windows.Forms.NumericUpDown
        Me.nudHour = New System.Windows.Forms.NumericUpDown
        Me.nudDay = New System.Windows.Forms.NumericUpDown
        Me.cmbMonth = New System.Windows.Forms.ComboBox
        Me.chkMinute = New System.Windows.Forms.CheckBox
        Me.chkHour = New System.Windows.Forms.CheckBox
        Me.chkDay = New System.Windows.Forms.CheckBox
        Me.chkMonth = New System.Windows.Forms.CheckBox
        Me.gbMode = New System.Windows.Forms.GroupBox
        Me.rdbWeek = New System.Windows.Forms.RadioButton
        Me.rdbInput = New System.Windows.Forms.RadioButton
        Me.rdbShift = New System.Windows.Forms.RadioButton
        Me.rdbDate = New System.Windows.Forms.RadioButton
        Me.rdbNever = New System.Windows.Forms.RadioButton
        Me.lblDay = New System.Windows.Forms.Label
        Me.lblHour = New System.Windows.Forms.Label
        Me.lblMinute = New System.Windows.Forms.Label
        Me.gbInput.SuspendLayout()
        CType(Me.nudInput, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbDate.SuspendLayout()
        CType(Me.nudMinute, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudHour, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudDay, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbMode.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.AccessibleName = "Cancel"
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(189, 152)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(114, 23)
        Me.btnCancel.TabIndex = 13
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnOk
        '
        Me.btnOk.AccessibleName = "OK"
        Me.btnOk.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOk.Location = New System.Drawing.Point(189, 123)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(114, 23)
        Me.btnOk.TabIndex = 12
        Me.btnOk.Text = "OK"
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'gbInput
        '
        Me.gbInput.Controls.Add(Me.nudInput)
        Me.gbInput.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbInput.Location = New System.Drawing.Point(118, 136)
        Me.gbInput.Name = "gbInput"
        Me.gbInput.Size = New System.Drawing.Size(65, 39)
        Me.gbInput.TabIndex = 11
        Me.gbInput.TabStop = False
        '
        'nudInput
        '
        Me.nudInput.Location = New System.Drawing.Point(7, 11)
        Me.nudInput.Maximum = New Decimal(New Integer() {7, 0, 0, 0})
        Me.nudInput.Name = "nudInput"
        Me.nudInput.Size = New System.Drawing.Size(50, 22)
        Me.nudInput.TabIndex = 0
        '
        'gbDate
        '
        Me.gbDate.Controls.Add(Me.lblMinute)
        Me.gbDate.Controls.Add(Me.lblHour)
        Me.gbDate.Controls.Add(Me.lblDay)
        Me.gbDate.Controls.Add(Me.nudMinute)
        Me.gbDate.Controls.Add(Me.nudHour)
        Me.gbDate.Controls.Add(Me.nudDay)
        Me.gbDate.Controls.Add(Me.cmbMonth)
        Me.gbDate.Controls.Add(Me.chkMinute)
        Me.gbDate.Controls.Add(Me.chkHour)
        Me.gbDate.Controls.Add(Me.chkDay)
        Me.gbDate.Controls.Add(Me.chkMonth)
        Me.gbDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbDate.Location = New System.Drawing.Point(118, 12)
        Me.gbDate.Name = "gbDate"
        Me.gbDate.Size = New System.Drawing.Size(185, 110)
        Me.gbDate.TabIndex = 10
        Me.gbDate.TabStop = False
        '
        'nudMinute
        '
        Me.nudMinute.Location = New System.Drawing.Point(27, 86)
        Me.nudMinute.Maximum = New Decimal(New Integer() {59, 0, 0, 0})
        Me.nudMinute.Name = "nudMinute"
        Me.nudMinute.Size = New System.Drawing.Size(50, 22)
        Me.nudMinute.TabIndex = 7
        '
        'nudHour
        '
        Me.nudHour.Location = New System.Drawing.Point(27, 64)
        Me.nudHour.Maximum = New Decimal(New Integer() {23, 0, 0, 0})
        Me.nudHour.Name = "nudHour"
        Me.nudHour.Size = New System.Drawing.Size(50, 22)
        Me.nudHour.TabIndex = 6
        '
        'nudDay
        '
        Me.nudDay.AccessibleName = "Day"
        Me.nudDay.Location = New System.Drawing.Point(27, 40)
        Me.nudDay.Maximum = New Decimal(New Integer() {31, 0, 0, 0})
        Me.nudDay.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudDay.Name = "nudDay"
        Me.nudDay.Size = New System.Drawing.Size(50, 22)
        Me.nudDay.TabIndex = 5
        Me.nudDay.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'cmbMonth
        '
        Me.cmbMonth.FormattingEnabled = True
        Me.cmbMonth.Location = New System.Drawing.Point(27, 17)
        Me.cmbMonth.Name = "cmbMonth"
        Me.cmbMonth.Size = New System.Drawing.Size(150, 24)
        Me.cmbMonth.TabIndex = 4
        '
        'chkMinute
        '
        Me.chkMinute.AccessibleName = ""
        Me.chkMinute.AutoSize = True
        Me.chkMinute.Location = New System.Drawing.Point(6, 90)
        Me.chkMinute.Name = "chkMinute"
        Me.chkMinute.Size = New System.Drawing.Size(15, 14)
        Me.chkMinute.TabIndex = 3
        Me.chkMinute.UseVisualStyleBackColor = True
        '
        'chkHour
        '
        Me.chkHour.AccessibleName = ""
        Me.chkHour.AutoSize = True
        Me.chkHour.Location = New System.Drawing.Point(6, 68)
        Me.chkHour.Name = "chkHour"
        Me.chkHour.Size = New System.Drawing.Size(15, 14)
        Me.chkHour.TabIndex = 2
        Me.chkHour.UseVisualStyleBackColor = True
        '
        'chkDay
        '
        Me.chkDay.AccessibleName = ""
        Me.chkDay.AutoSize = True
        Me.chkDay.Location = New System.Drawing.Point(6, 44)
        Me.chkDay.Name = "chkDay"
        Me.chkDay.Size = New System.Drawing.Size(15, 14)
        Me.chkDay.TabIndex = 1
        Me.chkDay.UseVisualStyleBackColor = True
        '
        'chkMonth
        '
        Me.chkMonth.AccessibleName = ""
        Me.chkMonth.AutoSize = True
        Me.chkMonth.Location = New System.Drawing.Point(6, 22)
        Me.chkMonth.Name = "chkMonth"
        Me.chkMonth.Size = New System.Drawing.Size(15, 14)
        Me.chkMonth.TabIndex = 0
        Me.chkMonth.UseVisualStyleBackColor = True
        '
        'gbMode
        '
        Me.gbMode.Controls.Add(Me.rdbWeek)
        Me.gbMode.Controls.Add(Me.rdbInput)
        Me.gbMode.Controls.Add(Me.rdbShift)
        Me.gbMode.Controls.Add(Me.rdbDate)
        Me.gbMode.Controls.Add(Me.rdbNever)
        Me.gbMode.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbMode.Location = New System.Drawing.Point(12, 12)
        Me.gbMode.Name = "gbMode"
        Me.gbMode.Size = New System.Drawing.Size(100, 163)
        Me.gbMode.TabIndex = 9
        Me.gbMode.TabStop = False
        '
        'rdbWeek
        '
        Me.rdbWeek.AccessibleName = "Week"
        Me.rdbWeek.AutoSize = True
        Me.rdbWeek.Location = New System.Drawing.Point(6, 65)
        Me.rdbWeek.Name = "rdbWeek"
        Me.rdbWeek.Size = New System.Drawing.Size(62, 20)
        Me.rdbWeek.TabIndex = 4
        Me.rdbWeek.Text = "Week"
        Me.rdbWeek.UseVisualStyleBackColor = True
        '
        'rdbInput
        '
        Me.rdbInput.AccessibleName = "Input"
        Me.rdbInput.AutoSize = True
        Me.rdbInput.Location = New System.Drawing.Point(6, 137)
        Me.rdbInput.Name = "rdbInput"
        Me.rdbInput.Size = New System.Drawing.Size(54, 20)
        Me.rdbInput.TabIndex = 3
        Me.rdbInput.Text = "Input"
        Me.rdbInput.UseVisualStyleBackColor = True
        '
        'rdbShift
        '
        Me.rdbShift.AccessibleName = "Shift"
        Me.rdbShift.AutoSize = True
        Me.rdbShift.Location = New System.Drawing.Point(6, 101)
        Me.rdbShift.Name = "rdbShift"
        Me.rdbShift.Size = New System.Drawing.Size(51, 20)
        Me.rdbShift.TabIndex = 2
        Me.rdbShift.Text = "Shift"
        Me.rdbShift.UseVisualStyleBackColor = True
        '
        'rdbDate
        '
        Me.rdbDate.AccessibleName = "sDate"
        Me.rdbDate.AutoSize = True
        Me.rdbDate.Location = New System.Drawing.Point(6, 42)
        Me.rdbDate.Name = "rdbDate"
        Me.rdbDate.Size = New System.Drawing.Size(55, 20)
        Me.rdbDate.TabIndex = 1
        Me.rdbDate.Text = "Date"
        Me.rdbDate.UseVisualStyleBackColor = True
        '
        'rdbNever
        '
        Me.rdbNever.AccessibleName = "Never"
        Me.rdbNever.AutoSize = True
        Me.rdbNever.Checked = True
        Me.rdbNever.Location = New System.Drawing.Point(6, 19)
        Me.rdbNever.Name = "rdbNever"
        Me.rdbNever.Size = New System.Drawing.Size(63, 20)
        Me.rdbNever.TabIndex = 0
        Me.rdbNever.TabStop = True
        Me.rdbNever.Text = "Never"
        Me.rdbNever.UseVisualStyleBackColor = True
        '
        'lblDay
        '
        Me.lblDay.AccessibleName = "Day"
        Me.lblDay.AutoSize = True
        Me.lblDay.Location = New System.Drawing.Point(83, 44)
        Me.lblDay.Name = "lblDay"
        Me.lblDay.Size = New System.Drawing.Size(33, 16)
        Me.lblDay.TabIndex = 8
        Me.lblDay.Text = "Day"
        '
        'lblHour
        '
        Me.lblHour.AccessibleName = "Hour"
        Me.lblHour.AutoSize = True
        Me.lblHour.Location = New System.Drawing.Point(83, 67)
        Me.lblHour.Name = "lblHour"
        Me.lblHour.Size = New System.Drawing.Size(37, 16)
        Me.lblHour.TabIndex = 9
        Me.lblHour.Text = "Hour"
        '
        'lblMinute
        '
        Me.lblMinute.AccessibleName = "Minute"
        Me.lblMinute.AutoSize = True
        Me.lblMinute.Location = New System.Drawing.Point(83, 89)
        Me.lblMinute.Name = "lblMinute"
        Me.lblMinute.Size = New System.Drawing.Size(47, 16)
        Me.lblMinute.TabIndex = 10
        Me.lblMinute.Text = "Minute"
        '
        'frmCounterRAZ
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(314, 189)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.gbInput)
        Me.Controls.Add(Me.gbDate)
        Me.Controls.Add(Me.gbMode)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCounterRAZ"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.gbInput.ResumeLayout(False)
        CType(Me.nudInput, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbDate.ResumeLayout(False)
        Me.gbDate.PerformLayout()
        CType(Me.nudMinute, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudHour, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudDay, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbMode.ResumeLayout(False)
        Me.gbMode.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents gbInput As System.Windows.Forms.GroupBox
    Friend WithEvents nudInput As System.Windows.Forms.NumericUpDown
    Friend WithEvents gbDate As System.Windows.Forms.GroupBox
    Friend WithEvents nudMinute As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudHour As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudDay As System.Windows.Forms.NumericUpDown
    Friend WithEvents cmbMonth As System.Windows.Forms.ComboBox
    Friend WithEvents chkMinute As System.Windows.Forms.CheckBox
    Friend WithEvents chkHour As System.Windows.Forms.CheckBox
    Friend WithEvents chkDay As System.Windows.Forms.CheckBox
    Friend WithEvents chkMonth As System.Windows.Forms.CheckBox
    Friend WithEvents gbMode As System.Windows.Forms.GroupBox
    Friend WithEvents rdbWeek As System.Windows.Forms.RadioButton
    Friend WithEvents rdbInput As System.Windows.Forms.RadioButton
    Friend WithEvents rdbShift As System.Windows.Forms.RadioButton
    Friend WithEvents rdbDate As System.Windows.Forms.RadioButton
    Friend WithEvents rdbNever As System.Windows.Forms.RadioButton
    Friend WithEvents lblMinute As System.Windows.Forms.Label
    Friend WithEvents lblHour As System.Windows.Forms.Label
    Friend WithEvents lblDay As System.Windows.Forms.Label
End Class
