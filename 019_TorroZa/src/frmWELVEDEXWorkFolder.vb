''' <summary>
''' Shows a dialog for choosing a work folder, whose text box Path reads and writes. The browse
''' button copies the folder browser's selection into that box only when the user confirms it. OK
''' and Cancel close the form with the matching result, so callers read Path after an OK result. The
''' browse handler is Protected Overridable, so a derived form can replace it.
''' </summary>
Public Class frmWELVEDEXWorkFolder
    Public Sub New()

        ' Cet appel est requis par le concepteur.
        InitializeComponent()

        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().

    End Sub

    Public Property Path() As String
        Get
            Return txtPath.Text
        End Get
        Set(ByVal value As String)
            txtPath.Text = value
        End Set
    End Property

    Protected Overridable Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click

        Dim brsFolder As New FolderBrowserDialog

        If brsFolder.ShowDialog = Windows.Forms.DialogResult.OK Then
            txtPath.Text = brsFolder.SelectedPath
        End If

    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
