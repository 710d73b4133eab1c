Partial Class frmOperatorID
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
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents btnQuit As System.Windows.Forms.Button
    Friend WithEvents btnSupervisor As System.Windows.Forms.Button
    Friend WithEvents pnlValid As System.Windows.Forms.Panel
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmOperatorID))
        Me.btnQuit = New System.Windows.Forms.Button
        Me.btnSupervisor = New System.Windows.Forms.Button
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.pnlValid = New System.Windows.Forms.Panel
        Me.SuspendLayout()
        '
        'btnQuit
        '
        Me.btnQuit.Location = New System.Drawing.Point(301, 128)
        Me.btnQuit.Name = "btnQuit"
        Me.btnQuit.Size = New System.Drawing.Size(275, 40)
        Me.btnQuit.TabIndex = 38
        Me.btnQuit.Text = "Quit"
        '
        'btnSupervisor
        '
        Me.btnSupervisor.Location = New System.Drawing.Point(8, 128)
        Me.btnSupervisor.Name = "btnSupervisor"
        Me.btnSupervisor.Size = New System.Drawing.Size(275, 40)
        Me.btnSupervisor.TabIndex = 39
        Me.btnSupervisor.Text = "Supervisor"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(80, 8)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(496, 112)
        Me.PictureBox1.TabIndex = 40
        Me.PictureBox1.TabStop = False
        '
        'pnlValid
        '
        Me.pnlValid.BackColor = System.Drawing.Color.Red
        Me.pnlValid.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlValid.Location = New System.Drawing.Point(8, 8)
        Me.pnlValid.Name = "pnlValid"
        Me.pnlValid.Size = New System.Drawing.Size(56, 112)
        Me.pnlValid.TabIndex = 41
        '
        'frmOperatorID
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(10, 22)
        Me.ClientSize = New System.Drawing.Size(582, 176)
        Me.ControlBox = False
        Me.Controls.Add(Me.pnlValid)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.btnSupervisor)
        Me.Controls.Add(Me.btnQuit)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Name = "frmOperatorID"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Operator ID"
        Me.ResumeLayout(False)

    End Sub

End Class
