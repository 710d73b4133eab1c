<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRecordsSelection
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
    Friend WithEvents btnReinitSelection As System.Windows.Forms.Button
    Friend WithEvents lblRecordsToBeProcessed As System.Windows.Forms.Label
    Friend WithEvents lblRecordsAlreadyProcessed As System.Windows.Forms.Label
    Friend WithEvents GridPreview As LameGrid.Grid
    Friend WithEvents pbToBeProcessed As System.Windows.Forms.PictureBox
    Friend WithEvents pbAlreadyProcessed As System.Windows.Forms.PictureBox
    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOk = New System.Windows.Forms.Button
        Me.btnReinitSelection = New System.Windows.Forms.Button
        Me.pbToBeProcessed = New System.Windows.Forms.PictureBox
        Me.pbAlreadyProcessed = New System.Windows.Forms.PictureBox
        Me.lblRecordsToBeProcessed = New System.Windows.Forms.Label
        Me.lblRecordsAlreadyProcessed = New System.Windows.Forms.Label
        Me.GridPreview = New LameGrid.Grid
        CType(Me.pbToBeProcessed, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbAlreadyProcessed, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(9, Byte), Integer), CType(CType(173, Byte), Integer), CType(CType(20, Byte), Integer))
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(680, 120)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(104, 32)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'btnOk
        '
        Me.btnOk.BackColor = System.Drawing.Color.FromArgb(CType(CType(9, Byte), Integer), CType(CType(173, Byte), Integer), CType(CType(20, Byte), Integer))
        Me.btnOk.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnOk.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOk.Location = New System.Drawing.Point(680, 8)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(104, 32)
        Me.btnOk.TabIndex = 3
        Me.btnOk.Text = "Ok"
        Me.btnOk.UseVisualStyleBackColor = False
        '
        'btnReinitSelection
        '
        Me.btnReinitSelection.BackColor = System.Drawing.Color.FromArgb(CType(CType(9, Byte), Integer), CType(CType(173, Byte), Integer), CType(CType(20, Byte), Integer))
        Me.btnReinitSelection.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnReinitSelection.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnReinitSelection.Location = New System.Drawing.Point(680, 48)
        Me.btnReinitSelection.Name = "btnReinitSelection"
        Me.btnReinitSelection.Size = New System.Drawing.Size(104, 64)
        Me.btnReinitSelection.TabIndex = 5
        Me.btnReinitSelection.Text = "Reinit selection"
        Me.btnReinitSelection.UseVisualStyleBackColor = False
        '
        'pbToBeProcessed
        '
        Me.pbToBeProcessed.BackColor = System.Drawing.Color.LightGreen
        Me.pbToBeProcessed.Location = New System.Drawing.Point(16, 504)
        Me.pbToBeProcessed.Name = "pbToBeProcessed"
        Me.pbToBeProcessed.Size = New System.Drawing.Size(25, 25)
        Me.pbToBeProcessed.TabIndex = 6
        Me.pbToBeProcessed.TabStop = False
        '
        'pbAlreadyProcessed
        '
        Me.pbAlreadyProcessed.BackColor = System.Drawing.Color.CadetBlue
        Me.pbAlreadyProcessed.Location = New System.Drawing.Point(16, 536)
        Me.pbAlreadyProcessed.Name = "pbAlreadyProcessed"
        Me.pbAlreadyProcessed.Size = New System.Drawing.Size(25, 25)
        Me.pbAlreadyProcessed.TabIndex = 7
        Me.pbAlreadyProcessed.TabStop = False
        '
        'lblRecordsToBeProcessed
        '
        Me.lblRecordsToBeProcessed.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRecordsToBeProcessed.Location = New System.Drawing.Point(48, 504)
        Me.lblRecordsToBeProcessed.Name = "lblRecordsToBeProcessed"
        Me.lblRecordsToBeProcessed.Size = New System.Drawing.Size(320, 23)
        Me.lblRecordsToBeProcessed.TabIndex = 8
        Me.lblRecordsToBeProcessed.Text = "Records to be processed"
        Me.lblRecordsToBeProcessed.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblRecordsAlreadyProcessed
        '
        Me.lblRecordsAlreadyProcessed.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRecordsAlreadyProcessed.Location = New System.Drawing.Point(48, 536)
        Me.lblRecordsAlreadyProcessed.Name = "lblRecordsAlreadyProcessed"
        Me.lblRecordsAlreadyProcessed.Size = New System.Drawing.Size(320, 23)
        Me.lblRecordsAlreadyProcessed.TabIndex = 9
        Me.lblRecordsAlreadyProcessed.Text = "Records already processed"
        Me.lblRecordsAlreadyProcessed.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GridPreview
        '
        Me.GridPreview.AutoRedraw = True
        Me.GridPreview.BackColor = System.Drawing.Color.DimGray
        Me.GridPreview.CellColor = System.Drawing.Color.WhiteSmoke
        Me.GridPreview.ColsCount = 2
        Me.GridPreview.CurrentCol = 0
        Me.GridPreview.CurrentRow = 0
        Me.GridPreview.Editable = False
        Me.GridPreview.FixedBackColor = System.Drawing.SystemColors.ControlLight
        Me.GridPreview.FixedColsCount = 0
        Me.GridPreview.FixedForeColor = System.Drawing.Color.Black
        Me.GridPreview.FixedRowsCount = 0
        Me.GridPreview.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GridPreview.ForeColor = System.Drawing.SystemColors.Desktop
        Me.GridPreview.GridLines = LameGrid.GridLinesType.glBoth
        Me.GridPreview.GridLinesColor = System.Drawing.Color.Black
        Me.GridPreview.Location = New System.Drawing.Point(8, 8)
        Me.GridPreview.Name = "GridPreview"
        Me.GridPreview.Padding = New System.Windows.Forms.Padding(2)
        Me.GridPreview.ResizableCells = False
        Me.GridPreview.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GridPreview.RowsCount = 0
        Me.GridPreview.SelectedBackColor = System.Drawing.Color.Transparent
        Me.GridPreview.SelectedColorMode = LameGrid.SelectedColorModeEnum.Invert
        Me.GridPreview.SelectedForeColor = System.Drawing.Color.Black
        Me.GridPreview.SelectionMode = LameGrid.SelectionModeType.glSelectionFree
        Me.GridPreview.ShowScrollBar = LameGrid.ScrollBarType.Both
        Me.GridPreview.Size = New System.Drawing.Size(664, 488)
        Me.GridPreview.TabIndex = 24
        '
        'frmRecordsSelection
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(175, Byte), Integer), CType(CType(175, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(790, 568)
        Me.ControlBox = False
        Me.Controls.Add(Me.GridPreview)
        Me.Controls.Add(Me.lblRecordsAlreadyProcessed)
        Me.Controls.Add(Me.lblRecordsToBeProcessed)
        Me.Controls.Add(Me.pbAlreadyProcessed)
        Me.Controls.Add(Me.pbToBeProcessed)
        Me.Controls.Add(Me.btnReinitSelection)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRecordsSelection"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Selection of records"
        CType(Me.pbToBeProcessed, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbAlreadyProcessed, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
