Partial Public Class frmAbout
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
    Friend WithEvents lblSoftwareVersion As System.Windows.Forms.Label
    Friend WithEvents lblCopyright As System.Windows.Forms.Label
    Friend WithEvents lblManufacturerURL As System.Windows.Forms.LinkLabel
    Friend WithEvents lblDalretixURL As System.Windows.Forms.LinkLabel
    Friend WithEvents lblSoftwareName As System.Windows.Forms.Label
    Friend WithEvents lblCustomName As System.Windows.Forms.Label
    Friend WithEvents pbLogo As System.Windows.Forms.PictureBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lblSoftwareVersion = New System.Windows.Forms.Label
        Me.lblCopyright = New System.Windows.Forms.Label
        Me.pbLogo = New System.Windows.Forms.PictureBox
        Me.lblManufacturerURL = New System.Windows.Forms.LinkLabel
        Me.lblDalretixURL = New System.Windows.Forms.LinkLabel
        Me.lblSoftwareName = New System.Windows.Forms.Label
        Me.lblCustomName = New System.Windows.Forms.Label
        CType(Me.pbLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblSoftwareVersion
        '
        Me.lblSoftwareVersion.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSoftwareVersion.Location = New System.Drawing.Point(320, 36)
        Me.lblSoftwareVersion.Name = "lblSoftwareVersion"
        Me.lblSoftwareVersion.Size = New System.Drawing.Size(198, 20)
        Me.lblSoftwareVersion.TabIndex = 0
        Me.lblSoftwareVersion.Text = "Version 2.00 beta"
        '
        'lblCopyright
        '
        Me.lblCopyright.AutoSize = True
        Me.lblCopyright.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCopyright.Location = New System.Drawing.Point(321, 56)
        Me.lblCopyright.Name = "lblCopyright"
        Me.lblCopyright.Size = New System.Drawing.Size(73, 15)
        Me.lblCopyright.TabIndex = 1
        Me.lblCopyright.Text = "Copyright © "
        '
        'pbLogo
        '
        Me.pbLogo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbLogo.Location = New System.Drawing.Point(12, 12)
        Me.pbLogo.Name = "pbLogo"
        Me.pbLogo.Size = New System.Drawing.Size(300, 225)
        Me.pbLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbLogo.TabIndex = 3
        Me.pbLogo.TabStop = False
        '
        'lblManufacturerURL
        '
        Me.lblManufacturerURL.AutoSize = True
        Me.lblManufacturerURL.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblManufacturerURL.Location = New System.Drawing.Point(321, 196)
        Me.lblManufacturerURL.Name = "lblManufacturerURL"
        Me.lblManufacturerURL.Size = New System.Drawing.Size(149, 16)
        Me.lblManufacturerURL.TabIndex = 6
        Me.lblManufacturerURL.TabStop = True
        Me.lblManufacturerURL.Text = "http://www.qualavik.com"
        '
        'lblDalretixURL
        '
        Me.lblDalretixURL.AutoSize = True
        Me.lblDalretixURL.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDalretixURL.Location = New System.Drawing.Point(321, 221)
        Me.lblDalretixURL.Name = "lblDalretixURL"
        Me.lblDalretixURL.Size = New System.Drawing.Size(159, 16)
        Me.lblDalretixURL.TabIndex = 7
        Me.lblDalretixURL.TabStop = True
        Me.lblDalretixURL.Text = "http://www.dalretix.com"
        '
        'lblSoftwareName
        '
        Me.lblSoftwareName.AutoSize = True
        Me.lblSoftwareName.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSoftwareName.Location = New System.Drawing.Point(318, 12)
        Me.lblSoftwareName.Name = "lblSoftwareName"
        Me.lblSoftwareName.Size = New System.Drawing.Size(200, 24)
        Me.lblSoftwareName.TabIndex = 8
        Me.lblSoftwareName.Text = "QUALAVIK T500W"
        '
        'lblCustomName
        '
        Me.lblCustomName.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCustomName.ForeColor = System.Drawing.Color.Gray
        Me.lblCustomName.Location = New System.Drawing.Point(318, 115)
        Me.lblCustomName.Name = "lblCustomName"
        Me.lblCustomName.Size = New System.Drawing.Size(189, 45)
        Me.lblCustomName.TabIndex = 9
        Me.lblCustomName.Text = "Custom name"
        '
        'frmAbout
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(524, 251)
        Me.Controls.Add(Me.lblCustomName)
        Me.Controls.Add(Me.lblSoftwareName)
        Me.Controls.Add(Me.lblDalretixURL)
        Me.Controls.Add(Me.lblManufacturerURL)
        Me.Controls.Add(Me.pbLogo)
        Me.Controls.Add(Me.lblCopyright)
        Me.Controls.Add(Me.lblSoftwareVersion)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAbout"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "frmAbout"
        CType(Me.pbLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
