Partial Public Class frmManual
    Inherits System.Windows.Forms.Form

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents dtpUCHour As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpUCDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblUCDate As System.Windows.Forms.Label
    Friend WithEvents lblUCHour As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnApply As System.Windows.Forms.Button

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.dtpUCHour = New System.Windows.Forms.DateTimePicker
        Me.dtpUCDate = New System.Windows.Forms.DateTimePicker
        Me.lblUCDate = New System.Windows.Forms.Label
        Me.lblUCHour = New System.Windows.Forms.Label
        Me.btnApply = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'dtpUCHour
        '
        Me.dtpUCHour.Location = New System.Drawing.Point(144, 40)
        Me.dtpUCHour.Name = "dtpUCHour"
        Me.dtpUCHour.ShowUpDown = True
        Me.dtpUCHour.Size = New System.Drawing.Size(176, 20)
        Me.dtpUCHour.TabIndex = 11
        '
        'dtpUCDate
        '
        Me.dtpUCDate.Location = New System.Drawing.Point(144, 8)
        Me.dtpUCDate.Name = "dtpUCDate"
        Me.dtpUCDate.ShowUpDown = True
        Me.dtpUCDate.Size = New System.Drawing.Size(176, 20)
        Me.dtpUCDate.TabIndex = 10
        '
        'lblUCDate
        '
        Me.lblUCDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblUCDate.Location = New System.Drawing.Point(8, 8)
        Me.lblUCDate.Name = "lblUCDate"
        Me.lblUCDate.Size = New System.Drawing.Size(136, 24)
        Me.lblUCDate.TabIndex = 9
        Me.lblUCDate.Text = "lblUCDate"
        '
        'lblUCHour
        '
        Me.lblUCHour.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblUCHour.Location = New System.Drawing.Point(8, 40)
        Me.lblUCHour.Name = "lblUCHour"
        Me.lblUCHour.Size = New System.Drawing.Size(136, 24)
        Me.lblUCHour.TabIndex = 8
        Me.lblUCHour.Text = "lblUCHour"
        '
        'btnApply
        '
        Me.btnApply.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnApply.Location = New System.Drawing.Point(64, 72)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(80, 24)
        Me.btnApply.TabIndex = 12
        Me.btnApply.Text = "btnApply"
        '
        'btnCancel
        '
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.Location = New System.Drawing.Point(192, 72)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(80, 24)
        Me.btnCancel.TabIndex = 13
        Me.btnCancel.Text = "btnCancel"
        '
        'frmManual
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(328, 101)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnApply)
        Me.Controls.Add(Me.dtpUCHour)
        Me.Controls.Add(Me.dtpUCDate)
        Me.Controls.Add(Me.lblUCDate)
        Me.Controls.Add(Me.lblUCHour)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmManual"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "frmManual"
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub
End Class
