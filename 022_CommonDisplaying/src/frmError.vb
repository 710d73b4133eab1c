''' <summary>
''' Shows an error to the user: the constructor puts the caption, error text and block number into
''' the form and its labels, then turns the diagnostic and solution arrays into two text boxes with
''' one "-&gt;" line per entry.
''' </summary>
Public Class frmError

    Public Sub New(ByVal strCUName As String, ByVal strError As String, ByVal strDiagnostic() As String, ByVal strSolutions() As String, ByVal strBlockNumber As String)
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        Me.Text = strCUName
        Me.lblError.Text = strError
        Me.lblBlockNumber.Text = strBlockNumber
        Me.txtDiagnostic.Text = ""
        ' A non-null array needs at least one element, since index 0 is read before the loop.
        If Not strDiagnostic Is Nothing Then
            Me.txtDiagnostic.Text = "->" & strDiagnostic(0)
            Dim iCount As Integer
            ' With {"a","b"} this gives "->a", a line break, then "->b".
            For iCount = 1 To strDiagnostic.GetUpperBound(0)
                Me.txtDiagnostic.Text = Me.txtDiagnostic.Text & vbCrLf & "->" & strDiagnostic(iCount)
            Next
        End If
        Me.txtSolutions.Text = ""
        ' A Nothing array leaves the box empty.
        If Not strSolutions Is Nothing Then
            Me.txtSolutions.Text = "->" & strSolutions(0)
            Dim iCount As Integer
            For iCount = 1 To strSolutions.GetUpperBound(0)
                Me.txtSolutions.Text = Me.txtSolutions.Text & vbCrLf & "->" & strSolutions(iCount)
            Next
        End If
    End Sub

End Class
