<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWaitingData
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents ofdMarkingFiles As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ofdMarkingFilesLibrary As System.Windows.Forms.OpenFileDialog
    Friend WithEvents sfdMarkingFilesLibrary As System.Windows.Forms.SaveFileDialog

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents btnStopProductionMode As System.Windows.Forms.Button
    Friend WithEvents txtInfos As System.Windows.Forms.TextBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ofdMarkingFiles = New System.Windows.Forms.OpenFileDialog()
        Me.ofdMarkingFilesLibrary = New System.Windows.Forms.OpenFileDialog()
        Me.sfdMarkingFilesLibrary = New System.Windows.Forms.SaveFileDialog()
        Me.btnStopProductionMode = New System.Windows.Forms.Button()
        Me.txtInfos = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'btnStopProductionMode
        '
        Me.btnStopProductionMode.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnStopProductionMode.BackColor = System.Drawing.Color.FromArgb(CType(CType(9, Byte), Integer), CType(CType(173, Byte), Integer), CType(CType(20, Byte), Integer))
        Me.btnStopProductionMode.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnStopProductionMode.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStopProductionMode.Location = New System.Drawing.Point(8, 80)
        Me.btnStopProductionMode.Name = "btnStopProductionMode"
        Me.btnStopProductionMode.Size = New System.Drawing.Size(500, 32)
        Me.btnStopProductionMode.TabIndex = 7
        Me.btnStopProductionMode.Text = "Stop production mode"
        Me.btnStopProductionMode.UseVisualStyleBackColor = False
        '
        'txtInfos
        '
        Me.txtInfos.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.txtInfos.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtInfos.ForeColor = System.Drawing.Color.FromArgb(CType(CType(9, Byte), Integer), CType(CType(173, Byte), Integer), CType(CType(20, Byte), Integer))
        Me.txtInfos.Location = New System.Drawing.Point(8, 8)
        Me.txtInfos.Multiline = True
        Me.txtInfos.Name = "txtInfos"
        Me.txtInfos.Size = New System.Drawing.Size(500, 64)
        Me.txtInfos.TabIndex = 8
        Me.txtInfos.Text = "Waiting"
        Me.txtInfos.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'frmWaitingData
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(175, Byte), Integer), CType(CType(175, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(518, 120)
        Me.ControlBox = False
        Me.Controls.Add(Me.txtInfos)
        Me.Controls.Add(Me.btnStopProductionMode)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmWaitingData"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Unit production"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
