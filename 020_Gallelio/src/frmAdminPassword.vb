Imports System.IO
Imports CommonStructure
Imports NorteDor

''' <summary>
''' Lets the user change the admin password. The current password typed in is compared with
''' AdminPass from the shared application parameters, and the new password must be typed twice
''' identically before it is encrypted and written to PassFile. As soon as the current password
''' matches, TextChanged unlocks the new-password fields and the OK button, and OK checks it again.
''' </summary>
Public Class frmAdminPassword
    ''' <summary>
    ''' Instance des paramètres de l'application.
    ''' </summary>
    ''' <remarks></remarks>
    Private m_ApplicationParameters As ApplicationParameters

    Private Globalizer As New CGlobalize

    ''' <summary>
    ''' InitializeComponent must run before the colour assignments, because the controls don't exist
    ''' until it has.
    ''' </summary>
    Public Sub New(ByRef oApplicationParameters As ApplicationParameters)
        Me.InitializeComponent()
        Me.m_ApplicationParameters = oApplicationParameters

        Me.pctAdminPassword.BackColor = Me.m_ApplicationParameters.MainColor
        Me.btnOk.BackColor = Me.m_ApplicationParameters.SecondaryColor
        Me.btnCancel.BackColor = Me.m_ApplicationParameters.SecondaryColor

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        If Me.txtCurrentPassword.Text = Me.m_ApplicationParameters.AdminPass Then
            ' Both entries are compared untrimmed, but the saved value is trimmed, so " abc " is
            ' stored as "abc".
            If Me.txtNewPassword.Text = Me.txtNewPasswordBis.Text Then
                Dim sPassword As String = Me.txtNewPassword.Text.Trim

                ' False overwrites the whole file instead of appending to it.
                Dim sw As New StreamWriter(Me.m_ApplicationParameters.PassFile, False, System.Text.Encoding.UTF8)
                sw.Write(TFDongle.clsEncryption.EncryptString128Bit(sPassword, "tech.sav"))
                sw.Close()

                ' Setting DialogResult closes the modal dialog.
                Me.DialogResult = DialogResult.OK
            Else
                MsgBox(Globalizer.GetString("DifferentPass"), MsgBoxStyle.Exclamation, Me.Text)
            End If
        Else
            MsgBox(Globalizer.GetString("WrongPassword"), MsgBoxStyle.Exclamation, Me.Text)
        End If
    End Sub

    Private Sub txtCurrentPassword_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCurrentPassword.TextChanged
        If Me.txtCurrentPassword.Text = Me.m_ApplicationParameters.AdminPass Then
            ' Locks the matched current password so it can't be edited afterwards.
            Me.txtCurrentPassword.Enabled = False
            Me.txtNewPassword.Enabled = True
            Me.txtNewPasswordBis.Enabled = True
            Me.btnOk.Enabled = True
            Me.txtNewPassword.Focus()
        End If
    End Sub

    Private Sub frmAdminPassword_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Globalizer.Globalize(Me)
    End Sub


End Class
