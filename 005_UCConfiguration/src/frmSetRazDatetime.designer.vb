<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSetRazDatetime
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents rbEveryDay As System.Windows.Forms.RadioButton
    Friend WithEvents rbEveryMonth As System.Windows.Forms.RadioButton
    Friend WithEvents rbEveryYear As System.Windows.Forms.RadioButton
    Friend WithEvents rbEveryWeek As System.Windows.Forms.RadioButton
    Friend WithEvents rbEveryShift As System.Windows.Forms.RadioButton
    Friend WithEvents rbNever As System.Windows.Forms.RadioButton
    Friend WithEvents lblWeekDay As System.Windows.Forms.Label
    Friend WithEvents nudDay As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudMonth As System.Windows.Forms.NumericUpDown
    Friend WithEvents grpResetMode As System.Windows.Forms.GroupBox
    Friend WithEvents grpDateTime As System.Windows.Forms.GroupBox
    Friend WithEvents btnApply As System.Windows.Forms.Button
    Friend WithEvents nudHour As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudMinute As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents rbEveryHour As System.Windows.Forms.RadioButton
    Friend WithEvents lblInput As System.Windows.Forms.Label
    Friend WithEvents nudInput As System.Windows.Forms.NumericUpDown
    Friend WithEvents rbInput As System.Windows.Forms.RadioButton
    Friend WithEvents ckbMonth As System.Windows.Forms.CheckBox
    Friend WithEvents ckbDay As System.Windows.Forms.CheckBox
    Friend WithEvents ckbHour As System.Windows.Forms.CheckBox
    Friend WithEvents ckbMinutes As System.Windows.Forms.CheckBox
    Friend WithEvents lblWeek As System.Windows.Forms.Label
    Friend WithEvents nudWeek As System.Windows.Forms.NumericUpDown
    Friend WithEvents cmbDays As System.Windows.Forms.ComboBox
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.grpResetMode = New System.Windows.Forms.GroupBox
        Me.rbInput = New System.Windows.Forms.RadioButton
        Me.rbEveryHour = New System.Windows.Forms.RadioButton
        Me.rbNever = New System.Windows.Forms.RadioButton
        Me.rbEveryShift = New System.Windows.Forms.RadioButton
        Me.rbEveryWeek = New System.Windows.Forms.RadioButton
        Me.rbEveryYear = New System.Windows.Forms.RadioButton
        Me.rbEveryMonth = New System.Windows.Forms.RadioButton
        Me.rbEveryDay = New System.Windows.Forms.RadioButton
        Me.grpDateTime = New System.Windows.Forms.GroupBox
        Me.cmbDays = New System.Windows.Forms.ComboBox
        Me.nudWeek = New System.Windows.Forms.NumericUpDown
        Me.lblWeek = New System.Windows.Forms.Label
        Me.ckbMinutes = New System.Windows.Forms.CheckBox
        Me.ckbHour = New System.Windows.Forms.CheckBox
        Me.ckbDay = New System.Windows.Forms.CheckBox
        Me.ckbMonth = New System.Windows.Forms.CheckBox
        Me.nudInput = New System.Windows.Forms.NumericUpDown
        Me.lblInput = New System.Windows.Forms.Label
        Me.nudMinute = New System.Windows.Forms.NumericUpDown
        Me.nudHour = New System.Windows.Forms.NumericUpDown
        Me.lblWeekDay = New System.Windows.Forms.Label
        Me.nudDay = New System.Windows.Forms.NumericUpDown
        Me.nudMonth = New System.Windows.Forms.NumericUpDown
        Me.btnApply = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.grpResetMode.SuspendLayout()
        Me.grpDateTime.SuspendLayout()
        CType(Me.nudWeek, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudInput, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudMinute, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudHour, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudDay, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudMonth, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grpResetMode
        '
        Me.grpResetMode.Controls.Add(Me.rbInput)
        Me.grpResetMode.Controls.Add(Me.rbEveryHour)
        Me.grpResetMode.Controls.Add(Me.rbNever)
        Me.grpResetMode.Controls.Add(Me.rbEveryShift)
        Me.grpResetMode.Controls.Add(Me.rbEveryWeek)
        Me.grpResetMode.Controls.Add(Me.rbEveryYear)
        Me.grpResetMode.Controls.Add(Me.rbEveryMonth)
        Me.grpResetMode.Controls.Add(Me.rbEveryDay)
        Me.grpResetMode.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpResetMode.Location = New System.Drawing.Point(8, 8)
        Me.grpResetMode.Name = "grpResetMode"
        Me.grpResetMode.Size = New System.Drawing.Size(192, 216)
        Me.grpResetMode.TabIndex = 0
        Me.grpResetMode.TabStop = False
        Me.grpResetMode.Text = "Reset Mode"
        '
        'rbInput
        '
        Me.rbInput.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.rbInput.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.rbInput.Location = New System.Drawing.Point(8, 168)
        Me.rbInput.Name = "rbInput"
        Me.rbInput.Size = New System.Drawing.Size(160, 16)
        Me.rbInput.TabIndex = 8
        Me.rbInput.Text = "Input"
        '
        'rbEveryHour
        '
        Me.rbEveryHour.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.rbEveryHour.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.rbEveryHour.Location = New System.Drawing.Point(8, 144)
        Me.rbEveryHour.Name = "rbEveryHour"
        Me.rbEveryHour.Size = New System.Drawing.Size(160, 16)
        Me.rbEveryHour.TabIndex = 7
        Me.rbEveryHour.Text = "Every Hour"
        '
        'rbNever
        '
        Me.rbNever.Checked = True
        Me.rbNever.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.rbNever.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.rbNever.Location = New System.Drawing.Point(8, 24)
        Me.rbNever.Name = "rbNever"
        Me.rbNever.Size = New System.Drawing.Size(160, 16)
        Me.rbNever.TabIndex = 6
        Me.rbNever.TabStop = True
        Me.rbNever.Text = "Never"
        '
        'rbEveryShift
        '
        Me.rbEveryShift.BackColor = System.Drawing.SystemColors.Control
        Me.rbEveryShift.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.rbEveryShift.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.rbEveryShift.Location = New System.Drawing.Point(8, 192)
        Me.rbEveryShift.Name = "rbEveryShift"
        Me.rbEveryShift.Size = New System.Drawing.Size(160, 16)
        Me.rbEveryShift.TabIndex = 4
        Me.rbEveryShift.Text = "Every shift"
        '
        'rbEveryWeek
        '
        Me.rbEveryWeek.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.rbEveryWeek.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.rbEveryWeek.Location = New System.Drawing.Point(8, 96)
        Me.rbEveryWeek.Name = "rbEveryWeek"
        Me.rbEveryWeek.Size = New System.Drawing.Size(160, 16)
        Me.rbEveryWeek.TabIndex = 3
        Me.rbEveryWeek.Text = "Every week"
        '
        'rbEveryYear
        '
        Me.rbEveryYear.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.rbEveryYear.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.rbEveryYear.Location = New System.Drawing.Point(8, 48)
        Me.rbEveryYear.Name = "rbEveryYear"
        Me.rbEveryYear.Size = New System.Drawing.Size(160, 16)
        Me.rbEveryYear.TabIndex = 2
        Me.rbEveryYear.Text = "Every year"
        '
        'rbEveryMonth
        '
        Me.rbEveryMonth.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.rbEveryMonth.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.rbEveryMonth.Location = New System.Drawing.Point(8, 72)
        Me.rbEveryMonth.Name = "rbEveryMonth"
        Me.rbEveryMonth.Size = New System.Drawing.Size(160, 16)
        Me.rbEveryMonth.TabIndex = 1
        Me.rbEveryMonth.Text = "Every Month"
        '
        'rbEveryDay
        '
        Me.rbEveryDay.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.rbEveryDay.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.rbEveryDay.Location = New System.Drawing.Point(8, 120)
        Me.rbEveryDay.Name = "rbEveryDay"
        Me.rbEveryDay.Size = New System.Drawing.Size(160, 16)
        Me.rbEveryDay.TabIndex = 0
        Me.rbEveryDay.Text = "Every day"
        '
        'grpDateTime
        '
        Me.grpDateTime.Controls.Add(Me.cmbDays)
        Me.grpDateTime.Controls.Add(Me.nudWeek)
        Me.grpDateTime.Controls.Add(Me.lblWeek)
        Me.grpDateTime.Controls.Add(Me.ckbMinutes)
        Me.grpDateTime.Controls.Add(Me.ckbHour)
        Me.grpDateTime.Controls.Add(Me.ckbDay)
        Me.grpDateTime.Controls.Add(Me.ckbMonth)
        Me.grpDateTime.Controls.Add(Me.nudInput)
        Me.grpDateTime.Controls.Add(Me.lblInput)
        Me.grpDateTime.Controls.Add(Me.nudMinute)
        Me.grpDateTime.Controls.Add(Me.nudHour)
        Me.grpDateTime.Controls.Add(Me.lblWeekDay)
        Me.grpDateTime.Controls.Add(Me.nudDay)
        Me.grpDateTime.Controls.Add(Me.nudMonth)
        Me.grpDateTime.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpDateTime.Location = New System.Drawing.Point(200, 8)
        Me.grpDateTime.Name = "grpDateTime"
        Me.grpDateTime.Size = New System.Drawing.Size(296, 120)
        Me.grpDateTime.TabIndex = 1
        Me.grpDateTime.TabStop = False
        '
        'cmbDays
        '
        Me.cmbDays.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDays.Enabled = False
        Me.cmbDays.Location = New System.Drawing.Point(16, 80)
        Me.cmbDays.Name = "cmbDays"
        Me.cmbDays.Size = New System.Drawing.Size(128, 21)
        Me.cmbDays.TabIndex = 30
        '
        'nudWeek
        '
        Me.nudWeek.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.nudWeek.Enabled = False
        Me.nudWeek.Location = New System.Drawing.Point(155, 80)
        Me.nudWeek.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.nudWeek.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudWeek.Name = "nudWeek"
        Me.nudWeek.Size = New System.Drawing.Size(38, 20)
        Me.nudWeek.TabIndex = 29
        Me.nudWeek.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'lblWeek
        '
        Me.lblWeek.AutoSize = True
        Me.lblWeek.Enabled = False
        Me.lblWeek.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblWeek.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblWeek.Location = New System.Drawing.Point(155, 64)
        Me.lblWeek.Name = "lblWeek"
        Me.lblWeek.Size = New System.Drawing.Size(33, 16)
        Me.lblWeek.TabIndex = 28
        Me.lblWeek.Text = "Week"
        '
        'ckbMinutes
        '
        Me.ckbMinutes.Enabled = False
        Me.ckbMinutes.Location = New System.Drawing.Point(225, 8)
        Me.ckbMinutes.Name = "ckbMinutes"
        Me.ckbMinutes.Size = New System.Drawing.Size(64, 24)
        Me.ckbMinutes.TabIndex = 27
        Me.ckbMinutes.Text = "Minutes"
        '
        'ckbHour
        '
        Me.ckbHour.Enabled = False
        Me.ckbHour.Location = New System.Drawing.Point(152, 8)
        Me.ckbHour.Name = "ckbHour"
        Me.ckbHour.Size = New System.Drawing.Size(64, 24)
        Me.ckbHour.TabIndex = 26
        Me.ckbHour.Text = "Hour"
        '
        'ckbDay
        '
        Me.ckbDay.Enabled = False
        Me.ckbDay.Location = New System.Drawing.Point(88, 8)
        Me.ckbDay.Name = "ckbDay"
        Me.ckbDay.Size = New System.Drawing.Size(64, 24)
        Me.ckbDay.TabIndex = 25
        Me.ckbDay.Text = "Day"
        '
        'ckbMonth
        '
        Me.ckbMonth.Enabled = False
        Me.ckbMonth.Location = New System.Drawing.Point(16, 8)
        Me.ckbMonth.Name = "ckbMonth"
        Me.ckbMonth.Size = New System.Drawing.Size(64, 24)
        Me.ckbMonth.TabIndex = 24
        Me.ckbMonth.Text = "Month"
        '
        'nudInput
        '
        Me.nudInput.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.nudInput.Enabled = False
        Me.nudInput.Location = New System.Drawing.Point(225, 80)
        Me.nudInput.Maximum = New Decimal(New Integer() {7, 0, 0, 0})
        Me.nudInput.Name = "nudInput"
        Me.nudInput.Size = New System.Drawing.Size(38, 20)
        Me.nudInput.TabIndex = 23
        '
        'lblInput
        '
        Me.lblInput.AutoSize = True
        Me.lblInput.Enabled = False
        Me.lblInput.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblInput.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblInput.Location = New System.Drawing.Point(225, 64)
        Me.lblInput.Name = "lblInput"
        Me.lblInput.Size = New System.Drawing.Size(29, 16)
        Me.lblInput.TabIndex = 22
        Me.lblInput.Text = "Input"
        '
        'nudMinute
        '
        Me.nudMinute.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.nudMinute.Enabled = False
        Me.nudMinute.Location = New System.Drawing.Point(225, 32)
        Me.nudMinute.Maximum = New Decimal(New Integer() {59, 0, 0, 0})
        Me.nudMinute.Name = "nudMinute"
        Me.nudMinute.Size = New System.Drawing.Size(40, 20)
        Me.nudMinute.TabIndex = 20
        Me.nudMinute.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'nudHour
        '
        Me.nudHour.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.nudHour.Enabled = False
        Me.nudHour.Location = New System.Drawing.Point(152, 32)
        Me.nudHour.Maximum = New Decimal(New Integer() {23, 0, 0, 0})
        Me.nudHour.Name = "nudHour"
        Me.nudHour.Size = New System.Drawing.Size(40, 20)
        Me.nudHour.TabIndex = 19
        Me.nudHour.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblWeekDay
        '
        Me.lblWeekDay.Enabled = False
        Me.lblWeekDay.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblWeekDay.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblWeekDay.Location = New System.Drawing.Point(16, 64)
        Me.lblWeekDay.Name = "lblWeekDay"
        Me.lblWeekDay.Size = New System.Drawing.Size(128, 16)
        Me.lblWeekDay.TabIndex = 17
        Me.lblWeekDay.Text = "Week day"
        '
        'nudDay
        '
        Me.nudDay.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.nudDay.Enabled = False
        Me.nudDay.Location = New System.Drawing.Point(88, 32)
        Me.nudDay.Maximum = New Decimal(New Integer() {31, 0, 0, 0})
        Me.nudDay.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudDay.Name = "nudDay"
        Me.nudDay.Size = New System.Drawing.Size(40, 20)
        Me.nudDay.TabIndex = 7
        Me.nudDay.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'nudMonth
        '
        Me.nudMonth.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.nudMonth.Enabled = False
        Me.nudMonth.Location = New System.Drawing.Point(16, 32)
        Me.nudMonth.Maximum = New Decimal(New Integer() {12, 0, 0, 0})
        Me.nudMonth.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudMonth.Name = "nudMonth"
        Me.nudMonth.Size = New System.Drawing.Size(40, 20)
        Me.nudMonth.TabIndex = 5
        Me.nudMonth.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'btnApply
        '
        Me.btnApply.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnApply.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnApply.Location = New System.Drawing.Point(224, 152)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(120, 32)
        Me.btnApply.TabIndex = 2
        Me.btnApply.Text = "btnApply"
        '
        'btnCancel
        '
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnCancel.Location = New System.Drawing.Point(360, 152)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(120, 32)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = "btnCancel"
        '
        'frmSetRazDatetime
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(498, 226)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnApply)
        Me.Controls.Add(Me.grpDateTime)
        Me.Controls.Add(Me.grpResetMode)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmSetRazDatetime"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "frmSetRazDatetime"
        Me.TopMost = True
        Me.grpResetMode.ResumeLayout(False)
        Me.grpDateTime.ResumeLayout(False)
        CType(Me.nudWeek, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudInput, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudMinute, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudHour, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudDay, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudMonth, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
