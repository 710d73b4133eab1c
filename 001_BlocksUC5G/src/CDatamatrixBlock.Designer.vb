<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CDatamatrixBlock
    Inherits BlocksUC5G.GenBlock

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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.nupHeight = New System.Windows.Forms.NumericUpDown()
        Me.nupY = New System.Windows.Forms.NumericUpDown()
        Me.nupX = New System.Windows.Forms.NumericUpDown()
        Me.cmbDatamatrixDimensions = New System.Windows.Forms.ComboBox()
        Me.pctHeight = New System.Windows.Forms.PictureBox()
        Me.pctY = New System.Windows.Forms.PictureBox()
        Me.pctX = New System.Windows.Forms.PictureBox()
        Me.pctDMXDimensions = New System.Windows.Forms.PictureBox()
        Me.btnUID = New System.Windows.Forms.Button()
        Me.cmCodesTypes = New BlocksUC5G.BlockContextMenu()
        Me.mnuDatamatrix = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuQRCode = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMicroQRCode = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuiQRCode = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGridMatrix = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmbCodeType = New BlocksUC5G.ComboBoxWithImage()
        Me.txtText = New System.Windows.Forms.TextBox()
        Me.ucComposed2DCodeText = New BlocksUC5G.ucComposedText()
        Me.UcComposedX = New BlocksUC5G.ucComposedText()
        Me.UcComposedY = New BlocksUC5G.ucComposedText()
        CType(Me.nupHeight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nupY, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nupX, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctHeight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctY, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctX, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctDMXDimensions, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmCodesTypes.SuspendLayout()
        Me.SuspendLayout()
        '
        'nupHeight
        '
        Me.nupHeight.AccessibleName = "Height"
        Me.nupHeight.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.nupHeight.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nupHeight.Location = New System.Drawing.Point(1066, 13)
        Me.nupHeight.Name = "nupHeight"
        Me.nupHeight.Size = New System.Drawing.Size(62, 22)
        Me.nupHeight.TabIndex = 5
        Me.nupHeight.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'nupY
        '
        Me.nupY.AccessibleName = "YCoordinate"
        Me.nupY.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.nupY.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nupY.Location = New System.Drawing.Point(961, 13)
        Me.nupY.Name = "nupY"
        Me.nupY.Size = New System.Drawing.Size(62, 22)
        Me.nupY.TabIndex = 4
        Me.nupY.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'nupX
        '
        Me.nupX.AccessibleName = "XCoordinate"
        Me.nupX.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.nupX.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nupX.Location = New System.Drawing.Point(861, 13)
        Me.nupX.Name = "nupX"
        Me.nupX.Size = New System.Drawing.Size(62, 22)
        Me.nupX.TabIndex = 3
        Me.nupX.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cmbDatamatrixDimensions
        '
        Me.cmbDatamatrixDimensions.AccessibleName = "MatrixFormat"
        Me.cmbDatamatrixDimensions.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbDatamatrixDimensions.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDatamatrixDimensions.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbDatamatrixDimensions.Location = New System.Drawing.Point(1171, 12)
        Me.cmbDatamatrixDimensions.Name = "cmbDatamatrixDimensions"
        Me.cmbDatamatrixDimensions.Size = New System.Drawing.Size(76, 24)
        Me.cmbDatamatrixDimensions.TabIndex = 6
        '
        'pctHeight
        '
        Me.pctHeight.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pctHeight.Image = Images.height
        Me.pctHeight.Location = New System.Drawing.Point(1034, 9)
        Me.pctHeight.Name = "pctHeight"
        Me.pctHeight.Size = New System.Drawing.Size(30, 30)
        Me.pctHeight.TabIndex = 10
        Me.pctHeight.TabStop = False
        '
        'pctY
        '
        Me.pctY.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pctY.Image = Images.y
        Me.pctY.Location = New System.Drawing.Point(929, 9)
        Me.pctY.Name = "pctY"
        Me.pctY.Size = New System.Drawing.Size(30, 30)
        Me.pctY.TabIndex = 11
        Me.pctY.TabStop = False
        '
        'pctX
        '
        Me.pctX.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pctX.Image = Images.x
        Me.pctX.Location = New System.Drawing.Point(829, 9)
        Me.pctX.Name = "pctX"
        Me.pctX.Size = New System.Drawing.Size(30, 30)
        Me.pctX.TabIndex = 12
        Me.pctX.TabStop = False
        '
        'pctDMXDimensions
        '
        Me.pctDMXDimensions.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pctDMXDimensions.Image = Images.dmxdimensions
        Me.pctDMXDimensions.Location = New System.Drawing.Point(1139, 11)
        Me.pctDMXDimensions.Name = "pctDMXDimensions"
        Me.pctDMXDimensions.Size = New System.Drawing.Size(30, 30)
        Me.pctDMXDimensions.TabIndex = 14
        Me.pctDMXDimensions.TabStop = False
        '
        'btnUID
        '
        Me.btnUID.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnUID.BackColor = System.Drawing.SystemColors.InactiveBorder
        Me.btnUID.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnUID.Location = New System.Drawing.Point(783, 6)
        Me.btnUID.Name = "btnUID"
        Me.btnUID.Size = New System.Drawing.Size(40, 40)
        Me.btnUID.TabIndex = 7
        Me.btnUID.Text = "UID"
        Me.btnUID.UseVisualStyleBackColor = False
        '
        'cmCodesTypes
        '
        Me.cmCodesTypes.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuDatamatrix, Me.mnuQRCode, Me.mnuMicroQRCode, Me.mnuiQRCode, Me.mnuGridMatrix})
        Me.cmCodesTypes.Name = "ContextMenuStrip1"
        Me.cmCodesTypes.Size = New System.Drawing.Size(204, 236)
        '
        'mnuDatamatrix
        '
        Me.mnuDatamatrix.BackColor = System.Drawing.SystemColors.Control
        Me.mnuDatamatrix.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.mnuDatamatrix.ForeColor = System.Drawing.SystemColors.ControlText
        Me.mnuDatamatrix.Image = Images.dmx
        Me.mnuDatamatrix.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuDatamatrix.Name = "mnuDatamatrix"
        Me.mnuDatamatrix.Size = New System.Drawing.Size(203, 42)
        Me.mnuDatamatrix.Text = "Datamatrix"
        '
        'mnuQRCode
        '
        Me.mnuQRCode.BackColor = System.Drawing.SystemColors.Control
        Me.mnuQRCode.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.mnuQRCode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.mnuQRCode.Image = Images.qrcode
        Me.mnuQRCode.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuQRCode.Name = "mnuQRCode"
        Me.mnuQRCode.Size = New System.Drawing.Size(203, 42)
        Me.mnuQRCode.Text = "QR Code"
        '
        'mnuMicroQRCode
        '
        Me.mnuMicroQRCode.BackColor = System.Drawing.SystemColors.Control
        Me.mnuMicroQRCode.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.mnuMicroQRCode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.mnuMicroQRCode.Image = Images.mqrcode
        Me.mnuMicroQRCode.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuMicroQRCode.Name = "mnuMicroQRCode"
        Me.mnuMicroQRCode.Size = New System.Drawing.Size(203, 42)
        Me.mnuMicroQRCode.Text = "Micro QR Code"
        '
        'mnuiQRCode
        '
        Me.mnuiQRCode.BackColor = System.Drawing.SystemColors.Control
        Me.mnuiQRCode.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.mnuiQRCode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.mnuiQRCode.Image = Images.iqrcode
        Me.mnuiQRCode.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuiQRCode.Name = "mnuiQRCode"
        Me.mnuiQRCode.Size = New System.Drawing.Size(203, 42)
        Me.mnuiQRCode.Text = "iQR Code"
        Me.mnuiQRCode.Visible = False
        '
        'mnuGridMatrix
        '
        Me.mnuGridMatrix.BackColor = System.Drawing.SystemColors.Control
        Me.mnuGridMatrix.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.mnuGridMatrix.ForeColor = System.Drawing.SystemColors.ControlText
        Me.mnuGridMatrix.Image = Images.gm
        Me.mnuGridMatrix.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuGridMatrix.Name = "mnuGridMatrix"
        Me.mnuGridMatrix.Size = New System.Drawing.Size(203, 42)
        Me.mnuGridMatrix.Text = "Grid Matrix"
        Me.mnuGridMatrix.Visible = False
        '
        'cmbCodeType
        '
        Me.cmbCodeType.AccessibleName = "Code2DType"
        Me.cmbCodeType.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cmbCodeType.ContextMenuStrip = Me.cmCodesTypes
        Me.cmbCodeType.Location = New System.Drawing.Point(290, 6)
        Me.cmbCodeType.Name = "cmbCodeType"
        Me.cmbCodeType.Size = New System.Drawing.Size(60, 40)
        Me.cmbCodeType.TabIndex = 0
        '
        'txtText
        '
        Me.txtText.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtText.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtText.Location = New System.Drawing.Point(356, 9)
        Me.txtText.Name = "txtText"
        Me.txtText.Size = New System.Drawing.Size(422, 31)
        Me.txtText.TabIndex = 1
        '
        'ucComposed2DCodeText
        '
        Me.ucComposed2DCodeText.AutoScroll = True
        Me.ucComposed2DCodeText.BackColor = System.Drawing.SystemColors.Window
        Me.ucComposed2DCodeText.Location = New System.Drawing.Point(356, 9)
        Me.ucComposed2DCodeText.Name = "ucComposed2DCodeText"
        Me.ucComposed2DCodeText.Size = New System.Drawing.Size(200, 31)
        Me.ucComposed2DCodeText.TabIndex = 2
        Me.ucComposed2DCodeText.TabStop = True
        '
        'UcComposedX
        '
        Me.UcComposedX.AccessibleName = "Double click to open text wizard"
        Me.UcComposedX.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UcComposedX.AutoScroll = True
        Me.UcComposedX.BackColor = System.Drawing.SystemColors.Window
        Me.UcComposedX.Location = New System.Drawing.Point(861, 13)
        Me.UcComposedX.Name = "UcComposedX"
        Me.UcComposedX.Size = New System.Drawing.Size(62, 26)
        Me.UcComposedX.TabIndex = 67
        Me.UcComposedX.Visible = False
        '
        'UcComposedY
        '
        Me.UcComposedY.AccessibleName = "Double click to open text wizard"
        Me.UcComposedY.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UcComposedY.AutoScroll = True
        Me.UcComposedY.BackColor = System.Drawing.SystemColors.Window
        Me.UcComposedY.Location = New System.Drawing.Point(961, 13)
        Me.UcComposedY.Name = "UcComposedY"
        Me.UcComposedY.Size = New System.Drawing.Size(62, 26)
        Me.UcComposedY.TabIndex = 68
        Me.UcComposedY.Visible = False
        '
        'CDatamatrixBlock
        '
        Me.Controls.Add(Me.ucComposed2DCodeText)
        Me.Controls.Add(Me.txtText)
        Me.Controls.Add(Me.cmbCodeType)
        Me.Controls.Add(Me.btnUID)
        Me.Controls.Add(Me.pctDMXDimensions)
        Me.Controls.Add(Me.pctX)
        Me.Controls.Add(Me.pctY)
        Me.Controls.Add(Me.pctHeight)
        Me.Controls.Add(Me.cmbDatamatrixDimensions)
        Me.Controls.Add(Me.nupHeight)
        Me.Controls.Add(Me.nupY)
        Me.Controls.Add(Me.nupX)
        Me.Controls.Add(Me.UcComposedX)
        Me.Controls.Add(Me.UcComposedY)
        Me.Name = "CDatamatrixBlock"
        Me.Size = New System.Drawing.Size(1260, 53)
        Me.Controls.SetChildIndex(Me.UcComposedY, 0)
        Me.Controls.SetChildIndex(Me.UcComposedX, 0)
        Me.Controls.SetChildIndex(Me.nupX, 0)
        Me.Controls.SetChildIndex(Me.nupY, 0)
        Me.Controls.SetChildIndex(Me.nupHeight, 0)
        Me.Controls.SetChildIndex(Me.cmbDatamatrixDimensions, 0)
        Me.Controls.SetChildIndex(Me.pctHeight, 0)
        Me.Controls.SetChildIndex(Me.pctY, 0)
        Me.Controls.SetChildIndex(Me.pctX, 0)
        Me.Controls.SetChildIndex(Me.pctDMXDimensions, 0)
        Me.Controls.SetChildIndex(Me.btnUID, 0)
        Me.Controls.SetChildIndex(Me.cmbCodeType, 0)
        Me.Controls.SetChildIndex(Me.txtText, 0)
        Me.Controls.SetChildIndex(Me.ucComposed2DCodeText, 0)
        CType(Me.nupHeight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nupY, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nupX, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctHeight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctY, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctX, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctDMXDimensions, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmCodesTypes.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents nupHeight As System.Windows.Forms.NumericUpDown
    Friend WithEvents nupY As System.Windows.Forms.NumericUpDown
    Friend WithEvents nupX As System.Windows.Forms.NumericUpDown
    Friend WithEvents cmbDatamatrixDimensions As System.Windows.Forms.ComboBox
    Friend WithEvents pctHeight As System.Windows.Forms.PictureBox
    Friend WithEvents pctY As System.Windows.Forms.PictureBox
    Friend WithEvents pctX As System.Windows.Forms.PictureBox
    Friend WithEvents pctDMXDimensions As System.Windows.Forms.PictureBox
    Friend WithEvents btnUID As System.Windows.Forms.Button
    Friend WithEvents cmCodesTypes As BlocksUC5G.BlockContextMenu
    Friend WithEvents mnuDatamatrix As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuQRCode As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMicroQRCode As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuiQRCode As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGridMatrix As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmbCodeType As BlocksUC5G.ComboBoxWithImage
    Friend WithEvents ucComposed2DCodeText As BlocksUC5G.ucComposedText
    Friend WithEvents UcComposedX As BlocksUC5G.ucComposedText
    Friend WithEvents UcComposedY As BlocksUC5G.ucComposedText
    Friend WithEvents txtText As System.Windows.Forms.TextBox
End Class
