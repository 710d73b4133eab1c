Partial Class frmMarkingHeadFileParameters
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

    ' Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer. 
    'Do not modify it using the code editor.
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents TabControl As System.Windows.Forms.TabControl
    Friend WithEvents tabSpeeds As System.Windows.Forms.TabPage
    Friend WithEvents tabOrigin As System.Windows.Forms.TabPage
    Friend WithEvents COrigin As BlocksUC5G.COrigin
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.TabControl = New System.Windows.Forms.TabControl()
        Me.tabSpeeds = New System.Windows.Forms.TabPage()
        Me.tabOrigin = New System.Windows.Forms.TabPage()
        Me.COrigin = New BlocksUC5G.COrigin()
        Me.TabControl.SuspendLayout()
        Me.tabOrigin.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnOk
        '
        Me.btnOk.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.btnOk.Location = New System.Drawing.Point(0, 297)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(474, 21)
        Me.btnOk.TabIndex = 4
        Me.btnOk.Text = "&Ok"
        '
        'TabControl
        '
        Me.TabControl.Controls.Add(Me.tabSpeeds)
        Me.TabControl.Controls.Add(Me.tabOrigin)
        Me.TabControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl.Location = New System.Drawing.Point(0, 0)
        Me.TabControl.Name = "TabControl"
        Me.TabControl.SelectedIndex = 0
        Me.TabControl.Size = New System.Drawing.Size(474, 297)
        Me.TabControl.TabIndex = 5
        '
        'tabSpeeds
        '
        Me.tabSpeeds.Location = New System.Drawing.Point(4, 22)
        Me.tabSpeeds.Name = "tabSpeeds"
        Me.tabSpeeds.Size = New System.Drawing.Size(466, 271)
        Me.tabSpeeds.TabIndex = 0
        Me.tabSpeeds.Text = "Speeds"
        '
        'tabOrigin
        '
        Me.tabOrigin.Controls.Add(Me.COrigin)
        Me.tabOrigin.Location = New System.Drawing.Point(4, 22)
        Me.tabOrigin.Name = "tabOrigin"
        Me.tabOrigin.Size = New System.Drawing.Size(466, 271)
        Me.tabOrigin.TabIndex = 1
        Me.tabOrigin.Text = "Origin"
        '
        'COrigin
        '
        Me.COrigin.Dock = System.Windows.Forms.DockStyle.Fill
        Me.COrigin.Location = New System.Drawing.Point(0, 0)
        Me.COrigin.Name = "COrigin"
        Me.COrigin.Size = New System.Drawing.Size(466, 271)
        Me.COrigin.TabIndex = 0
        '
        'frmMarkingHeadFileParameters
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(474, 318)
        Me.ControlBox = False
        Me.Controls.Add(Me.TabControl)
        Me.Controls.Add(Me.btnOk)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmMarkingHeadFileParameters"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.TopMost = True
        Me.TabControl.ResumeLayout(False)
        Me.tabOrigin.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
