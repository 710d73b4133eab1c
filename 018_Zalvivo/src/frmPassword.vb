''' <summary>
''' Asks for the password before the cycle's configuration or its closing. The text typed is
''' given back in Password when the dialog returns OK; the caller compares it.
''' </summary>
Public Class frmPassword
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtPassword As New System.Windows.Forms.TextBox
    Friend WithEvents btnOk As New System.Windows.Forms.Button
    Friend WithEvents btnCancel As New System.Windows.Forms.Button

    ''' <summary>
    ''' bSpanish gives the Spanish texts; bShowPassword shows the characters typed.
    ''' </summary>
    Public Sub New(ByVal bSpanish As Boolean, ByVal bShowPassword As Boolean)
        MyBase.New()
        Me.Text = CStr(IIf(bSpanish, "Contraseña", "Mot de passe"))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ClientSize = New System.Drawing.Size(260, 80)
        txtPassword.SetBounds(12, 12, 236, 20)
        txtPassword.UseSystemPasswordChar = Not bShowPassword
        btnOk.SetBounds(92, 45, 75, 23)
        btnOk.Text = "OK"
        btnOk.DialogResult = System.Windows.Forms.DialogResult.OK
        btnCancel.SetBounds(173, 45, 75, 23)
        btnCancel.Text = CStr(IIf(bSpanish, "Cancelar", "Annuler"))
        btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Controls.AddRange(New System.Windows.Forms.Control() {txtPassword, btnOk, btnCancel})
        Me.AcceptButton = btnOk
        Me.CancelButton = btnCancel
    End Sub

    Public ReadOnly Property Password() As String
        Get
            Return txtPassword.Text
        End Get
    End Property
End Class
