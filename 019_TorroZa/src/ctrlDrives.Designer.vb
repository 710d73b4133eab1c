Partial Class ctrlDrives
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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

    Friend WithEvents cmbDrives As System.Windows.Forms.ComboBox

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.cmbDrives = New System.Windows.Forms.ComboBox
        Me.SuspendLayout()
        '
        'cmbDrives
        '
        Me.cmbDrives.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmbDrives.Location = New System.Drawing.Point(0, 0)
        Me.cmbDrives.Name = "cmbDrives"
        Me.cmbDrives.Size = New System.Drawing.Size(48, 21)
        Me.cmbDrives.TabIndex = 0
        '
        'ctrlDrives
        '
        Me.Controls.Add(Me.cmbDrives)
        Me.Name = "ctrlDrives"
        Me.Size = New System.Drawing.Size(48, 24)
        Me.ResumeLayout(False)

    End Sub

End Class
