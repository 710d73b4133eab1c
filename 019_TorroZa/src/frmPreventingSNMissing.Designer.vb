<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPreventingSNMissing
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents txtSNPreventMissing As System.Windows.Forms.RichTextBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.txtSNPreventMissing = New System.Windows.Forms.RichTextBox
        Me.SuspendLayout()
        '
        'txtSNPreventMissing
        '
        Me.txtSNPreventMissing.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtSNPreventMissing.Location = New System.Drawing.Point(0, 0)
        Me.txtSNPreventMissing.Name = "txtSNPreventMissing"
        Me.txtSNPreventMissing.Size = New System.Drawing.Size(240, 468)
        Me.txtSNPreventMissing.TabIndex = 40
        Me.txtSNPreventMissing.Text = ""
        '
        'frmPreventingSNMissing
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(10, 22)
        Me.ClientSize = New System.Drawing.Size(240, 468)
        Me.ControlBox = False
        Me.Controls.Add(Me.txtSNPreventMissing)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Name = "frmPreventingSNMissing"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Preventing SN Missing"
        Me.ResumeLayout(False)

    End Sub

End Class
