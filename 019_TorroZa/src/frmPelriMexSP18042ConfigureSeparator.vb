''' <summary>
''' Shows a small dialog that edits one separator character through a text box, which Separator
''' reads and writes as a Char. OK closes with an OK result only when the box is non-empty, while
''' Cancel always closes with a Cancel result.
''' </summary>
Public Class frmPelriMexSP18042ConfigureSeparator

    Public Property Separator() As Char
        Get
            Return txtSeparator.Text
        End Get
        Set(ByVal value As Char)
            txtSeparator.Text = value
        End Set
    End Property

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If txtSeparator.Text <> "" Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
