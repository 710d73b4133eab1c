Partial Class frmBladesLength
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
    Friend WithEvents gdBladesLength As LameGrid.Grid
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.gdBladesLength = New LameGrid.Grid()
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
        'gdBladesLength
        '
        Me.gdBladesLength.AutoRedraw = True
        Me.gdBladesLength.BackColor = System.Drawing.Color.DimGray
        Me.gdBladesLength.CellColor = System.Drawing.Color.WhiteSmoke
        Me.gdBladesLength.ColsCount = 5
        Me.gdBladesLength.CurrentCol = 0
        Me.gdBladesLength.CurrentRow = 1
        Me.gdBladesLength.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gdBladesLength.DockPadding.All = 2
        Me.gdBladesLength.Editable = True
        Me.gdBladesLength.FixedBackColor = System.Drawing.SystemColors.ControlLight
        Me.gdBladesLength.FixedColsCount = 0
        Me.gdBladesLength.FixedForeColor = System.Drawing.Color.Black
        Me.gdBladesLength.FixedRowsCount = 1
        Me.gdBladesLength.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gdBladesLength.ForeColor = System.Drawing.SystemColors.Desktop
        Me.gdBladesLength.GridLines = LameGrid.GridLinesType.Both
        Me.gdBladesLength.GridLinesColor = System.Drawing.Color.Black
        Me.gdBladesLength.Location = New System.Drawing.Point(0, 0)
        Me.gdBladesLength.Name = "gdBladesLength"
        Me.gdBladesLength.ResizableCells = False
        Me.gdBladesLength.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.gdBladesLength.RowsCount = 101
        Me.gdBladesLength.SelectedBackColor = System.Drawing.Color.Moccasin
        Me.gdBladesLength.SelectedColorMode = LameGrid.SelectedColorModeEnum.RowColor
        Me.gdBladesLength.SelectedForeColor = System.Drawing.Color.Black
        Me.gdBladesLength.SelectionMode = LameGrid.SelectionModeType.Multiple
        Me.gdBladesLength.ShowScrollBar = LameGrid.ScrollBarType.Both
        Me.gdBladesLength.Size = New System.Drawing.Size(790, 488)
        Me.gdBladesLength.TabIndex = 41
        '
        'frmBladesLength
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(10, 22)
        Me.ClientSize = New System.Drawing.Size(790, 568)
        Me.ControlBox = False
        Me.Controls.Add(Me.gdBladesLength)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnCancel)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Name = "frmBladesLength"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Blades Length"
        Me.ResumeLayout(False)

    End Sub

End Class
