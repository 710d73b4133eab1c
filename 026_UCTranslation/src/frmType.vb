' Single-line text entry dialog whose input length is capped by the constructor's maximum, with a
' caption and window title supplied by the caller. Labels are localized from the
' UCTranslation.Strings resources before the title and caption are assigned, so the caller's
' values take precedence. OK, or releasing Enter in the box, copies the text into TextEntered.
' Cancel leaves TextEntered unchanged, so callers should check DialogResult first.
Partial Public Class frmType

    Private m_strText As String
    Private Strings As System.Resources.ResourceManager = New System.Resources.ResourceManager("UCTranslation.Strings", System.Reflection.Assembly.GetExecutingAssembly)

    Public Property TextEntered() As String
        Get
            Return m_strText
        End Get
        Set(Value As String)
            m_strText = value
        End Set
    End Property

    Public Sub New(ByVal iMaxLength As Integer, Optional ByVal strVariableName As String = "", Optional ByVal strTitle As String = "")
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()


        txtText.MaxLength = iMaxLength

        SetInterfaceLanguage()

        Me.Text = strTitle
        lblV.Text = strVariableName
    End Sub

    Private Sub SetInterfaceLanguage()
        Dim Globalize As New NorteDor.CGlobalize()
        Globalize.Globalize(Strings, Me)
    End Sub
    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        m_strText = txtText.Text
        Me.DialogResult = DialogResult.OK
    End Sub
    Private Sub txtText_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtText.KeyUp
        If e.KeyCode = Keys.Enter Then
            btnOk.PerformClick()
        End If
    End Sub
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub
End Class
