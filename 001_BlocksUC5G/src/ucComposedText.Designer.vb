<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucComposedText
    Inherits System.Windows.Forms.FlowLayoutPanel

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucComposedText))
        Me.ilVariables = New System.Windows.Forms.ImageList(Me.components)
        Me.ilCounters = New System.Windows.Forms.ImageList(Me.components)
        Me.ilFileCounters = New System.Windows.Forms.ImageList(Me.components)
        Me.ilFileVariables = New System.Windows.Forms.ImageList(Me.components)
        Me.SuspendLayout()
        '
        'ilVariables
        '
        Me.ilVariables.ImageStream = CType(resources.GetObject("ilVariables.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ilVariables.TransparentColor = System.Drawing.Color.Transparent
        Me.ilVariables.Images.SetKeyName(0, "v0.png")
        Me.ilVariables.Images.SetKeyName(1, "v1.png")
        Me.ilVariables.Images.SetKeyName(2, "v2.png")
        Me.ilVariables.Images.SetKeyName(3, "v3.png")
        Me.ilVariables.Images.SetKeyName(4, "v4.png")
        Me.ilVariables.Images.SetKeyName(5, "v5.png")
        Me.ilVariables.Images.SetKeyName(6, "v6.png")
        Me.ilVariables.Images.SetKeyName(7, "v7.png")
        Me.ilVariables.Images.SetKeyName(8, "v8.png")
        Me.ilVariables.Images.SetKeyName(9, "v9.png")
        Me.ilVariables.Images.SetKeyName(10, "v0_.png")
        Me.ilVariables.Images.SetKeyName(11, "v1_.png")
        Me.ilVariables.Images.SetKeyName(12, "v2_.png")
        Me.ilVariables.Images.SetKeyName(13, "v3_.png")
        Me.ilVariables.Images.SetKeyName(14, "v4_.png")
        Me.ilVariables.Images.SetKeyName(15, "v5_.png")
        Me.ilVariables.Images.SetKeyName(16, "v6_.png")
        Me.ilVariables.Images.SetKeyName(17, "v7_.png")
        Me.ilVariables.Images.SetKeyName(18, "v8_.png")
        Me.ilVariables.Images.SetKeyName(19, "v9_.png")
        '
        'ilCounters
        '
        Me.ilCounters.ImageStream = CType(resources.GetObject("ilCounters.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ilCounters.TransparentColor = System.Drawing.Color.Transparent
        Me.ilCounters.Images.SetKeyName(0, "k0.png")
        Me.ilCounters.Images.SetKeyName(1, "k1.png")
        Me.ilCounters.Images.SetKeyName(2, "k2.png")
        Me.ilCounters.Images.SetKeyName(3, "k3.png")
        Me.ilCounters.Images.SetKeyName(4, "k4.png")
        Me.ilCounters.Images.SetKeyName(5, "k5.png")
        Me.ilCounters.Images.SetKeyName(6, "k6.png")
        Me.ilCounters.Images.SetKeyName(7, "k7.png")
        Me.ilCounters.Images.SetKeyName(8, "k8.png")
        Me.ilCounters.Images.SetKeyName(9, "k9.png")
        '
        'ilFileCounters
        '
        Me.ilFileCounters.ImageStream = CType(resources.GetObject("ilFileCounters.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ilFileCounters.TransparentColor = System.Drawing.Color.Transparent
        Me.ilFileCounters.Images.SetKeyName(0, "fk0.png")
        Me.ilFileCounters.Images.SetKeyName(1, "fk1.png")
        Me.ilFileCounters.Images.SetKeyName(2, "fk2.png")
        Me.ilFileCounters.Images.SetKeyName(3, "fk3.png")
        Me.ilFileCounters.Images.SetKeyName(4, "fk4.png")
        '
        'ilFileVariables
        '
        Me.ilFileVariables.ImageStream = CType(resources.GetObject("ilFileVariables.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ilFileVariables.TransparentColor = System.Drawing.Color.Transparent
        Me.ilFileVariables.Images.SetKeyName(0, "fv0.png")
        Me.ilFileVariables.Images.SetKeyName(1, "fv1.png")
        Me.ilFileVariables.Images.SetKeyName(2, "fv2.png")
        Me.ilFileVariables.Images.SetKeyName(3, "fv3.png")
        Me.ilFileVariables.Images.SetKeyName(4, "fv4.png")
        Me.ilFileVariables.Images.SetKeyName(5, "fv0_.png")
        Me.ilFileVariables.Images.SetKeyName(6, "fv1_.png")
        Me.ilFileVariables.Images.SetKeyName(7, "fv2_.png")
        Me.ilFileVariables.Images.SetKeyName(8, "fv3_.png")
        Me.ilFileVariables.Images.SetKeyName(9, "fv4_.png")
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ilVariables As System.Windows.Forms.ImageList
    Friend WithEvents ilCounters As System.Windows.Forms.ImageList
    Friend WithEvents ilFileCounters As System.Windows.Forms.ImageList
    Friend WithEvents ilFileVariables As System.Windows.Forms.ImageList

End Class
