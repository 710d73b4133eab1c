Partial Class frmSN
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
    Friend WithEvents gdSN As LameGrid.Grid
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnSave = New System.Windows.Forms.Button
        Me.gdSN = New LameGrid.Grid
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.btnCancel.Location = New System.Drawing.Point(0, 528)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(790, 40)
        Me.btnCancel.TabIndex = 38
        Me.btnCancel.Text = "Cancel"
        '
        'btnSave
        '
        Me.btnSave.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.btnSave.Location = New System.Drawing.Point(0, 488)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(790, 40)
        Me.btnSave.TabIndex = 39
        Me.btnSave.Text = "Save"
        '
        'gdSN
        '
        Me.gdSN.AutoRedraw = True
        Me.gdSN.BackColor = System.Drawing.Color.DimGray
        Me.gdSN.CellColor = System.Drawing.Color.WhiteSmoke
        Me.gdSN.ColsCount = 5
        Me.gdSN.CurrentCol = 0
        Me.gdSN.CurrentRow = 1
        Me.gdSN.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gdSN.DockPadding.All = 2
        Me.gdSN.Editable = True
        Me.gdSN.FixedBackColor = System.Drawing.SystemColors.ControlLight
        Me.gdSN.FixedColsCount = 0
        Me.gdSN.FixedForeColor = System.Drawing.Color.Black
        Me.gdSN.FixedRowsCount = 1
        Me.gdSN.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gdSN.ForeColor = System.Drawing.SystemColors.Desktop
        Me.gdSN.GridLines = LameGrid.GridLinesType.glBoth
        Me.gdSN.GridLinesColor = System.Drawing.Color.Black
        Me.gdSN.Location = New System.Drawing.Point(0, 0)
        Me.gdSN.Name = "gdSN"
        Me.gdSN.ResizableCells = False
        Me.gdSN.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.gdSN.RowsCount = 101
        Me.gdSN.SelectedBackColor = System.Drawing.Color.Moccasin
        Me.gdSN.SelectedColorMode = LameGrid.SelectedColorModeEnum.XPStyle
        Me.gdSN.SelectedForeColor = System.Drawing.Color.Black
        Me.gdSN.SelectionMode = LameGrid.SelectionModeType.C2
        Me.gdSN.ShowScrollBar = LameGrid.ScrollBarType.ScrollBarTrack
        Me.gdSN.Size = New System.Drawing.Size(790, 488)
        Me.gdSN.TabIndex = 42
        '
        'frmSN
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(10, 22)
        Me.ClientSize = New System.Drawing.Size(790, 568)
        Me.ControlBox = False
        Me.Controls.Add(Me.gdSN)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnCancel)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Name = "frmSN"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "SN"
        Me.ResumeLayout(False)

    End Sub

End Class
