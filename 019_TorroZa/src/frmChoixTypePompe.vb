' Shows a dialog where the user picks a pump type, taken from the last folder name of each
' configured label-file folder, and exposes the choice through TypePompe. The form closes with one
' of three results: OK for a normal choice, Cancel once the supervisor password matches, and Abort
' when quitting is confirmed. The constructor fills the combo box and disables OK when no folder
' is configured. The supervisor button toggles the password box and re-enables OK. Pressing Enter
' in the combo or password box clicks OK.
Imports CommonStructure.BraroviaStruct
Public Class frmChoixTypePompe

    Dim m_BraroviaParams As CommonStructure.BraroviaStruct
    Dim strPassword As String

    Public ReadOnly Property TypePompe() As String
        Get
            Return cmbPompes.Text
        End Get
    End Property

    Public Sub New(ByVal BraroviaParams As CommonStructure.BraroviaStruct, ByVal Pwd As String)

        ' Cet appel est requis par le concepteur.
        InitializeComponent()

        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().
        m_BraroviaParams = BraroviaParams

        ' The expected supervisor password, compared with the typed text in btnOk_Click.
        strPassword = Pwd

        cmbPompes.Items.Clear()

        If m_BraroviaParams.EtiquFileFolders Is Nothing OrElse m_BraroviaParams.EtiquFileFolders.Length = 0 Then
            'Nom du dossier ciblé par le path du fichier de dernière étiquette mis à jour par le programme pompe ..
            btnOk.Enabled = False
            MsgBox("Aucun dossier contenant un fichier 'etiqu.txt' n'est configuré." & Chr(13) & "Merci de passer en mode superviseur", MsgBoxStyle.Information, "Impossible de lancer le cycle")
        Else
            Dim strType As String = ""
            Dim CptCar As Integer = 1
            Dim I As Integer

            btnOk.Enabled = True


            For I = 0 To m_BraroviaParams.EtiquFileFolders.GetUpperBound(0)
                ' Walks backwards from the last character and prepends each one until a backslash
                ' is met. For example, "C:\Data\P12" yields "P12", a path ending in "\" yields an
                ' empty entry, and a path with no backslash yields the whole string.
                While CptCar <= m_BraroviaParams.EtiquFileFolders(I).Length AndAlso m_BraroviaParams.EtiquFileFolders(I).Substring(m_BraroviaParams.EtiquFileFolders(I).Length - CptCar, 1) <> "\"
                    strType = m_BraroviaParams.EtiquFileFolders(I).Substring(m_BraroviaParams.EtiquFileFolders(I).Length - CptCar, 1) & strType
                    CptCar = CptCar + 1
                End While
                cmbPompes.Items.Add(strType)
                ' Resets the counter and buffer so the next folder is scanned from its own end.
                CptCar = 1
                strType = ""
            Next

            ' The list has one entry per array element and this branch runs only when the array is
            ' non-empty, so index 0 exists.
            cmbPompes.SelectedIndex = 0

        End If

    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        If txtPassword.Visible = False Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        Else
            ' In supervisor mode, a matching password returns Cancel rather than OK, which lets
            ' the caller tell supervisor entry apart from a pump choice.
            If txtPassword.Text = strPassword Then
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
                Me.Close()
            Else
                MsgBox("Mot de passe incorrect !", vbInformation, btnSuperviseur.Text)
            End If
        End If
    End Sub

    Private Sub btnSuperviseur_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSuperviseur.Click
        If txtPassword.Visible = False Then
            txtPassword.Visible = True
            txtPassword.Text = ""
            txtPassword.Focus()
            btnOk.Enabled = True
            btnSuperviseur.Text = "Annuler"
        Else
            txtPassword.Visible = False
            txtPassword.Text = ""
            ' Restores the same enable rule that the constructor applied once supervisor mode is
            ' left.
            btnOk.Enabled = Not (m_BraroviaParams.EtiquFileFolders Is Nothing OrElse m_BraroviaParams.EtiquFileFolders.Length = 0)
            btnSuperviseur.Text = "Mode superviseur"
        End If

    End Sub

    Private Sub btnQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnQuit.Click
        If MsgBox("Etes-vous sur de vouloir quitter le T500W ?", vbYesNo, btnQuit.Text) = vbYes Then
            Me.DialogResult = Windows.Forms.DialogResult.Abort
            Me.Close()
        End If
    End Sub

    Private Sub cmbPompes_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbPompes.KeyDown
        If e.KeyData = Keys.Enter Then
            btnOk.PerformClick()
        End If
    End Sub

    Private Sub txtPassword_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPassword.KeyDown
        If e.KeyData = Keys.Enter Then
            btnOk.PerformClick()
        End If
    End Sub
End Class
