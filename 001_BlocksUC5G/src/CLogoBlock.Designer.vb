<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CLogoBlock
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

    Friend WithEvents cmbFigureType As System.Windows.Forms.ComboBox
    Friend WithEvents cmbLogo As System.Windows.Forms.ComboBox
    Friend WithEvents nupHeight As System.Windows.Forms.NumericUpDown
    Friend WithEvents nupY As System.Windows.Forms.NumericUpDown
    Friend WithEvents nupX As System.Windows.Forms.NumericUpDown
    Friend WithEvents pctX As System.Windows.Forms.PictureBox
    Friend WithEvents pctY As System.Windows.Forms.PictureBox
    Friend WithEvents UcComposedX As ucComposedText
    Friend WithEvents UcComposedY As ucComposedText
    Friend WithEvents pctHeight As System.Windows.Forms.PictureBox

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.cmbFigureType = New System.Windows.Forms.ComboBox()
        Me.cmbLogo = New System.Windows.Forms.ComboBox()
        Me.nupHeight = New System.Windows.Forms.NumericUpDown()
        Me.nupY = New System.Windows.Forms.NumericUpDown()
        Me.nupX = New System.Windows.Forms.NumericUpDown()
        Me.pctX = New System.Windows.Forms.PictureBox()
        Me.pctY = New System.Windows.Forms.PictureBox()
        Me.pctHeight = New System.Windows.Forms.PictureBox()
        Me.UcComposedX = New BlocksUC5G.ucComposedText()
        Me.UcComposedY = New BlocksUC5G.ucComposedText()
        CType(Me.nupHeight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nupY, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nupX, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctX, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctY, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctHeight, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmbFigureType
        '
        Me.cmbFigureType.AccessibleName = "ShapeType"
        Me.cmbFigureType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFigureType.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbFigureType.Location = New System.Drawing.Point(302, 12)
        Me.cmbFigureType.Name = "cmbFigureType"
        Me.cmbFigureType.Size = New System.Drawing.Size(110, 28)
        Me.cmbFigureType.TabIndex = 0
        '
        'cmbLogo
        '
        Me.cmbLogo.AccessibleName = "Logo"
        Me.cmbLogo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLogo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbLogo.Location = New System.Drawing.Point(420, 14)
        Me.cmbLogo.Name = "cmbLogo"
        Me.cmbLogo.Size = New System.Drawing.Size(200, 24)
        Me.cmbLogo.TabIndex = 1
        '
        'nupHeight
        '
        Me.nupHeight.AccessibleName = "Height"
        Me.nupHeight.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nupHeight.Location = New System.Drawing.Point(875, 15)
        Me.nupHeight.Name = "nupHeight"
        Me.nupHeight.Size = New System.Drawing.Size(62, 22)
        Me.nupHeight.TabIndex = 4
        Me.nupHeight.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'nupY
        '
        Me.nupY.AccessibleName = "YCoordinate"
        Me.nupY.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nupY.Location = New System.Drawing.Point(767, 15)
        Me.nupY.Name = "nupY"
        Me.nupY.Size = New System.Drawing.Size(62, 22)
        Me.nupY.TabIndex = 3
        Me.nupY.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'nupX
        '
        Me.nupX.AccessibleName = "XCoordinate"
        Me.nupX.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nupX.Location = New System.Drawing.Point(667, 15)
        Me.nupX.Name = "nupX"
        Me.nupX.Size = New System.Drawing.Size(62, 22)
        Me.nupX.TabIndex = 2
        Me.nupX.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'pctX
        '
        Me.pctX.Image = CType(Images.x, System.Drawing.Image)
        Me.pctX.Location = New System.Drawing.Point(635, 11)
        Me.pctX.Name = "pctX"
        Me.pctX.Size = New System.Drawing.Size(30, 30)
        Me.pctX.TabIndex = 9
        Me.pctX.TabStop = False
        '
        'pctY
        '
        Me.pctY.Image = CType(Images.y, System.Drawing.Image)
        Me.pctY.Location = New System.Drawing.Point(735, 11)
        Me.pctY.Name = "pctY"
        Me.pctY.Size = New System.Drawing.Size(30, 30)
        Me.pctY.TabIndex = 10
        Me.pctY.TabStop = False
        '
        'pctHeight
        '
        Me.pctHeight.Image = CType(Images.height, System.Drawing.Image)
        Me.pctHeight.Location = New System.Drawing.Point(844, 11)
        Me.pctHeight.Name = "pctHeight"
        Me.pctHeight.Size = New System.Drawing.Size(30, 30)
        Me.pctHeight.TabIndex = 11
        Me.pctHeight.TabStop = False
        '
        'UcComposedX
        '
        Me.UcComposedX.AccessibleName = "Double click to open text wizard"
        Me.UcComposedX.AutoScroll = True
        Me.UcComposedX.BackColor = System.Drawing.SystemColors.Window
        Me.UcComposedX.Location = New System.Drawing.Point(667, 14)
        Me.UcComposedX.Name = "UcComposedX"
        Me.UcComposedX.Size = New System.Drawing.Size(62, 26)
        Me.UcComposedX.TabIndex = 67
        Me.UcComposedX.Visible = False
        '
        'UcComposedY
        '
        Me.UcComposedY.AccessibleName = "Double click to open text wizard"
        Me.UcComposedY.AutoScroll = True
        Me.UcComposedY.BackColor = System.Drawing.SystemColors.Window
        Me.UcComposedY.Location = New System.Drawing.Point(767, 15)
        Me.UcComposedY.Name = "UcComposedY"
        Me.UcComposedY.Size = New System.Drawing.Size(62, 26)
        Me.UcComposedY.TabIndex = 68
        Me.UcComposedY.Visible = False
        '
        'CLogoBlock
        '
        Me.Controls.Add(Me.pctHeight)
        Me.Controls.Add(Me.pctY)
        Me.Controls.Add(Me.pctX)
        Me.Controls.Add(Me.nupHeight)
        Me.Controls.Add(Me.nupY)
        Me.Controls.Add(Me.nupX)
        Me.Controls.Add(Me.cmbLogo)
        Me.Controls.Add(Me.cmbFigureType)
        Me.Controls.Add(Me.UcComposedX)
        Me.Controls.Add(Me.UcComposedY)
        Me.Name = "CLogoBlock"
        Me.Size = New System.Drawing.Size(952, 53)
        Me.Controls.SetChildIndex(Me.UcComposedY, 0)
        Me.Controls.SetChildIndex(Me.UcComposedX, 0)
        Me.Controls.SetChildIndex(Me.cmbFigureType, 0)
        Me.Controls.SetChildIndex(Me.cmbLogo, 0)
        Me.Controls.SetChildIndex(Me.nupX, 0)
        Me.Controls.SetChildIndex(Me.nupY, 0)
        Me.Controls.SetChildIndex(Me.nupHeight, 0)
        Me.Controls.SetChildIndex(Me.pctX, 0)
        Me.Controls.SetChildIndex(Me.pctY, 0)
        Me.Controls.SetChildIndex(Me.pctHeight, 0)
        CType(Me.nupHeight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nupY, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nupX, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctX, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctY, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctHeight, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub


End Class
