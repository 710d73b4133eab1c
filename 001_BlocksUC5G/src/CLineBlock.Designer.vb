<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CLineBlock
    Inherits BlocksUC5G.GenBlock

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents cmbFigureType As System.Windows.Forms.ComboBox

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.cmbFigureType = New System.Windows.Forms.ComboBox()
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
        Me.cmbFigureType.TabIndex = 4
        '
        'CLineBlock
        '
        Me.Controls.Add(Me.cmbFigureType)
        Me.Name = "CLineBlock"
        Me.Size = New System.Drawing.Size(646, 53)
        Me.Controls.SetChildIndex(Me.cmbFigureType, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
