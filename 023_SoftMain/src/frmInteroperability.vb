' Dialog that sets DialogResult to OK only when the typed text equals a fixed string and to Cancel
' otherwise. The password box is made visible by pressing Ctrl+Alt+E while the OK button has
' focus, and Enter in the box runs the same check as clicking OK.
Imports NorteDor

Public Class frmInteroperability
    Dim Globalizer As New CGlobalize()

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Must run after InitializeComponent so the controls exist when the form is handed to
        ' Globalize.
        SetInterfaceLanguage()
    End Sub

    Public Sub SetInterfaceLanguage()

        Globalizer.Globalize(Me)

    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        If txtPassword.Text = "beinfo" Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
        Else
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
        End If
    End Sub

    Private Sub btnOk_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btnOk.KeyDown
        ' All three checks must pass, so only Ctrl+Alt+E together reveals the box and selects any
        ' text already in it.
        If e.Control Then
            If e.Alt Then
                If e.KeyCode = Keys.E Then
                    txtPassword.Visible = True
                    txtPassword.SelectAll()
                End If
            End If
        End If
    End Sub

    Private Sub txtPassword_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPassword.KeyDown
        If e.KeyCode = Keys.Enter Then
            btnOk.PerformClick()
        End If
    End Sub
End Class
