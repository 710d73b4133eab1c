Imports CommonStructure

''' <summary>
''' Virtual machine choice of the versions up to 2.03: the no-connection dialog without the
''' connection wizard option. Retry is offered only when bRetry is set; OK builds the machine.
''' </summary>
Public Class frmMachine
    Inherits frmNoConnections

    Public Sub New(ByVal pApplicationParameters As ApplicationParameters, ByVal bRetry As Boolean)
        MyBase.New(pApplicationParameters, "")
        Me.rbConnectionsConfig.Visible = False
        Me.rbRetry.Visible = bRetry
    End Sub

    Public Property Message() As String
        Get
            Return Me.lblMessage.Text
        End Get
        Set(ByVal value As String)
            Me.lblMessage.Text = value
        End Set
    End Property
End Class
