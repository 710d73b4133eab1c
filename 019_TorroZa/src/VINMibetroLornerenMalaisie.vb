''' <summary>
''' Asks the operator for the vehicle identification number (VIN) that a manual PC variable
''' marks; the caller shows its comment in Label and reads the number from VIN after OK.
''' </summary>
Public Class VINMibetroLornerenMalaisie
    Inherits System.Windows.Forms.Form

    Private lblComment As New System.Windows.Forms.Label
    Private txtVIN As New System.Windows.Forms.TextBox
    Private WithEvents btnOk As New System.Windows.Forms.Button
    Private WithEvents btnCancel As New System.Windows.Forms.Button

    Public Sub New()
        Me.Text = "VIN"
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ClientSize = New System.Drawing.Size(360, 110)
        lblComment.SetBounds(12, 12, 336, 20)
        txtVIN.SetBounds(12, 38, 336, 20)
        txtVIN.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        btnOk.SetBounds(192, 72, 75, 25)
        btnOk.Text = "OK"
        btnCancel.SetBounds(273, 72, 75, 25)
        btnCancel.Text = "Cancel"
        Me.Controls.AddRange(New System.Windows.Forms.Control() {lblComment, txtVIN, btnOk, btnCancel})
        Me.AcceptButton = btnOk
        Me.CancelButton = btnCancel
    End Sub

    Public Property Label() As String
        Get
            Return lblComment.Text
        End Get
        Set(ByVal Value As String)
            lblComment.Text = Value
        End Set
    End Property

    Public ReadOnly Property VIN() As String
        Get
            Return txtVIN.Text
        End Get
    End Property

    Private Sub btnOk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub
End Class
