Partial Public Class frmBlock
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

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

    Friend WithEvents pnlOpacity As System.Windows.Forms.Panel
    Friend WithEvents btnDecreaseOpacity As System.Windows.Forms.Button
    Friend WithEvents btnIncreaseOpacity As System.Windows.Forms.Button
    Friend WithEvents pctOpacity As System.Windows.Forms.PictureBox
    Friend WithEvents pnlBlock As System.Windows.Forms.Panel
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer. 
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmBlock))
        Me.pnlOpacity = New System.Windows.Forms.Panel
        Me.btnDecreaseOpacity = New System.Windows.Forms.Button
        Me.btnIncreaseOpacity = New System.Windows.Forms.Button
        Me.pctOpacity = New System.Windows.Forms.PictureBox
        Me.pnlBlock = New System.Windows.Forms.Panel
        Me.pnlOpacity.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlOpacity
        '
        Me.pnlOpacity.Controls.Add(Me.btnDecreaseOpacity)
        Me.pnlOpacity.Controls.Add(Me.btnIncreaseOpacity)
        Me.pnlOpacity.Controls.Add(Me.pctOpacity)
        Me.pnlOpacity.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnlOpacity.Location = New System.Drawing.Point(664, 0)
        Me.pnlOpacity.Name = "pnlOpacity"
        Me.pnlOpacity.Size = New System.Drawing.Size(48, 134)
        Me.pnlOpacity.TabIndex = 4
        '
        'btnDecreaseOpacity
        '
        Me.btnDecreaseOpacity.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.btnDecreaseOpacity.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDecreaseOpacity.Location = New System.Drawing.Point(0, 118)
        Me.btnDecreaseOpacity.Name = "btnDecreaseOpacity"
        Me.btnDecreaseOpacity.Size = New System.Drawing.Size(48, 16)
        Me.btnDecreaseOpacity.TabIndex = 6
        Me.btnDecreaseOpacity.Text = "-"
        '
        'btnIncreaseOpacity
        '
        Me.btnIncreaseOpacity.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnIncreaseOpacity.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnIncreaseOpacity.Location = New System.Drawing.Point(0, 0)
        Me.btnIncreaseOpacity.Name = "btnIncreaseOpacity"
        Me.btnIncreaseOpacity.Size = New System.Drawing.Size(48, 16)
        Me.btnIncreaseOpacity.TabIndex = 5
        Me.btnIncreaseOpacity.Text = "+"
        '
        'pctOpacity
        '
        Me.pctOpacity.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pctOpacity.Image = CType(resources.GetObject("pctOpacity.Image"), System.Drawing.Image)
        Me.pctOpacity.Location = New System.Drawing.Point(0, 0)
        Me.pctOpacity.Name = "pctOpacity"
        Me.pctOpacity.Size = New System.Drawing.Size(48, 134)
        Me.pctOpacity.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pctOpacity.TabIndex = 4
        Me.pctOpacity.TabStop = False
        '
        'pnlBlock
        '
        Me.pnlBlock.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlBlock.Location = New System.Drawing.Point(0, 0)
        Me.pnlBlock.Name = "pnlBlock"
        Me.pnlBlock.Size = New System.Drawing.Size(664, 134)
        Me.pnlBlock.TabIndex = 5
        '
        'frmBlock
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(712, 134)
        Me.Controls.Add(Me.pnlBlock)
        Me.Controls.Add(Me.pnlOpacity)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.KeyPreview = True
        Me.Name = "frmBlock"
        Me.ShowInTaskbar = False
        Me.Text = "Block"
        Me.TopMost = True
        Me.pnlOpacity.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
