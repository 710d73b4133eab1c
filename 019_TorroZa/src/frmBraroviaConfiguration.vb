''' <summary>
''' Edits a dialog's worth of settings: one folder path in a text box and a list of folders in a
''' list box, both seeded from the BraroviaStruct given to the constructor. The form never writes
''' back into that struct. Callers read the edited values through the two read-only properties once
''' the dialog returns OK.
''' </summary>
Public Class frmBraroviaConfiguration
    ''' <summary>
    ''' Shared by browse and add, so add opens at the last chosen path.
    ''' </summary>
    Private fbd As New FolderBrowserDialog

    Public ReadOnly Property MarkingFilesFolder() As String
        Get
            Return txtMarkingFilesFolder.Text
        End Get
    End Property
    Public ReadOnly Property EtiquFoldersList() As ListBox
        Get
            ' Returns the live control, so callers read its current items directly.
            Return lbEtiquFileFolders
        End Get
    End Property

    Public Sub New(ByVal BraroviaParameters As CommonStructure.BraroviaStruct)


        ' Cet appel est requis par le Concepteur Windows Form.
        InitializeComponent()

        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().

        txtMarkingFilesFolder.Text = BraroviaParameters.MarkingFilesFolder
        ' A null list leaves the box empty instead of reaching AddRange.
        If BraroviaParameters.EtiquFileFolders IsNot Nothing Then
            lbEtiquFileFolders.Items.AddRange(BraroviaParameters.EtiquFileFolders)
        End If

    End Sub

    Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        fbd.SelectedPath = txtMarkingFilesFolder.Text
        If fbd.ShowDialog = Windows.Forms.DialogResult.OK Then
            txtMarkingFilesFolder.Text = fbd.SelectedPath
        End If
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        If fbd.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' No duplicate check, so one folder can be listed twice.
            lbEtiquFileFolders.Items.Add(fbd.SelectedPath)
        End If
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        ' AndAlso skips the prompt when nothing is selected (index -1).
        If lbEtiquFileFolders.SelectedIndex >= 0 AndAlso MsgBox("Etes-vous sûr de vouloir supprimer ce dossier ?", MsgBoxStyle.YesNo, "Suppression") = MsgBoxResult.Yes Then
            lbEtiquFileFolders.Items.RemoveAt(lbEtiquFileFolders.SelectedIndex)
        End If
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        ' Set before Close so the caller's ShowDialog returns OK.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
