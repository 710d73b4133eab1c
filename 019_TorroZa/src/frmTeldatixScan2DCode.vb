''' <summary>
''' Dialog of the TELDATIX ON52095 marking cycle: before each marking the operator scans (or
''' types) the four values read from the part's 2D code: facility, year, month and whether the
''' part is new or recertified. The marking file hands them to the unit's variables 0 to 3.
''' </summary>
Public Class frmTeldatixScan2DCode
    Inherits System.Windows.Forms.Form

    Private ReadOnly txtValues(3) As TextBox

    Public Sub New()
        Dim strLabels() As String = {"Facility", "Year", "Month", "New / Recert"}
        Me.Text = "2D code"
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterParent
        Me.MinimizeBox = False
        Me.MaximizeBox = False
        Me.ClientSize = New Size(320, 190)
        For i As Integer = 0 To 3
            Dim lbl As New Label
            lbl.Text = strLabels(i)
            lbl.SetBounds(12, 15 + i * 32, 100, 20)
            txtValues(i) = New TextBox
            txtValues(i).SetBounds(120, 12 + i * 32, 185, 22)
            Me.Controls.Add(lbl)
            Me.Controls.Add(txtValues(i))
        Next
        Dim btnOk As New Button
        btnOk.Text = "OK"
        btnOk.DialogResult = DialogResult.OK
        btnOk.SetBounds(120, 150, 90, 28)
        Dim btnCancel As New Button
        btnCancel.Text = "Cancel"
        btnCancel.DialogResult = DialogResult.Cancel
        btnCancel.SetBounds(215, 150, 90, 28)
        Me.Controls.Add(btnOk)
        Me.Controls.Add(btnCancel)
        Me.AcceptButton = btnOk
        Me.CancelButton = btnCancel
    End Sub

    Public ReadOnly Property Facility() As String
        Get
            Return txtValues(0).Text
        End Get
    End Property

    Public ReadOnly Property Year() As String
        Get
            Return txtValues(1).Text
        End Get
    End Property

    Public ReadOnly Property Month() As String
        Get
            Return txtValues(2).Text
        End Get
    End Property

    Public ReadOnly Property NewOrRecert() As String
        Get
            Return txtValues(3).Text
        End Get
    End Property

End Class
