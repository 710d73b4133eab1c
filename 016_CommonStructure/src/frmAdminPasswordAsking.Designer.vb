Partial Class frmAdminPasswordAsking
    Inherits System.Windows.Forms.Form

    'La méthode substituée Dispose du formulaire pour nettoyer la liste des composants.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requise par le Concepteur de Windows Form
    Private components As System.ComponentModel.IContainer

    Friend WithEvents bntOk As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button

    'REMARQUE : la procédure suivante est requise par le Concepteur de Windows Form
    'Elle peut être modifiée à l'aide du Concepteur de Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    Friend WithEvents txtPwd As System.Windows.Forms.TextBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.txtPwd = New System.Windows.Forms.TextBox()
        Me.bntOk = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'txtPwd
        '
        Me.txtPwd.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPwd.Location = New System.Drawing.Point(8, 8)
        Me.txtPwd.Name = "txtPwd"
        Me.txtPwd.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPwd.Size = New System.Drawing.Size(320, 26)
        Me.txtPwd.TabIndex = 0
        Me.txtPwd.Text = ""
        '
        'bntOk
        '
        Me.bntOk.Location = New System.Drawing.Point(168, 48)
        Me.bntOk.Name = "bntOk"
        Me.bntOk.TabIndex = 1
        Me.bntOk.Text = "Ok"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(253, 48)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "Annuler"
        '
        'frmAdminPasswordAsking
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(336, 78)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.bntOk)
        Me.Controls.Add(Me.txtPwd)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAdminPasswordAsking"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Mot de passe administrateur"
        Me.ResumeLayout(False)

    End Sub

End Class
