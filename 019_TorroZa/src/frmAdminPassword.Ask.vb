Partial Class frmAdminPassword

    ''' <summary>
    ''' Asks for the admin password alone, as the control unit's VIN check does: Ok closes the
    ''' dialog with what was typed in Password, and the caller compares it; no file is written.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()

        RemoveHandler btnOk.Click, AddressOf btnOk_Click
        RemoveHandler txtCurrentPassword.TextChanged, AddressOf txtCurrentPassword_TextChanged
        btnOk.DialogResult = System.Windows.Forms.DialogResult.OK
        txtNewPassword.Enabled = False
        txtNewPasswordBis.Enabled = False
    End Sub

    ''' <summary>The password typed in the current password field.</summary>
    Public ReadOnly Property Password() As String
        Get
            Return txtCurrentPassword.Text
        End Get
    End Property

End Class
