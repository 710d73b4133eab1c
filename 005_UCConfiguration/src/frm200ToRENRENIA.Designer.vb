<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm200ToRENRENIA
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnBrowse = New System.Windows.Forms.Button
        Me.txtFolder = New System.Windows.Forms.TextBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.lstvMarkingFiles = New System.Windows.Forms.ListView
        Me.btnConvert = New System.Windows.Forms.Button
        Me.pgbConversion = New System.Windows.Forms.ProgressBar
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnBrowse
        '
        Me.btnBrowse.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBrowse.Location = New System.Drawing.Point(675, 25)
        Me.btnBrowse.Name = "btnBrowse"
        Me.btnBrowse.Size = New System.Drawing.Size(29, 23)
        Me.btnBrowse.TabIndex = 16
        Me.btnBrowse.Text = "..."
        Me.btnBrowse.UseVisualStyleBackColor = True
        '
        'txtFolder
        '
        Me.txtFolder.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFolder.Location = New System.Drawing.Point(68, 25)
        Me.txtFolder.Name = "txtFolder"
        Me.txtFolder.ReadOnly = True
        Me.txtFolder.Size = New System.Drawing.Size(600, 26)
        Me.txtFolder.TabIndex = 15
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = Global.UCConfiguration.Images.folder
        Me.PictureBox1.Location = New System.Drawing.Point(12, 12)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(50, 50)
        Me.PictureBox1.TabIndex = 17
        Me.PictureBox1.TabStop = False
        '
        'lstvMarkingFiles
        '
        Me.lstvMarkingFiles.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstvMarkingFiles.Location = New System.Drawing.Point(12, 68)
        Me.lstvMarkingFiles.Name = "lstvMarkingFiles"
        Me.lstvMarkingFiles.Size = New System.Drawing.Size(692, 300)
        Me.lstvMarkingFiles.TabIndex = 18
        Me.lstvMarkingFiles.UseCompatibleStateImageBehavior = False
        Me.lstvMarkingFiles.View = System.Windows.Forms.View.List
        '
        'btnConvert
        '
        Me.btnConvert.AccessibleName = "Convert"
        Me.btnConvert.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.btnConvert.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnConvert.Location = New System.Drawing.Point(0, 391)
        Me.btnConvert.Name = "btnConvert"
        Me.btnConvert.Size = New System.Drawing.Size(719, 40)
        Me.btnConvert.TabIndex = 19
        Me.btnConvert.Text = "Convert"
        Me.btnConvert.UseVisualStyleBackColor = True
        '
        'pgbConversion
        '
        Me.pgbConversion.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pgbConversion.Location = New System.Drawing.Point(0, 368)
        Me.pgbConversion.Name = "pgbConversion"
        Me.pgbConversion.Size = New System.Drawing.Size(719, 23)
        Me.pgbConversion.TabIndex = 20
        '
        'frm200ToRENRENIA
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(719, 431)
        Me.Controls.Add(Me.pgbConversion)
        Me.Controls.Add(Me.btnConvert)
        Me.Controls.Add(Me.lstvMarkingFiles)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.btnBrowse)
        Me.Controls.Add(Me.txtFolder)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm200ToRENRENIA"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents btnBrowse As System.Windows.Forms.Button
    Friend WithEvents txtFolder As System.Windows.Forms.TextBox
    Friend WithEvents lstvMarkingFiles As System.Windows.Forms.ListView
    Friend WithEvents btnConvert As System.Windows.Forms.Button
    Friend WithEvents pgbConversion As System.Windows.Forms.ProgressBar
End Class
