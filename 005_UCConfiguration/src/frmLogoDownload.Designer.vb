Partial Class frmLogoDownload
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmLogoDownload))
        Me.pctLogo = New System.Windows.Forms.PictureBox
        Me.CtrlExplorer = New TorroZa.ctrlExplorer
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOk = New System.Windows.Forms.Button
        Me.chkDotPerDot = New System.Windows.Forms.CheckBox
        Me.trbarDotPerDot = New System.Windows.Forms.TrackBar
        CType(Me.trbarDotPerDot, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pctLogo
        '
        Me.pctLogo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pctLogo.Location = New System.Drawing.Point(0, 288)
        Me.pctLogo.Name = "pctLogo"
        Me.pctLogo.Size = New System.Drawing.Size(300, 300)
        Me.pctLogo.TabIndex = 17
        Me.pctLogo.TabStop = False
        '
        'CtrlExplorer
        '
        Me.CtrlExplorer.Location = New System.Drawing.Point(0, 0)
        Me.CtrlExplorer.Name = "CtrlExplorer"
        Me.CtrlExplorer.Size = New System.Drawing.Size(424, 288)
        Me.CtrlExplorer.TabIndex = 15
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(280, 592)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(120, 24)
        Me.btnCancel.TabIndex = 14
        Me.btnCancel.Text = "btnCancel"
        '
        'btnOk
        '
        Me.btnOk.Location = New System.Drawing.Point(16, 592)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(120, 24)
        Me.btnOk.TabIndex = 13
        Me.btnOk.Text = "btnOk"
        '
        'chkDotPerDot
        '
        Me.chkDotPerDot.Image = CType(resources.GetObject("chkDotPerDot.Image"), System.Drawing.Image)
        Me.chkDotPerDot.Location = New System.Drawing.Point(304, 296)
        Me.chkDotPerDot.Name = "chkDotPerDot"
        Me.chkDotPerDot.Size = New System.Drawing.Size(56, 32)
        Me.chkDotPerDot.TabIndex = 18
        '
        'trbarDotPerDot
        '
        Me.trbarDotPerDot.Cursor = System.Windows.Forms.Cursors.Hand
        Me.trbarDotPerDot.Location = New System.Drawing.Point(304, 328)
        Me.trbarDotPerDot.Maximum = 100
        Me.trbarDotPerDot.Name = "trbarDotPerDot"
        Me.trbarDotPerDot.Size = New System.Drawing.Size(112, 42)
        Me.trbarDotPerDot.TabIndex = 19
        Me.trbarDotPerDot.Value = 1
        Me.trbarDotPerDot.Visible = False
        '
        'frmLogoDownload
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(418, 618)
        Me.ControlBox = False
        Me.Controls.Add(Me.trbarDotPerDot)
        Me.Controls.Add(Me.chkDotPerDot)
        Me.Controls.Add(Me.pctLogo)
        Me.Controls.Add(Me.CtrlExplorer)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOk)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmLogoDownload"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "frmLogoDownload"
        Me.TopMost = True
        CType(Me.trbarDotPerDot, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents pctLogo As System.Windows.Forms.PictureBox
    Friend WithEvents CtrlExplorer As TorroZa.ctrlExplorer
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents chkDotPerDot As System.Windows.Forms.CheckBox
    Friend WithEvents trbarDotPerDot As System.Windows.Forms.TrackBar

End Class
