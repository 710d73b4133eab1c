Partial Class frmDownload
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
        Me.btnOk = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.ListView = New System.Windows.Forms.ListView
        Me.CtrlExplorer = New TorroZa.ctrlExplorer
        Me.chkPreview = New System.Windows.Forms.CheckBox
        Me.SuspendLayout()
        '
        'btnOk
        '
        Me.btnOk.Location = New System.Drawing.Point(8, 560)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(120, 24)
        Me.btnOk.TabIndex = 7
        Me.btnOk.Text = "btnOk"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(280, 560)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(120, 24)
        Me.btnCancel.TabIndex = 8
        Me.btnCancel.Text = "btnCancel"
        '
        'ListView
        '
        Me.ListView.BackColor = System.Drawing.Color.White
        Me.ListView.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ListView.Location = New System.Drawing.Point(0, 312)
        Me.ListView.Name = "ListView"
        Me.ListView.Size = New System.Drawing.Size(416, 248)
        Me.ListView.TabIndex = 9
        '
        'CtrlExplorer
        '
        Me.CtrlExplorer.Location = New System.Drawing.Point(0, 0)
        Me.CtrlExplorer.Name = "CtrlExplorer"
        Me.CtrlExplorer.Size = New System.Drawing.Size(424, 288)
        Me.CtrlExplorer.TabIndex = 10
        '
        'chkPreview
        '
        Me.chkPreview.Checked = True
        Me.chkPreview.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPreview.Location = New System.Drawing.Point(0, 288)
        Me.chkPreview.Name = "chkPreview"
        Me.chkPreview.Size = New System.Drawing.Size(208, 24)
        Me.chkPreview.TabIndex = 11
        Me.chkPreview.Text = "chkPreview"
        '
        'frmDownload
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(418, 586)
        Me.ControlBox = False
        Me.Controls.Add(Me.chkPreview)
        Me.Controls.Add(Me.CtrlExplorer)
        Me.Controls.Add(Me.ListView)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOk)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDownload"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "frmDownload"
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents ListView As System.Windows.Forms.ListView
    Friend WithEvents CtrlExplorer As TorroZa.ctrlExplorer
    Friend WithEvents chkPreview As System.Windows.Forms.CheckBox

End Class
