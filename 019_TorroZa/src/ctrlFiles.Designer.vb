<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrlFiles
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents lsbFiles As System.Windows.Forms.ListBox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lsbFiles = New System.Windows.Forms.ListBox()
        Me.SuspendLayout()
        '
        'lsbFiles
        '
        Me.lsbFiles.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lsbFiles.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lsbFiles.Location = New System.Drawing.Point(0, 0)
        Me.lsbFiles.Name = "lsbFiles"
        Me.lsbFiles.Size = New System.Drawing.Size(72, 67)
        Me.lsbFiles.TabIndex = 0
        '
        'ctrlFiles
        '
        Me.Controls.Add(Me.lsbFiles)
        Me.Name = "ctrlFiles"
        Me.Size = New System.Drawing.Size(72, 72)
        Me.ResumeLayout(False)

    End Sub

End Class
