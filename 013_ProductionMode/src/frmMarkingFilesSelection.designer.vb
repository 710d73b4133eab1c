<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMarkingFilesSelection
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
    Friend WithEvents lblMarkingFilesToBeProcessed As System.Windows.Forms.Label
    Friend WithEvents btnAddMarkingFiles As System.Windows.Forms.Button
    Friend WithEvents btnDeleteMarkingFiles As System.Windows.Forms.Button
    Friend WithEvents btnDeleteAllSelection As System.Windows.Forms.Button
    Friend WithEvents GridMarkingFiles As LameGrid.Grid
    Friend WithEvents ofdMarkingFiles As System.Windows.Forms.OpenFileDialog
    Friend WithEvents pctNotProcessed As System.Windows.Forms.PictureBox
    Friend WithEvents btnImportMarkingFilesLibrary As System.Windows.Forms.Button
    Friend WithEvents btnExportMarkingFilesLibrary As System.Windows.Forms.Button
    Friend WithEvents lblMarkingFilesAlreadyProcessed As System.Windows.Forms.Label
    Friend WithEvents pctAlreadyProcessed As System.Windows.Forms.PictureBox
    Friend WithEvents ofdMarkingFilesLibrary As System.Windows.Forms.OpenFileDialog
    Friend WithEvents sfdMarkingFilesLibrary As System.Windows.Forms.SaveFileDialog

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOk = New System.Windows.Forms.Button
        Me.btnReinitSelection = New System.Windows.Forms.Button
        Me.pctNotProcessed = New System.Windows.Forms.PictureBox
        Me.pctAlreadyProcessed = New System.Windows.Forms.PictureBox
        Me.lblMarkingFilesToBeProcessed = New System.Windows.Forms.Label
        Me.lblMarkingFilesAlreadyProcessed = New System.Windows.Forms.Label
        Me.btnAddMarkingFiles = New System.Windows.Forms.Button
        Me.btnDeleteMarkingFiles = New System.Windows.Forms.Button
        Me.btnDeleteAllSelection = New System.Windows.Forms.Button
        Me.btnImportMarkingFilesLibrary = New System.Windows.Forms.Button
        Me.btnExportMarkingFilesLibrary = New System.Windows.Forms.Button
        Me.GridMarkingFiles = New LameGrid.Grid
        Me.ofdMarkingFiles = New System.Windows.Forms.OpenFileDialog
        Me.ofdMarkingFilesLibrary = New System.Windows.Forms.OpenFileDialog
        Me.sfdMarkingFilesLibrary = New System.Windows.Forms.SaveFileDialog
        CType(Me.pctNotProcessed, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctAlreadyProcessed, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(9, Byte), Integer), CType(CType(173, Byte), Integer), CType(CType(20, Byte), Integer))
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(632, 359)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(150, 32)
        Me.btnCancel.TabIndex = 7
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'btnOk
        '
        Me.btnOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOk.BackColor = System.Drawing.Color.FromArgb(CType(CType(9, Byte), Integer), CType(CType(173, Byte), Integer), CType(CType(20, Byte), Integer))
        Me.btnOk.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnOk.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOk.Location = New System.Drawing.Point(632, 328)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(150, 32)
        Me.btnOk.TabIndex = 6
        Me.btnOk.Text = "Ok"
        Me.btnOk.UseVisualStyleBackColor = False
        '
        'btnReinitSelection
        '
        Me.btnReinitSelection.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnReinitSelection.BackColor = System.Drawing.Color.FromArgb(CType(CType(9, Byte), Integer), CType(CType(173, Byte), Integer), CType(CType(20, Byte), Integer))
        Me.btnReinitSelection.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnReinitSelection.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnReinitSelection.Location = New System.Drawing.Point(572, 159)
        Me.btnReinitSelection.Name = "btnReinitSelection"
        Me.btnReinitSelection.Size = New System.Drawing.Size(210, 48)
        Me.btnReinitSelection.TabIndex = 3
        Me.btnReinitSelection.Text = "Reinit selection"
        Me.btnReinitSelection.UseVisualStyleBackColor = False
        '
        'pctNotProcessed
        '
        Me.pctNotProcessed.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pctNotProcessed.BackColor = System.Drawing.Color.CadetBlue
        Me.pctNotProcessed.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pctNotProcessed.Location = New System.Drawing.Point(16, 368)
        Me.pctNotProcessed.Name = "pctNotProcessed"
        Me.pctNotProcessed.Size = New System.Drawing.Size(25, 25)
        Me.pctNotProcessed.TabIndex = 6
        Me.pctNotProcessed.TabStop = False
        '
        'pctAlreadyProcessed
        '
        Me.pctAlreadyProcessed.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pctAlreadyProcessed.BackColor = System.Drawing.Color.LightGreen
        Me.pctAlreadyProcessed.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pctAlreadyProcessed.Location = New System.Drawing.Point(16, 336)
        Me.pctAlreadyProcessed.Name = "pctAlreadyProcessed"
        Me.pctAlreadyProcessed.Size = New System.Drawing.Size(25, 25)
        Me.pctAlreadyProcessed.TabIndex = 7
        Me.pctAlreadyProcessed.TabStop = False
        '
        'lblMarkingFilesToBeProcessed
        '
        Me.lblMarkingFilesToBeProcessed.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblMarkingFilesToBeProcessed.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMarkingFilesToBeProcessed.Location = New System.Drawing.Point(48, 368)
        Me.lblMarkingFilesToBeProcessed.Name = "lblMarkingFilesToBeProcessed"
        Me.lblMarkingFilesToBeProcessed.Size = New System.Drawing.Size(320, 23)
        Me.lblMarkingFilesToBeProcessed.TabIndex = 8
        Me.lblMarkingFilesToBeProcessed.Text = "Marking files to be processed"
        Me.lblMarkingFilesToBeProcessed.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblMarkingFilesAlreadyProcessed
        '
        Me.lblMarkingFilesAlreadyProcessed.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblMarkingFilesAlreadyProcessed.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMarkingFilesAlreadyProcessed.Location = New System.Drawing.Point(48, 336)
        Me.lblMarkingFilesAlreadyProcessed.Name = "lblMarkingFilesAlreadyProcessed"
        Me.lblMarkingFilesAlreadyProcessed.Size = New System.Drawing.Size(320, 23)
        Me.lblMarkingFilesAlreadyProcessed.TabIndex = 9
        Me.lblMarkingFilesAlreadyProcessed.Text = "Marking files already processed"
        Me.lblMarkingFilesAlreadyProcessed.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnAddMarkingFiles
        '
        Me.btnAddMarkingFiles.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAddMarkingFiles.BackColor = System.Drawing.Color.FromArgb(CType(CType(9, Byte), Integer), CType(CType(173, Byte), Integer), CType(CType(20, Byte), Integer))
        Me.btnAddMarkingFiles.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAddMarkingFiles.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAddMarkingFiles.Location = New System.Drawing.Point(572, 8)
        Me.btnAddMarkingFiles.Name = "btnAddMarkingFiles"
        Me.btnAddMarkingFiles.Size = New System.Drawing.Size(210, 48)
        Me.btnAddMarkingFiles.TabIndex = 0
        Me.btnAddMarkingFiles.Text = "Add marking files"
        Me.btnAddMarkingFiles.UseVisualStyleBackColor = False
        '
        'btnDeleteMarkingFiles
        '
        Me.btnDeleteMarkingFiles.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDeleteMarkingFiles.BackColor = System.Drawing.Color.FromArgb(CType(CType(9, Byte), Integer), CType(CType(173, Byte), Integer), CType(CType(20, Byte), Integer))
        Me.btnDeleteMarkingFiles.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDeleteMarkingFiles.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDeleteMarkingFiles.Location = New System.Drawing.Point(572, 55)
        Me.btnDeleteMarkingFiles.Name = "btnDeleteMarkingFiles"
        Me.btnDeleteMarkingFiles.Size = New System.Drawing.Size(210, 48)
        Me.btnDeleteMarkingFiles.TabIndex = 1
        Me.btnDeleteMarkingFiles.Text = "Delete marking files"
        Me.btnDeleteMarkingFiles.UseVisualStyleBackColor = False
        '
        'btnDeleteAllSelection
        '
        Me.btnDeleteAllSelection.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDeleteAllSelection.BackColor = System.Drawing.Color.FromArgb(CType(CType(9, Byte), Integer), CType(CType(173, Byte), Integer), CType(CType(20, Byte), Integer))
        Me.btnDeleteAllSelection.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDeleteAllSelection.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDeleteAllSelection.Location = New System.Drawing.Point(572, 112)
        Me.btnDeleteAllSelection.Name = "btnDeleteAllSelection"
        Me.btnDeleteAllSelection.Size = New System.Drawing.Size(210, 48)
        Me.btnDeleteAllSelection.TabIndex = 2
        Me.btnDeleteAllSelection.Text = "Delete all selection"
        Me.btnDeleteAllSelection.UseVisualStyleBackColor = False
        '
        'btnImportMarkingFilesLibrary
        '
        Me.btnImportMarkingFilesLibrary.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnImportMarkingFilesLibrary.BackColor = System.Drawing.Color.FromArgb(CType(CType(9, Byte), Integer), CType(CType(173, Byte), Integer), CType(CType(20, Byte), Integer))
        Me.btnImportMarkingFilesLibrary.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnImportMarkingFilesLibrary.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnImportMarkingFilesLibrary.Location = New System.Drawing.Point(572, 216)
        Me.btnImportMarkingFilesLibrary.Name = "btnImportMarkingFilesLibrary"
        Me.btnImportMarkingFilesLibrary.Size = New System.Drawing.Size(210, 48)
        Me.btnImportMarkingFilesLibrary.TabIndex = 4
        Me.btnImportMarkingFilesLibrary.Text = "Import marking files library"
        Me.btnImportMarkingFilesLibrary.UseVisualStyleBackColor = False
        '
        'btnExportMarkingFilesLibrary
        '
        Me.btnExportMarkingFilesLibrary.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExportMarkingFilesLibrary.BackColor = System.Drawing.Color.FromArgb(CType(CType(9, Byte), Integer), CType(CType(173, Byte), Integer), CType(CType(20, Byte), Integer))
        Me.btnExportMarkingFilesLibrary.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnExportMarkingFilesLibrary.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExportMarkingFilesLibrary.Location = New System.Drawing.Point(572, 263)
        Me.btnExportMarkingFilesLibrary.Name = "btnExportMarkingFilesLibrary"
        Me.btnExportMarkingFilesLibrary.Size = New System.Drawing.Size(210, 48)
        Me.btnExportMarkingFilesLibrary.TabIndex = 5
        Me.btnExportMarkingFilesLibrary.Text = "Export marking files library"
        Me.btnExportMarkingFilesLibrary.UseVisualStyleBackColor = False
        '
        'GridMarkingFiles
        '
        Me.GridMarkingFiles.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GridMarkingFiles.AutoRedraw = True
        Me.GridMarkingFiles.BackColor = System.Drawing.Color.DimGray
        Me.GridMarkingFiles.CellColor = System.Drawing.Color.WhiteSmoke
        Me.GridMarkingFiles.ColsCount = 2
        Me.GridMarkingFiles.CurrentCol = 0
        Me.GridMarkingFiles.CurrentRow = 0
        Me.GridMarkingFiles.Editable = False
        Me.GridMarkingFiles.FixedBackColor = System.Drawing.SystemColors.ControlLight
        Me.GridMarkingFiles.FixedColsCount = 0
        Me.GridMarkingFiles.FixedForeColor = System.Drawing.Color.Black
        Me.GridMarkingFiles.FixedRowsCount = 0
        Me.GridMarkingFiles.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GridMarkingFiles.ForeColor = System.Drawing.SystemColors.Desktop
        Me.GridMarkingFiles.GridLines = CType(3, LameGrid.GridLinesType)
        Me.GridMarkingFiles.GridLinesColor = System.Drawing.Color.Gray
        Me.GridMarkingFiles.Location = New System.Drawing.Point(8, 8)
        Me.GridMarkingFiles.Name = "GridMarkingFiles"
        Me.GridMarkingFiles.Padding = New System.Windows.Forms.Padding(2)
        Me.GridMarkingFiles.ResizableCells = False
        Me.GridMarkingFiles.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GridMarkingFiles.RowsCount = 0
        Me.GridMarkingFiles.SelectedBackColor = System.Drawing.Color.Moccasin
        Me.GridMarkingFiles.SelectedColorMode = CType(1, LameGrid.SelectedColorModeEnum)
        Me.GridMarkingFiles.SelectedForeColor = System.Drawing.Color.Black
        Me.GridMarkingFiles.SelectionMode = CType(3, LameGrid.SelectionModeType)
        Me.GridMarkingFiles.ShowScrollBar = CType(0, LameGrid.ScrollBarType)
        Me.GridMarkingFiles.Size = New System.Drawing.Size(560, 320)
        Me.GridMarkingFiles.TabIndex = 22
        '
        'frmMarkingFilesSelection
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(175, Byte), Integer), CType(CType(175, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(790, 400)
        Me.ControlBox = False
        Me.Controls.Add(Me.GridMarkingFiles)
        Me.Controls.Add(Me.btnImportMarkingFilesLibrary)
        Me.Controls.Add(Me.btnExportMarkingFilesLibrary)
        Me.Controls.Add(Me.btnDeleteAllSelection)
        Me.Controls.Add(Me.btnDeleteMarkingFiles)
        Me.Controls.Add(Me.btnAddMarkingFiles)
        Me.Controls.Add(Me.lblMarkingFilesAlreadyProcessed)
        Me.Controls.Add(Me.lblMarkingFilesToBeProcessed)
        Me.Controls.Add(Me.pctAlreadyProcessed)
        Me.Controls.Add(Me.pctNotProcessed)
        Me.Controls.Add(Me.btnReinitSelection)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMarkingFilesSelection"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Selection of marking files"
        CType(Me.pctNotProcessed, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctAlreadyProcessed, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
