Option Explicit On

Imports System.Math
Imports System.Drawing.Drawing2D
Imports NorteDor
Imports System.Threading

Partial Public Class Visualization
    Inherits System.Windows.Forms.UserControl

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ctxmnuVisualization = New System.Windows.Forms.ContextMenu()
        Me.mnuDisplayGrid = New System.Windows.Forms.MenuItem()
        Me.mnuDisplayBlocksNumber = New System.Windows.Forms.MenuItem()
        Me.mnuZoom = New System.Windows.Forms.MenuItem()
        Me.mnuZoomX1 = New System.Windows.Forms.MenuItem()
        Me.mnuZoomX2 = New System.Windows.Forms.MenuItem()
        Me.mnuZoomX4 = New System.Windows.Forms.MenuItem()
        Me.mnuPicture = New System.Windows.Forms.MenuItem()
        Me.mnuAddPicture = New System.Windows.Forms.MenuItem()
        Me.mnuDeletePicture = New System.Windows.Forms.MenuItem()
        Me.mnuPictureProperties = New System.Windows.Forms.MenuItem()
        Me.mnuRotate = New System.Windows.Forms.MenuItem()
        Me.mnuRotate0 = New System.Windows.Forms.MenuItem()
        Me.mnuRotate90 = New System.Windows.Forms.MenuItem()
        Me.mnuRotate180 = New System.Windows.Forms.MenuItem()
        Me.mnuRotate270 = New System.Windows.Forms.MenuItem()
        Me.mnuHistoric = New System.Windows.Forms.MenuItem()
        Me.mnuUndo = New System.Windows.Forms.MenuItem()
        Me.mnuRedo = New System.Windows.Forms.MenuItem()
        Me.OpenPictureDialog = New System.Windows.Forms.OpenFileDialog()
        Me.tsPreview = New System.Windows.Forms.ToolStrip()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.chkMultiSelection = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.tmrRefreshToolbar = New System.Windows.Forms.Timer(Me.components)
        Me.pnlBlockParameters = New System.Windows.Forms.Panel()
        Me.pnlProperties = New System.Windows.Forms.Panel()
        Me.lbBlocks = New System.Windows.Forms.ListBox()
        Me.lblCCUNotConnected = New System.Windows.Forms.ToolStripLabel()
        Me.btnGrid = New System.Windows.Forms.ToolStripButton()
        Me.btnNumberLabel = New System.Windows.Forms.ToolStripButton()
        Me.btnZoomOut = New System.Windows.Forms.ToolStripButton()
        Me.btnZoomIn = New System.Windows.Forms.ToolStripButton()
        Me.btnAddPicture = New System.Windows.Forms.ToolStripButton()
        Me.btnPictureProperties = New System.Windows.Forms.ToolStripButton()
        Me.btnDeletePicture = New System.Windows.Forms.ToolStripButton()
        Me.btnUndo = New System.Windows.Forms.ToolStripButton()
        Me.btnRedo = New System.Windows.Forms.ToolStripButton()
        Me.tslPosition = New System.Windows.Forms.ToolStripLabel()
        Me.btnHorizontalCentered = New System.Windows.Forms.ToolStripButton()
        Me.btnVerticalCentered = New System.Windows.Forms.ToolStripButton()
        Me.btnLeftAlign = New System.Windows.Forms.ToolStripButton()
        Me.btnCenterAlign = New System.Windows.Forms.ToolStripButton()
        Me.btnRightAlign = New System.Windows.Forms.ToolStripButton()
        Me.btnTopAlign = New System.Windows.Forms.ToolStripButton()
        Me.btnMiddleAlign = New System.Windows.Forms.ToolStripButton()
        Me.btnBottomAlign = New System.Windows.Forms.ToolStripButton()
        Me.btnStandardizeHeight = New System.Windows.Forms.ToolStripButton()
        Me.btnStandardizeWidth = New System.Windows.Forms.ToolStripButton()
        Me.btnStandardizeSize = New System.Windows.Forms.ToolStripButton()
        Me.tsPreview.SuspendLayout()
        Me.pnlProperties.SuspendLayout()
        Me.SuspendLayout()
        '
        'ctxmnuVisualization
        '
        Me.ctxmnuVisualization.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuDisplayGrid, Me.mnuDisplayBlocksNumber, Me.mnuZoom, Me.mnuPicture, Me.mnuRotate, Me.mnuHistoric})
        '
        'mnuDisplayGrid
        '
        Me.mnuDisplayGrid.Index = 0
        Me.mnuDisplayGrid.Shortcut = System.Windows.Forms.Shortcut.CtrlG
        Me.mnuDisplayGrid.Text = "Display &Grid"
        '
        'mnuDisplayBlocksNumber
        '
        Me.mnuDisplayBlocksNumber.Index = 1
        Me.mnuDisplayBlocksNumber.Text = "Display Blocks &Numbers"
        '
        'mnuZoom
        '
        Me.mnuZoom.Index = 2
        Me.mnuZoom.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuZoomX1, Me.mnuZoomX2, Me.mnuZoomX4})
        Me.mnuZoom.Text = "&Zoom"
        '
        'mnuZoomX1
        '
        Me.mnuZoomX1.Index = 0
        Me.mnuZoomX1.Text = "X 1"
        '
        'mnuZoomX2
        '
        Me.mnuZoomX2.Index = 1
        Me.mnuZoomX2.Text = "X 2"
        '
        'mnuZoomX4
        '
        Me.mnuZoomX4.Index = 2
        Me.mnuZoomX4.Text = "X 4"
        '
        'mnuPicture
        '
        Me.mnuPicture.Index = 3
        Me.mnuPicture.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuAddPicture, Me.mnuDeletePicture, Me.mnuPictureProperties})
        Me.mnuPicture.Text = "&Picture"
        '
        'mnuAddPicture
        '
        Me.mnuAddPicture.Index = 0
        Me.mnuAddPicture.Text = "&Add/Change Picture"
        '
        'mnuDeletePicture
        '
        Me.mnuDeletePicture.Index = 1
        Me.mnuDeletePicture.Text = "&Delete Picture"
        '
        'mnuPictureProperties
        '
        Me.mnuPictureProperties.Index = 2
        Me.mnuPictureProperties.Text = "Picture &Properties"
        '
        'mnuRotate
        '
        Me.mnuRotate.Index = 4
        Me.mnuRotate.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuRotate0, Me.mnuRotate90, Me.mnuRotate180, Me.mnuRotate270})
        Me.mnuRotate.Text = "Rotate"
        Me.mnuRotate.Visible = False
        '
        'mnuRotate0
        '
        Me.mnuRotate0.Index = 0
        Me.mnuRotate0.Text = "0°"
        '
        'mnuRotate90
        '
        Me.mnuRotate90.Index = 1
        Me.mnuRotate90.Text = "90°"
        '
        'mnuRotate180
        '
        Me.mnuRotate180.Index = 2
        Me.mnuRotate180.Text = "180°"
        '
        'mnuRotate270
        '
        Me.mnuRotate270.Index = 3
        Me.mnuRotate270.Text = "270°"
        '
        'mnuHistoric
        '
        Me.mnuHistoric.Index = 5
        Me.mnuHistoric.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuUndo, Me.mnuRedo})
        Me.mnuHistoric.Text = "Historic"
        '
        'mnuUndo
        '
        Me.mnuUndo.Index = 0
        Me.mnuUndo.Shortcut = System.Windows.Forms.Shortcut.CtrlZ
        Me.mnuUndo.Text = "Undo"
        '
        'mnuRedo
        '
        Me.mnuRedo.Index = 1
        Me.mnuRedo.Shortcut = System.Windows.Forms.Shortcut.CtrlY
        Me.mnuRedo.Text = "Redo"
        '
        'OpenPictureDialog
        '
        Me.OpenPictureDialog.Filter = "Fichiers jpeg|*.jpg|Fichiers bmp|*.bmp"
        '
        'tsPreview
        '
        Me.tsPreview.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tsPreview.AutoSize = False
        Me.tsPreview.BackColor = System.Drawing.SystemColors.Control
        Me.tsPreview.Dock = System.Windows.Forms.DockStyle.None
        Me.tsPreview.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tsPreview.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblCCUNotConnected, Me.btnGrid, Me.ToolStripSeparator5, Me.btnNumberLabel, Me.ToolStripSeparator1, Me.btnZoomOut, Me.btnZoomIn, Me.ToolStripSeparator3, Me.btnAddPicture, Me.btnPictureProperties, Me.btnDeletePicture, Me.ToolStripSeparator4, Me.btnUndo, Me.btnRedo, Me.ToolStripSeparator6, Me.tslPosition, Me.ToolStripSeparator2, Me.chkMultiSelection, Me.ToolStripSeparator7, Me.btnHorizontalCentered, Me.btnVerticalCentered, Me.ToolStripSeparator8, Me.btnLeftAlign, Me.btnCenterAlign, Me.btnRightAlign, Me.ToolStripSeparator9, Me.btnTopAlign, Me.btnMiddleAlign, Me.btnBottomAlign, Me.ToolStripSeparator10, Me.btnStandardizeHeight, Me.btnStandardizeWidth, Me.btnStandardizeSize})
        Me.tsPreview.Location = New System.Drawing.Point(0, 0)
        Me.tsPreview.Name = "tsPreview"
        Me.tsPreview.Size = New System.Drawing.Size(1244, 39)
        Me.tsPreview.TabIndex = 118
        Me.tsPreview.Text = "ToolStrip1"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 39)
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 39)
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 39)
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 39)
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 39)
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 39)
        Me.ToolStripSeparator2.Visible = False
        '
        'chkMultiSelection
        '
        Me.chkMultiSelection.AutoToolTip = False
        Me.chkMultiSelection.CheckOnClick = True
        Me.chkMultiSelection.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.chkMultiSelection.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.chkMultiSelection.Name = "chkMultiSelection"
        Me.chkMultiSelection.Size = New System.Drawing.Size(105, 36)
        Me.chkMultiSelection.Text = "Multiple selection"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(6, 39)
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(6, 39)
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(6, 39)
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(6, 39)
        '
        'tmrRefreshToolbar
        '
        Me.tmrRefreshToolbar.Enabled = True
        Me.tmrRefreshToolbar.Interval = 250
        '
        'pnlBlockParameters
        '
        Me.pnlBlockParameters.BackColor = System.Drawing.Color.Gray
        Me.pnlBlockParameters.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlBlockParameters.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlBlockParameters.Location = New System.Drawing.Point(0, 171)
        Me.pnlBlockParameters.Name = "pnlBlockParameters"
        Me.pnlBlockParameters.Size = New System.Drawing.Size(350, 541)
        Me.pnlBlockParameters.TabIndex = 119
        '
        'pnlProperties
        '
        Me.pnlProperties.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pnlProperties.BackColor = System.Drawing.SystemColors.Info
        Me.pnlProperties.Controls.Add(Me.pnlBlockParameters)
        Me.pnlProperties.Controls.Add(Me.lbBlocks)
        Me.pnlProperties.Location = New System.Drawing.Point(0, 39)
        Me.pnlProperties.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlProperties.Name = "pnlProperties"
        Me.pnlProperties.Size = New System.Drawing.Size(350, 712)
        Me.pnlProperties.TabIndex = 120
        '
        'lbBlocks
        '
        Me.lbBlocks.BackColor = System.Drawing.Color.White
        Me.lbBlocks.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbBlocks.Dock = System.Windows.Forms.DockStyle.Top
        Me.lbBlocks.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.lbBlocks.FormattingEnabled = True
        Me.lbBlocks.Location = New System.Drawing.Point(0, 0)
        Me.lbBlocks.Name = "lbBlocks"
        Me.lbBlocks.Size = New System.Drawing.Size(350, 171)
        Me.lbBlocks.TabIndex = 0
        '
        'lblCCUNotConnected
        '
        Me.lblCCUNotConnected.BackColor = System.Drawing.Color.Yellow
        Me.lblCCUNotConnected.ForeColor = System.Drawing.Color.Red
        Me.lblCCUNotConnected.Image = My.Resources.Preview.info
        Me.lblCCUNotConnected.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.lblCCUNotConnected.Name = "lblCCUNotConnected"
        Me.lblCCUNotConnected.Size = New System.Drawing.Size(143, 36)
        Me.lblCCUNotConnected.Text = "CCU not connected"
        Me.lblCCUNotConnected.Visible = False
        '
        'btnGrid
        '
        Me.btnGrid.Checked = True
        Me.btnGrid.CheckOnClick = True
        Me.btnGrid.CheckState = System.Windows.Forms.CheckState.Checked
        Me.btnGrid.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnGrid.Image = My.Resources.Preview.grid
        Me.btnGrid.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnGrid.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnGrid.Name = "btnGrid"
        Me.btnGrid.Size = New System.Drawing.Size(36, 36)
        '
        'btnNumberLabel
        '
        Me.btnNumberLabel.Checked = True
        Me.btnNumberLabel.CheckOnClick = True
        Me.btnNumberLabel.CheckState = System.Windows.Forms.CheckState.Checked
        Me.btnNumberLabel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnNumberLabel.Image = My.Resources.Preview.numberlabel
        Me.btnNumberLabel.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnNumberLabel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnNumberLabel.Name = "btnNumberLabel"
        Me.btnNumberLabel.Size = New System.Drawing.Size(30, 36)
        '
        'btnZoomOut
        '
        Me.btnZoomOut.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnZoomOut.Image = My.Resources.Preview.zoom_out
        Me.btnZoomOut.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnZoomOut.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnZoomOut.Name = "btnZoomOut"
        Me.btnZoomOut.Size = New System.Drawing.Size(36, 36)
        '
        'btnZoomIn
        '
        Me.btnZoomIn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnZoomIn.Image = My.Resources.Preview.zoom_in
        Me.btnZoomIn.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnZoomIn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnZoomIn.Name = "btnZoomIn"
        Me.btnZoomIn.Size = New System.Drawing.Size(36, 36)
        '
        'btnAddPicture
        '
        Me.btnAddPicture.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnAddPicture.Image = My.Resources.Preview.picture
        Me.btnAddPicture.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnAddPicture.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnAddPicture.Name = "btnAddPicture"
        Me.btnAddPicture.Size = New System.Drawing.Size(30, 36)
        '
        'btnPictureProperties
        '
        Me.btnPictureProperties.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnPictureProperties.Enabled = False
        Me.btnPictureProperties.Image = My.Resources.Preview.picture_properties
        Me.btnPictureProperties.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnPictureProperties.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnPictureProperties.Name = "btnPictureProperties"
        Me.btnPictureProperties.Size = New System.Drawing.Size(30, 36)
        '
        'btnDeletePicture
        '
        Me.btnDeletePicture.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnDeletePicture.Enabled = False
        Me.btnDeletePicture.Image = My.Resources.Preview.picture_delete
        Me.btnDeletePicture.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnDeletePicture.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDeletePicture.Name = "btnDeletePicture"
        Me.btnDeletePicture.Size = New System.Drawing.Size(30, 36)
        '
        'btnUndo
        '
        Me.btnUndo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnUndo.Image = My.Resources.Preview.undo
        Me.btnUndo.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnUndo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnUndo.Name = "btnUndo"
        Me.btnUndo.Size = New System.Drawing.Size(36, 36)
        '
        'btnRedo
        '
        Me.btnRedo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnRedo.Image = My.Resources.Preview.redo
        Me.btnRedo.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnRedo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnRedo.Name = "btnRedo"
        Me.btnRedo.Size = New System.Drawing.Size(36, 36)
        '
        'tslPosition
        '
        Me.tslPosition.Image = My.Resources.Preview.cross
        Me.tslPosition.Name = "tslPosition"
        Me.tslPosition.Size = New System.Drawing.Size(16, 36)
        Me.tslPosition.Visible = False
        '
        'btnHorizontalCentered
        '
        Me.btnHorizontalCentered.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnHorizontalCentered.Enabled = False
        Me.btnHorizontalCentered.Image = My.Resources.Preview.centered_horizontal
        Me.btnHorizontalCentered.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnHorizontalCentered.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnHorizontalCentered.Name = "btnHorizontalCentered"
        Me.btnHorizontalCentered.Size = New System.Drawing.Size(30, 36)
        '
        'btnVerticalCentered
        '
        Me.btnVerticalCentered.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnVerticalCentered.Enabled = False
        Me.btnVerticalCentered.Image = My.Resources.Preview.centered_vertical
        Me.btnVerticalCentered.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnVerticalCentered.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnVerticalCentered.Name = "btnVerticalCentered"
        Me.btnVerticalCentered.Size = New System.Drawing.Size(30, 36)
        '
        'btnLeftAlign
        '
        Me.btnLeftAlign.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnLeftAlign.Enabled = False
        Me.btnLeftAlign.Image = My.Resources.Preview.left_align
        Me.btnLeftAlign.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnLeftAlign.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnLeftAlign.Name = "btnLeftAlign"
        Me.btnLeftAlign.Size = New System.Drawing.Size(30, 36)
        '
        'btnCenterAlign
        '
        Me.btnCenterAlign.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnCenterAlign.Enabled = False
        Me.btnCenterAlign.Image = My.Resources.Preview.center_align
        Me.btnCenterAlign.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnCenterAlign.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnCenterAlign.Name = "btnCenterAlign"
        Me.btnCenterAlign.Size = New System.Drawing.Size(30, 36)
        '
        'btnRightAlign
        '
        Me.btnRightAlign.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnRightAlign.Enabled = False
        Me.btnRightAlign.Image = My.Resources.Preview.right_align
        Me.btnRightAlign.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnRightAlign.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnRightAlign.Name = "btnRightAlign"
        Me.btnRightAlign.Size = New System.Drawing.Size(30, 36)
        '
        'btnTopAlign
        '
        Me.btnTopAlign.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnTopAlign.Enabled = False
        Me.btnTopAlign.Image = My.Resources.Preview.top_align
        Me.btnTopAlign.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnTopAlign.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnTopAlign.Name = "btnTopAlign"
        Me.btnTopAlign.Size = New System.Drawing.Size(30, 36)
        '
        'btnMiddleAlign
        '
        Me.btnMiddleAlign.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnMiddleAlign.Enabled = False
        Me.btnMiddleAlign.Image = My.Resources.Preview.middle_align
        Me.btnMiddleAlign.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnMiddleAlign.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnMiddleAlign.Name = "btnMiddleAlign"
        Me.btnMiddleAlign.Size = New System.Drawing.Size(30, 36)
        '
        'btnBottomAlign
        '
        Me.btnBottomAlign.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnBottomAlign.Enabled = False
        Me.btnBottomAlign.Image = My.Resources.Preview.bottom_align
        Me.btnBottomAlign.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnBottomAlign.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnBottomAlign.Name = "btnBottomAlign"
        Me.btnBottomAlign.Size = New System.Drawing.Size(30, 36)
        '
        'btnStandardizeHeight
        '
        Me.btnStandardizeHeight.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnStandardizeHeight.Enabled = False
        Me.btnStandardizeHeight.Image = My.Resources.Preview.standardize_height
        Me.btnStandardizeHeight.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnStandardizeHeight.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnStandardizeHeight.Name = "btnStandardizeHeight"
        Me.btnStandardizeHeight.Size = New System.Drawing.Size(30, 36)
        '
        'btnStandardizeWidth
        '
        Me.btnStandardizeWidth.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnStandardizeWidth.Enabled = False
        Me.btnStandardizeWidth.Image = My.Resources.Preview.standardize_width
        Me.btnStandardizeWidth.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnStandardizeWidth.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnStandardizeWidth.Name = "btnStandardizeWidth"
        Me.btnStandardizeWidth.Size = New System.Drawing.Size(30, 36)
        '
        'btnStandardizeSize
        '
        Me.btnStandardizeSize.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnStandardizeSize.Enabled = False
        Me.btnStandardizeSize.Image = My.Resources.Preview.standardize_size
        Me.btnStandardizeSize.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnStandardizeSize.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnStandardizeSize.Name = "btnStandardizeSize"
        Me.btnStandardizeSize.Size = New System.Drawing.Size(30, 36)
        '
        'Visualization
        '
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ContextMenu = Me.ctxmnuVisualization
        Me.Controls.Add(Me.pnlProperties)
        Me.Controls.Add(Me.tsPreview)
        Me.Name = "Visualization"
        Me.Size = New System.Drawing.Size(1244, 751)
        Me.tsPreview.ResumeLayout(False)
        Me.tsPreview.PerformLayout()
        Me.pnlProperties.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    ''' <summary>
    ''' Writes localized texts over the designer's defaults, so it must run after
    ''' InitializeComponent has created the controls. Toolbar buttons reuse the menu keys where a
    ''' matching menu item exists.
    ''' </summary>
    Private Sub SetInterfaceLanguage()
        'Menus
        Globalizer.GlobalizeMenuItem(Me.mnuDisplayGrid, "mnuDisplayGrid")
        ' Each key is the item's own control name. This method leaves the zoom factor items and
        ' the Rotate menu with their designer texts, since they are not passed here.
        Globalizer.GlobalizeMenuItem(Me.mnuZoom, "mnuZoom")
        Globalizer.GlobalizeMenuItem(Me.mnuPicture, "mnuPicture")
        Globalizer.GlobalizeMenuItem(Me.mnuAddPicture, "mnuAddPicture")
        Globalizer.GlobalizeMenuItem(Me.mnuDeletePicture, "mnuDeletePicture")
        Globalizer.GlobalizeMenuItem(Me.mnuPictureProperties, "mnuPictureProperties")
        ' Only the menu item reads this key; btnNumberLabel is given no tooltip in this method.
        Globalizer.GlobalizeMenuItem(Me.mnuDisplayBlocksNumber, "mnuDisplayBlocksNumber")
        ' The undo and redo keys set here are read again below for the matching toolbar buttons.
        Globalizer.GlobalizeMenuItem(Me.mnuHistoric, "mnuHistoric")
        Globalizer.GlobalizeMenuItem(Me.mnuUndo, "mnuUndo")
        Globalizer.GlobalizeMenuItem(Me.mnuRedo, "mnuRedo")

        'Label
        lblCCUNotConnected.Text = Globalizer.GetString("lblCCUNotConnected")

        ' Buttons aligment
        btnGrid.ToolTipText = Globalizer.GetString("mnuDisplayGrid")
        ' These tooltips are read from keys under the LOGOEditor prefix, not from a key of this
        ' control.
        btnZoomOut.ToolTipText = Globalizer.GetString("LOGOEditor.btnZoomOut")
        ' Both zoom buttons read this prefix, and they have no menu key of their own.
        btnZoomIn.ToolTipText = Globalizer.GetString("LOGOEditor.btnZoomIn")
        ' Trim removes "&" only at either end of the string, so a mnemonic marker in the middle of
        ' a menu text stays in the tooltip.
        btnAddPicture.ToolTipText = Globalizer.GetString("mnuAddPicture").Trim(New Char() {"&"c})
        ' Same end-only trim as the line above, so the tooltip keeps any inner "&".
        btnDeletePicture.ToolTipText = Globalizer.GetString("mnuDeletePicture").Trim(New Char() {"&"c})
        btnPictureProperties.ToolTipText = Globalizer.GetString("mnuPictureProperties").Trim(New Char() {"&"c})
        ' Unlike the picture tooltips, these are not trimmed, so an "&" at either end of the menu
        ' text shows in the tooltip.
        btnUndo.ToolTipText = Globalizer.GetString("mnuUndo")
        btnRedo.ToolTipText = Globalizer.GetString("mnuRedo")
        ' From here on, each button's key is its own control name.
        btnHorizontalCentered.ToolTipText = Globalizer.GetString("btnHorizontalCentered")
        btnVerticalCentered.ToolTipText = Globalizer.GetString("btnVerticalCentered")
        ' This button is displayed as text, so its Text is set rather than its ToolTipText.
        chkMultiSelection.Text = Globalizer.GetString("chkMultiSelection")
        ' Only the tooltip changes. These buttons start disabled in the designer, and this method
        ' does not change that.
        btnLeftAlign.ToolTipText = Globalizer.GetString("btnLeftAlign")
        btnCenterAlign.ToolTipText = Globalizer.GetString("btnCenterAlign")
        btnRightAlign.ToolTipText = Globalizer.GetString("btnRightAlign")
        btnTopAlign.ToolTipText = Globalizer.GetString("btnTopAlign")
        btnMiddleAlign.ToolTipText = Globalizer.GetString("btnMiddleAlign")
        btnBottomAlign.ToolTipText = Globalizer.GetString("btnBottomAlign")
        ' Each assignment stands alone, so their order here need not match the toolbar order.
        btnStandardizeWidth.ToolTipText = Globalizer.GetString("btnStandardizeWidth")
        btnStandardizeHeight.ToolTipText = Globalizer.GetString("btnStandardizeHeight")
        btnStandardizeSize.ToolTipText = Globalizer.GetString("btnStandardizeSize")

    End Sub

End Class
