Partial Class CCharacterParameters
    Inherits System.Windows.Forms.UserControl

    'UserControl remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    Friend WithEvents nupItalic As System.Windows.Forms.NumericUpDown
    Friend WithEvents nupSpacing As System.Windows.Forms.NumericUpDown
    Friend WithEvents nupCompression As System.Windows.Forms.NumericUpDown
    Private WithEvents cSpeeds As System.Windows.Forms.Control
    Friend WithEvents HelpTips As System.Windows.Forms.ToolTip
    Friend WithEvents pctCompression As System.Windows.Forms.PictureBox
    Friend WithEvents pctSpacing As System.Windows.Forms.PictureBox
    Friend WithEvents pctItalic As System.Windows.Forms.PictureBox
    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.nupItalic = New System.Windows.Forms.NumericUpDown
        Me.nupSpacing = New System.Windows.Forms.NumericUpDown
        Me.nupCompression = New System.Windows.Forms.NumericUpDown
        Me.HelpTips = New System.Windows.Forms.ToolTip(Me.components)
        Me.pctItalic = New System.Windows.Forms.PictureBox
        Me.pctSpacing = New System.Windows.Forms.PictureBox
        Me.pctCompression = New System.Windows.Forms.PictureBox
        CType(Me.nupItalic, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nupSpacing, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nupCompression, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctItalic, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctSpacing, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctCompression, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'nupItalic
        '
        Me.nupItalic.AccessibleName = "Italic"
        Me.nupItalic.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nupItalic.Location = New System.Drawing.Point(227, 11)
        Me.nupItalic.Name = "nupItalic"
        Me.nupItalic.Size = New System.Drawing.Size(56, 22)
        Me.nupItalic.TabIndex = 29
        Me.nupItalic.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'nupSpacing
        '
        Me.nupSpacing.AccessibleName = "Spacing"
        Me.nupSpacing.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nupSpacing.Location = New System.Drawing.Point(132, 11)
        Me.nupSpacing.Name = "nupSpacing"
        Me.nupSpacing.Size = New System.Drawing.Size(56, 22)
        Me.nupSpacing.TabIndex = 28
        Me.nupSpacing.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'nupCompression
        '
        Me.nupCompression.AccessibleName = "Compression"
        Me.nupCompression.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nupCompression.Location = New System.Drawing.Point(37, 11)
        Me.nupCompression.Name = "nupCompression"
        Me.nupCompression.Size = New System.Drawing.Size(56, 22)
        Me.nupCompression.TabIndex = 27
        Me.nupCompression.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'HelpTips
        '
        Me.HelpTips.IsBalloon = True
        '
        'pctItalic
        '
        Me.pctItalic.Image = Global.BlocksUC5G.Images.italic
        Me.pctItalic.Location = New System.Drawing.Point(195, 6)
        Me.pctItalic.Name = "pctItalic"
        Me.pctItalic.Size = New System.Drawing.Size(32, 32)
        Me.pctItalic.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pctItalic.TabIndex = 32
        Me.pctItalic.TabStop = False
        '
        'pctSpacing
        '
        Me.pctSpacing.Image = Global.BlocksUC5G.Images.spacing
        Me.pctSpacing.Location = New System.Drawing.Point(100, 6)
        Me.pctSpacing.Name = "pctSpacing"
        Me.pctSpacing.Size = New System.Drawing.Size(32, 32)
        Me.pctSpacing.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pctSpacing.TabIndex = 31
        Me.pctSpacing.TabStop = False
        '
        'pctCompression
        '
        Me.pctCompression.Image = Global.BlocksUC5G.Images.compression
        Me.pctCompression.Location = New System.Drawing.Point(5, 6)
        Me.pctCompression.Name = "pctCompression"
        Me.pctCompression.Size = New System.Drawing.Size(32, 32)
        Me.pctCompression.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pctCompression.TabIndex = 30
        Me.pctCompression.TabStop = False
        '
        'CCharacterParameters
        '
        Me.Controls.Add(Me.pctItalic)
        Me.Controls.Add(Me.pctSpacing)
        Me.Controls.Add(Me.pctCompression)
        Me.Controls.Add(Me.nupItalic)
        Me.Controls.Add(Me.nupSpacing)
        Me.Controls.Add(Me.nupCompression)
        Me.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Name = "CCharacterParameters"
        Me.Size = New System.Drawing.Size(290, 44)
        CType(Me.nupItalic, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nupSpacing, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nupCompression, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctItalic, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctSpacing, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctCompression, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
