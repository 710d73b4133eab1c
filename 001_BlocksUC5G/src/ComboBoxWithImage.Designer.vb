<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ComboBoxWithImage
    Inherits System.Windows.Forms.UserControl

    'UserControl remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.pbImage = New System.Windows.Forms.PictureBox
        Me.pbDropDown = New System.Windows.Forms.PictureBox
        Me.HelpTips = New System.Windows.Forms.ToolTip(Me.components)
        CType(Me.pbImage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbDropDown, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pbImage
        '
        Me.pbImage.BackColor = System.Drawing.Color.Moccasin
        Me.pbImage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbImage.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pbImage.Location = New System.Drawing.Point(0, 0)
        Me.pbImage.Margin = New System.Windows.Forms.Padding(0)
        Me.pbImage.Name = "pbImage"
        Me.pbImage.Size = New System.Drawing.Size(38, 38)
        Me.pbImage.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pbImage.TabIndex = 3
        Me.pbImage.TabStop = False
        '
        'pbDropDown
        '
        Me.pbDropDown.BackColor = System.Drawing.Color.DarkGray
        Me.pbDropDown.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbDropDown.Dock = System.Windows.Forms.DockStyle.Right
        Me.pbDropDown.Image = Global.BlocksUC5G.My.Resources.Images.menu_arrow
        Me.pbDropDown.Location = New System.Drawing.Point(38, 0)
        Me.pbDropDown.Margin = New System.Windows.Forms.Padding(0)
        Me.pbDropDown.Name = "pbDropDown"
        Me.pbDropDown.Size = New System.Drawing.Size(20, 38)
        Me.pbDropDown.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pbDropDown.TabIndex = 2
        Me.pbDropDown.TabStop = False
        '
        'HelpTips
        '
        Me.HelpTips.IsBalloon = True
        '
        'ComboBoxWithImage
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Controls.Add(Me.pbImage)
        Me.Controls.Add(Me.pbDropDown)
        Me.Name = "ComboBoxWithImage"
        Me.Size = New System.Drawing.Size(58, 38)
        CType(Me.pbImage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbDropDown, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pbDropDown As System.Windows.Forms.PictureBox
    Friend WithEvents pbImage As System.Windows.Forms.PictureBox
    Friend WithEvents HelpTips As System.Windows.Forms.ToolTip

End Class
