<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CDmcBlock
    Inherits GenBlock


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

    Friend WithEvents nupHeight As System.Windows.Forms.NumericUpDown
    Friend WithEvents nupY As System.Windows.Forms.NumericUpDown
    Friend WithEvents nupX As System.Windows.Forms.NumericUpDown
    Friend WithEvents pctHeight As System.Windows.Forms.PictureBox
    Friend WithEvents pctY As System.Windows.Forms.PictureBox
    Friend WithEvents pctX As System.Windows.Forms.PictureBox
    Friend WithEvents ucComposedDMCText As ucComposedText
    Friend WithEvents txtText As System.Windows.Forms.TextBox

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.nupHeight = New System.Windows.Forms.NumericUpDown()
        Me.nupY = New System.Windows.Forms.NumericUpDown()
        Me.nupX = New System.Windows.Forms.NumericUpDown()
        Me.pctHeight = New System.Windows.Forms.PictureBox()
        Me.pctY = New System.Windows.Forms.PictureBox()
        Me.pctX = New System.Windows.Forms.PictureBox()
        Me.txtText = New System.Windows.Forms.TextBox()
        Me.ucComposedDMCText = New ucComposedText()
        CType(Me.nupHeight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nupY, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nupX, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctHeight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctY, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctX, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'nupHeight
        '
        Me.nupHeight.AccessibleName = "Height"
        Me.nupHeight.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.nupHeight.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nupHeight.Location = New System.Drawing.Point(938, 15)
        Me.nupHeight.Name = "nupHeight"
        Me.nupHeight.Size = New System.Drawing.Size(62, 22)
        Me.nupHeight.TabIndex = 3
        Me.nupHeight.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'nupY
        '
        Me.nupY.AccessibleName = "YCoordinate"
        Me.nupY.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.nupY.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nupY.Location = New System.Drawing.Point(833, 15)
        Me.nupY.Name = "nupY"
        Me.nupY.Size = New System.Drawing.Size(62, 22)
        Me.nupY.TabIndex = 2
        Me.nupY.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'nupX
        '
        Me.nupX.AccessibleName = "XCoordinate"
        Me.nupX.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.nupX.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nupX.Location = New System.Drawing.Point(728, 15)
        Me.nupX.Name = "nupX"
        Me.nupX.Size = New System.Drawing.Size(62, 22)
        Me.nupX.TabIndex = 1
        Me.nupX.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'pctHeight
        '
        Me.pctHeight.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pctHeight.Image = Images.height
        Me.pctHeight.Location = New System.Drawing.Point(906, 11)
        Me.pctHeight.Name = "pctHeight"
        Me.pctHeight.Size = New System.Drawing.Size(30, 30)
        Me.pctHeight.TabIndex = 8
        Me.pctHeight.TabStop = False
        '
        'pctY
        '
        Me.pctY.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pctY.Image = Images.y
        Me.pctY.Location = New System.Drawing.Point(801, 11)
        Me.pctY.Name = "pctY"
        Me.pctY.Size = New System.Drawing.Size(30, 30)
        Me.pctY.TabIndex = 9
        Me.pctY.TabStop = False
        '
        'pctX
        '
        Me.pctX.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pctX.Image = Images.x
        Me.pctX.Location = New System.Drawing.Point(696, 11)
        Me.pctX.Name = "pctX"
        Me.pctX.Size = New System.Drawing.Size(30, 30)
        Me.pctX.TabIndex = 10
        Me.pctX.TabStop = False
        '
        'txtText
        '
        Me.txtText.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtText.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtText.Location = New System.Drawing.Point(302, 11)
        Me.txtText.Name = "txtText"
        Me.txtText.Size = New System.Drawing.Size(388, 31)
        Me.txtText.TabIndex = 65
        '
        'ucComposedDMCText
        '
        Me.ucComposedDMCText.AutoScroll = True
        Me.ucComposedDMCText.BackColor = System.Drawing.SystemColors.Window
        Me.ucComposedDMCText.Location = New System.Drawing.Point(302, 11)
        Me.ucComposedDMCText.Name = "ucComposedDMCText"
        Me.ucComposedDMCText.Size = New System.Drawing.Size(200, 31)
        Me.ucComposedDMCText.TabIndex = 66
        '
        'CDmcBlock
        '
        Me.Controls.Add(Me.ucComposedDMCText)
        Me.Controls.Add(Me.txtText)
        Me.Controls.Add(Me.pctX)
        Me.Controls.Add(Me.pctY)
        Me.Controls.Add(Me.pctHeight)
        Me.Controls.Add(Me.nupHeight)
        Me.Controls.Add(Me.nupY)
        Me.Controls.Add(Me.nupX)
        Me.Name = "CDmcBlock"
        Me.Size = New System.Drawing.Size(1012, 53)
        Me.Controls.SetChildIndex(Me.nupX, 0)
        Me.Controls.SetChildIndex(Me.nupY, 0)
        Me.Controls.SetChildIndex(Me.nupHeight, 0)
        Me.Controls.SetChildIndex(Me.pctHeight, 0)
        Me.Controls.SetChildIndex(Me.pctY, 0)
        Me.Controls.SetChildIndex(Me.pctX, 0)
        Me.Controls.SetChildIndex(Me.txtText, 0)
        Me.Controls.SetChildIndex(Me.ucComposedDMCText, 0)
        CType(Me.nupHeight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nupY, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nupX, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctHeight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctY, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctX, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
