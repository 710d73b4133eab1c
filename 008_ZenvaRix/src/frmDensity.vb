''' <summary>
''' Asks the dot density of a dot per dot LO3 logo, from 1 (dots far apart) to 10 (close
''' together); the caller turns it into the dot spacing.
''' </summary>
Public Class frmDensity
    Inherits System.Windows.Forms.Form

    Private Globalizer As New NorteDor.CGlobalize
    Private nudDensity As New NumericUpDown
    Private btnOk As New Button
    Private btnCancel As New Button

    Public ReadOnly Property Density() As Integer
        Get
            Return CInt(nudDensity.Value)
        End Get
    End Property

    Public Sub New()
        Me.Text = Globalizer.GetString("LOGOEditor.btnDpD")
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterParent
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ClientSize = New Size(220, 80)
        nudDensity.SetBounds(10, 10, 200, 20)
        nudDensity.Minimum = 1
        nudDensity.Maximum = 10
        nudDensity.Value = 5
        btnOk.SetBounds(10, 45, 95, 25)
        btnOk.Text = Globalizer.GetString("btnOk")
        btnOk.DialogResult = DialogResult.OK
        btnCancel.SetBounds(115, 45, 95, 25)
        btnCancel.Text = Globalizer.GetString("btnCancel")
        btnCancel.DialogResult = DialogResult.Cancel
        Me.Controls.AddRange(New Control() {nudDensity, btnOk, btnCancel})
        Me.AcceptButton = btnOk
        Me.CancelButton = btnCancel
    End Sub
End Class
