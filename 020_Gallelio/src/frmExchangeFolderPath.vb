''' <summary>
''' The exchange folder scanned for marking files: Path is shown on opening and read back
''' after OK.
''' </summary>
Public Class frmExchangeFolderPath
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' txtPath is the only place the path is kept: the Path property reads and writes its Text
    ''' directly, so there is no separate field to keep in step with it.
    ''' </summary>
    Friend WithEvents txtPath As System.Windows.Forms.TextBox
    Friend WithEvents btnBrowse As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button

    ''' <summary>
    ''' Builds the controls in code. OK and Cancel carry DialogResult values, so a click closes a
    ''' modal ShowDialog with that result and needs no handler. AcceptButton and CancelButton make
    ''' Enter and Esc do the same.
    ''' </summary>
    Public Sub New()
        txtPath = New System.Windows.Forms.TextBox
        txtPath.Name = "txtPath"
        btnBrowse = New System.Windows.Forms.Button
        btnBrowse.Name = "btnBrowse"
        btnOK = New System.Windows.Forms.Button
        btnOK.Name = "btnOK"
        btnCancel = New System.Windows.Forms.Button
        btnCancel.Name = "btnCancel"
        txtPath.SetBounds(12, 12, 330, 20)
        btnBrowse.SetBounds(348, 10, 30, 23)
        btnBrowse.Text = "..."
        btnOK.SetBounds(222, 45, 75, 23)
        btnOK.Text = "OK"
        btnOK.DialogResult = Windows.Forms.DialogResult.OK
        btnCancel.SetBounds(303, 45, 75, 23)
        btnCancel.Text = "Cancel"
        btnCancel.DialogResult = Windows.Forms.DialogResult.Cancel
        Text = "Exchange folder"
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterParent
        ClientSize = New Size(390, 80)
        AcceptButton = btnOK
        CancelButton = btnCancel
        Controls.AddRange(New Control() {txtPath, btnBrowse, btnOK, btnCancel})
    End Sub

    ''' <summary>
    ''' Returns whatever the text box holds when it is read, including an empty or hand-typed
    ''' string. Nothing here checks that the folder exists.
    ''' </summary>
    Public Property Path() As String
        Get
            Return txtPath.Text
        End Get
        Set(ByVal value As String)
            txtPath.Text = value
        End Set
    End Property

    ''' <summary>
    ''' Seeds the folder browser with the current text so it opens at that folder. The text box
    ''' changes only when the browser returns OK.
    ''' </summary>
    Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        Dim dlg As New FolderBrowserDialog
        dlg.SelectedPath = txtPath.Text
        If dlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then txtPath.Text = dlg.SelectedPath
    End Sub
End Class
