<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMarkingFileNameReading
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

    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnStopProductionMode As System.Windows.Forms.Button
    Friend WithEvents btnSwitchToManualProduction As System.Windows.Forms.Button
    Friend WithEvents lblAttempt As System.Windows.Forms.Label
    Friend WithEvents lblInfo As System.Windows.Forms.Label

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnSwitchToManualProduction = New System.Windows.Forms.Button
        Me.btnStopProductionMode = New System.Windows.Forms.Button
        Me.lblAttempt = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.lblInfo = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'btnSwitchToManualProduction
        '
        Me.btnSwitchToManualProduction.BackColor = System.Drawing.Color.FromArgb(CType(CType(9, Byte), Integer), CType(CType(173, Byte), Integer), CType(CType(20, Byte), Integer))
        Me.btnSwitchToManualProduction.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSwitchToManualProduction.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSwitchToManualProduction.Location = New System.Drawing.Point(284, 120)
        Me.btnSwitchToManualProduction.Name = "btnSwitchToManualProduction"
        Me.btnSwitchToManualProduction.Size = New System.Drawing.Size(300, 32)
        Me.btnSwitchToManualProduction.TabIndex = 8
        Me.btnSwitchToManualProduction.Text = "Switch to manual production"
        Me.btnSwitchToManualProduction.UseVisualStyleBackColor = False
        '
        'btnStopProductionMode
        '
        Me.btnStopProductionMode.BackColor = System.Drawing.Color.FromArgb(CType(CType(9, Byte), Integer), CType(CType(173, Byte), Integer), CType(CType(20, Byte), Integer))
        Me.btnStopProductionMode.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnStopProductionMode.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStopProductionMode.Location = New System.Drawing.Point(284, 80)
        Me.btnStopProductionMode.Name = "btnStopProductionMode"
        Me.btnStopProductionMode.Size = New System.Drawing.Size(300, 32)
        Me.btnStopProductionMode.TabIndex = 9
        Me.btnStopProductionMode.Text = "Stop production mode"
        Me.btnStopProductionMode.UseVisualStyleBackColor = False
        '
        'lblAttempt
        '
        Me.lblAttempt.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAttempt.ForeColor = System.Drawing.Color.Red
        Me.lblAttempt.Location = New System.Drawing.Point(8, 80)
        Me.lblAttempt.Name = "lblAttempt"
        Me.lblAttempt.Size = New System.Drawing.Size(80, 23)
        Me.lblAttempt.TabIndex = 11
        Me.lblAttempt.Text = "Attempt"
        Me.lblAttempt.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Red
        Me.Label2.Location = New System.Drawing.Point(96, 80)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(35, 23)
        Me.Label2.TabIndex = 12
        Me.Label2.Text = "#"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblInfo
        '
        Me.lblInfo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInfo.Location = New System.Drawing.Point(8, 8)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(576, 64)
        Me.lblInfo.TabIndex = 13
        Me.lblInfo.Text = "Label3"
        '
        'frmMarkingFileNameReading
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(175, Byte), Integer), CType(CType(175, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(590, 158)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblInfo)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblAttempt)
        Me.Controls.Add(Me.btnStopProductionMode)
        Me.Controls.Add(Me.btnSwitchToManualProduction)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMarkingFileNameReading"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Marking file name reading"
        Me.ResumeLayout(False)

    End Sub

End Class
