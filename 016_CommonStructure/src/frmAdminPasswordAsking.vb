' Dialog that either collects a password or checks one. Built with an empty AdminPwd, OK accepts
' any text and returns it through Pwd. Built with a password, OK closes with DialogResult.OK only
' when the typed text matches; otherwise it shows a message and stays open. A Pwd value set before
' the form loads fills the text box, and Enter and Escape act as OK and Cancel.
Imports NorteDor
Public Class frmAdminPasswordAsking

#Region " Variables Publiques "

    ''' <summary>
    ''' In checking mode OK leaves this value unchanged, so it does not hold the typed text.
    ''' </summary>
    Public Property Pwd() As String
        Get
            Return m_Pwd
        End Get
        Set(ByVal Value As String)
            m_Pwd = Value
        End Set
    End Property

#End Region

#Region " Variables Privées "

    Private m_Pwd As String
    Private strAdminPassword As String

    Private Globalizer As New CGlobalize
#End Region

    Public Sub New(Optional ByVal AdminPwd As String = "", Optional ByVal strTitle As String = "")
        MyBase.New()

        'Cet appel est requis par le Concepteur de formulaires Windows Form.
        InitializeComponent()

        strAdminPassword = AdminPwd
        ' An empty title keeps the designer's caption.
        If strTitle <> "" Then Me.Text = strTitle

    End Sub

#Region " Comportements Privés "

    Private Sub frmAdminPasswordAsking_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtPwd.Text = m_Pwd
    End Sub

    Private Sub bntOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bntOk.Click
        ' If there's no admin password, return current text
        If strAdminPassword = "" Then
            m_Pwd = txtPwd.Text
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        Else
            'Check if current text is equal to admin password
            If txtPwd.Text = strAdminPassword Then
                Me.DialogResult = System.Windows.Forms.DialogResult.OK
                Me.Close()
            Else
                ' The form stays open for another try, and the message text comes from Globalizer
                ' under the key WrongPassword.
                MsgBox(Me.Globalizer.GetString("WrongPassword"), MsgBoxStyle.Information, Me.Text)
            End If
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub txtPwd_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPwd.KeyDown
        ' PerformClick runs the button handlers, so the same rules apply as for a mouse click.
        If e.KeyData = Keys.Enter Then
            Me.bntOk.PerformClick()
        End If
        If e.KeyData = Keys.Escape Then
            Me.btnCancel.PerformClick()
        End If
    End Sub

#End Region

End Class
