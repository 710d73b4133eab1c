<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSplashScreen
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblSoftwareNameVersion As System.Windows.Forms.Label
    Friend WithEvents lblProgression As System.Windows.Forms.Label
    Friend WithEvents pbSplash As System.Windows.Forms.PictureBox
    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.pbSplash = New System.Windows.Forms.PictureBox()
        Me.lblProgression = New System.Windows.Forms.Label()
        Me.lblSoftwareNameVersion = New System.Windows.Forms.Label()
        CType(Me.pbSplash, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pbSplash
        '
        Me.pbSplash.BackColor = System.Drawing.SystemColors.Control
        Me.pbSplash.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pbSplash.Location = New System.Drawing.Point(0, 0)
        Me.pbSplash.Name = "pbSplash"
        Me.pbSplash.Size = New System.Drawing.Size(800, 600)
        Me.pbSplash.TabIndex = 0
        Me.pbSplash.TabStop = False
        '
        'lblProgression
        '
        Me.lblProgression.BackColor = System.Drawing.SystemColors.Control
        Me.lblProgression.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblProgression.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProgression.ForeColor = System.Drawing.Color.LightGray
        Me.lblProgression.Location = New System.Drawing.Point(0, 577)
        Me.lblProgression.Name = "lblProgression"
        Me.lblProgression.Size = New System.Drawing.Size(800, 23)
        Me.lblProgression.TabIndex = 1
        Me.lblProgression.Text = "Windows configuration"
        Me.lblProgression.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblProgression.Visible = False
        '
        'lblSoftwareNameVersion
        '
        Me.lblSoftwareNameVersion.BackColor = System.Drawing.SystemColors.Control
        Me.lblSoftwareNameVersion.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblSoftwareNameVersion.Font = New System.Drawing.Font("Arial Rounded MT Bold", 24.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSoftwareNameVersion.ForeColor = System.Drawing.Color.Gray
        Me.lblSoftwareNameVersion.Location = New System.Drawing.Point(0, 545)
        Me.lblSoftwareNameVersion.Name = "lblSoftwareNameVersion"
        Me.lblSoftwareNameVersion.Size = New System.Drawing.Size(800, 32)
        Me.lblSoftwareNameVersion.TabIndex = 2
        Me.lblSoftwareNameVersion.Text = "T500W 2.00"
        Me.lblSoftwareNameVersion.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblSoftwareNameVersion.Visible = False
        '
        'frmSplashScreen
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.Black
        Me.ClientSize = New System.Drawing.Size(800, 600)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblSoftwareNameVersion)
        Me.Controls.Add(Me.lblProgression)
        Me.Controls.Add(Me.pbSplash)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSplashScreen"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmSplashScreen"
        CType(Me.pbSplash, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
