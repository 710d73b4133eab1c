' Edits a five-column table that is stored as comma-separated lines in SN.txt in the application's
' startup folder. On load, the header row is labelled, then each line of the file fills one grid
' row, starting at row 1. Saving rewrites the whole file with only the rows whose five cells are
' all filled, then closes the form with OK.
Imports System.IO
Imports LameGrid
Public Class frmSN

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub frmBladesLength_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Row 0 holds the column titles, so the file's data starts at row 1.
        InitGrid()
        LoadSN()
    End Sub
#Region " SN data "
    Private Sub InitGrid()
        gdSN(0, 0).Text = "ZALNOLIA IPN"
        gdSN(0, 1).Text = "Alpha"
        gdSN(0, 2).Text = "Current Numeric"
        gdSN(0, 3).Text = "Value1"
        gdSN(0, 4).Text = "Value2"
        Dim iCtr As Integer
        For iCtr = 0 To gdSN.ColsCount - 1
            ' Splits the grid width evenly and takes 5 pixels off each column; for example, a
            ' 500-pixel grid with 5 columns gives 500/5-5 = 95 per column.
            gdSN.Col(iCtr).Width = CInt(gdSN.Width / gdSN.ColsCount - 5)
        Next
    End Sub
    Private Sub LoadSN()
        Dim strBuffer As String = Nothing
        Dim iCtr As String = 1
        Dim reader As StreamReader = New StreamReader(Application.StartupPath & "\SN.txt")
        strBuffer = reader.ReadLine()
        Do Until strBuffer Is Nothing
            ' Fields past the grid's last column are dropped. A short line leaves its remaining
            ' cells untouched, and a blank line still uses up a row.
            Dim resu() As String = strBuffer.Split(",".ToCharArray())
            Dim jCtr As Integer
            For jCtr = 0 To resu.GetUpperBound(0)
                If jCtr < gdSN.ColsCount Then
                    gdSN(iCtr, jCtr).Text = resu(jCtr)
                End If
            Next
            iCtr += 1
            strBuffer = reader.ReadLine
        Loop
        reader.Close()
    End Sub

    ''' <summary>
    ''' Rows with any empty cell fail this check, so btnSave_Click leaves them out of the file.
    ''' </summary>
    Private Function CheckValidLine(ByVal iIndex As Integer) As Boolean
        If gdSN(iIndex, 0).Text = "" OrElse gdSN(iIndex, 1).Text = "" OrElse gdSN(iIndex, 2).Text = "" _
            OrElse gdSN(iIndex, 3).Text = "" OrElse gdSN(iIndex, 4).Text = "" Then
            Return False
        End If
        Return True
    End Function


    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' False truncates the file, so any row that fails CheckValidLine is gone from SN.txt after
        ' saving.
        Dim writer As StreamWriter = New StreamWriter(Application.StartupPath & "\SN.txt", False)
        Dim iCtr As Integer
        ' Starts at 1 to skip the header row.
        For iCtr = 1 To gdSN.RowsCount - 1
            If CheckValidLine(iCtr) Then
                ' Order and comma separator must match the split in LoadSN.
                writer.WriteLine(gdSN(iCtr, 0).Text & "," & gdSN(iCtr, 1).Text _
                    & "," & gdSN(iCtr, 2).Text & "," & gdSN(iCtr, 3).Text & "," _
                    & gdSN(iCtr, 4).Text)
            End If
        Next
        writer.Close()
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Nothing is written, so edits made in the grid are discarded.
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

#End Region
End Class
