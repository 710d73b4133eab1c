''' <summary>
''' Asks for a number in a numeric up-down. OK, or Enter in that control, stores the value as a
''' string in Number and closes with OK.
''' </summary>
Public Class frmLogoFontNumber
    Private strNumber As String
    Private Globalizer As New NorteDor.CGlobalize

    Public ReadOnly Property Number() As String
        Get
            Return strNumber
        End Get
    End Property

    Public Sub New()

        ' Cet appel est requis par le concepteur.
        InitializeComponent()

        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().
        Globalizer.Globalize(Me)

    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Number stays Nothing unless OK is clicked.
        strNumber = nudNumber.Value.ToString
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub nudNumber_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles nudNumber.KeyDown
        If e.KeyData = System.Windows.Forms.Keys.Enter Then
            btnOK.PerformClick()
        End If
    End Sub

End Class
