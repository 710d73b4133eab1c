''' <summary>
''' Dialog that edits a comment text: the marking file's comments, or a block's label. The text
''' is kept only when the dialog closes with OK. iMaxLength limits the text (-1: no limit).
''' </summary>
Public Class frmComments
    Inherits System.Windows.Forms.Form

    Private ReadOnly txtComments As New TextBox

    Public Sub New(ByVal strComments As String, ByVal bReadOnly As Boolean, ByVal iMaxLength As Integer)
        Me.Text = "Comments"
        Me.StartPosition = FormStartPosition.CenterParent
        Me.MinimizeBox = False
        Me.MaximizeBox = False
        Me.ClientSize = New Size(400, 220)
        txtComments.Multiline = True
        txtComments.ScrollBars = ScrollBars.Vertical
        txtComments.SetBounds(10, 10, 380, 160)
        txtComments.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right Or AnchorStyles.Bottom
        If iMaxLength > 0 Then txtComments.MaxLength = iMaxLength
        txtComments.Text = strComments
        txtComments.ReadOnly = bReadOnly
        Dim btnOk As New Button
        btnOk.Text = "OK"
        btnOk.DialogResult = DialogResult.OK
        btnOk.SetBounds(200, 180, 90, 28)
        btnOk.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        Dim btnCancel As New Button
        btnCancel.Text = "Cancel"
        btnCancel.DialogResult = DialogResult.Cancel
        btnCancel.SetBounds(300, 180, 90, 28)
        btnCancel.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        Me.Controls.Add(txtComments)
        Me.Controls.Add(btnOk)
        Me.Controls.Add(btnCancel)
        Me.CancelButton = btnCancel
    End Sub

    Public ReadOnly Property Comments() As String
        Get
            Return txtComments.Text
        End Get
    End Property

End Class
