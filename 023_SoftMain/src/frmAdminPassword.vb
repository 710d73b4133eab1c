Option Strict Off
Option Explicit On

Imports System.Windows.Forms
Imports CommonStructure
Imports NorteDor

Public Class frmAdminPassword

    Dim m_ApplicationParameters As ApplicationParameters
    Private Globalizer As New CGlobalize

    ''' <summary>
    ''' Keeps the shared parameters and locks the new-password boxes and OK until
    ''' txtCurrentPassword_TextChanged sees a matching current password.
    ''' </summary>
    Public Sub New(ByRef oApplicationParameters As ApplicationParameters)

        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        m_ApplicationParameters = oApplicationParameters

        pctAdminPassword.BackColor = m_ApplicationParameters.MainColor 'BETTER COLOR

        txtNewPassword.Enabled = False
        txtNewPasswordBis.Enabled = False
        btnOk.Enabled = False

    End Sub

    ''' <summary>
    ''' Exact, case-sensitive comparison with the admin password held in the shared parameters.
    ''' </summary>
    Private Function CurrentPasswordMatches() As Boolean
        Return (txtCurrentPassword.Text = m_ApplicationParameters.AdminPass)
    End Function

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub btnOk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOk.Click

        ' Checks the current password again before saving, even though OK is normally enabled only
        ' after a match.
        If Not CurrentPasswordMatches() Then
            Exit Sub
        End If

        ' The two entries are compared before trimming, so "abc " and "abc" count as different,
        ' yet only the trimmed text is stored.
        If txtNewPassword.Text = txtNewPasswordBis.Text Then

            Dim password As String = txtNewPassword.Text.Trim

            'Save the security file only at oK
            Dim w As IO.StreamWriter = New IO.StreamWriter(m_ApplicationParameters.PassFile, False, System.Text.Encoding.UTF8)
            w.Write(TFDongle.clsEncryption.EncryptString128Bit(password, "tech.sav"))
            w.Close()

            Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Else
            MsgBox(Globalizer.GetString("DifferentPass"))
        End If

    End Sub

    Private Sub txtCurrentPassword_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCurrentPassword.TextChanged


        ' Unlocks the form at the first keystroke where the text matches; the current box is then
        ' disabled so the verified value cannot change.
        If CurrentPasswordMatches() Then

            txtCurrentPassword.Enabled = False
            txtNewPassword.Enabled = True
            txtNewPasswordBis.Enabled = True
            btnOk.Enabled = True
            txtNewPassword.Focus()

        End If

    End Sub

    Private Sub frmAdminPassword_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Globalizer.Globalize(Me)

    End Sub
End Class
