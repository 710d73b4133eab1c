Partial Class FunctionsComboBox
    Inherits System.Windows.Forms.UserControl

#Region " Code généré par le Concepteur de composants "

    'UserControl1 remplace la méthode Dispose pour nettoyer la liste des composants.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requise par le Concepteur de composants
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur de composants
    'Elle peut être modifiée à l'aide du Concepteur de composants.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    Friend WithEvents cmbUC5GFunctions As System.Windows.Forms.ComboBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.cmbUC5GFunctions = New System.Windows.Forms.ComboBox
        Me.SuspendLayout()
        '
        'cmbUC5GFunctions
        '
        Me.cmbUC5GFunctions.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUC5GFunctions.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbUC5GFunctions.Location = New System.Drawing.Point(0, 0)
        Me.cmbUC5GFunctions.Name = "cmbUC5GFunctions"
        Me.cmbUC5GFunctions.Size = New System.Drawing.Size(150, 28)
        Me.cmbUC5GFunctions.TabIndex = 0
        '
        'FunctionsComboBox
        '
        Me.Controls.Add(Me.cmbUC5GFunctions)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "FunctionsComboBox"
        Me.Size = New System.Drawing.Size(150, 28)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
