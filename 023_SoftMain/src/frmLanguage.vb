' Language picker dialog that fills its combo box from the caller's array and preselects the first
' entry. OK or Enter copies the chosen index into SelectedLanguageIndex and sets DialogResult to
' OK, so callers read that property after the dialog returns.
Option Strict Off
Option Explicit On

Public Class frmLanguage

    Public Sub New(ByVal AvailableLanguages() As String)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        cmbLanguage.Items.Clear()
        cmbLanguage.BeginUpdate()
        cmbLanguage.Items.AddRange(AvailableLanguages)
        cmbLanguage.EndUpdate()
        ' An empty array leaves no item at index 0, so this assignment throws.
        cmbLanguage.SelectedIndex = 0
    End Sub

    Private iSelectedLanguageIndex As Integer
    Public Property SelectedLanguageIndex() As Integer
        Get
            Return iSelectedLanguageIndex
        End Get
        Set(ByVal Value As Integer)
            iSelectedLanguageIndex = Value
        End Set
    End Property

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.SelectedLanguageIndex = cmbLanguage.SelectedIndex
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Protected Overrides Function ProcessDialogKey(ByVal keyData As System.Windows.Forms.Keys) As Boolean
        If keyData = Keys.Enter Then
            btnOK.PerformClick()
            ' Returning True marks Enter as handled, so the base class does not process it again.
            Return True
        End If
        Return MyBase.ProcessDialogKey(keyData)
    End Function
End Class
