<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPO3Viewer
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lstvChars As System.Windows.Forms.ListView
    Friend WithEvents imglstChars As System.Windows.Forms.ImageList
    Friend WithEvents btnOpen As System.Windows.Forms.Button
    Friend WithEvents btnOk As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lstvChars = New System.Windows.Forms.ListView()
        Me.imglstChars = New System.Windows.Forms.ImageList(Me.components)
        Me.btnOpen = New System.Windows.Forms.Button()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lstvChars
        '
        Me.lstvChars.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstvChars.BackColor = System.Drawing.Color.White
        Me.lstvChars.LargeImageList = Me.imglstChars
        Me.lstvChars.Location = New System.Drawing.Point(0, 0)
        Me.lstvChars.Name = "lstvChars"
        Me.lstvChars.Size = New System.Drawing.Size(632, 448)
        Me.lstvChars.TabIndex = 0
        '
        'imglstChars
        '
        Me.imglstChars.ColorDepth = System.Windows.Forms.ColorDepth.Depth24Bit
        Me.imglstChars.ImageSize = New System.Drawing.Size(32, 48)
        '
        'btnOpen
        '
        Me.btnOpen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnOpen.Location = New System.Drawing.Point(0, 456)
        Me.btnOpen.Name = "btnOpen"
        Me.btnOpen.Size = New System.Drawing.Size(312, 24)
        Me.btnOpen.TabIndex = 1
        Me.btnOpen.Text = "Open..."
        '
        'btnOk
        '
        Me.btnOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOk.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOk.Location = New System.Drawing.Point(320, 456)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(312, 24)
        Me.btnOk.TabIndex = 2
        Me.btnOk.Text = "OK"
        '
        'frmPO3Viewer
        '
        Me.AcceptButton = Me.btnOk
        Me.ClientSize = New System.Drawing.Size(632, 485)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.btnOpen)
        Me.Controls.Add(Me.lstvChars)
        Me.MinimizeBox = False
        Me.Name = "frmPO3Viewer"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "PO3"
        Me.ResumeLayout(False)

    End Sub

End Class
