''' <summary>
''' Asks the spacing of the dots of a dot per dot PLT logo, in percent of the logo's larger side.
''' </summary>
Public Class frmDelta
    Inherits System.Windows.Forms.Form

    Private Globalizer As New NorteDor.CGlobalize
    Private nudDelta As New NumericUpDown
    Private btnOk As New Button
    Private btnCancel As New Button

    ''' <summary>
    ''' Whole percent read from the spinner. The caller uses it only after the dialog closes with
    ''' OK.
    ''' </summary>
    Public ReadOnly Property Delta() As Integer
        Get
            Return CInt(nudDelta.Value)
        End Get
    End Property

    Public Sub New()
        Me.Text = Globalizer.GetString("LOGOEditor.btnDpD")
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterParent
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ClientSize = New Size(220, 80)
        nudDelta.SetBounds(10, 10, 200, 20)
        ' The NumericUpDown clamps any entry to 1..100, so Delta never leaves that range.
        nudDelta.Minimum = 1
        nudDelta.Maximum = 100
        nudDelta.Value = 5
        btnOk.SetBounds(10, 45, 95, 25)
        btnOk.Text = Globalizer.GetString("btnOk")
        ' Buttons with a DialogResult close the modal dialog when clicked. AcceptButton and
        ' CancelButton bind them to Enter and Esc.
        btnOk.DialogResult = DialogResult.OK
        btnCancel.SetBounds(115, 45, 95, 25)
        btnCancel.Text = Globalizer.GetString("btnCancel")
        btnCancel.DialogResult = DialogResult.Cancel
        Me.Controls.AddRange(New Control() {nudDelta, btnOk, btnCancel})
        Me.AcceptButton = btnOk
        Me.CancelButton = btnCancel
    End Sub
End Class
