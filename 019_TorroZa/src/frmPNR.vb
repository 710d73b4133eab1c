' Edits a two-column table kept in PNR.txt beside the executable. On load, the grid gets its
' headings and equal column widths, then each comma-separated file line fills one row. Save
' refuses any complete row holding a comma, then rewrites the file from complete rows and closes
' with OK; Cancel closes without writing.
Imports System.IO
Imports LameGrid

Public Class frmPNR

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#Region " Membres privées "

#End Region

#Region " Constructeur "

#End Region

#Region " Méthodes privées "
    Private Sub InitGrid()

        gdPNR.Cell(0, 0).Text = "ZALNOLIA IPN"
        gdPNR.Cell(0, 1).Text = "PNR"
        Dim i As Int32
        For i = 0 To gdPNR.ColsCount - 1
            ' Each column gets the grid width split evenly, less 15; for example, a width of 400
            ' with 2 columns gives 185 each.
            gdPNR.Col(i).Width = gdPNR.Width / gdPNR.ColsCount - 15
        Next

    End Sub

    Private Sub LoadPNR()
        Dim sLine As String = Nothing
        ' Row 0 holds the headings from InitGrid, so file lines start at row 1; the value goes
        ' through CInt when used as an index.
        Dim iRow As String = 1
        Dim sEachLine() As String
        Dim oS As StreamReader = New StreamReader(System.Windows.Forms.Application.StartupPath & "\PNR.txt")
        sLine = oS.ReadLine()
        While Not sLine Is Nothing
            sEachLine = sLine.Split(","c)
            Dim i As Int32
            For i = 0 To sEachLine.GetUpperBound(0)
                ' Extra fields are dropped, so "A,B,C" on a two-column grid fills only A and B.
                If i < gdPNR.ColsCount Then
                    gdPNR.Cell(CInt(iRow), i).Text = sEachLine(i)
                End If
            Next
            iRow += 1
            sLine = oS.ReadLine()
        End While
        oS.Close()
    End Sub

    ''' <summary>
    ''' A row counts only when both cells are non-empty, so half-filled rows are left out of the
    ''' saved file.
    ''' </summary>
    Private Function CheckValidLine(ByVal iIndex As Int32) As Boolean
        If gdPNR.Cell(iIndex, 0).Text = "" OrElse gdPNR.Cell(iIndex, 1).Text = "" Then
            Return 0
        Else
            Return 1
        End If
    End Function
#End Region

#Region " Méthodes publiques "

#End Region

    Private Sub frmPNR_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        InitGrid()
        LoadPNR()


    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim i As Int32
        ' The comma check runs before the writer is opened, so a refusal leaves PNR.txt untouched.
        For i = 1 To gdPNR.RowsCount - 1
            If CheckValidLine(i) = True AndAlso (InStr(gdPNR.Cell(i, 0).Text, ",") > 0 OrElse InStr(gdPNR.Cell(i, 1).Text, ",") > 0) Then
                MessageBox.Show("A cell contains a comma, which PNR.txt cannot hold. Remove it before saving.")
                Return
            End If
        Next
        ' False overwrites the file, so only rows passing CheckValidLine remain.
        Dim oS As StreamWriter = New StreamWriter(System.Windows.Forms.Application.StartupPath & "\PNR.txt", False)
        For i = 1 To gdPNR.RowsCount - 1
            If CheckValidLine(i) = True Then
                ' Cells holding a comma were refused above, since a reload splits at each comma.
                oS.WriteLine(gdPNR.Cell(i, 0).Text & "," & gdPNR.Cell(i, 1).Text)
            End If
        Next
        oS.Close()
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub
End Class
