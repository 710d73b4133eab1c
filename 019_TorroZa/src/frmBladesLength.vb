' Loads the comma-separated BLADES.txt from the application's startup folder into a five-column
' grid when the form opens, and rewrites that file on save. On load, InitGrid must run first to
' label header row 0 and size the columns; LoadBladesLength then fills one grid row per file line,
' starting at row 1. Save writes back only the rows whose five cells all have text, then closes
' with OK. Cancel closes with Cancel and does not touch the file.
Option Strict On
Option Explicit On 

Imports CommonStructure

Public Class frmBladesLength

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub frmBladesLength_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call InitGrid()
        Call LoadBladesLength()
    End Sub

    Private Sub InitGrid()
        Dim iIndex As Integer

        gdBladesLength.Cell(0, 0).Text = "ZALNOLIA IPN"
        gdBladesLength.Cell(0, 1).Text = "Minimum value"
        gdBladesLength.Cell(0, 2).Text = "Maximum value"
        gdBladesLength.Cell(0, 3).Text = "Master"
        gdBladesLength.Cell(0, 4).Text = "Tolerance"

        For iIndex = 0 To gdBladesLength.ColsCount - 1
            ' Each column gets an equal share of the grid width, less 5 pixels; for example, a
            ' width of 500 with 5 columns gives 95 per column.
            gdBladesLength.Col(iIndex).Width = CInt((gdBladesLength.Width / gdBladesLength.ColsCount) - 5)
        Next
    End Sub

    Private Sub LoadBladesLength()
        Dim iLine As Double
        Dim SRReader As System.IO.StreamReader
        Dim sLine As String = Nothing
        Dim iPos As Integer
        Dim sSplitLine() As String


        ' Row 0 holds the headers, so file lines start at row 1.
        iLine = 1
        SRReader = New System.IO.StreamReader(Application.StartupPath & "\BLADES.txt")
        sLine = SRReader.ReadLine

        Do Until sLine Is Nothing
            sSplitLine = sLine.Split(CChar(","))
            For iPos = 0 To sSplitLine.GetUpperBound(0)
                ' Fields beyond the fifth are dropped, and a short line leaves its remaining cells
                ' unchanged.
                If iPos < gdBladesLength.ColsCount Then
                    gdBladesLength.Cell(CInt(iLine), iPos).Text = sSplitLine(iPos)
                End If
            Next

            iLine = iLine + 1
            sLine = SRReader.ReadLine
        Loop

        SRReader.Close()

    End Sub

    ''' <summary>
    ''' A row counts as valid only when all five cells have text; a partly filled row is skipped on
    ''' save.
    ''' </summary>
    Private Function CheckValidLine(ByVal iIndex As Integer) As Boolean
        If gdBladesLength.Cell(iIndex, 0).Text = "" OrElse gdBladesLength.Cell(iIndex, 1).Text = "" _
            OrElse gdBladesLength.Cell(iIndex, 2).Text = "" OrElse gdBladesLength.Cell(iIndex, 3).Text = "" _
            OrElse gdBladesLength.Cell(iIndex, 4).Text = "" Then

            Return False
        End If

        Return True
    End Function

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' False makes the writer overwrite the file instead of appending, so rows rejected by
        ' CheckValidLine are removed from it.
        Dim SWWriter As New System.IO.StreamWriter(Application.StartupPath & "\BLADES.txt", False)
        Dim iIndex As Integer

        For iIndex = 1 To gdBladesLength.RowsCount - 1
            If CheckValidLine(iIndex) Then
                SWWriter.WriteLine(gdBladesLength.Cell(iIndex, 0).Text & "," & _
                gdBladesLength.Cell(iIndex, 1).Text & "," & _
                gdBladesLength.Cell(iIndex, 2).Text & "," & _
                gdBladesLength.Cell(iIndex, 3).Text & "," & _
                gdBladesLength.Cell(iIndex, 4).Text)
            End If
        Next

        SWWriter.Close()

        DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
