Imports CommonStructure
Imports NorteDor

Public Class frmFileTransfer

    Private m_CCUControl As CCUControl

    ''' <summary>
    ''' Disables the given control and its parent form while this window is open, so the user cannot
    ''' act on them during the transfer.
    ''' </summary>
    Public Sub New(ByVal CCUControl As CCUControl)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        SetInterfaceLanguage()
        m_CCUControl = CCUControl
        m_CCUControl.Enabled = False
        m_CCUControl.ParentForm.Enabled = False
    End Sub

    Sub SetInterfaceLanguage()
        Dim Globalizer As New CGlobalize
        Globalizer.Globalize(Me)
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Closing by Cancel or any other way re-enables the control and its parent form that the
    ''' constructor disabled.
    ''' </summary>
    Private Sub frmFileTransfer_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        m_CCUControl.Enabled = True
        m_CCUControl.ParentForm.Enabled = True
    End Sub

End Class
