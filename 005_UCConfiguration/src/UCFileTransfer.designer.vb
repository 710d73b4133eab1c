Partial Class UCFileTransfer
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
            Me.Images.ReleaseAllResources()
            Me.Images = Nothing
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UCFileTransfer))
        Me.tcFile = New System.Windows.Forms.TabControl
        Me.tabMarkingFiles = New System.Windows.Forms.TabPage
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.pbMarkingFile = New System.Windows.Forms.ProgressBar
        Me.chklbCCUMarkingFile = New System.Windows.Forms.CheckedListBox
        Me.cmsSelect = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuSelectAll = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuUnselectAll = New System.Windows.Forms.ToolStripMenuItem
        Me.btnDeleteCCUMarkingFile = New System.Windows.Forms.Button
        Me.btnUploadMarkingFile = New System.Windows.Forms.Button
        Me.btnDownloadMarkingFile = New System.Windows.Forms.Button
        Me.lstvPCMarkingFile = New System.Windows.Forms.ListView
        Me.imglstFileIcons = New System.Windows.Forms.ImageList(Me.components)
        Me.btnBrowseMarkingFile = New System.Windows.Forms.Button
        Me.txtMarkingFileFolder = New System.Windows.Forms.TextBox
        Me.tabLogos = New System.Windows.Forms.TabPage
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.pbLogo = New System.Windows.Forms.ProgressBar
        Me.pctCCULogo = New System.Windows.Forms.PictureBox
        Me.chklbCCULogo = New System.Windows.Forms.CheckedListBox
        Me.btnDeleteLogo = New System.Windows.Forms.Button
        Me.btnUploadLogo = New System.Windows.Forms.Button
        Me.btnDownloadLogo = New System.Windows.Forms.Button
        Me.pctPCLogo = New System.Windows.Forms.PictureBox
        Me.lstvPCLogo = New System.Windows.Forms.ListView
        Me.btnBrowseLogo = New System.Windows.Forms.Button
        Me.txtLogoFolder = New System.Windows.Forms.TextBox
        Me.tabFonts = New System.Windows.Forms.TabPage
        Me.PictureBox3 = New System.Windows.Forms.PictureBox
        Me.pbFont = New System.Windows.Forms.ProgressBar
        Me.chklbCCUFont = New System.Windows.Forms.CheckedListBox
        Me.btnDeleteFont = New System.Windows.Forms.Button
        Me.btnUploadFont = New System.Windows.Forms.Button
        Me.btnDownloadFont = New System.Windows.Forms.Button
        Me.lstvPCFont = New System.Windows.Forms.ListView
        Me.btnBrowseFont = New System.Windows.Forms.Button
        Me.txtFontFolder = New System.Windows.Forms.TextBox
        Me.tabCSV = New System.Windows.Forms.TabPage
        Me.PictureBox4 = New System.Windows.Forms.PictureBox
        Me.pbCSV = New System.Windows.Forms.ProgressBar
        Me.chklbCCUCSV = New System.Windows.Forms.CheckedListBox
        Me.btnDeleteCCUCSV = New System.Windows.Forms.Button
        Me.btnUploadCSV = New System.Windows.Forms.Button
        Me.btnDownloadCSV = New System.Windows.Forms.Button
        Me.lstvPCCSV = New System.Windows.Forms.ListView
        Me.btnBrowseCSV = New System.Windows.Forms.Button
        Me.txtCSVFolder = New System.Windows.Forms.TextBox
        Me.fbdFont = New System.Windows.Forms.FolderBrowserDialog
        Me.fbdLogo = New System.Windows.Forms.FolderBrowserDialog
        Me.fbdMarkingFile = New System.Windows.Forms.FolderBrowserDialog
        Me.fbdCSV = New System.Windows.Forms.FolderBrowserDialog
        Me.tcFile.SuspendLayout()
        Me.tabMarkingFiles.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsSelect.SuspendLayout()
        Me.tabLogos.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctCCULogo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctPCLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabFonts.SuspendLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabCSV.SuspendLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tcFile
        '
        Me.tcFile.Controls.Add(Me.tabMarkingFiles)
        Me.tcFile.Controls.Add(Me.tabLogos)
        Me.tcFile.Controls.Add(Me.tabFonts)
        Me.tcFile.Controls.Add(Me.tabCSV)
        Me.tcFile.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tcFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tcFile.Location = New System.Drawing.Point(0, 0)
        Me.tcFile.Name = "tcFile"
        Me.tcFile.SelectedIndex = 0
        Me.tcFile.Size = New System.Drawing.Size(900, 755)
        Me.tcFile.TabIndex = 0
        '
        'tabMarkingFiles
        '
        Me.tabMarkingFiles.BackColor = System.Drawing.SystemColors.Control
        Me.tabMarkingFiles.Controls.Add(Me.PictureBox1)
        Me.tabMarkingFiles.Controls.Add(Me.pbMarkingFile)
        Me.tabMarkingFiles.Controls.Add(Me.chklbCCUMarkingFile)
        Me.tabMarkingFiles.Controls.Add(Me.btnDeleteCCUMarkingFile)
        Me.tabMarkingFiles.Controls.Add(Me.btnUploadMarkingFile)
        Me.tabMarkingFiles.Controls.Add(Me.btnDownloadMarkingFile)
        Me.tabMarkingFiles.Controls.Add(Me.lstvPCMarkingFile)
        Me.tabMarkingFiles.Controls.Add(Me.btnBrowseMarkingFile)
        Me.tabMarkingFiles.Controls.Add(Me.txtMarkingFileFolder)
        Me.tabMarkingFiles.Location = New System.Drawing.Point(4, 29)
        Me.tabMarkingFiles.Name = "tabMarkingFiles"
        Me.tabMarkingFiles.Padding = New System.Windows.Forms.Padding(3)
        Me.tabMarkingFiles.Size = New System.Drawing.Size(892, 722)
        Me.tabMarkingFiles.TabIndex = 0
        Me.tabMarkingFiles.Text = "Marking files"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = Global.UCConfiguration.Images.folder
        Me.PictureBox1.Location = New System.Drawing.Point(10, 6)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox1.TabIndex = 14
        Me.PictureBox1.TabStop = False
        '
        'pbMarkingFile
        '
        Me.pbMarkingFile.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pbMarkingFile.Location = New System.Drawing.Point(3, 696)
        Me.pbMarkingFile.Name = "pbMarkingFile"
        Me.pbMarkingFile.Size = New System.Drawing.Size(886, 23)
        Me.pbMarkingFile.Step = 1
        Me.pbMarkingFile.TabIndex = 13
        '
        'chklbCCUMarkingFile
        '
        Me.chklbCCUMarkingFile.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chklbCCUMarkingFile.CheckOnClick = True
        Me.chklbCCUMarkingFile.ContextMenuStrip = Me.cmsSelect
        Me.chklbCCUMarkingFile.FormattingEnabled = True
        Me.chklbCCUMarkingFile.Location = New System.Drawing.Point(10, 398)
        Me.chklbCCUMarkingFile.Name = "chklbCCUMarkingFile"
        Me.chklbCCUMarkingFile.Size = New System.Drawing.Size(876, 298)
        Me.chklbCCUMarkingFile.Sorted = True
        Me.chklbCCUMarkingFile.TabIndex = 12
        '
        'cmsSelect
        '
        Me.cmsSelect.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSelectAll, Me.mnuUnselectAll})
        Me.cmsSelect.Name = "cmsSelect"
        Me.cmsSelect.Size = New System.Drawing.Size(178, 48)
        '
        'mnuSelectAll
        '
        Me.mnuSelectAll.Name = "mnuSelectAll"
        Me.mnuSelectAll.Size = New System.Drawing.Size(177, 22)
        Me.mnuSelectAll.Text = "Sélectionner tout"
        '
        'mnuUnselectAll
        '
        Me.mnuUnselectAll.Name = "mnuUnselectAll"
        Me.mnuUnselectAll.Size = New System.Drawing.Size(177, 22)
        Me.mnuUnselectAll.Text = "Désélectionner tout"
        '
        'btnDeleteCCUMarkingFile
        '
        Me.btnDeleteCCUMarkingFile.AccessibleName = "Delete"
        Me.btnDeleteCCUMarkingFile.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDeleteCCUMarkingFile.Image = Global.UCConfiguration.Images.delete
        Me.btnDeleteCCUMarkingFile.Location = New System.Drawing.Point(623, 347)
        Me.btnDeleteCCUMarkingFile.Name = "btnDeleteCCUMarkingFile"
        Me.btnDeleteCCUMarkingFile.Size = New System.Drawing.Size(263, 45)
        Me.btnDeleteCCUMarkingFile.TabIndex = 11
        Me.btnDeleteCCUMarkingFile.Text = "Delete"
        Me.btnDeleteCCUMarkingFile.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnDeleteCCUMarkingFile.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnDeleteCCUMarkingFile.UseVisualStyleBackColor = True
        '
        'btnUploadMarkingFile
        '
        Me.btnUploadMarkingFile.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnUploadMarkingFile.Image = Global.UCConfiguration.Images.upload
        Me.btnUploadMarkingFile.Location = New System.Drawing.Point(354, 347)
        Me.btnUploadMarkingFile.Name = "btnUploadMarkingFile"
        Me.btnUploadMarkingFile.Size = New System.Drawing.Size(263, 45)
        Me.btnUploadMarkingFile.TabIndex = 10
        Me.btnUploadMarkingFile.Text = "Upload"
        Me.btnUploadMarkingFile.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnUploadMarkingFile.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnUploadMarkingFile.UseVisualStyleBackColor = True
        '
        'btnDownloadMarkingFile
        '
        Me.btnDownloadMarkingFile.AccessibleName = ""
        Me.btnDownloadMarkingFile.Image = Global.UCConfiguration.Images.download
        Me.btnDownloadMarkingFile.Location = New System.Drawing.Point(10, 347)
        Me.btnDownloadMarkingFile.Name = "btnDownloadMarkingFile"
        Me.btnDownloadMarkingFile.Size = New System.Drawing.Size(245, 45)
        Me.btnDownloadMarkingFile.TabIndex = 9
        Me.btnDownloadMarkingFile.Text = "Download"
        Me.btnDownloadMarkingFile.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnDownloadMarkingFile.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnDownloadMarkingFile.UseVisualStyleBackColor = True
        '
        'lstvPCMarkingFile
        '
        Me.lstvPCMarkingFile.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstvPCMarkingFile.GridLines = True
        Me.lstvPCMarkingFile.LargeImageList = Me.imglstFileIcons
        Me.lstvPCMarkingFile.Location = New System.Drawing.Point(10, 41)
        Me.lstvPCMarkingFile.Name = "lstvPCMarkingFile"
        Me.lstvPCMarkingFile.Size = New System.Drawing.Size(876, 300)
        Me.lstvPCMarkingFile.SmallImageList = Me.imglstFileIcons
        Me.lstvPCMarkingFile.TabIndex = 6
        Me.lstvPCMarkingFile.UseCompatibleStateImageBehavior = False
        Me.lstvPCMarkingFile.View = System.Windows.Forms.View.List
        '
        'imglstFileIcons
        '
        Me.imglstFileIcons.ImageStream = CType(resources.GetObject("imglstFileIcons.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imglstFileIcons.TransparentColor = System.Drawing.Color.Transparent
        Me.imglstFileIcons.Images.SetKeyName(0, "renrenia.png")
        Me.imglstFileIcons.Images.SetKeyName(1, "lo3.png")
        Me.imglstFileIcons.Images.SetKeyName(2, "po3.png")
        Me.imglstFileIcons.Images.SetKeyName(3, "plt.png")
        '
        'btnBrowseMarkingFile
        '
        Me.btnBrowseMarkingFile.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBrowseMarkingFile.Image = Global.UCConfiguration.Images.browse
        Me.btnBrowseMarkingFile.Location = New System.Drawing.Point(857, 8)
        Me.btnBrowseMarkingFile.Name = "btnBrowseMarkingFile"
        Me.btnBrowseMarkingFile.Size = New System.Drawing.Size(29, 26)
        Me.btnBrowseMarkingFile.TabIndex = 5
        Me.btnBrowseMarkingFile.UseVisualStyleBackColor = True
        '
        'txtMarkingFileFolder
        '
        Me.txtMarkingFileFolder.Location = New System.Drawing.Point(48, 8)
        Me.txtMarkingFileFolder.Name = "txtMarkingFileFolder"
        Me.txtMarkingFileFolder.ReadOnly = True
        Me.txtMarkingFileFolder.Size = New System.Drawing.Size(800, 26)
        Me.txtMarkingFileFolder.TabIndex = 4
        '
        'tabLogos
        '
        Me.tabLogos.BackColor = System.Drawing.SystemColors.Control
        Me.tabLogos.Controls.Add(Me.PictureBox2)
        Me.tabLogos.Controls.Add(Me.pbLogo)
        Me.tabLogos.Controls.Add(Me.pctCCULogo)
        Me.tabLogos.Controls.Add(Me.chklbCCULogo)
        Me.tabLogos.Controls.Add(Me.btnDeleteLogo)
        Me.tabLogos.Controls.Add(Me.btnUploadLogo)
        Me.tabLogos.Controls.Add(Me.btnDownloadLogo)
        Me.tabLogos.Controls.Add(Me.pctPCLogo)
        Me.tabLogos.Controls.Add(Me.lstvPCLogo)
        Me.tabLogos.Controls.Add(Me.btnBrowseLogo)
        Me.tabLogos.Controls.Add(Me.txtLogoFolder)
        Me.tabLogos.Location = New System.Drawing.Point(4, 29)
        Me.tabLogos.Name = "tabLogos"
        Me.tabLogos.Padding = New System.Windows.Forms.Padding(3)
        Me.tabLogos.Size = New System.Drawing.Size(892, 722)
        Me.tabLogos.TabIndex = 1
        Me.tabLogos.Text = "Logos"
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = Global.UCConfiguration.Images.folder
        Me.PictureBox2.Location = New System.Drawing.Point(10, 6)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox2.TabIndex = 28
        Me.PictureBox2.TabStop = False
        '
        'pbLogo
        '
        Me.pbLogo.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pbLogo.Location = New System.Drawing.Point(3, 696)
        Me.pbLogo.Name = "pbLogo"
        Me.pbLogo.Size = New System.Drawing.Size(886, 23)
        Me.pbLogo.Step = 1
        Me.pbLogo.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.pbLogo.TabIndex = 27
        '
        'pctCCULogo
        '
        Me.pctCCULogo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pctCCULogo.BackColor = System.Drawing.Color.WhiteSmoke
        Me.pctCCULogo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pctCCULogo.Location = New System.Drawing.Point(586, 398)
        Me.pctCCULogo.Name = "pctCCULogo"
        Me.pctCCULogo.Size = New System.Drawing.Size(300, 300)
        Me.pctCCULogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pctCCULogo.TabIndex = 26
        Me.pctCCULogo.TabStop = False
        '
        'chklbCCULogo
        '
        Me.chklbCCULogo.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chklbCCULogo.ColumnWidth = 300
        Me.chklbCCULogo.ContextMenuStrip = Me.cmsSelect
        Me.chklbCCULogo.FormattingEnabled = True
        Me.chklbCCULogo.Location = New System.Drawing.Point(10, 398)
        Me.chklbCCULogo.Name = "chklbCCULogo"
        Me.chklbCCULogo.Size = New System.Drawing.Size(570, 298)
        Me.chklbCCULogo.TabIndex = 25
        '
        'btnDeleteLogo
        '
        Me.btnDeleteLogo.AccessibleName = "Delete"
        Me.btnDeleteLogo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDeleteLogo.Image = Global.UCConfiguration.Images.delete
        Me.btnDeleteLogo.Location = New System.Drawing.Point(623, 347)
        Me.btnDeleteLogo.Name = "btnDeleteLogo"
        Me.btnDeleteLogo.Size = New System.Drawing.Size(263, 45)
        Me.btnDeleteLogo.TabIndex = 24
        Me.btnDeleteLogo.Text = "Delete"
        Me.btnDeleteLogo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnDeleteLogo.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnDeleteLogo.UseVisualStyleBackColor = True
        '
        'btnUploadLogo
        '
        Me.btnUploadLogo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnUploadLogo.Image = Global.UCConfiguration.Images.upload
        Me.btnUploadLogo.Location = New System.Drawing.Point(354, 347)
        Me.btnUploadLogo.Name = "btnUploadLogo"
        Me.btnUploadLogo.Size = New System.Drawing.Size(263, 45)
        Me.btnUploadLogo.TabIndex = 23
        Me.btnUploadLogo.Text = "Upload"
        Me.btnUploadLogo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnUploadLogo.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnUploadLogo.UseVisualStyleBackColor = True
        '
        'btnDownloadLogo
        '
        Me.btnDownloadLogo.AccessibleName = ""
        Me.btnDownloadLogo.Image = Global.UCConfiguration.Images.download
        Me.btnDownloadLogo.Location = New System.Drawing.Point(10, 347)
        Me.btnDownloadLogo.Name = "btnDownloadLogo"
        Me.btnDownloadLogo.Size = New System.Drawing.Size(245, 45)
        Me.btnDownloadLogo.TabIndex = 22
        Me.btnDownloadLogo.Text = "Download"
        Me.btnDownloadLogo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnDownloadLogo.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnDownloadLogo.UseVisualStyleBackColor = True
        '
        'pctPCLogo
        '
        Me.pctPCLogo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pctPCLogo.BackColor = System.Drawing.Color.WhiteSmoke
        Me.pctPCLogo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pctPCLogo.Location = New System.Drawing.Point(586, 41)
        Me.pctPCLogo.Name = "pctPCLogo"
        Me.pctPCLogo.Size = New System.Drawing.Size(300, 300)
        Me.pctPCLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pctPCLogo.TabIndex = 21
        Me.pctPCLogo.TabStop = False
        '
        'lstvPCLogo
        '
        Me.lstvPCLogo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstvPCLogo.GridLines = True
        Me.lstvPCLogo.LargeImageList = Me.imglstFileIcons
        Me.lstvPCLogo.Location = New System.Drawing.Point(10, 41)
        Me.lstvPCLogo.Name = "lstvPCLogo"
        Me.lstvPCLogo.Size = New System.Drawing.Size(570, 300)
        Me.lstvPCLogo.SmallImageList = Me.imglstFileIcons
        Me.lstvPCLogo.TabIndex = 20
        Me.lstvPCLogo.UseCompatibleStateImageBehavior = False
        Me.lstvPCLogo.View = System.Windows.Forms.View.List
        '
        'btnBrowseLogo
        '
        Me.btnBrowseLogo.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBrowseLogo.Image = Global.UCConfiguration.Images.browse
        Me.btnBrowseLogo.Location = New System.Drawing.Point(857, 8)
        Me.btnBrowseLogo.Name = "btnBrowseLogo"
        Me.btnBrowseLogo.Size = New System.Drawing.Size(29, 26)
        Me.btnBrowseLogo.TabIndex = 15
        Me.btnBrowseLogo.UseVisualStyleBackColor = True
        '
        'txtLogoFolder
        '
        Me.txtLogoFolder.Location = New System.Drawing.Point(48, 8)
        Me.txtLogoFolder.Name = "txtLogoFolder"
        Me.txtLogoFolder.ReadOnly = True
        Me.txtLogoFolder.Size = New System.Drawing.Size(800, 26)
        Me.txtLogoFolder.TabIndex = 14
        '
        'tabFonts
        '
        Me.tabFonts.BackColor = System.Drawing.SystemColors.Control
        Me.tabFonts.Controls.Add(Me.PictureBox3)
        Me.tabFonts.Controls.Add(Me.pbFont)
        Me.tabFonts.Controls.Add(Me.chklbCCUFont)
        Me.tabFonts.Controls.Add(Me.btnDeleteFont)
        Me.tabFonts.Controls.Add(Me.btnUploadFont)
        Me.tabFonts.Controls.Add(Me.btnDownloadFont)
        Me.tabFonts.Controls.Add(Me.lstvPCFont)
        Me.tabFonts.Controls.Add(Me.btnBrowseFont)
        Me.tabFonts.Controls.Add(Me.txtFontFolder)
        Me.tabFonts.Location = New System.Drawing.Point(4, 29)
        Me.tabFonts.Name = "tabFonts"
        Me.tabFonts.Size = New System.Drawing.Size(892, 722)
        Me.tabFonts.TabIndex = 2
        Me.tabFonts.Text = "Fonts"
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = Global.UCConfiguration.Images.folder
        Me.PictureBox3.Location = New System.Drawing.Point(10, 6)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox3.TabIndex = 31
        Me.PictureBox3.TabStop = False
        '
        'pbFont
        '
        Me.pbFont.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pbFont.Location = New System.Drawing.Point(0, 699)
        Me.pbFont.Name = "pbFont"
        Me.pbFont.Size = New System.Drawing.Size(892, 23)
        Me.pbFont.Step = 1
        Me.pbFont.TabIndex = 30
        '
        'chklbCCUFont
        '
        Me.chklbCCUFont.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chklbCCUFont.CheckOnClick = True
        Me.chklbCCUFont.ColumnWidth = 300
        Me.chklbCCUFont.ContextMenuStrip = Me.cmsSelect
        Me.chklbCCUFont.FormattingEnabled = True
        Me.chklbCCUFont.Location = New System.Drawing.Point(10, 398)
        Me.chklbCCUFont.Name = "chklbCCUFont"
        Me.chklbCCUFont.Size = New System.Drawing.Size(876, 298)
        Me.chklbCCUFont.TabIndex = 29
        '
        'btnDeleteFont
        '
        Me.btnDeleteFont.AccessibleName = "Delete"
        Me.btnDeleteFont.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDeleteFont.Image = Global.UCConfiguration.Images.delete
        Me.btnDeleteFont.Location = New System.Drawing.Point(623, 347)
        Me.btnDeleteFont.Name = "btnDeleteFont"
        Me.btnDeleteFont.Size = New System.Drawing.Size(263, 45)
        Me.btnDeleteFont.TabIndex = 28
        Me.btnDeleteFont.Text = "Delete"
        Me.btnDeleteFont.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnDeleteFont.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnDeleteFont.UseVisualStyleBackColor = True
        '
        'btnUploadFont
        '
        Me.btnUploadFont.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnUploadFont.Image = Global.UCConfiguration.Images.upload
        Me.btnUploadFont.Location = New System.Drawing.Point(354, 347)
        Me.btnUploadFont.Name = "btnUploadFont"
        Me.btnUploadFont.Size = New System.Drawing.Size(263, 45)
        Me.btnUploadFont.TabIndex = 27
        Me.btnUploadFont.Text = "Upload"
        Me.btnUploadFont.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnUploadFont.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnUploadFont.UseVisualStyleBackColor = True
        '
        'btnDownloadFont
        '
        Me.btnDownloadFont.AccessibleName = ""
        Me.btnDownloadFont.Image = Global.UCConfiguration.Images.download
        Me.btnDownloadFont.Location = New System.Drawing.Point(10, 347)
        Me.btnDownloadFont.Name = "btnDownloadFont"
        Me.btnDownloadFont.Size = New System.Drawing.Size(245, 45)
        Me.btnDownloadFont.TabIndex = 26
        Me.btnDownloadFont.Text = "Download"
        Me.btnDownloadFont.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnDownloadFont.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnDownloadFont.UseVisualStyleBackColor = True
        '
        'lstvPCFont
        '
        Me.lstvPCFont.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstvPCFont.GridLines = True
        Me.lstvPCFont.LargeImageList = Me.imglstFileIcons
        Me.lstvPCFont.Location = New System.Drawing.Point(10, 41)
        Me.lstvPCFont.Name = "lstvPCFont"
        Me.lstvPCFont.Size = New System.Drawing.Size(876, 300)
        Me.lstvPCFont.SmallImageList = Me.imglstFileIcons
        Me.lstvPCFont.TabIndex = 24
        Me.lstvPCFont.UseCompatibleStateImageBehavior = False
        Me.lstvPCFont.View = System.Windows.Forms.View.List
        '
        'btnBrowseFont
        '
        Me.btnBrowseFont.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBrowseFont.Image = Global.UCConfiguration.Images.browse
        Me.btnBrowseFont.Location = New System.Drawing.Point(857, 8)
        Me.btnBrowseFont.Name = "btnBrowseFont"
        Me.btnBrowseFont.Size = New System.Drawing.Size(29, 26)
        Me.btnBrowseFont.TabIndex = 23
        Me.btnBrowseFont.UseVisualStyleBackColor = True
        '
        'txtFontFolder
        '
        Me.txtFontFolder.Location = New System.Drawing.Point(48, 8)
        Me.txtFontFolder.Name = "txtFontFolder"
        Me.txtFontFolder.ReadOnly = True
        Me.txtFontFolder.Size = New System.Drawing.Size(800, 26)
        Me.txtFontFolder.TabIndex = 22
        '
        'tabCSV
        '
        Me.tabCSV.Controls.Add(Me.PictureBox4)
        Me.tabCSV.Controls.Add(Me.pbCSV)
        Me.tabCSV.Controls.Add(Me.chklbCCUCSV)
        Me.tabCSV.Controls.Add(Me.btnDeleteCCUCSV)
        Me.tabCSV.Controls.Add(Me.btnUploadCSV)
        Me.tabCSV.Controls.Add(Me.btnDownloadCSV)
        Me.tabCSV.Controls.Add(Me.lstvPCCSV)
        Me.tabCSV.Controls.Add(Me.btnBrowseCSV)
        Me.tabCSV.Controls.Add(Me.txtCSVFolder)
        Me.tabCSV.Location = New System.Drawing.Point(4, 29)
        Me.tabCSV.Name = "tabCSV"
        Me.tabCSV.Size = New System.Drawing.Size(892, 722)
        Me.tabCSV.TabIndex = 3
        Me.tabCSV.Text = "CSV"
        Me.tabCSV.UseVisualStyleBackColor = True
        '
        'PictureBox4
        '
        Me.PictureBox4.Image = Global.UCConfiguration.Images.folder
        Me.PictureBox4.Location = New System.Drawing.Point(10, 3)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox4.TabIndex = 23
        Me.PictureBox4.TabStop = False
        '
        'pbCSV
        '
        Me.pbCSV.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pbCSV.Location = New System.Drawing.Point(0, 699)
        Me.pbCSV.Name = "pbCSV"
        Me.pbCSV.Size = New System.Drawing.Size(892, 23)
        Me.pbCSV.Step = 1
        Me.pbCSV.TabIndex = 22
        '
        'chklbCCUCSV
        '
        Me.chklbCCUCSV.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chklbCCUCSV.CheckOnClick = True
        Me.chklbCCUCSV.FormattingEnabled = True
        Me.chklbCCUCSV.Location = New System.Drawing.Point(10, 395)
        Me.chklbCCUCSV.Name = "chklbCCUCSV"
        Me.chklbCCUCSV.Size = New System.Drawing.Size(876, 298)
        Me.chklbCCUCSV.Sorted = True
        Me.chklbCCUCSV.TabIndex = 21
        '
        'btnDeleteCCUCSV
        '
        Me.btnDeleteCCUCSV.AccessibleName = "Delete"
        Me.btnDeleteCCUCSV.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDeleteCCUCSV.Image = Global.UCConfiguration.Images.delete
        Me.btnDeleteCCUCSV.Location = New System.Drawing.Point(623, 344)
        Me.btnDeleteCCUCSV.Name = "btnDeleteCCUCSV"
        Me.btnDeleteCCUCSV.Size = New System.Drawing.Size(263, 45)
        Me.btnDeleteCCUCSV.TabIndex = 20
        Me.btnDeleteCCUCSV.Text = "Delete"
        Me.btnDeleteCCUCSV.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnDeleteCCUCSV.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnDeleteCCUCSV.UseVisualStyleBackColor = True
        '
        'btnUploadCSV
        '
        Me.btnUploadCSV.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnUploadCSV.Image = Global.UCConfiguration.Images.upload
        Me.btnUploadCSV.Location = New System.Drawing.Point(354, 344)
        Me.btnUploadCSV.Name = "btnUploadCSV"
        Me.btnUploadCSV.Size = New System.Drawing.Size(263, 45)
        Me.btnUploadCSV.TabIndex = 19
        Me.btnUploadCSV.Text = "Upload"
        Me.btnUploadCSV.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnUploadCSV.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnUploadCSV.UseVisualStyleBackColor = True
        '
        'btnDownloadCSV
        '
        Me.btnDownloadCSV.AccessibleName = ""
        Me.btnDownloadCSV.Image = Global.UCConfiguration.Images.download
        Me.btnDownloadCSV.Location = New System.Drawing.Point(10, 344)
        Me.btnDownloadCSV.Name = "btnDownloadCSV"
        Me.btnDownloadCSV.Size = New System.Drawing.Size(245, 45)
        Me.btnDownloadCSV.TabIndex = 18
        Me.btnDownloadCSV.Text = "Download"
        Me.btnDownloadCSV.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnDownloadCSV.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnDownloadCSV.UseVisualStyleBackColor = True
        '
        'lstvPCCSV
        '
        Me.lstvPCCSV.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstvPCCSV.GridLines = True
        Me.lstvPCCSV.LargeImageList = Me.imglstFileIcons
        Me.lstvPCCSV.Location = New System.Drawing.Point(10, 38)
        Me.lstvPCCSV.Name = "lstvPCCSV"
        Me.lstvPCCSV.Size = New System.Drawing.Size(876, 300)
        Me.lstvPCCSV.SmallImageList = Me.imglstFileIcons
        Me.lstvPCCSV.TabIndex = 17
        Me.lstvPCCSV.UseCompatibleStateImageBehavior = False
        Me.lstvPCCSV.View = System.Windows.Forms.View.List
        '
        'btnBrowseCSV
        '
        Me.btnBrowseCSV.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBrowseCSV.Image = Global.UCConfiguration.Images.browse
        Me.btnBrowseCSV.Location = New System.Drawing.Point(857, 5)
        Me.btnBrowseCSV.Name = "btnBrowseCSV"
        Me.btnBrowseCSV.Size = New System.Drawing.Size(29, 26)
        Me.btnBrowseCSV.TabIndex = 16
        Me.btnBrowseCSV.UseVisualStyleBackColor = True
        '
        'txtCSVFolder
        '
        Me.txtCSVFolder.Location = New System.Drawing.Point(48, 5)
        Me.txtCSVFolder.Name = "txtCSVFolder"
        Me.txtCSVFolder.ReadOnly = True
        Me.txtCSVFolder.Size = New System.Drawing.Size(800, 26)
        Me.txtCSVFolder.TabIndex = 15
        '
        'UCFileTransfer
        '
        Me.Controls.Add(Me.tcFile)
        Me.Name = "UCFileTransfer"
        Me.Size = New System.Drawing.Size(900, 755)
        Me.tcFile.ResumeLayout(False)
        Me.tabMarkingFiles.ResumeLayout(False)
        Me.tabMarkingFiles.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsSelect.ResumeLayout(False)
        Me.tabLogos.ResumeLayout(False)
        Me.tabLogos.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctCCULogo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctPCLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabFonts.ResumeLayout(False)
        Me.tabFonts.PerformLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabCSV.ResumeLayout(False)
        Me.tabCSV.PerformLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tcFile As System.Windows.Forms.TabControl
    Friend WithEvents tabMarkingFiles As System.Windows.Forms.TabPage
    Friend WithEvents tabLogos As System.Windows.Forms.TabPage
    Friend WithEvents tabFonts As System.Windows.Forms.TabPage
    Friend WithEvents btnDeleteCCUMarkingFile As System.Windows.Forms.Button
    Friend WithEvents btnUploadMarkingFile As System.Windows.Forms.Button
    Friend WithEvents btnDownloadMarkingFile As System.Windows.Forms.Button
    Friend WithEvents lstvPCMarkingFile As System.Windows.Forms.ListView
    Friend WithEvents btnBrowseMarkingFile As System.Windows.Forms.Button
    Friend WithEvents txtMarkingFileFolder As System.Windows.Forms.TextBox
    Friend WithEvents pbMarkingFile As System.Windows.Forms.ProgressBar
    Friend WithEvents chklbCCUMarkingFile As System.Windows.Forms.CheckedListBox
    Friend WithEvents pctPCLogo As System.Windows.Forms.PictureBox
    Friend WithEvents lstvPCLogo As System.Windows.Forms.ListView
    Friend WithEvents btnBrowseLogo As System.Windows.Forms.Button
    Friend WithEvents txtLogoFolder As System.Windows.Forms.TextBox
    Friend WithEvents pctCCULogo As System.Windows.Forms.PictureBox
    Friend WithEvents chklbCCULogo As System.Windows.Forms.CheckedListBox
    Friend WithEvents btnDeleteLogo As System.Windows.Forms.Button
    Friend WithEvents btnUploadLogo As System.Windows.Forms.Button
    Friend WithEvents btnDownloadLogo As System.Windows.Forms.Button
    Friend WithEvents pbLogo As System.Windows.Forms.ProgressBar
    Friend WithEvents btnBrowseFont As System.Windows.Forms.Button
    Friend WithEvents txtFontFolder As System.Windows.Forms.TextBox
    Friend WithEvents lstvPCFont As System.Windows.Forms.ListView
    Friend WithEvents btnDeleteFont As System.Windows.Forms.Button
    Friend WithEvents btnUploadFont As System.Windows.Forms.Button
    Friend WithEvents btnDownloadFont As System.Windows.Forms.Button
    Friend WithEvents pbFont As System.Windows.Forms.ProgressBar
    Friend WithEvents chklbCCUFont As System.Windows.Forms.CheckedListBox
    Friend WithEvents fbdFont As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents fbdLogo As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents fbdMarkingFile As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents imglstFileIcons As System.Windows.Forms.ImageList
    Friend WithEvents tabCSV As System.Windows.Forms.TabPage
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents pbCSV As System.Windows.Forms.ProgressBar
    Friend WithEvents chklbCCUCSV As System.Windows.Forms.CheckedListBox
    Friend WithEvents btnDeleteCCUCSV As System.Windows.Forms.Button
    Friend WithEvents btnUploadCSV As System.Windows.Forms.Button
    Friend WithEvents btnDownloadCSV As System.Windows.Forms.Button
    Friend WithEvents lstvPCCSV As System.Windows.Forms.ListView
    Friend WithEvents btnBrowseCSV As System.Windows.Forms.Button
    Friend WithEvents txtCSVFolder As System.Windows.Forms.TextBox
    Friend WithEvents fbdCSV As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents cmsSelect As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuSelectAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuUnselectAll As System.Windows.Forms.ToolStripMenuItem

End Class
