Imports TorroZa.RichTextBoxPrintCtrl
Partial Public Class BreakOut
    Inherits System.Windows.Forms.UserControl

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Add any disposal code here.
        If disposing AndAlso components IsNot Nothing Then components.Dispose()
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents rchtxtDialog As RichTextBoxPrintCtrl

    ' Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        rchtxtDialog = New RichTextBoxPrintCtrl
        Me.SuspendLayout()
        '
        'rchtxtDialog
        '
        Me.rchtxtDialog.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.rchtxtDialog.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rchtxtDialog.Location = New System.Drawing.Point(0, 0)
        Me.rchtxtDialog.Name = "rchtxtDialog"
        Me.rchtxtDialog.ReadOnly = True
        Me.rchtxtDialog.Size = New System.Drawing.Size(464, 308)
        Me.rchtxtDialog.TabIndex = 3
        Me.rchtxtDialog.Text = ""
        Me.Controls.Add(rchtxtDialog)
        Me.Name = "BreakOut"
        Me.Size = New System.Drawing.Size(464, 308)
        Me.ResumeLayout(False)

    End Sub

End Class
