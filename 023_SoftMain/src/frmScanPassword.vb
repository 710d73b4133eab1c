''' <summary>
''' Changes the scan password: the current one must be typed first, then the new one twice.
''' </summary>
Public Class frmScanPassword
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each password box masks its characters; the three boxes are compared as plain strings in
    ''' btnOk_Click.
    ''' </summary>
    Private txtCurrentPassword As New TextBox With {.UseSystemPasswordChar = True, .Width = 200}
    Private txtNewPassword As New TextBox With {.UseSystemPasswordChar = True, .Width = 200}
    Private txtNewPasswordBis As New TextBox With {.UseSystemPasswordChar = True, .Width = 200}
    ''' <summary>
    ''' Holds the value set through CurrentPassword; a Nothing value is stored as "", so the
    ''' comparison in btnOk_Click never meets Nothing.
    ''' </summary>
    Private m_strCurrentPassword As String = ""

    Public Sub New()
        MyBase.New()
        Me.Text = "Scan password"
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterParent
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.AutoSize = True
        Me.AutoSizeMode = AutoSizeMode.GrowAndShrink

        ' With two columns, controls fill each row left to right in the order added, so each label
        ' sits beside its box and OK and Cancel share the last row.
        Dim tlpFields As New TableLayoutPanel With {.ColumnCount = 2, .AutoSize = True, .Padding = New Padding(10)}
        tlpFields.Controls.Add(New Label With {.Text = "Current password", .AutoSize = True})
        tlpFields.Controls.Add(txtCurrentPassword)
        tlpFields.Controls.Add(New Label With {.Text = "New password", .AutoSize = True})
        tlpFields.Controls.Add(txtNewPassword)
        tlpFields.Controls.Add(New Label With {.Text = "New password again", .AutoSize = True})
        tlpFields.Controls.Add(txtNewPasswordBis)
        Dim btnOk As New Button With {.Text = "OK"}
        ' Cancel closes the dialog on its own through its DialogResult, but OK has none, so the
        ' dialog closes only when btnOk_Click sets one.
        Dim btnCancel As New Button With {.Text = "Cancel", .DialogResult = DialogResult.Cancel}
        AddHandler btnOk.Click, AddressOf btnOk_Click
        tlpFields.Controls.Add(btnOk)
        tlpFields.Controls.Add(btnCancel)
        Me.Controls.Add(tlpFields)
        ' Enter goes through the same checks as a click on OK.
        Me.AcceptButton = btnOk
        Me.CancelButton = btnCancel
    End Sub

    ''' <summary>The password in force, which must be typed to change it.</summary>
    Public WriteOnly Property CurrentPassword() As String
        Set(ByVal value As String)
            m_strCurrentPassword = If(value, "")
        End Set
    End Property

    Public ReadOnly Property NewPassword() As String
        Get
            ' Returns whatever is typed, so callers should read it only after the dialog returns
            ' OK.
            Return txtNewPassword.Text
        End Get
    End Property

    Private Sub btnOk_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' The current password is checked first, so a wrong one is reported even when the new ones
        ' also differ; while a check fails, DialogResult stays unset and the dialog stays open for
        ' correction.
        If txtCurrentPassword.Text <> m_strCurrentPassword Then
            MsgBox("Wrong password", MsgBoxStyle.Exclamation, Me.Text)
        ElseIf txtNewPassword.Text <> txtNewPasswordBis.Text Then
            MsgBox("The two new passwords differ", MsgBoxStyle.Exclamation, Me.Text)
        Else
            ' Setting DialogResult closes the modal dialog with OK.
            Me.DialogResult = DialogResult.OK
        End If
    End Sub
End Class
