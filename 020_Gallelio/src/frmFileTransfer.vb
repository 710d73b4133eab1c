Option Explicit On
Public Class frmFileTransfer

    Private m_CCUControl As CCUControl

    Public Sub New(ByVal CCUControl As CCUControl)

        InitializeComponent()
        'langue 
        SetInterfaceLanguage()

        m_CCUControl = CCUControl

        m_CCUControl.Enabled = False
        ' Both stay disabled until this dialog's Closed handler runs.
        m_CCUControl.ParentForm.Enabled = False
    End Sub

    Public Sub SetInterfaceLanguage()
        ' set the language of the form
        Dim myGlobalize As New NorteDor.CGlobalize() ' to set language for treatements done once time (too long in form load)
        myGlobalize.Globalize(Me)
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Runs on every close, not only Cancel, so the panel and its parent window get enabled again.
    ''' </summary>
    Private Sub frmFileTransfer_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
        'Permettre à nouveau l'accès au menu Schema
        m_CCUControl.Enabled = True
        m_CCUControl.ParentForm.Enabled = True

    End Sub
End Class
