''' <summary>
''' Enters or edits one serial connection for frmConnectionWizard. When modifying, the name is
''' the registry subkey the wizard reopens, so it can't be changed here.
''' </summary>
Public Class frmAddRS232Connexion

    Dim Globalizer As New NorteDor.CGlobalize

    Public Sub New(ByVal bModify As Boolean)
        MyBase.New()
        Me.InitializeComponent()

        Globalizer.GlobalizeForm(Strings.ResourceManager, Me)
        ' Item index = stored parity code: 0 none, 1 odd, 2 even.
        cboParity.Items.AddRange(New Object() {Globalizer.GetString("None"), Globalizer.GetString("Odd"), Globalizer.GetString("Even")})
        cboParity.SelectedIndex = 0
        cboDataBits.SelectedIndex = 0
        cboStopBits.SelectedIndex = 0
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

    Public Property COM_Port() As String
        Get
            Return cboCommPort.Text
        End Get
        Set(ByVal value As String)
            cboCommPort.Text = value
        End Set
    End Property

    Public Property Baud_Rate() As String
        Get
            Return cboBaudRate.Text
        End Get
        Set(ByVal value As String)
            cboBaudRate.Text = value
        End Set
    End Property

    Public Property Parity() As Integer
        Get
            Return cboParity.SelectedIndex
        End Get
        Set(ByVal value As Integer)
            cboParity.SelectedIndex = value
        End Set
    End Property

    Public Property DataBits() As Integer
        Get
            Return CInt(cboDataBits.Text)
        End Get
        Set(ByVal value As Integer)
            cboDataBits.SelectedItem = value.ToString
        End Set
    End Property

    Public Property StopBits() As Integer
        Get
            Return CInt(cboStopBits.Text)
        End Get
        Set(ByVal value As Integer)
            cboStopBits.SelectedItem = value.ToString
        End Set
    End Property

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        ' An empty name would write the values into the RS232 key itself; the port and baud rate
        ' are read back as numbers when the connection is opened.
        If MachineName.Trim = "" Then
            MsgBox(Strings.RES_ADDRS232CONNEXION_WARNING1, MsgBoxStyle.Exclamation, Me.Text)
        ElseIf Not IsNumeric(COM_Port) OrElse Not IsNumeric(Baud_Rate) Then
            MsgBox(Strings.RES_ADDRS232CONNEXION_WARNING2, MsgBoxStyle.Exclamation, Me.Text)
        Else
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

End Class
