''' <summary>
''' First start: the user picks the interface language. LCID is the chosen culture's LCID,
''' read after OK.
''' </summary>
Public Class frmLanguage
    Inherits System.Windows.Forms.Form

    Friend WithEvents cmbLanguage As System.Windows.Forms.ComboBox
    Friend WithEvents btnOK As System.Windows.Forms.Button

    ' The languages of the Language menu (CCUControl), by culture name.
    Private ReadOnly strCultures() As String = {"fr", "en", "de", "es", "it", "da", "ro", "cs", "pl", "ru", "tr", "pt-BR", "ja", "zh-CN", "ko"}

    Public Sub New()
        cmbLanguage = New System.Windows.Forms.ComboBox
        btnOK = New System.Windows.Forms.Button
        cmbLanguage.DropDownStyle = ComboBoxStyle.DropDownList
        cmbLanguage.SetBounds(12, 12, 220, 21)
        btnOK.SetBounds(157, 45, 75, 23)
        btnOK.Text = "OK"
        For Each strCulture As String In strCultures
            cmbLanguage.Items.Add(New Globalization.CultureInfo(strCulture).NativeName)
        Next
        cmbLanguage.SelectedIndex = 1
        Text = "Language"
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterScreen
        ClientSize = New Size(244, 80)
        AcceptButton = btnOK
        Controls.Add(cmbLanguage)
        Controls.Add(btnOK)
    End Sub

    Public ReadOnly Property LCID() As Integer
        Get
            Return New Globalization.CultureInfo(strCultures(cmbLanguage.SelectedIndex)).LCID
        End Get
    End Property

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub
End Class
