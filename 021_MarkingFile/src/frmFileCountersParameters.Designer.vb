Partial Class frmFileCountersParameters
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
            Me.MyDataTable.Dispose()
            Me.MyDataTable = Nothing
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents btnApply As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents nupCountersCount As System.Windows.Forms.NumericUpDown
    Public WithEvents dcgCounters As TorroZa.DataControlGrid
    Friend WithEvents grbFileCountersCount As System.Windows.Forms.GroupBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.btnApply = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOk = New System.Windows.Forms.Button
        Me.grbFileCountersCount = New System.Windows.Forms.GroupBox
        Me.nupCountersCount = New System.Windows.Forms.NumericUpDown
        Me.dcgCounters = New TorroZa.DataControlGrid
        Me.grbFileCountersCount.SuspendLayout()
        CType(Me.nupCountersCount, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnApply
        '
        Me.btnApply.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.btnApply.Enabled = False
        Me.btnApply.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnApply.Location = New System.Drawing.Point(0, 368)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(792, 24)
        Me.btnApply.TabIndex = 100
        Me.btnApply.Text = "btnApply"
        '
        'btnCancel
        '
        Me.btnCancel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.Location = New System.Drawing.Point(0, 344)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(792, 24)
        Me.btnCancel.TabIndex = 101
        Me.btnCancel.Text = "btnCancel"
        '
        'btnOk
        '
        Me.btnOk.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.btnOk.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnOk.Location = New System.Drawing.Point(0, 320)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(792, 24)
        Me.btnOk.TabIndex = 103
        Me.btnOk.Text = "btnOk"
        '
        'grbFileCountersCount
        '
        Me.grbFileCountersCount.Controls.Add(Me.nupCountersCount)
        Me.grbFileCountersCount.Dock = System.Windows.Forms.DockStyle.Top
        Me.grbFileCountersCount.Location = New System.Drawing.Point(0, 0)
        Me.grbFileCountersCount.Name = "grbFileCountersCount"
        Me.grbFileCountersCount.Size = New System.Drawing.Size(792, 48)
        Me.grbFileCountersCount.TabIndex = 1
        Me.grbFileCountersCount.TabStop = False
        Me.grbFileCountersCount.Text = "grbFileCountersCount"
        '
        'nupCountersCount
        '
        Me.nupCountersCount.Location = New System.Drawing.Point(40, 20)
        Me.nupCountersCount.Maximum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.nupCountersCount.Name = "nupCountersCount"
        Me.nupCountersCount.Size = New System.Drawing.Size(56, 20)
        Me.nupCountersCount.TabIndex = 5
        Me.nupCountersCount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'dcgCounters
        '
        Me.dcgCounters.AdjustHeight = True
        Me.dcgCounters.AdjustWidth = False
        Me.dcgCounters.Location = New System.Drawing.Point(0, 48)
        Me.dcgCounters.MinCellWidth = CType(100.0!, Object)
        Me.dcgCounters.Name = "dcgCounters"
        Me.dcgCounters.SelectorWidth = CType(20, Object)
        Me.dcgCounters.ShowColumnsCaption = CType(True, Object)
        Me.dcgCounters.ShowRowSelector = False
        Me.dcgCounters.Size = New System.Drawing.Size(792, 268)
        Me.dcgCounters.TabIndex = 4
        '
        'frmFileCountersParameters
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(792, 392)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnApply)
        Me.Controls.Add(Me.grbFileCountersCount)
        Me.Controls.Add(Me.dcgCounters)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Name = "frmFileCountersParameters"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.grbFileCountersCount.ResumeLayout(False)
        CType(Me.nupCountersCount, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
