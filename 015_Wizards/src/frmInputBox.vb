Public Class frmInputBox

    Private m_strTextEntered As String

    Public Property TextEntered As String
        Get
            Return m_strTextEntered
        End Get
        Set(value As String)
            m_strTextEntered = value
        End Set
    End Property

	Public Sub New(Optional ByVal strInitialText As String = "")
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        txtText.Text = strInitialText
        ' The controls must exist before their captions are translated.
        SetInterfaceLanguage()
	End Sub

    Private Sub SetInterfaceLanguage()
        'Translates the user interface elements according to the actual user language
        'call to the globalization class
        Dim Globalize As New NorteDor.CGlobalize
        Globalize.Globalize(Me)
    End Sub

	Private Sub btnOk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOk.Click
        ' Only OK copies the text. Cancel leaves TextEntered unchanged.
        m_strTextEntered = txtText.Text
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' btnOk has TabIndex 0, so without this the initial focus lands on the button.
    ''' </summary>
    Private Sub frmInputBox_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtText.Select()
    End Sub


    ''' <summary>
    ''' KeyPreview is set in the designer, so keys typed in the text box arrive here too. KeyData
    ''' must match exactly, so Shift+Enter is ignored.
    ''' </summary>
    Private Sub frmInputBox_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        Select Case e.KeyData
            Case System.Windows.Forms.Keys.Enter
                btnOk.PerformClick()
            Case System.Windows.Forms.Keys.Escape
                btnCancel.PerformClick()
        End Select
    End Sub
End Class
