Imports TorroZa

Partial Class CCircleBlock
    Inherits GenBlock

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    Friend WithEvents cmbFigureType As System.Windows.Forms.ComboBox
    Friend WithEvents nupY As System.Windows.Forms.NumericUpDown
    Friend WithEvents nupX As System.Windows.Forms.NumericUpDown
    Friend WithEvents nupYRadius As System.Windows.Forms.NumericUpDown
    Friend WithEvents nupXRadius As System.Windows.Forms.NumericUpDown
    Friend WithEvents pctX As System.Windows.Forms.PictureBox
    Friend WithEvents pctY As System.Windows.Forms.PictureBox
    Friend WithEvents pctXRadius As System.Windows.Forms.PictureBox
    Friend WithEvents UcComposedX As ucComposedText
    Friend WithEvents UcComposedY As ucComposedText
    Friend WithEvents pctYRadius As PictureBox
    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.cmbFigureType = New System.Windows.Forms.ComboBox()
        Me.nupY = New System.Windows.Forms.NumericUpDown()
        Me.nupX = New System.Windows.Forms.NumericUpDown()
        Me.nupYRadius = New System.Windows.Forms.NumericUpDown()
        Me.nupXRadius = New System.Windows.Forms.NumericUpDown()
        Me.pctX = New System.Windows.Forms.PictureBox()
        Me.pctY = New System.Windows.Forms.PictureBox()
        Me.pctXRadius = New System.Windows.Forms.PictureBox()
        Me.pctYRadius = New System.Windows.Forms.PictureBox()
        Me.UcComposedX = New BlocksUC5G.ucComposedText()
        Me.UcComposedY = New BlocksUC5G.ucComposedText()
        CType(Me.nupY, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nupX, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nupYRadius, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nupXRadius, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctX, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctY, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctXRadius, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctYRadius, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmbFigureType
        '
        Me.cmbFigureType.AccessibleName = "ShapeType"
        Me.cmbFigureType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFigureType.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbFigureType.Location = New System.Drawing.Point(302, 11)
        Me.cmbFigureType.Name = "cmbFigureType"
        Me.cmbFigureType.Size = New System.Drawing.Size(110, 28)
        Me.cmbFigureType.TabIndex = 0
        '
        'nupY
        '
        Me.nupY.AccessibleName = "YCoordinate"
        Me.nupY.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nupY.Location = New System.Drawing.Point(564, 14)
        Me.nupY.Name = "nupY"
        Me.nupY.Size = New System.Drawing.Size(62, 22)
        Me.nupY.TabIndex = 2
        Me.nupY.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'nupX
        '
        Me.nupX.AccessibleName = "XCoordinate"
        Me.nupX.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nupX.Location = New System.Drawing.Point(459, 14)
        Me.nupX.Name = "nupX"
        Me.nupX.Size = New System.Drawing.Size(62, 22)
        Me.nupX.TabIndex = 1
        Me.nupX.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'nupYRadius
        '
        Me.nupYRadius.AccessibleName = "YRadius"
        Me.nupYRadius.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nupYRadius.Location = New System.Drawing.Point(774, 14)
        Me.nupYRadius.Name = "nupYRadius"
        Me.nupYRadius.Size = New System.Drawing.Size(62, 22)
        Me.nupYRadius.TabIndex = 4
        Me.nupYRadius.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'nupXRadius
        '
        Me.nupXRadius.AccessibleName = "XRadius"
        Me.nupXRadius.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nupXRadius.Location = New System.Drawing.Point(669, 14)
        Me.nupXRadius.Name = "nupXRadius"
        Me.nupXRadius.Size = New System.Drawing.Size(62, 22)
        Me.nupXRadius.TabIndex = 3
        Me.nupXRadius.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'pctX
        '
        Me.pctX.Image = Images.x
        Me.pctX.Location = New System.Drawing.Point(429, 11)
        Me.pctX.Name = "pctX"
        Me.pctX.Size = New System.Drawing.Size(30, 30)
        Me.pctX.TabIndex = 8
        Me.pctX.TabStop = False
        '
        'pctY
        '
        Me.pctY.Image = Images.y
        Me.pctY.Location = New System.Drawing.Point(534, 11)
        Me.pctY.Name = "pctY"
        Me.pctY.Size = New System.Drawing.Size(30, 30)
        Me.pctY.TabIndex = 9
        Me.pctY.TabStop = False
        '
        'pctXRadius
        '
        Me.pctXRadius.Image = Images.xradius
        Me.pctXRadius.Location = New System.Drawing.Point(639, 11)
        Me.pctXRadius.Name = "pctXRadius"
        Me.pctXRadius.Size = New System.Drawing.Size(30, 30)
        Me.pctXRadius.TabIndex = 10
        Me.pctXRadius.TabStop = False
        '
        'pctYRadius
        '
        Me.pctYRadius.Image = Images.yradius
        Me.pctYRadius.Location = New System.Drawing.Point(744, 11)
        Me.pctYRadius.Name = "pctYRadius"
        Me.pctYRadius.Size = New System.Drawing.Size(30, 30)
        Me.pctYRadius.TabIndex = 11
        Me.pctYRadius.TabStop = False
        '
        'UcComposedX
        '
        Me.UcComposedX.AccessibleName = "Double click to open text wizard"
        Me.UcComposedX.AutoScroll = True
        Me.UcComposedX.BackColor = System.Drawing.SystemColors.Window
        Me.UcComposedX.Location = New System.Drawing.Point(459, 13)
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
        Me.UcComposedY.Location = New System.Drawing.Point(564, 13)
        Me.UcComposedY.Name = "UcComposedY"
        Me.UcComposedY.Size = New System.Drawing.Size(62, 26)
        Me.UcComposedY.TabIndex = 68
        Me.UcComposedY.Visible = False
        '
        'CCircleBlock
        '
        Me.Controls.Add(Me.pctYRadius)
        Me.Controls.Add(Me.pctXRadius)
        Me.Controls.Add(Me.pctY)
        Me.Controls.Add(Me.pctX)
        Me.Controls.Add(Me.nupYRadius)
        Me.Controls.Add(Me.nupXRadius)
        Me.Controls.Add(Me.nupY)
        Me.Controls.Add(Me.nupX)
        Me.Controls.Add(Me.cmbFigureType)
        Me.Controls.Add(Me.UcComposedX)
        Me.Controls.Add(Me.UcComposedY)
        Me.Name = "CCircleBlock"
        Me.Size = New System.Drawing.Size(845, 53)
        Me.Controls.SetChildIndex(Me.UcComposedY, 0)
        Me.Controls.SetChildIndex(Me.UcComposedX, 0)
        Me.Controls.SetChildIndex(Me.cmbFigureType, 0)
        Me.Controls.SetChildIndex(Me.nupX, 0)
        Me.Controls.SetChildIndex(Me.nupY, 0)
        Me.Controls.SetChildIndex(Me.nupXRadius, 0)
        Me.Controls.SetChildIndex(Me.nupYRadius, 0)
        Me.Controls.SetChildIndex(Me.pctX, 0)
        Me.Controls.SetChildIndex(Me.pctY, 0)
        Me.Controls.SetChildIndex(Me.pctXRadius, 0)
        Me.Controls.SetChildIndex(Me.pctYRadius, 0)
        CType(Me.nupY, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nupX, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nupYRadius, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nupXRadius, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctX, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctY, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctXRadius, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctYRadius, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
