<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFilePreview
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents ofdMarkingFiles As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ofdMarkingFilesLibrary As System.Windows.Forms.OpenFileDialog
    Friend WithEvents sfdMarkingFilesLibrary As System.Windows.Forms.SaveFileDialog
    Friend WithEvents GridPreview As LameGrid.Grid
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblMarkingFilesAlreadyProcessed As System.Windows.Forms.Label
    Friend WithEvents lblMarkingFilesToBeProcessed As System.Windows.Forms.Label
    Friend WithEvents pctAlreadyProcessed As System.Windows.Forms.PictureBox
    Friend WithEvents pctNotProcessed As System.Windows.Forms.PictureBox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ofdMarkingFiles = New System.Windows.Forms.OpenFileDialog
        Me.ofdMarkingFilesLibrary = New System.Windows.Forms.OpenFileDialog
        Me.sfdMarkingFilesLibrary = New System.Windows.Forms.SaveFileDialog
        Me.GridPreview = New LameGrid.Grid
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.lblMarkingFilesAlreadyProcessed = New System.Windows.Forms.Label
        Me.lblMarkingFilesToBeProcessed = New System.Windows.Forms.Label
        Me.pctAlreadyProcessed = New System.Windows.Forms.PictureBox
        Me.pctNotProcessed = New System.Windows.Forms.PictureBox
        Me.Panel1.SuspendLayout()
        CType(Me.pctAlreadyProcessed, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctNotProcessed, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GridPreview
        '
        Me.GridPreview.AutoRedraw = True
        Me.GridPreview.BackColor = System.Drawing.Color.DimGray
        Me.GridPreview.CellColor = System.Drawing.Color.WhiteSmoke
        Me.GridPreview.ColsCount = 2
        Me.GridPreview.CurrentCol = 0
        Me.GridPreview.CurrentRow = 0
        Me.GridPreview.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridPreview.Editable = False
        Me.GridPreview.FixedBackColor = System.Drawing.SystemColors.ControlLight
        Me.GridPreview.FixedColsCount = 0
        Me.GridPreview.FixedForeColor = System.Drawing.Color.Black
        Me.GridPreview.FixedRowsCount = 0
        Me.GridPreview.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GridPreview.ForeColor = System.Drawing.SystemColors.Desktop
        Me.GridPreview.GridLines = CType(3, LameGrid.GridLinesType)
        Me.GridPreview.GridLinesColor = System.Drawing.Color.Black
        Me.GridPreview.Location = New System.Drawing.Point(0, 0)
        Me.GridPreview.Name = "GridPreview"
        Me.GridPreview.Padding = New System.Windows.Forms.Padding(2)
        Me.GridPreview.ResizableCells = False
        Me.GridPreview.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GridPreview.RowsCount = 0
        Me.GridPreview.SelectedBackColor = System.Drawing.SystemColors.Highlight
        Me.GridPreview.SelectedColorMode = LameGrid.SelectedColorModeEnum.Color
        Me.GridPreview.SelectedForeColor = System.Drawing.Color.Black
        Me.GridPreview.SelectionMode = LameGrid.SelectionModeType.FREE
        Me.GridPreview.ShowScrollBar = LameGrid.ScrollBarType.Both
        Me.GridPreview.Size = New System.Drawing.Size(684, 462)
        Me.GridPreview.TabIndex = 23
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.lblMarkingFilesAlreadyProcessed)
        Me.Panel1.Controls.Add(Me.lblMarkingFilesToBeProcessed)
        Me.Panel1.Controls.Add(Me.pctAlreadyProcessed)
        Me.Panel1.Controls.Add(Me.pctNotProcessed)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 390)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(684, 72)
        Me.Panel1.TabIndex = 24
        '
        'lblMarkingFilesAlreadyProcessed
        '
        Me.lblMarkingFilesAlreadyProcessed.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblMarkingFilesAlreadyProcessed.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMarkingFilesAlreadyProcessed.Location = New System.Drawing.Point(40, 8)
        Me.lblMarkingFilesAlreadyProcessed.Name = "lblMarkingFilesAlreadyProcessed"
        Me.lblMarkingFilesAlreadyProcessed.Size = New System.Drawing.Size(320, 23)
        Me.lblMarkingFilesAlreadyProcessed.TabIndex = 13
        Me.lblMarkingFilesAlreadyProcessed.Text = "Marking files already processed"
        Me.lblMarkingFilesAlreadyProcessed.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblMarkingFilesToBeProcessed
        '
        Me.lblMarkingFilesToBeProcessed.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblMarkingFilesToBeProcessed.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMarkingFilesToBeProcessed.Location = New System.Drawing.Point(40, 40)
        Me.lblMarkingFilesToBeProcessed.Name = "lblMarkingFilesToBeProcessed"
        Me.lblMarkingFilesToBeProcessed.Size = New System.Drawing.Size(320, 23)
        Me.lblMarkingFilesToBeProcessed.TabIndex = 12
        Me.lblMarkingFilesToBeProcessed.Text = "Marking files to be processed"
        Me.lblMarkingFilesToBeProcessed.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pctAlreadyProcessed
        '
        Me.pctAlreadyProcessed.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pctAlreadyProcessed.BackColor = System.Drawing.Color.LightGreen
        Me.pctAlreadyProcessed.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pctAlreadyProcessed.Location = New System.Drawing.Point(8, 8)
        Me.pctAlreadyProcessed.Name = "pctAlreadyProcessed"
        Me.pctAlreadyProcessed.Size = New System.Drawing.Size(25, 25)
        Me.pctAlreadyProcessed.TabIndex = 11
        Me.pctAlreadyProcessed.TabStop = False
        '
        'pctNotProcessed
        '
        Me.pctNotProcessed.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pctNotProcessed.BackColor = System.Drawing.Color.CadetBlue
        Me.pctNotProcessed.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pctNotProcessed.Location = New System.Drawing.Point(8, 40)
        Me.pctNotProcessed.Name = "pctNotProcessed"
        Me.pctNotProcessed.Size = New System.Drawing.Size(25, 25)
        Me.pctNotProcessed.TabIndex = 10
        Me.pctNotProcessed.TabStop = False
        '
        'frmFilePreview
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(175, Byte), Integer), CType(CType(175, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(684, 462)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.GridPreview)
        Me.MinimizeBox = False
        Me.Name = "frmFilePreview"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "File preview"
        Me.Panel1.ResumeLayout(False)
        CType(Me.pctAlreadyProcessed, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctNotProcessed, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
