''' <summary>
''' Changes the password that stops the folder scan: the current password must be typed
''' again and the new one twice. NewPassword is read after OK.
''' </summary>
Public Class frmScanPassword
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtCurrentPassword As System.Windows.Forms.TextBox
    Friend WithEvents txtNewPassword As System.Windows.Forms.TextBox
    Friend WithEvents txtConfirmPassword As System.Windows.Forms.TextBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button

    ''' <summary>
    ''' Starts empty, so if the caller never sets CurrentPassword, the current-password box must be
    ''' left empty for OK to succeed.
    ''' </summary>
    Private strCurrentPassword As String = ""

    Public Sub New()
        txtCurrentPassword = New System.Windows.Forms.TextBox
        txtCurrentPassword.Name = "txtCurrentPassword"
        txtNewPassword = New System.Windows.Forms.TextBox
        txtNewPassword.Name = "txtNewPassword"
        txtConfirmPassword = New System.Windows.Forms.TextBox
        txtConfirmPassword.Name = "txtConfirmPassword"
        btnOK = New System.Windows.Forms.Button
        btnOK.Name = "btnOK"
        btnCancel = New System.Windows.Forms.Button
        btnCancel.Name = "btnCancel"
        Dim i As Integer = 0
        ' The three boxes are stacked 28 pixels apart, so their tops fall at y = 12, 40 and 68.
        For Each txt As TextBox In New TextBox() {txtCurrentPassword, txtNewPassword, txtConfirmPassword}
            txt.PasswordChar = "*"c
            txt.SetBounds(12, 12 + i * 28, 220, 20)
            i += 1
        Next
        btnOK.SetBounds(76, 96, 75, 23)
        btnOK.Text = "OK"
        btnCancel.SetBounds(157, 96, 75, 23)
        btnCancel.Text = "Cancel"
        ' Cancel closes the dialog through its DialogResult. OK has none of its own, so the dialog
        ' closes on OK only when btnOK_Click sets DialogResult.
        btnCancel.DialogResult = Windows.Forms.DialogResult.Cancel
        Text = "Scan password"
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterParent
        ClientSize = New Size(244, 130)
        ' Pressing Enter clicks btnOK, so the same checks run as for a mouse click.
        AcceptButton = btnOK
        CancelButton = btnCancel
        Controls.AddRange(New Control() {txtCurrentPassword, txtNewPassword, txtConfirmPassword, btnOK, btnCancel})
    End Sub

    Public Property CurrentPassword() As String
        Get
            Return strCurrentPassword
        End Get
        Set(ByVal value As String)
            strCurrentPassword = value
        End Set
    End Property

    Public ReadOnly Property NewPassword() As String
        Get
            ' The typed text is returned whatever the dialog result, so callers should read it
            ' only after OK.
            Return txtNewPassword.Text
        End Get
    End Property

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' On either mismatch DialogResult stays unset, so the dialog remains open for another try.
        ' An empty new password passes if the confirmation box is also empty.
        If txtCurrentPassword.Text <> strCurrentPassword Then
            MsgBox("Wrong password", MsgBoxStyle.Exclamation, Text)
        ElseIf txtNewPassword.Text <> txtConfirmPassword.Text Then
            MsgBox("The two new passwords differ", MsgBoxStyle.Exclamation, Text)
        Else
            Me.DialogResult = Windows.Forms.DialogResult.OK
        End If
    End Sub
End Class
