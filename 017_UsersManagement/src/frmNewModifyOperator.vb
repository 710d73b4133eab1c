''' <summary>
''' Asks the name and password of a new operator, or a new password for an existing one (the
''' name is then fixed). OK needs a name.
''' </summary>
Public Class frmNewModifyOperator

    Private Globalizer As New NorteDor.CGlobalize

    Public ReadOnly Property OperatorName() As String
        Get
            Return txtName.Text
        End Get
    End Property

    Public ReadOnly Property OperatorPassword() As String
        Get
            Return txtPassword.Text
        End Get
    End Property

    Public Sub New(ByVal strName As String, ByVal strPassword As String)
        InitializeComponent()

        txtName.Text = strName
        txtName.ReadOnly = (strName <> "")
        txtPassword.Text = strPassword
        btnOk.Enabled = (strName <> "")

        Globalizer.Globalize(Me)
        lblName.Text = Globalizer.GetString("lblName")
        lblPassword.Text = Globalizer.GetString("lblPassword")
    End Sub

    Private Sub txtName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtName.TextChanged
        btnOk.Enabled = (txtName.Text.Trim() <> "")
    End Sub

End Class
