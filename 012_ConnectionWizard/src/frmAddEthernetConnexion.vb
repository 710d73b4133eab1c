''' <summary>
''' Enters or edits one network connection for frmConnectionWizard. When modifying, the name is
''' the registry subkey the wizard reopens, so it can't be changed here.
''' </summary>
Public Class frmAddEthernetConnexion

    Dim Globalizer As New NorteDor.CGlobalize

    Public Sub New(ByVal bModify As Boolean)
        MyBase.New()
        Me.InitializeComponent()

        Me.Globalizer.Globalize(Me)
        Me.lblIPAddress.Text = Globalizer.GetString("IPAddress")
        txtMachineName.ReadOnly = bModify
    End Sub

    Public Property MachineName() As String
        Get
            Return txtMachineName.Text
        End Get
        Set(ByVal value As String)
            txtMachineName.Text = value
        End Set
    End Property

    Public Shadows Property Activated() As Boolean
        Get
            Return chkActive.Checked
        End Get
        Set(ByVal value As Boolean)
            chkActive.Checked = value
        End Set
    End Property

    Public Property IPAddress() As String
        Get
            Return txtIPAddress.Text
        End Get
        Set(ByVal value As String)
            txtIPAddress.Text = value
        End Set
    End Property

    Public Property Port() As String
        Get
            Return txtPort.Text
        End Get
        Set(ByVal value As String)
            txtPort.Text = value
        End Set
    End Property

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        ' An empty name would write the values into the Ethernet key itself.
        If MachineName.Trim = "" Then
            MsgBox(Strings.RES_CONNECTIONWZARD_WARNING1, MsgBoxStyle.Exclamation, Me.Text)
        Else
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

End Class
