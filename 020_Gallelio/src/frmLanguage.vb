''' <summary>
''' First start: the user picks the interface language. LCID is the chosen culture's LCID,
''' read after OK.
''' </summary>
Public Class frmLanguage
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' A DropDownList combo, so the user can only pick one of the listed items and cannot type free
    ''' text.
    ''' </summary>
    Friend WithEvents cmbLanguage As System.Windows.Forms.ComboBox
    Friend WithEvents btnOK As System.Windows.Forms.Button

    ' The languages of the Language menu (CCUControl), with the LCIDs its GetCultureLCID gives.
    Private ReadOnly iLCIDs() As Integer = {1036, 2057, 1031, 3082, 1040, 1030, 1048, 1029, 1045, 1049, 1055, 1046, 1041, 2052, 1042}
    ''' <summary>
    ''' Parallel to iLCIDs by index: strCultures(i) gives the text shown for item i and iLCIDs(i)
    ''' the value LCID returns for it. Both arrays must keep the same order and length (15 each).
    ''' For example, index 1 pairs "en-GB" with 2057.
    ''' </summary>
    Private ReadOnly strCultures() As String = {"fr-FR", "en-GB", "de-DE", "es-ES", "it-IT", "da-DK", "ro-RO", "cs-CZ", "pl-PL", "ru-RU", "tr-TR", "pt-BR", "ja-JP", "zh-CN", "ko-KR"}

    Public Sub New()
        cmbLanguage = New System.Windows.Forms.ComboBox
        cmbLanguage.Name = "cmbLanguage"
        btnOK = New System.Windows.Forms.Button
        btnOK.Name = "btnOK"
        cmbLanguage.DropDownStyle = ComboBoxStyle.DropDownList
        cmbLanguage.SetBounds(12, 12, 220, 21)
        btnOK.SetBounds(157, 45, 75, 23)
        btnOK.Text = "OK"
        ' Items are added in strCultures order, so a combo index equals the array index used by
        ' LCID. Each item shows the culture's NativeName, the name in its own language.
        For Each strCulture As String In strCultures
            cmbLanguage.Items.Add(New Globalization.CultureInfo(strCulture).NativeName)
        Next
        ' Preselects index 1, so pressing Enter straight away gives iLCIDs(1), which is 2057.
        cmbLanguage.SelectedIndex = 1
        Text = "Language"
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterScreen
        ClientSize = New Size(244, 80)
        AcceptButton = btnOK
        Controls.Add(cmbLanguage)
        Controls.Add(btnOK)
    End Sub

    ''' <summary>
    ''' Indexes iLCIDs by the combo's selection, which the constructor set and the list style keeps
    ''' to an existing item.
    ''' </summary>
    Public ReadOnly Property LCID() As Integer
        Get
            Return iLCIDs(cmbLanguage.SelectedIndex)
        End Get
    End Property

    ''' <summary>
    ''' The form has no CancelButton. Setting DialogResult to OK is what closes a modal ShowDialog
    ''' with OK.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub
End Class
