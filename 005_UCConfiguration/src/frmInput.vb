''' <summary>
''' Dialog that edits a single line of text, starting from an optional initial value. OK copies the
''' text box into TextInput. Cancel leaves TextInput at its initial value or at the value last
''' assigned.
''' </summary>
Public Class frmInput

    Public Sub New(Optional ByVal strInitialText As String = "")
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Internationalization
        SetInterfaceLanguage()

        m_strTextInput = strInitialText
        Me.txtInput.Text = m_strTextInput
        ' Gives the text box focus so the user can type at once.
        Me.txtInput.Select()

    End Sub

#Region "Declarations"
    Private m_strTextInput As String

#End Region

#Region "Properties"
    Public Property TextInput() As String
        Get
            Return m_strTextInput
        End Get
        Set(ByVal value As String)
            m_strTextInput = value
        End Set
    End Property

#End Region

#Region "Methods"
    Private Sub SetInterfaceLanguage()

        Dim objGlobalizer As New NorteDor.CGlobalize
        objGlobalizer.Globalize(Me)

    End Sub


#End Region

#Region "Events Subs"
    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        ' The typed text is committed only here, so a cancelled dialog returns the old value.
        m_strTextInput = Me.txtInput.Text
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub


#End Region

End Class
