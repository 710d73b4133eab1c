' Small localized form that shows an information message: callers set the label text through the
' write-only Info property, and Load translates the form's controls through Globalizer.
Imports System.Windows.Forms
Public Class frmMarkingFileNameReading

    Dim Globalizer As New NorteDor.CGlobalize

    Public WriteOnly Property Info() As String
        Set(ByVal value As String)
            lblInfo.Text = value
        End Set
    End Property

    Private Sub frmMarkingFileNameReading_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call SetInterfaceLanguage()
    End Sub

    Private Sub SetInterfaceLanguage()
        Call Globalizer.Globalize(Me)
    End Sub

End Class
