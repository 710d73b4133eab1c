<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmManualAutomatedProduction
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents ofdMarkingFiles As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ofdMarkingFilesLibrary As System.Windows.Forms.OpenFileDialog
    Friend WithEvents sfdMarkingFilesLibrary As System.Windows.Forms.SaveFileDialog
    Friend WithEvents btnStopProductionMode As System.Windows.Forms.Button
    Friend WithEvents lbMarkingFiles As System.Windows.Forms.ListBox
    Friend WithEvents lblMarkingFilesPath As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnStopProductionMode = New System.Windows.Forms.Button()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.ofdMarkingFiles = New System.Windows.Forms.OpenFileDialog()
        Me.ofdMarkingFilesLibrary = New System.Windows.Forms.OpenFileDialog()
        Me.sfdMarkingFilesLibrary = New System.Windows.Forms.SaveFileDialog()
        Me.lbMarkingFiles = New System.Windows.Forms.ListBox()
        Me.lblMarkingFilesPath = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'btnStopProductionMode
        '
        Me.btnStopProductionMode.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnStopProductionMode.BackColor = System.Drawing.Color.FromArgb(CType(CType(9, Byte), Integer), CType(CType(173, Byte), Integer), CType(CType(20, Byte), Integer))
        Me.btnStopProductionMode.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnStopProductionMode.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStopProductionMode.Location = New System.Drawing.Point(320, 72)
        Me.btnStopProductionMode.Name = "btnStopProductionMode"
        Me.btnStopProductionMode.Size = New System.Drawing.Size(232, 32)
        Me.btnStopProductionMode.TabIndex = 7
        Me.btnStopProductionMode.Text = "Stop production mode"
        Me.btnStopProductionMode.UseVisualStyleBackColor = False
        '
        'btnOk
        '
        Me.btnOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOk.BackColor = System.Drawing.Color.FromArgb(CType(CType(9, Byte), Integer), CType(CType(173, Byte), Integer), CType(CType(20, Byte), Integer))
        Me.btnOk.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnOk.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOk.Location = New System.Drawing.Point(320, 32)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(232, 32)
        Me.btnOk.TabIndex = 6
        Me.btnOk.Text = "Ok"
        Me.btnOk.UseVisualStyleBackColor = False
        '
        'lbMarkingFiles
        '
        Me.lbMarkingFiles.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbMarkingFiles.ItemHeight = 20
        Me.lbMarkingFiles.Location = New System.Drawing.Point(8, 32)
        Me.lbMarkingFiles.Name = "lbMarkingFiles"
        Me.lbMarkingFiles.Size = New System.Drawing.Size(304, 344)
        Me.lbMarkingFiles.TabIndex = 8
        '
        'lblMarkingFilesPath
        '
        Me.lblMarkingFilesPath.AutoSize = True
        Me.lblMarkingFilesPath.BackColor = System.Drawing.Color.White
        Me.lblMarkingFilesPath.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMarkingFilesPath.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMarkingFilesPath.Location = New System.Drawing.Point(8, 8)
        Me.lblMarkingFilesPath.Name = "lblMarkingFilesPath"
        Me.lblMarkingFilesPath.Size = New System.Drawing.Size(33, 16)
        Me.lblMarkingFilesPath.TabIndex = 9
        Me.lblMarkingFilesPath.Text = "C:\..."
        '
        'frmManualAutomatedProduction
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(175, Byte), Integer), CType(CType(175, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(558, 392)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblMarkingFilesPath)
        Me.Controls.Add(Me.lbMarkingFiles)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.btnStopProductionMode)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmManualAutomatedProduction"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Selection of marking file"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
