' Shows a dialog for picking a "plt" logo file, loading it into a CPlt object and drawing a scaled
' preview in a picture box. An optional DotPerDot setting, with its level taken from a track bar,
' is applied to the loaded logo. Turning the setting off reloads the logo from disk. On OK the
' current logo is saved as "logo.tmp" in the selected folder, and FilePath then points to that
' copy.
Imports System.Drawing.Drawing2D

Imports TorroZa
Imports TFLogo

Public Class frmLogoDownload

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call
        Me.AcceptButton = btnOk
        Me.CancelButton = btnCancel
        ' The binding keeps the track bar enabled exactly while the check box is checked.
        Me.trbarDotPerDot.DataBindings.Add("Enabled", chkDotPerDot, "Checked")
        ' Controle Explorer :
        CtrlExplorer.InitialPath = "C:\"
        CtrlExplorer.MultiSelect = False
        CtrlExplorer.CurrentExtension = "plt"
        SetInterfaceLanguage()
    End Sub

    Private m_strFilePath As String
    Public ReadOnly Property FilePath() As String
        Get
            Return m_strFilePath
        End Get
    End Property

    Private CurrentLogo As CPlt

    Private Sub SetInterfaceLanguage()
        Dim MyService As New NorteDor.CGlobalize
        MyService.Globalize(Me)

    End Sub

    Private Sub CtrlExplorer_SelectedFileChanged() Handles CtrlExplorer.SelectedFileChanged
        ' Cas d'un dossier :
        If CtrlExplorer.SelectedFiles(0) = "" Then
            CurrentLogo = Nothing
            pctLogo.Image = Nothing
            Exit Sub
        End If

        ' Cas d'un fichier de logo :
        Dim strPath As String = CtrlExplorer.SelectedFolder & CtrlExplorer.SelectedFiles(0)
        Dim NewLogo As New CPlt
        ' The current logo and path change only on a successful load, so a failed load keeps the
        ' previous preview.
        If NewLogo.Load(strPath) Then
            m_strFilePath = strPath
            CurrentLogo = NewLogo
            If chkDotPerDot.Checked Then
                ' A newly loaded logo gets level 1 here, not the track bar's value.
                CurrentLogo.DotPerDot(1)
            End If
            RefreshLogoView()
        End If

    End Sub

    Private Sub RefreshLogoView()
        Dim nDeltaX As Integer
        Dim nDeltaY As Integer
        Dim bmpPreview As Bitmap

        ' The longer side fills the box. For example, XMax 200, YMax 100 and a 120x120 box give a
        ' 120x60 preview.
        If (CurrentLogo.XMax >= CurrentLogo.YMax) Then
            nDeltaX = pctLogo.Width
            nDeltaY = CInt(pctLogo.Height * (CurrentLogo.YMax / CurrentLogo.XMax))
        Else
            nDeltaX = CInt(pctLogo.Width * (CurrentLogo.XMax / CurrentLogo.YMax))
            nDeltaY = pctLogo.Height
        End If
        Me.Cursor = Cursors.WaitCursor
        bmpPreview = New Bitmap(nDeltaX, nDeltaY)
        CurrentLogo.GetPreview(bmpPreview, nDeltaX)
        ' The new image is assigned before the old one is disposed, so the box never holds a
        ' disposed image.
        Dim imgOld As Image = pctLogo.Image
        pctLogo.Image = bmpPreview
        If imgOld IsNot Nothing Then
            imgOld.Dispose()
        End If
        Me.Cursor = Cursors.Default

    End Sub

    Private Sub chkDotPerDot_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDotPerDot.CheckedChanged
        If CurrentLogo Is Nothing Then
            Exit Sub
        End If
        If chkDotPerDot.Checked Then
            CurrentLogo.DotPerDot(1)
            RefreshLogoView()
        Else
            ' Reloading from m_strFilePath undoes the DotPerDot change.
            If CurrentLogo.Load(m_strFilePath) Then
                RefreshLogoView()
            End If
        End If
    End Sub

    Private Sub trbarDotPerDot_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles trbarDotPerDot.MouseUp
        If CurrentLogo Is Nothing Then
            Exit Sub
        End If
        ' Applied only when the mouse button is released on the track bar.
        CurrentLogo.DotPerDot(trbarDotPerDot.Value)
        RefreshLogoView()
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        ' Without a loaded logo the dialog stays open.
        If m_strFilePath <> "" AndAlso CurrentLogo IsNot Nothing Then
            ' FilePath is replaced by the saved copy's path, so the caller receives "logo.tmp"
            ' rather than the chosen file.
            m_strFilePath = CtrlExplorer.SelectedFolder & "logo.tmp"
            CurrentLogo.SaveAs(m_strFilePath, True)
            Me.DialogResult = DialogResult.OK
        End If

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub

End Class
