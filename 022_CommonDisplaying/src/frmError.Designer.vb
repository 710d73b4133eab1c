Partial Class frmError
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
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
    Friend WithEvents lblBlockNumber As System.Windows.Forms.Label
    Friend WithEvents txtSolutions As System.Windows.Forms.TextBox
    Friend WithEvents txtDiagnostic As System.Windows.Forms.TextBox
    Friend WithEvents lblError As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lblBlockNumber = New System.Windows.Forms.Label
        Me.txtSolutions = New System.Windows.Forms.TextBox
        Me.txtDiagnostic = New System.Windows.Forms.TextBox
        Me.lblError = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'lblBlockNumber
        '
        Me.lblBlockNumber.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBlockNumber.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBlockNumber.Location = New System.Drawing.Point(560, 0)
        Me.lblBlockNumber.Name = "lblBlockNumber"
        Me.lblBlockNumber.Size = New System.Drawing.Size(80, 64)
        Me.lblBlockNumber.TabIndex = 7
        Me.lblBlockNumber.Text = "lblBlockNumber"
        Me.lblBlockNumber.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtSolutions
        '
        Me.txtSolutions.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSolutions.Enabled = False
        Me.txtSolutions.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSolutions.Location = New System.Drawing.Point(312, 64)
        Me.txtSolutions.Multiline = True
        Me.txtSolutions.Name = "txtSolutions"
        Me.txtSolutions.Size = New System.Drawing.Size(328, 424)
        Me.txtSolutions.TabIndex = 6
        Me.txtSolutions.Text = "txtSolutions"
        '
        'txtDiagnostic
        '
        Me.txtDiagnostic.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDiagnostic.Enabled = False
        Me.txtDiagnostic.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDiagnostic.Location = New System.Drawing.Point(0, 64)
        Me.txtDiagnostic.Multiline = True
        Me.txtDiagnostic.Name = "txtDiagnostic"
        Me.txtDiagnostic.Size = New System.Drawing.Size(312, 424)
        Me.txtDiagnostic.TabIndex = 5
        Me.txtDiagnostic.Text = "txtDiagnostic"
        '
        'lblError
        '
        Me.lblError.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblError.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblError.Location = New System.Drawing.Point(0, 0)
        Me.lblError.Name = "lblError"
        Me.lblError.Size = New System.Drawing.Size(560, 64)
        Me.lblError.TabIndex = 4
        Me.lblError.Text = "lblError"
        Me.lblError.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmError
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(640, 493)
        Me.Controls.Add(Me.lblBlockNumber)
        Me.Controls.Add(Me.txtSolutions)
        Me.Controls.Add(Me.txtDiagnostic)
        Me.Controls.Add(Me.lblError)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmError"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmError"
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
