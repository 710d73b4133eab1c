<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CDefaultBlock
    Inherits BlocksUC5G.GenBlock

    'Component overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Component Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Component Designer
    'It can be modified using the Component Designer.
    'Do not modify it using the code editor.
    Friend WithEvents txtDefault As System.Windows.Forms.TextBox
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.txtDefault = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'txtDefault
        '
        Me.txtDefault.AccessibleName = "TextToDisplay"
        Me.txtDefault.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDefault.Location = New System.Drawing.Point(475, 15)
        Me.txtDefault.Name = "txtDefault"
        Me.txtDefault.Size = New System.Drawing.Size(400, 22)
        Me.txtDefault.TabIndex = 4
        '
        'CDefaultBlock
        '
        Me.Controls.Add(Me.txtDefault)
        Me.Name = "CDefaultBlock"
        Me.Size = New System.Drawing.Size(885, 53)
        Me.Controls.SetChildIndex(Me.txtDefault, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
