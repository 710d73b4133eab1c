Partial Class frmEditLogo
    Inherits System.Windows.Forms.Form

    'Dispose eliminates the resources created by this form.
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()

        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEditLogo))
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.tsMainToolbar = New System.Windows.Forms.ToolStrip
        Me.btnNew = New System.Windows.Forms.ToolStripButton
        Me.btnOpen = New System.Windows.Forms.ToolStripButton
        Me.btnSave = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.btnImport = New System.Windows.Forms.ToolStripButton
        Me.btnDpD = New System.Windows.Forms.ToolStripButton
        Me.btnDXFToLO3 = New System.Windows.Forms.ToolStripButton
        Me.btnDXFToPLT = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.btnZoomOut = New System.Windows.Forms.ToolStripButton
        Me.btnZoomIn = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.btnUndo = New System.Windows.Forms.ToolStripButton
        Me.btnRedo = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.btnImage = New System.Windows.Forms.ToolStripButton
        Me.tspImage = New System.Windows.Forms.ToolStripSeparator
        Me.btnShortcuts = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator
        Me.btnClose = New System.Windows.Forms.ToolStripButton
        Me.lblExtension = New System.Windows.Forms.Label
        Me.lblName = New System.Windows.Forms.Label
        Me.txtLogoName = New System.Windows.Forms.TextBox
        Me.chlClose = New System.Windows.Forms.CheckBox
        Me.lblHeight = New System.Windows.Forms.Label
        Me.lblWidth = New System.Windows.Forms.Label
        Me.nudHeight = New System.Windows.Forms.NumericUpDown
        Me.nudWidth = New System.Windows.Forms.NumericUpDown
        Me.rdbLo3 = New System.Windows.Forms.RadioButton
        Me.rdbPlt = New System.Windows.Forms.RadioButton
        Me.TrackBar1 = New System.Windows.Forms.TrackBar
        Me.SaveFileDialog = New System.Windows.Forms.SaveFileDialog
        Me.ToolTipHelp = New System.Windows.Forms.ToolTip(Me.components)
        Me.MainMenu1 = New System.Windows.Forms.MainMenu(Me.components)
        Me.mnuFileLogo = New System.Windows.Forms.MenuItem
        Me.mnuNewLogo = New System.Windows.Forms.MenuItem
        Me.mnuOpenLogo = New System.Windows.Forms.MenuItem
        Me.mnuSaveLogo = New System.Windows.Forms.MenuItem
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.mnuCloseLogo = New System.Windows.Forms.MenuItem
        Me.mnuEditLogo = New System.Windows.Forms.MenuItem
        Me.mnuZoomOutLogo = New System.Windows.Forms.MenuItem
        Me.mnuZoomInLogo = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.mnuUndoLogo = New System.Windows.Forms.MenuItem
        Me.mnuRedoLogo = New System.Windows.Forms.MenuItem
        Me.mnuToolsLogo = New System.Windows.Forms.MenuItem
        Me.mnuConvertPLTToLO3 = New System.Windows.Forms.MenuItem
        Me.mnuConvertLO3DpD = New System.Windows.Forms.MenuItem
        Me.mnuConvertDXFToLO3 = New System.Windows.Forms.MenuItem
        Me.mnuConvertDXFToPLT = New System.Windows.Forms.MenuItem
        Me.mspImage = New System.Windows.Forms.MenuItem
        Me.mnuPicture = New System.Windows.Forms.MenuItem
        Me.mnuAddPicture = New System.Windows.Forms.MenuItem
        Me.mnuImagePropertiesLogo = New System.Windows.Forms.MenuItem
        Me.mnuDisplayHideImageLogo = New System.Windows.Forms.MenuItem
        Me.mnuDeleteImageLogo = New System.Windows.Forms.MenuItem
        Me.mnuLanguageLogo = New System.Windows.Forms.MenuItem
        Me.mnuHelpLogo = New System.Windows.Forms.MenuItem
        Me.mnuShortcutsLogo = New System.Windows.Forms.MenuItem
        Me.mnuAboutLogo = New System.Windows.Forms.MenuItem
        Me.ofdDXFLogo = New System.Windows.Forms.OpenFileDialog
        Me.tsTools = New System.Windows.Forms.ToolStrip
        Me.btnSelection = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator
        Me.btnInsert = New System.Windows.Forms.ToolStripButton
        Me.btnAddPoint = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator
        Me.btnEllipse = New System.Windows.Forms.ToolStripButton
        Me.btnRect = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator
        Me.btnFreePen = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator
        Me.btnDelete = New System.Windows.Forms.ToolStripButton
        Me.Panel1.SuspendLayout()
        Me.tsMainToolbar.SuspendLayout()
        CType(Me.nudHeight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudWidth, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tsTools.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.Control
        Me.Panel1.Controls.Add(Me.tsMainToolbar)
        Me.Panel1.Controls.Add(Me.lblExtension)
        Me.Panel1.Controls.Add(Me.lblName)
        Me.Panel1.Controls.Add(Me.txtLogoName)
        Me.Panel1.Controls.Add(Me.chlClose)
        Me.Panel1.Controls.Add(Me.lblHeight)
        Me.Panel1.Controls.Add(Me.lblWidth)
        Me.Panel1.Controls.Add(Me.nudHeight)
        Me.Panel1.Controls.Add(Me.nudWidth)
        Me.Panel1.Controls.Add(Me.rdbLo3)
        Me.Panel1.Controls.Add(Me.rdbPlt)
        Me.Panel1.Controls.Add(Me.TrackBar1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1264, 80)
        Me.Panel1.TabIndex = 1
        '
        'tsMainToolbar
        '
        Me.tsMainToolbar.Dock = System.Windows.Forms.DockStyle.Left
        Me.tsMainToolbar.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tsMainToolbar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnNew, Me.btnOpen, Me.btnSave, Me.ToolStripSeparator1, Me.btnImport, Me.btnDpD, Me.btnDXFToLO3, Me.btnDXFToPLT, Me.ToolStripSeparator2, Me.btnZoomOut, Me.btnZoomIn, Me.ToolStripSeparator3, Me.btnUndo, Me.btnRedo, Me.ToolStripSeparator4, Me.btnImage, Me.tspImage, Me.btnShortcuts, Me.ToolStripSeparator6, Me.btnClose})
        Me.tsMainToolbar.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.tsMainToolbar.Location = New System.Drawing.Point(0, 0)
        Me.tsMainToolbar.Name = "tsMainToolbar"
        Me.tsMainToolbar.Size = New System.Drawing.Size(1022, 80)
        Me.tsMainToolbar.TabIndex = 30
        Me.tsMainToolbar.Text = "ToolStrip2"
        '
        'btnNew
        '
        Me.btnNew.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnNew.Image = Global.ZenvaRix.My.Resources.Resources._new
        Me.btnNew.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnNew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(68, 77)
        Me.btnNew.Text = "ToolStripButton1"
        '
        'btnOpen
        '
        Me.btnOpen.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnOpen.Image = Global.ZenvaRix.My.Resources.Resources.open
        Me.btnOpen.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnOpen.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnOpen.Name = "btnOpen"
        Me.btnOpen.Size = New System.Drawing.Size(68, 77)
        Me.btnOpen.Text = "ToolStripButton1"
        '
        'btnSave
        '
        Me.btnSave.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnSave.Image = Global.ZenvaRix.My.Resources.Resources.save
        Me.btnSave.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(68, 77)
        Me.btnSave.Text = "ToolStripButton1"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 80)
        '
        'btnImport
        '
        Me.btnImport.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnImport.Image = Global.ZenvaRix.My.Resources.Resources.plttolo3
        Me.btnImport.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnImport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnImport.Name = "btnImport"
        Me.btnImport.Size = New System.Drawing.Size(68, 77)
        Me.btnImport.Text = "ToolStripButton1"
        '
        'btnDpD
        '
        Me.btnDpD.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnDpD.Image = Global.ZenvaRix.My.Resources.Resources.dot_per_dot
        Me.btnDpD.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnDpD.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDpD.Name = "btnDpD"
        Me.btnDpD.Size = New System.Drawing.Size(68, 77)
        Me.btnDpD.Text = "ToolStripButton1"
        '
        'btnDXFToLO3
        '
        Me.btnDXFToLO3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnDXFToLO3.Image = Global.ZenvaRix.My.Resources.Resources.dxftilo3
        Me.btnDXFToLO3.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnDXFToLO3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDXFToLO3.Name = "btnDXFToLO3"
        Me.btnDXFToLO3.Size = New System.Drawing.Size(68, 77)
        Me.btnDXFToLO3.Text = "ToolStripButton1"
        Me.btnDXFToLO3.Visible = False
        '
        'btnDXFToPLT
        '
        Me.btnDXFToPLT.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnDXFToPLT.Image = Global.ZenvaRix.My.Resources.Resources.dxftoplt
        Me.btnDXFToPLT.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnDXFToPLT.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDXFToPLT.Name = "btnDXFToPLT"
        Me.btnDXFToPLT.Size = New System.Drawing.Size(68, 77)
        Me.btnDXFToPLT.Text = "ToolStripButton1"
        Me.btnDXFToPLT.Visible = False
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 80)
        '
        'btnZoomOut
        '
        Me.btnZoomOut.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnZoomOut.Image = Global.ZenvaRix.My.Resources.Resources.loupe_
        Me.btnZoomOut.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnZoomOut.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnZoomOut.Name = "btnZoomOut"
        Me.btnZoomOut.Size = New System.Drawing.Size(68, 77)
        Me.btnZoomOut.Text = "ToolStripButton1"
        '
        'btnZoomIn
        '
        Me.btnZoomIn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnZoomIn.Image = Global.ZenvaRix.My.Resources.Resources.loupe_1
        Me.btnZoomIn.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnZoomIn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnZoomIn.Name = "btnZoomIn"
        Me.btnZoomIn.Size = New System.Drawing.Size(68, 77)
        Me.btnZoomIn.Text = "ToolStripButton1"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 80)
        '
        'btnUndo
        '
        Me.btnUndo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnUndo.Image = Global.ZenvaRix.My.Resources.Resources.undoleft
        Me.btnUndo.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnUndo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnUndo.Name = "btnUndo"
        Me.btnUndo.Size = New System.Drawing.Size(68, 77)
        Me.btnUndo.Text = "ToolStripButton1"
        '
        'btnRedo
        '
        Me.btnRedo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnRedo.Image = Global.ZenvaRix.My.Resources.Resources.undoright
        Me.btnRedo.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnRedo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnRedo.Name = "btnRedo"
        Me.btnRedo.Size = New System.Drawing.Size(68, 77)
        Me.btnRedo.Text = "ToolStripButton1"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 80)
        '
        'btnImage
        '
        Me.btnImage.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnImage.Image = Global.ZenvaRix.My.Resources.Resources.images
        Me.btnImage.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnImage.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnImage.Name = "btnImage"
        Me.btnImage.Size = New System.Drawing.Size(68, 77)
        Me.btnImage.Text = "ToolStripButton1"
        '
        'tspImage
        '
        Me.tspImage.Name = "tspImage"
        Me.tspImage.Size = New System.Drawing.Size(6, 80)
        '
        'btnShortcuts
        '
        Me.btnShortcuts.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnShortcuts.Image = CType(resources.GetObject("btnShortcuts.Image"), System.Drawing.Image)
        Me.btnShortcuts.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnShortcuts.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnShortcuts.Name = "btnShortcuts"
        Me.btnShortcuts.Size = New System.Drawing.Size(68, 77)
        Me.btnShortcuts.Text = "ToolStripButton1"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 80)
        '
        'btnClose
        '
        Me.btnClose.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnClose.Image = Global.ZenvaRix.My.Resources.Resources.quit
        Me.btnClose.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnClose.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(68, 77)
        Me.btnClose.Text = "ToolStripButton1"
        '
        'lblExtension
        '
        Me.lblExtension.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold)
        Me.lblExtension.Location = New System.Drawing.Point(1152, 40)
        Me.lblExtension.Name = "lblExtension"
        Me.lblExtension.Size = New System.Drawing.Size(50, 23)
        Me.lblExtension.TabIndex = 25
        Me.lblExtension.Text = ".lo3"
        '
        'lblName
        '
        Me.lblName.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblName.Location = New System.Drawing.Point(1000, 16)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(152, 24)
        Me.lblName.TabIndex = 20
        Me.lblName.Text = "Nom:"
        '
        'txtLogoName
        '
        Me.txtLogoName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtLogoName.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLogoName.Location = New System.Drawing.Point(1000, 40)
        Me.txtLogoName.Name = "txtLogoName"
        Me.txtLogoName.Size = New System.Drawing.Size(152, 26)
        Me.txtLogoName.TabIndex = 19
        '
        'chlClose
        '
        Me.chlClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chlClose.Location = New System.Drawing.Point(1128, 56)
        Me.chlClose.Name = "chlClose"
        Me.chlClose.Size = New System.Drawing.Size(112, 16)
        Me.chlClose.TabIndex = 10
        Me.chlClose.Text = "Close"
        Me.chlClose.Visible = False
        '
        'lblHeight
        '
        Me.lblHeight.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblHeight.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeight.Location = New System.Drawing.Point(1104, 32)
        Me.lblHeight.Name = "lblHeight"
        Me.lblHeight.Size = New System.Drawing.Size(96, 16)
        Me.lblHeight.TabIndex = 9
        Me.lblHeight.Text = "Height"
        Me.lblHeight.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblWidth
        '
        Me.lblWidth.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblWidth.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWidth.Location = New System.Drawing.Point(1088, 8)
        Me.lblWidth.Name = "lblWidth"
        Me.lblWidth.Size = New System.Drawing.Size(112, 16)
        Me.lblWidth.TabIndex = 8
        Me.lblWidth.Text = "Width"
        Me.lblWidth.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'nudHeight
        '
        Me.nudHeight.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.nudHeight.Enabled = False
        Me.nudHeight.Location = New System.Drawing.Point(1200, 32)
        Me.nudHeight.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.nudHeight.Name = "nudHeight"
        Me.nudHeight.Size = New System.Drawing.Size(48, 20)
        Me.nudHeight.TabIndex = 7
        Me.nudHeight.Value = New Decimal(New Integer() {5000, 0, 0, 0})
        '
        'nudWidth
        '
        Me.nudWidth.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.nudWidth.Enabled = False
        Me.nudWidth.Location = New System.Drawing.Point(1200, 8)
        Me.nudWidth.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.nudWidth.Name = "nudWidth"
        Me.nudWidth.Size = New System.Drawing.Size(48, 20)
        Me.nudWidth.TabIndex = 6
        '
        'rdbLo3
        '
        Me.rdbLo3.Checked = True
        Me.rdbLo3.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdbLo3.Location = New System.Drawing.Point(1192, 40)
        Me.rdbLo3.Name = "rdbLo3"
        Me.rdbLo3.Size = New System.Drawing.Size(56, 24)
        Me.rdbLo3.TabIndex = 18
        Me.rdbLo3.TabStop = True
        Me.rdbLo3.Text = "&lo3"
        Me.rdbLo3.Visible = False
        '
        'rdbPlt
        '
        Me.rdbPlt.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdbPlt.Location = New System.Drawing.Point(1192, 8)
        Me.rdbPlt.Name = "rdbPlt"
        Me.rdbPlt.Size = New System.Drawing.Size(56, 24)
        Me.rdbPlt.TabIndex = 17
        Me.rdbPlt.Text = "&plt"
        Me.rdbPlt.Visible = False
        '
        'TrackBar1
        '
        Me.TrackBar1.Location = New System.Drawing.Point(1200, 8)
        Me.TrackBar1.Name = "TrackBar1"
        Me.TrackBar1.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.TrackBar1.Size = New System.Drawing.Size(45, 64)
        Me.TrackBar1.TabIndex = 21
        Me.TrackBar1.Visible = False
        '
        'ToolTipHelp
        '
        Me.ToolTipHelp.AutoPopDelay = 5000
        Me.ToolTipHelp.InitialDelay = 100
        Me.ToolTipHelp.ReshowDelay = 100
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuFileLogo, Me.mnuEditLogo, Me.mnuToolsLogo, Me.mnuLanguageLogo, Me.mnuHelpLogo})
        '
        'mnuFileLogo
        '
        Me.mnuFileLogo.Index = 0
        Me.mnuFileLogo.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuNewLogo, Me.mnuOpenLogo, Me.mnuSaveLogo, Me.MenuItem1, Me.mnuCloseLogo})
        Me.mnuFileLogo.Text = "&File"
        '
        'mnuNewLogo
        '
        Me.mnuNewLogo.Index = 0
        Me.mnuNewLogo.Shortcut = System.Windows.Forms.Shortcut.CtrlN
        Me.mnuNewLogo.Text = "&New logo"
        '
        'mnuOpenLogo
        '
        Me.mnuOpenLogo.Index = 1
        Me.mnuOpenLogo.Shortcut = System.Windows.Forms.Shortcut.CtrlO
        Me.mnuOpenLogo.Text = "&Open logo"
        '
        'mnuSaveLogo
        '
        Me.mnuSaveLogo.Index = 2
        Me.mnuSaveLogo.Shortcut = System.Windows.Forms.Shortcut.CtrlS
        Me.mnuSaveLogo.Text = "&Save logo"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 3
        Me.MenuItem1.Text = "-"
        '
        'mnuCloseLogo
        '
        Me.mnuCloseLogo.Index = 4
        Me.mnuCloseLogo.Shortcut = System.Windows.Forms.Shortcut.CtrlW
        Me.mnuCloseLogo.Text = "&Close logo / Quit"
        '
        'mnuEditLogo
        '
        Me.mnuEditLogo.Index = 1
        Me.mnuEditLogo.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuZoomOutLogo, Me.mnuZoomInLogo, Me.MenuItem2, Me.mnuUndoLogo, Me.mnuRedoLogo})
        Me.mnuEditLogo.Text = "&Edit"
        '
        'mnuZoomOutLogo
        '
        Me.mnuZoomOutLogo.Index = 0
        Me.mnuZoomOutLogo.Text = "Zoom out"
        '
        'mnuZoomInLogo
        '
        Me.mnuZoomInLogo.Index = 1
        Me.mnuZoomInLogo.Text = "Zoom in"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 2
        Me.MenuItem2.Text = "-"
        '
        'mnuUndoLogo
        '
        Me.mnuUndoLogo.Index = 3
        Me.mnuUndoLogo.Shortcut = System.Windows.Forms.Shortcut.CtrlZ
        Me.mnuUndoLogo.Text = "Undo"
        '
        'mnuRedoLogo
        '
        Me.mnuRedoLogo.Index = 4
        Me.mnuRedoLogo.Shortcut = System.Windows.Forms.Shortcut.CtrlY
        Me.mnuRedoLogo.Text = "Redo"
        '
        'mnuToolsLogo
        '
        Me.mnuToolsLogo.Index = 2
        Me.mnuToolsLogo.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConvertPLTToLO3, Me.mnuConvertLO3DpD, Me.mnuConvertDXFToLO3, Me.mnuConvertDXFToPLT, Me.mspImage, Me.mnuPicture})
        Me.mnuToolsLogo.Text = "&Tools"
        '
        'mnuConvertPLTToLO3
        '
        Me.mnuConvertPLTToLO3.Index = 0
        Me.mnuConvertPLTToLO3.Text = "Convert PLT to LO3"
        '
        'mnuConvertLO3DpD
        '
        Me.mnuConvertLO3DpD.Index = 1
        Me.mnuConvertLO3DpD.Text = "Convert PO3 to dot per dot"
        '
        'mnuConvertDXFToLO3
        '
        Me.mnuConvertDXFToLO3.Index = 2
        Me.mnuConvertDXFToLO3.Text = "Convert DXF to LO3"
        Me.mnuConvertDXFToLO3.Visible = False
        '
        'mnuConvertDXFToPLT
        '
        Me.mnuConvertDXFToPLT.Index = 3
        Me.mnuConvertDXFToPLT.Text = "Convert DXF to PLT"
        Me.mnuConvertDXFToPLT.Visible = False
        '
        'mspImage
        '
        Me.mspImage.Index = 4
        Me.mspImage.Text = "-"
        '
        'mnuPicture
        '
        Me.mnuPicture.Index = 5
        Me.mnuPicture.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuAddPicture, Me.mnuImagePropertiesLogo, Me.mnuDisplayHideImageLogo, Me.mnuDeleteImageLogo})
        Me.mnuPicture.Text = "Background image"
        '
        'mnuAddPicture
        '
        Me.mnuAddPicture.Index = 0
        Me.mnuAddPicture.Text = "Add / Change"
        '
        'mnuImagePropertiesLogo
        '
        Me.mnuImagePropertiesLogo.Index = 1
        Me.mnuImagePropertiesLogo.Text = "Properties"
        '
        'mnuDisplayHideImageLogo
        '
        Me.mnuDisplayHideImageLogo.Index = 2
        Me.mnuDisplayHideImageLogo.Text = "Display / Hide"
        '
        'mnuDeleteImageLogo
        '
        Me.mnuDeleteImageLogo.Index = 3
        Me.mnuDeleteImageLogo.Text = "Delete"
        '
        'mnuLanguageLogo
        '
        Me.mnuLanguageLogo.Index = 3
        Me.mnuLanguageLogo.Text = "&Language"
        '
        'mnuHelpLogo
        '
        Me.mnuHelpLogo.Index = 4
        Me.mnuHelpLogo.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuShortcutsLogo, Me.mnuAboutLogo})
        Me.mnuHelpLogo.Text = "&?"
        '
        'mnuShortcutsLogo
        '
        Me.mnuShortcutsLogo.Index = 0
        Me.mnuShortcutsLogo.Text = "Keyboard layout"
        '
        'mnuAboutLogo
        '
        Me.mnuAboutLogo.Index = 1
        Me.mnuAboutLogo.Text = "About"
        '
        'ofdDXFLogo
        '
        Me.ofdDXFLogo.Title = "Select a DXF logo"
        '
        'tsTools
        '
        Me.tsTools.AutoSize = False
        Me.tsTools.BackColor = System.Drawing.Color.White
        Me.tsTools.Dock = System.Windows.Forms.DockStyle.Left
        Me.tsTools.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tsTools.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnSelection, Me.ToolStripSeparator7, Me.btnInsert, Me.btnAddPoint, Me.ToolStripSeparator8, Me.btnEllipse, Me.btnRect, Me.ToolStripSeparator9, Me.btnFreePen, Me.ToolStripSeparator10, Me.btnDelete})
        Me.tsTools.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.VerticalStackWithOverflow
        Me.tsTools.Location = New System.Drawing.Point(0, 80)
        Me.tsTools.Name = "tsTools"
        Me.tsTools.Size = New System.Drawing.Size(48, 861)
        Me.tsTools.TabIndex = 3
        Me.tsTools.Text = "ToolStrip1"
        '
        'btnSelection
        '
        Me.btnSelection.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnSelection.Image = Global.ZenvaRix.My.Resources.Resources.selectpoint
        Me.btnSelection.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnSelection.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnSelection.Name = "btnSelection"
        Me.btnSelection.Size = New System.Drawing.Size(46, 44)
        Me.btnSelection.Text = "ToolStripButton1"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(46, 6)
        '
        'btnInsert
        '
        Me.btnInsert.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnInsert.Image = Global.ZenvaRix.My.Resources.Resources.insertpoint
        Me.btnInsert.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnInsert.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnInsert.Name = "btnInsert"
        Me.btnInsert.Size = New System.Drawing.Size(46, 44)
        Me.btnInsert.Text = "ToolStripButton1"
        '
        'btnAddPoint
        '
        Me.btnAddPoint.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnAddPoint.Image = Global.ZenvaRix.My.Resources.Resources.addpoint
        Me.btnAddPoint.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnAddPoint.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnAddPoint.Name = "btnAddPoint"
        Me.btnAddPoint.Size = New System.Drawing.Size(46, 44)
        Me.btnAddPoint.Text = "ToolStripButton1"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(46, 6)
        '
        'btnEllipse
        '
        Me.btnEllipse.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnEllipse.Image = Global.ZenvaRix.My.Resources.Resources.ellipse
        Me.btnEllipse.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnEllipse.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnEllipse.Name = "btnEllipse"
        Me.btnEllipse.Size = New System.Drawing.Size(46, 44)
        Me.btnEllipse.Text = "ToolStripButton1"
        '
        'btnRect
        '
        Me.btnRect.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnRect.Image = Global.ZenvaRix.My.Resources.Resources.rectangle
        Me.btnRect.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnRect.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnRect.Name = "btnRect"
        Me.btnRect.Size = New System.Drawing.Size(46, 44)
        Me.btnRect.Text = "ToolStripButton1"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(46, 6)
        '
        'btnFreePen
        '
        Me.btnFreePen.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnFreePen.Image = Global.ZenvaRix.My.Resources.Resources.freepen
        Me.btnFreePen.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnFreePen.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnFreePen.Name = "btnFreePen"
        Me.btnFreePen.Size = New System.Drawing.Size(46, 44)
        Me.btnFreePen.Text = "ToolStripButton1"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(46, 6)
        '
        'btnDelete
        '
        Me.btnDelete.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnDelete.Image = Global.ZenvaRix.My.Resources.Resources.corbeille
        Me.btnDelete.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(46, 44)
        Me.btnDelete.Text = "ToolStripButton1"
        '
        'frmEditLogo
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.ClientSize = New System.Drawing.Size(1264, 941)
        Me.ControlBox = False
        Me.Controls.Add(Me.tsTools)
        Me.Controls.Add(Me.Panel1)
        Me.KeyPreview = True
        Me.Menu = Me.MainMenu1
        Me.Name = "frmEditLogo"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "LOGO_Editor"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.tsMainToolbar.ResumeLayout(False)
        Me.tsMainToolbar.PerformLayout()
        CType(Me.nudHeight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudWidth, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tsTools.ResumeLayout(False)
        Me.tsTools.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents tsTools As System.Windows.Forms.ToolStrip
    Friend WithEvents btnSelection As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnInsert As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnAddPoint As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnEllipse As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnRect As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnFreePen As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsMainToolbar As System.Windows.Forms.ToolStrip
    Friend WithEvents btnNew As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnOpen As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnImport As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnDpD As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnDXFToLO3 As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnDXFToPLT As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnZoomOut As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnZoomIn As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnUndo As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnRedo As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnImage As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnShortcuts As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnClose As System.Windows.Forms.ToolStripButton
    Friend WithEvents tspImage As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuPicture As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAddPicture As System.Windows.Forms.MenuItem
    Friend WithEvents mnuImagePropertiesLogo As System.Windows.Forms.MenuItem
    Friend WithEvents mnuDisplayHideImageLogo As System.Windows.Forms.MenuItem
    Friend WithEvents mnuDeleteImageLogo As System.Windows.Forms.MenuItem
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents nudWidth As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudHeight As System.Windows.Forms.NumericUpDown
    Friend WithEvents chlClose As System.Windows.Forms.CheckBox
    Friend WithEvents SaveFileDialog As System.Windows.Forms.SaveFileDialog
    Friend WithEvents rdbLo3 As System.Windows.Forms.RadioButton
    Friend WithEvents rdbPlt As System.Windows.Forms.RadioButton
    Friend WithEvents txtLogoName As System.Windows.Forms.TextBox
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents TrackBar1 As System.Windows.Forms.TrackBar
    Friend WithEvents lblExtension As System.Windows.Forms.Label
    Friend WithEvents ToolTipHelp As System.Windows.Forms.ToolTip
    Friend WithEvents lblHeight As System.Windows.Forms.Label
    Friend WithEvents lblWidth As System.Windows.Forms.Label
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents mnuNewLogo As System.Windows.Forms.MenuItem
    Friend WithEvents mnuOpenLogo As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSaveLogo As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCloseLogo As System.Windows.Forms.MenuItem
    Friend WithEvents mnuEditLogo As System.Windows.Forms.MenuItem
    Friend WithEvents mnuZoomOutLogo As System.Windows.Forms.MenuItem
    Friend WithEvents mnuZoomInLogo As System.Windows.Forms.MenuItem
    Friend WithEvents mnuUndoLogo As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRedoLogo As System.Windows.Forms.MenuItem
    Friend WithEvents mnuToolsLogo As System.Windows.Forms.MenuItem
    Friend WithEvents mnuConvertPLTToLO3 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuConvertLO3DpD As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHelpLogo As System.Windows.Forms.MenuItem
    Friend WithEvents mnuShortcutsLogo As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAboutLogo As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFileLogo As System.Windows.Forms.MenuItem
    Friend WithEvents mspImage As System.Windows.Forms.MenuItem
    Friend WithEvents mnuLanguageLogo As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents ofdDXFLogo As System.Windows.Forms.OpenFileDialog
    Friend WithEvents mnuConvertDXFToLO3 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuConvertDXFToPLT As System.Windows.Forms.MenuItem

End Class
