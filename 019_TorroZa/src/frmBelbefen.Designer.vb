<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBelbefen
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnMark = New System.Windows.Forms.Button
        Me.btnBrowseExcelFile = New System.Windows.Forms.Button
        Me.lblExcelFilePath = New System.Windows.Forms.Label
        Me.gpExcel = New LameGrid.Grid
        Me.lbMarkingFiles = New System.Windows.Forms.ListBox
        Me.btnBrowseMarkingFilesFolder = New System.Windows.Forms.Button
        Me.lblMarkingFilesFolder = New System.Windows.Forms.Label
        Me.btnAddRow = New System.Windows.Forms.Button
        Me.pnlBottom = New System.Windows.Forms.Panel
        Me.pnlTop = New System.Windows.Forms.Panel
        Me.pnlCenter = New System.Windows.Forms.Panel
        Me.pnlBottom.SuspendLayout()
        Me.pnlTop.SuspendLayout()
        Me.pnlCenter.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(488, 0)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(475, 48)
        Me.btnCancel.TabIndex = 27
        Me.btnCancel.Text = "Cancel"
        Me.ToolTip1.SetToolTip(Me.btnCancel, "Cancel")
        '
        'btnMark
        '
        Me.btnMark.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMark.Location = New System.Drawing.Point(0, 0)
        Me.btnMark.Name = "btnMark"
        Me.btnMark.Size = New System.Drawing.Size(475, 48)
        Me.btnMark.TabIndex = 26
        Me.btnMark.Text = "Mark"
        Me.ToolTip1.SetToolTip(Me.btnMark, "Mark")
        '
        'btnBrowseExcelFile
        '
        Me.btnBrowseExcelFile.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnBrowseExcelFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBrowseExcelFile.Location = New System.Drawing.Point(1223, 4)
        Me.btnBrowseExcelFile.Name = "btnBrowseExcelFile"
        Me.btnBrowseExcelFile.Size = New System.Drawing.Size(40, 32)
        Me.btnBrowseExcelFile.TabIndex = 9
        Me.btnBrowseExcelFile.Text = "..."
        Me.btnBrowseExcelFile.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.btnBrowseExcelFile, "Change excel file path")
        '
        'lblExcelFilePath
        '
        Me.lblExcelFilePath.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblExcelFilePath.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblExcelFilePath.Location = New System.Drawing.Point(415, 4)
        Me.lblExcelFilePath.Name = "lblExcelFilePath"
        Me.lblExcelFilePath.Size = New System.Drawing.Size(800, 32)
        Me.lblExcelFilePath.TabIndex = 8
        Me.lblExcelFilePath.Text = "Label1"
        Me.ToolTip1.SetToolTip(Me.lblExcelFilePath, "Excel file path")
        '
        'gpExcel
        '
        Me.gpExcel.AutoRedraw = True
        Me.gpExcel.BackColor = System.Drawing.Color.DimGray
        Me.gpExcel.CellColor = System.Drawing.Color.WhiteSmoke
        Me.gpExcel.ColsCount = 2
        Me.gpExcel.CurrentCol = 0
        Me.gpExcel.CurrentRow = 0
        Me.gpExcel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gpExcel.Editable = True
        Me.gpExcel.FixedBackColor = System.Drawing.SystemColors.ControlLight
        Me.gpExcel.FixedColsCount = 0
        Me.gpExcel.FixedForeColor = System.Drawing.Color.Black
        Me.gpExcel.FixedRowsCount = 0
        Me.gpExcel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gpExcel.ForeColor = System.Drawing.SystemColors.Desktop
        Me.gpExcel.GridLines = LameGrid.GridLinesType.Both
        Me.gpExcel.GridLinesColor = System.Drawing.Color.Black
        Me.gpExcel.Location = New System.Drawing.Point(352, 0)
        Me.gpExcel.Name = "gpExcel"
        Me.gpExcel.Padding = New System.Windows.Forms.Padding(2)
        Me.gpExcel.ResizableCells = False
        Me.gpExcel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.gpExcel.RowsCount = 0
        Me.gpExcel.SelectedBackColor = System.Drawing.SystemColors.Highlight
        Me.gpExcel.SelectedColorMode = LameGrid.SelectedColorModeEnum.ActiveCell
        Me.gpExcel.SelectedForeColor = System.Drawing.Color.Black
        Me.gpExcel.SelectionMode = LameGrid.SelectionModeType.FreeSelection
        Me.gpExcel.ShowScrollBar = LameGrid.ScrollBarType.Both
        Me.gpExcel.Size = New System.Drawing.Size(918, 792)
        Me.gpExcel.TabIndex = 26
        Me.ToolTip1.SetToolTip(Me.gpExcel, "Select one record in the datasheet")
        '
        'lbMarkingFiles
        '
        Me.lbMarkingFiles.Dock = System.Windows.Forms.DockStyle.Left
        Me.lbMarkingFiles.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbMarkingFiles.ItemHeight = 16
        Me.lbMarkingFiles.Location = New System.Drawing.Point(0, 0)
        Me.lbMarkingFiles.Name = "lbMarkingFiles"
        Me.lbMarkingFiles.Size = New System.Drawing.Size(352, 792)
        Me.lbMarkingFiles.TabIndex = 25
        Me.ToolTip1.SetToolTip(Me.lbMarkingFiles, "Select one marking file in the list")
        '
        'btnBrowseMarkingFilesFolder
        '
        Me.btnBrowseMarkingFilesFolder.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBrowseMarkingFilesFolder.Location = New System.Drawing.Point(359, 4)
        Me.btnBrowseMarkingFilesFolder.Name = "btnBrowseMarkingFilesFolder"
        Me.btnBrowseMarkingFilesFolder.Size = New System.Drawing.Size(40, 32)
        Me.btnBrowseMarkingFilesFolder.TabIndex = 7
        Me.btnBrowseMarkingFilesFolder.Text = "..."
        Me.ToolTip1.SetToolTip(Me.btnBrowseMarkingFilesFolder, "Change marking files folder")
        '
        'lblMarkingFilesFolder
        '
        Me.lblMarkingFilesFolder.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMarkingFilesFolder.Location = New System.Drawing.Point(7, 4)
        Me.lblMarkingFilesFolder.Name = "lblMarkingFilesFolder"
        Me.lblMarkingFilesFolder.Size = New System.Drawing.Size(350, 32)
        Me.lblMarkingFilesFolder.TabIndex = 6
        Me.lblMarkingFilesFolder.Text = "Label1"
        Me.ToolTip1.SetToolTip(Me.lblMarkingFilesFolder, "Marking files folder")
        '
        'btnAddRow
        '
        Me.btnAddRow.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAddRow.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAddRow.Location = New System.Drawing.Point(1224, 0)
        Me.btnAddRow.Name = "btnAddRow"
        Me.btnAddRow.Size = New System.Drawing.Size(40, 32)
        Me.btnAddRow.TabIndex = 28
        Me.btnAddRow.Text = "+"
        Me.ToolTip1.SetToolTip(Me.btnAddRow, "Add a new row")
        '
        'pnlBottom
        '
        Me.pnlBottom.Controls.Add(Me.btnAddRow)
        Me.pnlBottom.Controls.Add(Me.btnCancel)
        Me.pnlBottom.Controls.Add(Me.btnMark)
        Me.pnlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBottom.Location = New System.Drawing.Point(0, 832)
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.Size = New System.Drawing.Size(1270, 48)
        Me.pnlBottom.TabIndex = 26
        '
        'pnlTop
        '
        Me.pnlTop.Controls.Add(Me.btnBrowseExcelFile)
        Me.pnlTop.Controls.Add(Me.lblExcelFilePath)
        Me.pnlTop.Controls.Add(Me.btnBrowseMarkingFilesFolder)
        Me.pnlTop.Controls.Add(Me.lblMarkingFilesFolder)
        Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTop.Location = New System.Drawing.Point(0, 0)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(1270, 40)
        Me.pnlTop.TabIndex = 27
        '
        'pnlCenter
        '
        Me.pnlCenter.Controls.Add(Me.gpExcel)
        Me.pnlCenter.Controls.Add(Me.lbMarkingFiles)
        Me.pnlCenter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlCenter.Location = New System.Drawing.Point(0, 40)
        Me.pnlCenter.Name = "pnlCenter"
        Me.pnlCenter.Size = New System.Drawing.Size(1270, 792)
        Me.pnlCenter.TabIndex = 28
        '
        'frmBelbefen
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(1270, 880)
        Me.Controls.Add(Me.pnlCenter)
        Me.Controls.Add(Me.pnlTop)
        Me.Controls.Add(Me.pnlBottom)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmBelbefen"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Data marking"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.pnlBottom.ResumeLayout(False)
        Me.pnlTop.ResumeLayout(False)
        Me.pnlCenter.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlBottom As System.Windows.Forms.Panel
    Friend WithEvents btnAddRow As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnMark As System.Windows.Forms.Button
    Friend WithEvents pnlTop As System.Windows.Forms.Panel
    Friend WithEvents btnBrowseExcelFile As System.Windows.Forms.Button
    Friend WithEvents lblExcelFilePath As System.Windows.Forms.Label
    Friend WithEvents pnlCenter As System.Windows.Forms.Panel
    Friend WithEvents gpExcel As LameGrid.Grid
    Friend WithEvents lbMarkingFiles As System.Windows.Forms.ListBox
    Friend WithEvents btnBrowseMarkingFilesFolder As System.Windows.Forms.Button
    Friend WithEvents lblMarkingFilesFolder As System.Windows.Forms.Label
End Class
