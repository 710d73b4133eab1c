''' <summary>
''' Asks for the shop code that the marking process sends to the machine.
''' </summary>
Public Class frmTeldatixShopCode
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The code is returned exactly as typed, with no checks on it.
    ''' </summary>
    Private txtShopCode As New TextBox With {.Width = 200}

    Public Sub New()
        MyBase.New()
        Me.Text = "Shop code"
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterParent
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.AutoSize = True
        Me.AutoSizeMode = AutoSizeMode.GrowAndShrink

        Dim flpFields As New FlowLayoutPanel With {.AutoSize = True, .Padding = New Padding(10)}
        ' OK closes the dialog through its DialogResult with no validation, so an empty code can
        ' be accepted.
        Dim btnOk As New Button With {.Text = "OK", .DialogResult = DialogResult.OK}
        Dim btnCancel As New Button With {.Text = "Cancel", .DialogResult = DialogResult.Cancel}
        flpFields.Controls.Add(New Label With {.Text = "Shop code", .AutoSize = True})
        flpFields.Controls.Add(txtShopCode)
        flpFields.Controls.Add(btnOk)
        flpFields.Controls.Add(btnCancel)
        Me.Controls.Add(flpFields)
        ' Enter acts as OK and Escape as Cancel.
        Me.AcceptButton = btnOk
        Me.CancelButton = btnCancel
    End Sub

    Public ReadOnly Property ShopCode() As String
        Get
            ' Returns the typed text even after Cancel, so callers should check the dialog result
            ' first.
            Return txtShopCode.Text
        End Get
    End Property
End Class
