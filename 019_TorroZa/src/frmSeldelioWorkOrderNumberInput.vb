''' <summary>
''' A dialog that asks for a work-order number. WON is filled only when OK is clicked or Enter is
''' pressed in txtWON, and Cancel closes the dialog without changing WON.
''' </summary>
Public Class frmSeldelioWorkOrderNumberInput

    Private strWON As String
    Public ReadOnly Property WON() As String
        Get
            Return strWON
        End Get
    End Property

    ''' <exclude/>
    Public Sub New()

        'Cet appel est requis par le Concepteur Windows Form.
        InitializeComponent()

        'Ajoutez une initialisation quelconque après l'appel InitializeComponent().

    End Sub

    Private Sub frmSeldelioWorkOrderNumberInput_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.txtWON.Focus()
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        ' Copied only here, so after Cancel WON keeps whatever value it had before.
        strWON = Me.txtWON.Text
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub txtWON_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtWON.KeyDown
        ' Enter runs the same code as the OK button.
        If e.KeyValue = Keys.Enter Then btnOk_Click(sender, e)
    End Sub
End Class
