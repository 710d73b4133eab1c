<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPOInput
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

    Friend WithEvents ofdMarkingFiles As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ofdMarkingFilesLibrary As System.Windows.Forms.OpenFileDialog
    Friend WithEvents sfdMarkingFilesLibrary As System.Windows.Forms.SaveFileDialog
    Friend WithEvents btnStopProductionMode As System.Windows.Forms.Button
    Friend WithEvents txtPO As System.Windows.Forms.TextBox
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents lblPOFieldName As System.Windows.Forms.Label
    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ofdMarkingFiles = New System.Windows.Forms.OpenFileDialog()
        Me.ofdMarkingFilesLibrary = New System.Windows.Forms.OpenFileDialog()
        Me.sfdMarkingFilesLibrary = New System.Windows.Forms.SaveFileDialog()
        Me.btnStopProductionMode = New System.Windows.Forms.Button()
        Me.txtPO = New System.Windows.Forms.TextBox()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.lblPOFieldName = New System.Windows.Forms.Label()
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
        Me.btnStopProductionMode.Size = New System.Drawing.Size(504, 32)
        Me.btnStopProductionMode.TabIndex = 2
        Me.btnStopProductionMode.Text = "Stop production mode"
        Me.btnStopProductionMode.UseVisualStyleBackColor = False
        '
        'txtPO
        '
        Me.txtPO.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPO.Location = New System.Drawing.Point(8, 32)
        Me.txtPO.Name = "txtPO"
        Me.txtPO.Size = New System.Drawing.Size(416, 31)
        Me.txtPO.TabIndex = 0
        '
        'btnOk
        '
        Me.btnOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOk.BackColor = System.Drawing.Color.FromArgb(CType(CType(9, Byte), Integer), CType(CType(173, Byte), Integer), CType(CType(20, Byte), Integer))
        Me.btnOk.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnOk.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOk.Location = New System.Drawing.Point(432, 32)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(79, 32)
        Me.btnOk.TabIndex = 1
        Me.btnOk.Text = "OK"
        Me.btnOk.UseVisualStyleBackColor = False
        '
        'lblPOFieldName
        '
        Me.lblPOFieldName.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPOFieldName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPOFieldName.Location = New System.Drawing.Point(8, 8)
        Me.lblPOFieldName.Name = "lblPOFieldName"
        Me.lblPOFieldName.Size = New System.Drawing.Size(416, 23)
        Me.lblPOFieldName.TabIndex = 3
        Me.lblPOFieldName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmPOInput
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(175, Byte), Integer), CType(CType(175, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(518, 120)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblPOFieldName)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.txtPO)
        Me.Controls.Add(Me.btnStopProductionMode)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPOInput"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "P.O."
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
