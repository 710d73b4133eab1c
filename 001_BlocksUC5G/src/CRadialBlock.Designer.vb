Partial Class CRadialBlock
    Inherits GenBlock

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

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.nupHeight = New System.Windows.Forms.NumericUpDown()
        Me.nupY = New System.Windows.Forms.NumericUpDown()
        Me.nupX = New System.Windows.Forms.NumericUpDown()
        Me.nupDiameter = New System.Windows.Forms.NumericUpDown()
        Me.pctDiameter = New System.Windows.Forms.PictureBox()
        Me.pctHeight = New System.Windows.Forms.PictureBox()
        Me.pctY = New System.Windows.Forms.PictureBox()
        Me.pctX = New System.Windows.Forms.PictureBox()
        Me.txtText = New System.Windows.Forms.TextBox()
        Me.ucComposedRadialText = New BlocksUC5G.ucComposedText()
        Me.UcComposedX = New BlocksUC5G.ucComposedText()
        Me.UcComposedY = New BlocksUC5G.ucComposedText()
        CType(Me.nupHeight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nupY, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nupX, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nupDiameter, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctDiameter, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctHeight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctY, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctX, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'nupHeight
        '
        Me.nupHeight.AccessibleName = "Height"
        Me.nupHeight.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.nupHeight.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.nupHeight.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nupHeight.Location = New System.Drawing.Point(922, 16)
        Me.nupHeight.Name = "nupHeight"
        Me.nupHeight.Size = New System.Drawing.Size(62, 22)
        Me.nupHeight.TabIndex = 3
        Me.nupHeight.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'nupY
        '
        Me.nupY.AccessibleName = "YCoordinate"
        Me.nupY.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.nupY.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.nupY.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nupY.Location = New System.Drawing.Point(817, 16)
        Me.nupY.Name = "nupY"
        Me.nupY.Size = New System.Drawing.Size(62, 22)
        Me.nupY.TabIndex = 2
        Me.nupY.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'nupX
        '
        Me.nupX.AccessibleName = "XCoordinate"
        Me.nupX.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.nupX.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.nupX.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nupX.Location = New System.Drawing.Point(712, 16)
        Me.nupX.Name = "nupX"
        Me.nupX.Size = New System.Drawing.Size(62, 22)
        Me.nupX.TabIndex = 1
        Me.nupX.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'nupDiameter
        '
        Me.nupDiameter.AccessibleName = "Radius"
        Me.nupDiameter.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.nupDiameter.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.nupDiameter.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nupDiameter.Location = New System.Drawing.Point(1027, 16)
        Me.nupDiameter.Name = "nupDiameter"
        Me.nupDiameter.Size = New System.Drawing.Size(62, 22)
        Me.nupDiameter.TabIndex = 4
        Me.nupDiameter.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'pctDiameter
        '
        Me.pctDiameter.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pctDiameter.Image = Images.radius
        Me.pctDiameter.Location = New System.Drawing.Point(995, 12)
        Me.pctDiameter.Name = "pctDiameter"
        Me.pctDiameter.Size = New System.Drawing.Size(30, 30)
        Me.pctDiameter.TabIndex = 11
        Me.pctDiameter.TabStop = False
        '
        'pctHeight
        '
        Me.pctHeight.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pctHeight.Image = Images.height
        Me.pctHeight.Location = New System.Drawing.Point(890, 12)
        Me.pctHeight.Name = "pctHeight"
        Me.pctHeight.Size = New System.Drawing.Size(30, 30)
        Me.pctHeight.TabIndex = 12
        Me.pctHeight.TabStop = False
        '
        'pctY
        '
        Me.pctY.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pctY.Image = Images.y
        Me.pctY.Location = New System.Drawing.Point(785, 12)
        Me.pctY.Name = "pctY"
        Me.pctY.Size = New System.Drawing.Size(30, 30)
        Me.pctY.TabIndex = 13
        Me.pctY.TabStop = False
        '
        'pctX
        '
        Me.pctX.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pctX.Image = Images.x
        Me.pctX.Location = New System.Drawing.Point(680, 12)
        Me.pctX.Name = "pctX"
        Me.pctX.Size = New System.Drawing.Size(30, 30)
        Me.pctX.TabIndex = 14
        Me.pctX.TabStop = False
        '
        'txtText
        '
        Me.txtText.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtText.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtText.Location = New System.Drawing.Point(302, 11)
        Me.txtText.Name = "txtText"
        Me.txtText.Size = New System.Drawing.Size(372, 31)
        Me.txtText.TabIndex = 0
        '
        'ucComposedRadialText
        '
        Me.ucComposedRadialText.AutoScroll = True
        Me.ucComposedRadialText.BackColor = System.Drawing.SystemColors.Window
        Me.ucComposedRadialText.Location = New System.Drawing.Point(302, 11)
        Me.ucComposedRadialText.Name = "ucComposedRadialText"
        Me.ucComposedRadialText.Size = New System.Drawing.Size(200, 31)
        Me.ucComposedRadialText.TabIndex = 66
        '
        'UcComposedX
        '
        Me.UcComposedX.AccessibleName = "Double click to open text wizard"
        Me.UcComposedX.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UcComposedX.AutoScroll = True
        Me.UcComposedX.BackColor = System.Drawing.SystemColors.Window
        Me.UcComposedX.Location = New System.Drawing.Point(712, 15)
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
        Me.UcComposedY.Location = New System.Drawing.Point(817, 15)
        Me.UcComposedY.Name = "UcComposedY"
        Me.UcComposedY.Size = New System.Drawing.Size(62, 26)
        Me.UcComposedY.TabIndex = 68
        Me.UcComposedY.Visible = False
        '
        'CRadialBlock
        '
        Me.Controls.Add(Me.ucComposedRadialText)
        Me.Controls.Add(Me.txtText)
        Me.Controls.Add(Me.pctX)
        Me.Controls.Add(Me.pctY)
        Me.Controls.Add(Me.pctHeight)
        Me.Controls.Add(Me.pctDiameter)
        Me.Controls.Add(Me.nupDiameter)
        Me.Controls.Add(Me.nupHeight)
        Me.Controls.Add(Me.nupY)
        Me.Controls.Add(Me.nupX)
        Me.Controls.Add(Me.UcComposedX)
        Me.Controls.Add(Me.UcComposedY)
        Me.Name = "CRadialBlock"
        Me.Size = New System.Drawing.Size(1100, 53)
        Me.Controls.SetChildIndex(Me.UcComposedY, 0)
        Me.Controls.SetChildIndex(Me.UcComposedX, 0)
        Me.Controls.SetChildIndex(Me.nupX, 0)
        Me.Controls.SetChildIndex(Me.nupY, 0)
        Me.Controls.SetChildIndex(Me.nupHeight, 0)
        Me.Controls.SetChildIndex(Me.nupDiameter, 0)
        Me.Controls.SetChildIndex(Me.pctDiameter, 0)
        Me.Controls.SetChildIndex(Me.pctHeight, 0)
        Me.Controls.SetChildIndex(Me.pctY, 0)
        Me.Controls.SetChildIndex(Me.pctX, 0)
        Me.Controls.SetChildIndex(Me.txtText, 0)
        Me.Controls.SetChildIndex(Me.ucComposedRadialText, 0)
        CType(Me.nupHeight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nupY, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nupX, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nupDiameter, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctDiameter, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctHeight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctY, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctX, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents nupHeight As System.Windows.Forms.NumericUpDown
    Friend WithEvents nupY As System.Windows.Forms.NumericUpDown
    Friend WithEvents nupX As System.Windows.Forms.NumericUpDown
    Friend WithEvents nupDiameter As System.Windows.Forms.NumericUpDown
    Friend WithEvents pctDiameter As System.Windows.Forms.PictureBox
    Friend WithEvents pctHeight As System.Windows.Forms.PictureBox
    Friend WithEvents pctY As System.Windows.Forms.PictureBox
    Friend WithEvents pctX As System.Windows.Forms.PictureBox
    Friend WithEvents ucComposedRadialText As ucComposedText
    Friend WithEvents UcComposedX As ucComposedText
    Friend WithEvents UcComposedY As ucComposedText
    Friend WithEvents txtText As System.Windows.Forms.TextBox
End Class
