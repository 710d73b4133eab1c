<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMarkingFileNameSelection
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents btnStopProductionMode As System.Windows.Forms.Button
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents cmbMarkingFilesNames As System.Windows.Forms.ComboBox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.btnStopProductionMode = New System.Windows.Forms.Button()
        Me.cmbMarkingFilesNames = New System.Windows.Forms.ComboBox()
        Me.SuspendLayout()
        '
        'btnOk
        '
        Me.btnOk.BackColor = System.Drawing.Color.FromArgb(CType(CType(9, Byte), Integer), CType(CType(173, Byte), Integer), CType(CType(20, Byte), Integer))
        Me.btnOk.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnOk.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOk.Location = New System.Drawing.Point(288, 8)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(300, 32)
        Me.btnOk.TabIndex = 8
        Me.btnOk.Text = "Ok"
        Me.btnOk.UseVisualStyleBackColor = False
        '
        'btnStopProductionMode
        '
        Me.btnStopProductionMode.BackColor = System.Drawing.Color.FromArgb(CType(CType(9, Byte), Integer), CType(CType(173, Byte), Integer), CType(CType(20, Byte), Integer))
        Me.btnStopProductionMode.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnStopProductionMode.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStopProductionMode.Location = New System.Drawing.Point(288, 48)
        Me.btnStopProductionMode.Name = "btnStopProductionMode"
        Me.btnStopProductionMode.Size = New System.Drawing.Size(300, 32)
        Me.btnStopProductionMode.TabIndex = 9
        Me.btnStopProductionMode.Text = "Stop production mode"
        Me.btnStopProductionMode.UseVisualStyleBackColor = False
        '
        'cmbMarkingFilesNames
        '
        Me.cmbMarkingFilesNames.Location = New System.Drawing.Point(8, 31)
        Me.cmbMarkingFilesNames.Name = "cmbMarkingFilesNames"
        Me.cmbMarkingFilesNames.Size = New System.Drawing.Size(264, 21)
        Me.cmbMarkingFilesNames.TabIndex = 10
        '
        'frmMarkingFileNameSelection
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(175, Byte), Integer), CType(CType(175, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(590, 87)
        Me.ControlBox = False
        Me.Controls.Add(Me.cmbMarkingFilesNames)
        Me.Controls.Add(Me.btnStopProductionMode)
        Me.Controls.Add(Me.btnOk)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMarkingFileNameSelection"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Marking file name selection"
        Me.ResumeLayout(False)

    End Sub
End Class
