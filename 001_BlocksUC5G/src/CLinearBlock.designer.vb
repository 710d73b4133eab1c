Partial Class CLinearBlock
    Inherits BlocksUC5G.GenBlock

    'UserControl overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents nupX As System.Windows.Forms.NumericUpDown
    Friend WithEvents nupY As System.Windows.Forms.NumericUpDown
    Friend WithEvents nupHeight As System.Windows.Forms.NumericUpDown
    Friend WithEvents pctHeight As System.Windows.Forms.PictureBox
    Friend WithEvents pctY As System.Windows.Forms.PictureBox
    Friend WithEvents pctX As System.Windows.Forms.PictureBox
    Friend WithEvents ucComposedLinearText As BlocksUC5G.ucComposedText
    Friend WithEvents UcComposedX As BlocksUC5G.ucComposedText
    Friend WithEvents UcComposedY As BlocksUC5G.ucComposedText
    Friend WithEvents txtText As System.Windows.Forms.TextBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.nupX = New System.Windows.Forms.NumericUpDown()
        Me.nupY = New System.Windows.Forms.NumericUpDown()
        Me.nupHeight = New System.Windows.Forms.NumericUpDown()
        Me.pctHeight = New System.Windows.Forms.PictureBox()
        Me.pctY = New System.Windows.Forms.PictureBox()
        Me.pctX = New System.Windows.Forms.PictureBox()
        Me.txtText = New System.Windows.Forms.TextBox()
        Me.ucComposedLinearText = New BlocksUC5G.ucComposedText()
        Me.UcComposedX = New BlocksUC5G.ucComposedText()
        Me.UcComposedY = New BlocksUC5G.ucComposedText()
        CType(Me.nupX, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nupY, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nupHeight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctHeight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctY, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctX, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'nupX
        '
        Me.nupX.AccessibleName = "XCoordinate"
        Me.nupX.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.nupX.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nupX.Location = New System.Drawing.Point(818, 16)
        Me.nupX.Name = "nupX"
        Me.nupX.Size = New System.Drawing.Size(62, 22)
        Me.nupX.TabIndex = 1
        Me.nupX.Tag = ""
        Me.nupX.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'nupY
        '
        Me.nupY.AccessibleName = "YCoordinate"
        Me.nupY.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.nupY.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nupY.Location = New System.Drawing.Point(924, 16)
        Me.nupY.Name = "nupY"
        Me.nupY.Size = New System.Drawing.Size(62, 22)
        Me.nupY.TabIndex = 2
        Me.nupY.Tag = ""
        Me.nupY.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'nupHeight
        '
        Me.nupHeight.AccessibleName = "Height"
        Me.nupHeight.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.nupHeight.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nupHeight.Location = New System.Drawing.Point(1029, 16)
        Me.nupHeight.Name = "nupHeight"
        Me.nupHeight.Size = New System.Drawing.Size(62, 22)
        Me.nupHeight.TabIndex = 3
        Me.nupHeight.Tag = ""
        Me.nupHeight.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'pctHeight
        '
        Me.pctHeight.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pctHeight.Image = Images.height
        Me.pctHeight.Location = New System.Drawing.Point(994, 12)
        Me.pctHeight.Name = "pctHeight"
        Me.pctHeight.Size = New System.Drawing.Size(32, 32)
        Me.pctHeight.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pctHeight.TabIndex = 7
        Me.pctHeight.TabStop = False
        '
        'pctY
        '
        Me.pctY.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pctY.Image = Images.y
        Me.pctY.Location = New System.Drawing.Point(889, 12)
        Me.pctY.Name = "pctY"
        Me.pctY.Size = New System.Drawing.Size(32, 32)
        Me.pctY.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pctY.TabIndex = 8
        Me.pctY.TabStop = False
        '
        'pctX
        '
        Me.pctX.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pctX.Image = Images.x
        Me.pctX.Location = New System.Drawing.Point(784, 12)
        Me.pctX.Name = "pctX"
        Me.pctX.Size = New System.Drawing.Size(32, 32)
        Me.pctX.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pctX.TabIndex = 9
        Me.pctX.TabStop = False
        '
        'txtText
        '
        Me.txtText.AccessibleName = "Double click to open text wizard"
        Me.txtText.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtText.BackColor = System.Drawing.SystemColors.Window
        Me.txtText.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtText.Location = New System.Drawing.Point(302, 11)
        Me.txtText.Name = "txtText"
        Me.txtText.Size = New System.Drawing.Size(468, 31)
        Me.txtText.TabIndex = 0
        '
        'ucComposedLinearText
        '
        Me.ucComposedLinearText.AccessibleName = "Double click to open text wizard"
        Me.ucComposedLinearText.AutoScroll = True
        Me.ucComposedLinearText.BackColor = System.Drawing.SystemColors.Window
        Me.ucComposedLinearText.Location = New System.Drawing.Point(302, 12)
        Me.ucComposedLinearText.Name = "ucComposedLinearText"
        Me.ucComposedLinearText.Size = New System.Drawing.Size(200, 31)
        Me.ucComposedLinearText.TabIndex = 65
        '
        'UcComposedX
        '
        Me.UcComposedX.AccessibleName = "Double click to open text wizard"
        Me.UcComposedX.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UcComposedX.AutoScroll = True
        Me.UcComposedX.BackColor = System.Drawing.SystemColors.Window
        Me.UcComposedX.Location = New System.Drawing.Point(818, 16)
        Me.UcComposedX.Name = "UcComposedX"
        Me.UcComposedX.Size = New System.Drawing.Size(62, 26)
        Me.UcComposedX.TabIndex = 66
        Me.UcComposedX.Visible = False
        '
        'UcComposedY
        '
        Me.UcComposedY.AccessibleName = "Double click to open text wizard"
        Me.UcComposedY.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UcComposedY.AutoScroll = True
        Me.UcComposedY.BackColor = System.Drawing.SystemColors.Window
        Me.UcComposedY.Location = New System.Drawing.Point(924, 16)
        Me.UcComposedY.Name = "UcComposedY"
        Me.UcComposedY.Size = New System.Drawing.Size(62, 26)
        Me.UcComposedY.TabIndex = 67
        Me.UcComposedY.Visible = False
        '
        'CLinearBlock
        '
        Me.Controls.Add(Me.ucComposedLinearText)
        Me.Controls.Add(Me.txtText)
        Me.Controls.Add(Me.pctX)
        Me.Controls.Add(Me.pctY)
        Me.Controls.Add(Me.pctHeight)
        Me.Controls.Add(Me.nupHeight)
        Me.Controls.Add(Me.nupY)
        Me.Controls.Add(Me.nupX)
        Me.Controls.Add(Me.UcComposedX)
        Me.Controls.Add(Me.UcComposedY)
        Me.Name = "CLinearBlock"
        Me.Size = New System.Drawing.Size(1100, 53)
        Me.Controls.SetChildIndex(Me.UcComposedY, 0)
        Me.Controls.SetChildIndex(Me.UcComposedX, 0)
        Me.Controls.SetChildIndex(Me.nupX, 0)
        Me.Controls.SetChildIndex(Me.nupY, 0)
        Me.Controls.SetChildIndex(Me.nupHeight, 0)
        Me.Controls.SetChildIndex(Me.pctHeight, 0)
        Me.Controls.SetChildIndex(Me.pctY, 0)
        Me.Controls.SetChildIndex(Me.pctX, 0)
        Me.Controls.SetChildIndex(Me.txtText, 0)
        Me.Controls.SetChildIndex(Me.ucComposedLinearText, 0)
        CType(Me.nupX, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nupY, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nupHeight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctHeight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctY, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctX, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
