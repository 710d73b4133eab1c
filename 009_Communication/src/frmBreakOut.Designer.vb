Partial Public Class frmBreakOut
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
    Friend WithEvents MainMenu As System.Windows.Forms.MainMenu
    Friend WithEvents mnuFile As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSaveAs As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPrint As System.Windows.Forms.MenuItem
    Friend WithEvents mnuClose As System.Windows.Forms.MenuItem
    Friend WithEvents mnuEdit As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCopy As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSelectAll As System.Windows.Forms.MenuItem
    Friend WithEvents mnuClearAll As System.Windows.Forms.MenuItem
    Friend WithEvents mnuDisplaying As System.Windows.Forms.MenuItem
    Friend WithEvents mnuZoom As System.Windows.Forms.MenuItem
    Friend WithEvents mnuZoom100 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuZoom200 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuZoom400 As System.Windows.Forms.MenuItem
    Friend WithEvents ToolBar1 As System.Windows.Forms.ToolBar
    Friend WithEvents PrintDialog As System.Windows.Forms.PrintDialog
    Friend WithEvents PrintDocument As System.Drawing.Printing.PrintDocument
    Friend WithEvents PrintPreviewDialog As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents mnuPrintPreview As System.Windows.Forms.MenuItem
    Friend WithEvents PageSetupDialog As System.Windows.Forms.PageSetupDialog
    Friend WithEvents mnuPageSetUp As System.Windows.Forms.MenuItem
    Friend WithEvents rchtxtDialog As TorroZa.RichTextBoxPrintCtrl.RichTextBoxPrintCtrl
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmBreakOut))
        Me.MainMenu = New System.Windows.Forms.MainMenu
        Me.mnuFile = New System.Windows.Forms.MenuItem
        Me.mnuSaveAs = New System.Windows.Forms.MenuItem
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.mnuPageSetUp = New System.Windows.Forms.MenuItem
        Me.mnuPrintPreview = New System.Windows.Forms.MenuItem
        Me.mnuPrint = New System.Windows.Forms.MenuItem
        Me.mnuClose = New System.Windows.Forms.MenuItem
        Me.mnuEdit = New System.Windows.Forms.MenuItem
        Me.mnuCopy = New System.Windows.Forms.MenuItem
        Me.mnuSelectAll = New System.Windows.Forms.MenuItem
        Me.mnuClearAll = New System.Windows.Forms.MenuItem
        Me.mnuDisplaying = New System.Windows.Forms.MenuItem
        Me.mnuZoom = New System.Windows.Forms.MenuItem
        Me.mnuZoom100 = New System.Windows.Forms.MenuItem
        Me.mnuZoom200 = New System.Windows.Forms.MenuItem
        Me.mnuZoom400 = New System.Windows.Forms.MenuItem
        Me.ToolBar1 = New System.Windows.Forms.ToolBar
        Me.PrintDialog = New System.Windows.Forms.PrintDialog
        Me.PrintDocument = New System.Drawing.Printing.PrintDocument
        Me.PrintPreviewDialog = New System.Windows.Forms.PrintPreviewDialog
        Me.PageSetupDialog = New System.Windows.Forms.PageSetupDialog
        Me.rchtxtDialog = New TorroZa.RichTextBoxPrintCtrl.RichTextBoxPrintCtrl
        Me.SuspendLayout()
        '
        'MainMenu
        '
        Me.MainMenu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuFile, Me.mnuEdit, Me.mnuDisplaying})
        '
        'mnuFile
        '
        Me.mnuFile.Index = 0
        Me.mnuFile.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuSaveAs, Me.MenuItem4, Me.mnuPageSetUp, Me.mnuPrintPreview, Me.mnuPrint, Me.mnuClose})
        Me.mnuFile.Text = "File"
        '
        'mnuSaveAs
        '
        Me.mnuSaveAs.Index = 0
        Me.mnuSaveAs.Text = "Save As"
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 1
        Me.MenuItem4.Text = "-"
        '
        'mnuPageSetUp
        '
        Me.mnuPageSetUp.Index = 2
        Me.mnuPageSetUp.Text = "Page Setup"
        '
        'mnuPrintPreview
        '
        Me.mnuPrintPreview.Index = 3
        Me.mnuPrintPreview.Text = "Print Preview"
        '
        'mnuPrint
        '
        Me.mnuPrint.Index = 4
        Me.mnuPrint.Text = "Print"
        '
        'mnuClose
        '
        Me.mnuClose.Index = 5
        Me.mnuClose.Text = "Close"
        '
        'mnuEdit
        '
        Me.mnuEdit.Index = 1
        Me.mnuEdit.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuCopy, Me.mnuSelectAll, Me.mnuClearAll})
        Me.mnuEdit.Text = "Edit"
        '
        'mnuCopy
        '
        Me.mnuCopy.Index = 0
        Me.mnuCopy.Text = "Copy"
        '
        'mnuSelectAll
        '
        Me.mnuSelectAll.Index = 1
        Me.mnuSelectAll.Text = "Select All"
        '
        'mnuClearAll
        '
        Me.mnuClearAll.Index = 2
        Me.mnuClearAll.Text = "Clear All"
        '
        'mnuDisplaying
        '
        Me.mnuDisplaying.Index = 2
        Me.mnuDisplaying.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuZoom})
        Me.mnuDisplaying.Text = "Displaying"
        '
        'mnuZoom
        '
        Me.mnuZoom.Index = 0
        Me.mnuZoom.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuZoom100, Me.mnuZoom200, Me.mnuZoom400})
        Me.mnuZoom.Text = "Zoom"
        '
        'mnuZoom100
        '
        Me.mnuZoom100.Checked = True
        Me.mnuZoom100.Index = 0
        Me.mnuZoom100.Text = "100%"
        '
        'mnuZoom200
        '
        Me.mnuZoom200.Index = 1
        Me.mnuZoom200.Text = "200%"
        '
        'mnuZoom400
        '
        Me.mnuZoom400.Index = 2
        Me.mnuZoom400.Text = "400%"
        '
        'ToolBar1
        '
        Me.ToolBar1.DropDownArrows = True
        Me.ToolBar1.Location = New System.Drawing.Point(0, 0)
        Me.ToolBar1.Name = "ToolBar1"
        Me.ToolBar1.ShowToolTips = True
        Me.ToolBar1.Size = New System.Drawing.Size(512, 42)
        Me.ToolBar1.TabIndex = 1
        '
        'PrintPreviewDialog
        '
        Me.PrintPreviewDialog.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog.ClientSize = New System.Drawing.Size(400, 300)
        Me.PrintPreviewDialog.Enabled = True
        Me.PrintPreviewDialog.Icon = CType(resources.GetObject("PrintPreviewDialog.Icon"), System.Drawing.Icon)
        Me.PrintPreviewDialog.Location = New System.Drawing.Point(243, 25)
        Me.PrintPreviewDialog.MinimumSize = New System.Drawing.Size(375, 250)
        Me.PrintPreviewDialog.Name = "PrintPreviewDialog"
        Me.PrintPreviewDialog.TransparencyKey = System.Drawing.Color.Empty
        Me.PrintPreviewDialog.Visible = False
        '
        'rchtxtDialog
        '
        Me.rchtxtDialog.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.rchtxtDialog.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rchtxtDialog.Location = New System.Drawing.Point(0, 42)
        Me.rchtxtDialog.Name = "rchtxtDialog"
        Me.rchtxtDialog.ReadOnly = True
        Me.rchtxtDialog.Size = New System.Drawing.Size(512, 247)
        Me.rchtxtDialog.TabIndex = 2
        Me.rchtxtDialog.Text = ""
        '
        'frmBreakOut
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(512, 289)
        Me.Controls.Add(Me.rchtxtDialog)
        Me.Controls.Add(Me.ToolBar1)
        Me.MaximizeBox = False
        Me.Menu = Me.MainMenu
        Me.Name = "frmBreakOut"
        Me.ShowInTaskbar = False
        Me.Text = "frmBreakOut"
        Me.ResumeLayout(False)

    End Sub
End Class
