Partial Class UCShiftsCodesConfiguration
    Inherits System.Windows.Forms.UserControl

#Region "Dispose"
    ''' <summary>
    ''' Dispose
    ''' </summary>
    ''' <param name="disposing"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents Panel As System.Windows.Forms.Panel
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
#End Region

#Region "Windows Form Designer generated code "
    ''' <summary>
    ''' Required method for Designer support - do not modify
    ''' the contents of this method with the code editor.
    ''' </summary>
    ''' <remarks></remarks>
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.Panel = New System.Windows.Forms.Panel()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnApply = New System.Windows.Forms.Button()
        Me.gbSaturday = New System.Windows.Forms.GroupBox()
        Me.tlpSaturday = New System.Windows.Forms.TableLayoutPanel()
        Me.gbFriday = New System.Windows.Forms.GroupBox()
        Me.tlpFriday = New System.Windows.Forms.TableLayoutPanel()
        Me.gbThursday = New System.Windows.Forms.GroupBox()
        Me.tlpThursday = New System.Windows.Forms.TableLayoutPanel()
        Me.gbWednesday = New System.Windows.Forms.GroupBox()
        Me.tlpWednesday = New System.Windows.Forms.TableLayoutPanel()
        Me.gbTuesday = New System.Windows.Forms.GroupBox()
        Me.tlpTuesday = New System.Windows.Forms.TableLayoutPanel()
        Me.gbMonday = New System.Windows.Forms.GroupBox()
        Me.tlpMonday = New System.Windows.Forms.TableLayoutPanel()
        Me.gbSunday = New System.Windows.Forms.GroupBox()
        Me.tlpSunday = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel.SuspendLayout()
        Me.gbSaturday.SuspendLayout()
        Me.gbFriday.SuspendLayout()
        Me.gbThursday.SuspendLayout()
        Me.gbWednesday.SuspendLayout()
        Me.gbTuesday.SuspendLayout()
        Me.gbMonday.SuspendLayout()
        Me.gbSunday.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel
        '
        Me.Panel.Controls.Add(Me.btnCancel)
        Me.Panel.Controls.Add(Me.btnApply)
        Me.Panel.Controls.Add(Me.gbSaturday)
        Me.Panel.Controls.Add(Me.gbFriday)
        Me.Panel.Controls.Add(Me.gbThursday)
        Me.Panel.Controls.Add(Me.gbWednesday)
        Me.Panel.Controls.Add(Me.gbTuesday)
        Me.Panel.Controls.Add(Me.gbMonday)
        Me.Panel.Controls.Add(Me.gbSunday)
        Me.Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel.Location = New System.Drawing.Point(0, 0)
        Me.Panel.Name = "Panel"
        Me.Panel.Size = New System.Drawing.Size(1459, 862)
        Me.Panel.TabIndex = 0
        '
        'btnCancel
        '
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.Image = Images.cancel
        Me.btnCancel.Location = New System.Drawing.Point(870, 522)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(48, 48)
        Me.btnCancel.TabIndex = 28
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnApply
        '
        Me.btnApply.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnApply.Image = Images.valid
        Me.btnApply.Location = New System.Drawing.Point(816, 522)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(48, 48)
        Me.btnApply.TabIndex = 27
        Me.btnApply.UseVisualStyleBackColor = True
        '
        'gbSaturday
        '
        Me.gbSaturday.AccessibleName = "Saturday"
        Me.gbSaturday.Controls.Add(Me.tlpSaturday)
        Me.gbSaturday.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbSaturday.ForeColor = System.Drawing.SystemColors.ControlText
        Me.gbSaturday.Location = New System.Drawing.Point(312, 385)
        Me.gbSaturday.Name = "gbSaturday"
        Me.gbSaturday.Size = New System.Drawing.Size(300, 185)
        Me.gbSaturday.TabIndex = 24
        Me.gbSaturday.TabStop = False
        Me.gbSaturday.Text = "Saturday"
        '
        'tlpSaturday
        '
        Me.tlpSaturday.ColumnCount = 4
        Me.tlpSaturday.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpSaturday.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.tlpSaturday.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.tlpSaturday.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 125.0!))
        Me.tlpSaturday.Location = New System.Drawing.Point(6, 21)
        Me.tlpSaturday.Name = "tlpSaturday"
        Me.tlpSaturday.RowCount = 5
        Me.tlpSaturday.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tlpSaturday.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tlpSaturday.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tlpSaturday.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tlpSaturday.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tlpSaturday.Size = New System.Drawing.Size(285, 150)
        Me.tlpSaturday.TabIndex = 3
        '
        'gbFriday
        '
        Me.gbFriday.AccessibleName = "Friday"
        Me.gbFriday.Controls.Add(Me.tlpFriday)
        Me.gbFriday.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbFriday.ForeColor = System.Drawing.SystemColors.ControlText
        Me.gbFriday.Location = New System.Drawing.Point(618, 194)
        Me.gbFriday.Name = "gbFriday"
        Me.gbFriday.Size = New System.Drawing.Size(300, 185)
        Me.gbFriday.TabIndex = 23
        Me.gbFriday.TabStop = False
        Me.gbFriday.Text = "Friday"
        '
        'tlpFriday
        '
        Me.tlpFriday.ColumnCount = 4
        Me.tlpFriday.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpFriday.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.tlpFriday.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.tlpFriday.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 125.0!))
        Me.tlpFriday.Location = New System.Drawing.Point(6, 21)
        Me.tlpFriday.Name = "tlpFriday"
        Me.tlpFriday.RowCount = 5
        Me.tlpFriday.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tlpFriday.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tlpFriday.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tlpFriday.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tlpFriday.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tlpFriday.Size = New System.Drawing.Size(285, 150)
        Me.tlpFriday.TabIndex = 3
        '
        'gbThursday
        '
        Me.gbThursday.AccessibleName = "Thursday"
        Me.gbThursday.Controls.Add(Me.tlpThursday)
        Me.gbThursday.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbThursday.ForeColor = System.Drawing.SystemColors.ControlText
        Me.gbThursday.Location = New System.Drawing.Point(312, 194)
        Me.gbThursday.Name = "gbThursday"
        Me.gbThursday.Size = New System.Drawing.Size(300, 185)
        Me.gbThursday.TabIndex = 22
        Me.gbThursday.TabStop = False
        Me.gbThursday.Text = "Thursday"
        '
        'tlpThursday
        '
        Me.tlpThursday.ColumnCount = 4
        Me.tlpThursday.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpThursday.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.tlpThursday.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.tlpThursday.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 125.0!))
        Me.tlpThursday.Location = New System.Drawing.Point(6, 21)
        Me.tlpThursday.Name = "tlpThursday"
        Me.tlpThursday.RowCount = 5
        Me.tlpThursday.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tlpThursday.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tlpThursday.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tlpThursday.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tlpThursday.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tlpThursday.Size = New System.Drawing.Size(285, 150)
        Me.tlpThursday.TabIndex = 2
        '
        'gbWednesday
        '
        Me.gbWednesday.AccessibleName = "Wednesday"
        Me.gbWednesday.Controls.Add(Me.tlpWednesday)
        Me.gbWednesday.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbWednesday.ForeColor = System.Drawing.SystemColors.ControlText
        Me.gbWednesday.Location = New System.Drawing.Point(6, 194)
        Me.gbWednesday.Name = "gbWednesday"
        Me.gbWednesday.Size = New System.Drawing.Size(300, 185)
        Me.gbWednesday.TabIndex = 21
        Me.gbWednesday.TabStop = False
        Me.gbWednesday.Text = "Wednesday"
        '
        'tlpWednesday
        '
        Me.tlpWednesday.ColumnCount = 4
        Me.tlpWednesday.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpWednesday.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.tlpWednesday.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.tlpWednesday.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 125.0!))
        Me.tlpWednesday.Location = New System.Drawing.Point(6, 21)
        Me.tlpWednesday.Name = "tlpWednesday"
        Me.tlpWednesday.RowCount = 5
        Me.tlpWednesday.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tlpWednesday.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tlpWednesday.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tlpWednesday.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tlpWednesday.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tlpWednesday.Size = New System.Drawing.Size(285, 150)
        Me.tlpWednesday.TabIndex = 1
        '
        'gbTuesday
        '
        Me.gbTuesday.AccessibleName = "Tuesday"
        Me.gbTuesday.Controls.Add(Me.tlpTuesday)
        Me.gbTuesday.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbTuesday.ForeColor = System.Drawing.SystemColors.ControlText
        Me.gbTuesday.Location = New System.Drawing.Point(618, 3)
        Me.gbTuesday.Name = "gbTuesday"
        Me.gbTuesday.Size = New System.Drawing.Size(300, 185)
        Me.gbTuesday.TabIndex = 20
        Me.gbTuesday.TabStop = False
        Me.gbTuesday.Text = "Tuesday"
        '
        'tlpTuesday
        '
        Me.tlpTuesday.ColumnCount = 4
        Me.tlpTuesday.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpTuesday.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.tlpTuesday.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.tlpTuesday.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 125.0!))
        Me.tlpTuesday.Location = New System.Drawing.Point(6, 21)
        Me.tlpTuesday.Name = "tlpTuesday"
        Me.tlpTuesday.RowCount = 5
        Me.tlpTuesday.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tlpTuesday.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tlpTuesday.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tlpTuesday.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tlpTuesday.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tlpTuesday.Size = New System.Drawing.Size(285, 150)
        Me.tlpTuesday.TabIndex = 2
        '
        'gbMonday
        '
        Me.gbMonday.AccessibleName = "Monday"
        Me.gbMonday.Controls.Add(Me.tlpMonday)
        Me.gbMonday.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbMonday.ForeColor = System.Drawing.SystemColors.ControlText
        Me.gbMonday.Location = New System.Drawing.Point(312, 3)
        Me.gbMonday.Name = "gbMonday"
        Me.gbMonday.Size = New System.Drawing.Size(300, 185)
        Me.gbMonday.TabIndex = 19
        Me.gbMonday.TabStop = False
        Me.gbMonday.Text = "Monday"
        '
        'tlpMonday
        '
        Me.tlpMonday.ColumnCount = 4
        Me.tlpMonday.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpMonday.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.tlpMonday.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.tlpMonday.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 125.0!))
        Me.tlpMonday.Location = New System.Drawing.Point(6, 21)
        Me.tlpMonday.Name = "tlpMonday"
        Me.tlpMonday.RowCount = 5
        Me.tlpMonday.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tlpMonday.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tlpMonday.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tlpMonday.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tlpMonday.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tlpMonday.Size = New System.Drawing.Size(285, 150)
        Me.tlpMonday.TabIndex = 1
        '
        'gbSunday
        '
        Me.gbSunday.AccessibleName = "Sunday"
        Me.gbSunday.Controls.Add(Me.tlpSunday)
        Me.gbSunday.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbSunday.ForeColor = System.Drawing.SystemColors.ControlText
        Me.gbSunday.Location = New System.Drawing.Point(6, 3)
        Me.gbSunday.Name = "gbSunday"
        Me.gbSunday.Size = New System.Drawing.Size(300, 185)
        Me.gbSunday.TabIndex = 18
        Me.gbSunday.TabStop = False
        Me.gbSunday.Text = "Sunday"
        '
        'tlpSunday
        '
        Me.tlpSunday.ColumnCount = 4
        Me.tlpSunday.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpSunday.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.tlpSunday.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.tlpSunday.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 125.0!))
        Me.tlpSunday.Location = New System.Drawing.Point(6, 21)
        Me.tlpSunday.Name = "tlpSunday"
        Me.tlpSunday.RowCount = 5
        Me.tlpSunday.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tlpSunday.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tlpSunday.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tlpSunday.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tlpSunday.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tlpSunday.Size = New System.Drawing.Size(285, 150)
        Me.tlpSunday.TabIndex = 0
        '
        'UCShiftsCodesConfiguration
        '
        Me.Controls.Add(Me.Panel)
        Me.Name = "UCShiftsCodesConfiguration"
        Me.Size = New System.Drawing.Size(1459, 862)
        Me.Panel.ResumeLayout(False)
        Me.gbSaturday.ResumeLayout(False)
        Me.gbFriday.ResumeLayout(False)
        Me.gbThursday.ResumeLayout(False)
        Me.gbWednesday.ResumeLayout(False)
        Me.gbTuesday.ResumeLayout(False)
        Me.gbMonday.ResumeLayout(False)
        Me.gbSunday.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
#End Region

    Friend WithEvents gbSaturday As System.Windows.Forms.GroupBox
    Friend WithEvents tlpSaturday As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents gbFriday As System.Windows.Forms.GroupBox
    Friend WithEvents tlpFriday As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents gbThursday As System.Windows.Forms.GroupBox
    Friend WithEvents tlpThursday As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents gbWednesday As System.Windows.Forms.GroupBox
    Friend WithEvents tlpWednesday As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents gbTuesday As System.Windows.Forms.GroupBox
    Friend WithEvents tlpTuesday As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents gbMonday As System.Windows.Forms.GroupBox
    Friend WithEvents tlpMonday As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents gbSunday As System.Windows.Forms.GroupBox
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnApply As System.Windows.Forms.Button
    Friend WithEvents tlpSunday As System.Windows.Forms.TableLayoutPanel
End Class
