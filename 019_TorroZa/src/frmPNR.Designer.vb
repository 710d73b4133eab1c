Partial Class frmPNR
    Inherits System.Windows.Forms.Form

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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents gdPNR As LameGrid.Grid
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnSave = New System.Windows.Forms.Button
        Me.gdPNR = New LameGrid.Grid
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.btnCancel.Location = New System.Drawing.Point(0, 528)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(490, 40)
        Me.btnCancel.TabIndex = 38
        Me.btnCancel.Text = "Cancel"
        '
        'btnSave
        '
        Me.btnSave.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.btnSave.Location = New System.Drawing.Point(0, 488)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(490, 40)
        Me.btnSave.TabIndex = 39
        Me.btnSave.Text = "Save"
        '
        'gdPNR
        '
        Me.gdPNR.AutoRedraw = True
        Me.gdPNR.BackColor = System.Drawing.Color.DimGray
        Me.gdPNR.CellColor = System.Drawing.Color.WhiteSmoke
        Me.gdPNR.ColsCount = 2
        Me.gdPNR.CurrentCol = 0
        Me.gdPNR.CurrentRow = 1
        Me.gdPNR.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gdPNR.DockPadding.All = 2
        Me.gdPNR.Editable = True
        Me.gdPNR.FixedBackColor = System.Drawing.SystemColors.ControlLight
        Me.gdPNR.FixedColsCount = 0
        Me.gdPNR.FixedForeColor = System.Drawing.Color.Black
        Me.gdPNR.FixedRowsCount = 1
        Me.gdPNR.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gdPNR.ForeColor = System.Drawing.SystemColors.Desktop
        Me.gdPNR.GridLines = LameGrid.GridLinesType.Both
        Me.gdPNR.GridLinesColor = System.Drawing.Color.Black
        Me.gdPNR.Location = New System.Drawing.Point(0, 0)
        Me.gdPNR.Name = "gdPNR"
        Me.gdPNR.ResizableCells = False
        Me.gdPNR.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.gdPNR.RowsCount = 101
        Me.gdPNR.SelectedBackColor = System.Drawing.Color.Moccasin
        Me.gdPNR.SelectedColorMode = LameGrid.SelectedColorModeEnum.Color
        Me.gdPNR.SelectedForeColor = System.Drawing.Color.Black
        Me.gdPNR.SelectionMode = LameGrid.SelectionModeType.RowFree
        Me.gdPNR.ShowScrollBar = LameGrid.ScrollBarType.Vertical
        Me.gdPNR.Size = New System.Drawing.Size(490, 488)
        Me.gdPNR.TabIndex = 42
        '
        'frmPNR
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(10, 22)
        Me.ClientSize = New System.Drawing.Size(490, 568)
        Me.ControlBox = False
        Me.Controls.Add(Me.gdPNR)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnCancel)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Name = "frmPNR"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "PNR"
        Me.ResumeLayout(False)

    End Sub

End Class
