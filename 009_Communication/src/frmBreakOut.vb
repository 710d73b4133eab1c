' Shows rich text in a window pinned along the bottom of the primary screen, with menu commands to
' clear, select, copy, save as RTF, zoom and print the text. The print, preview and page setup
' dialogs all use one PrintDocument, linked in the constructor, so page settings carry over to
' preview and printing. Printing pages through the text using icheckPrint: BeginPrint resets it,
' and each PrintPage prints from that offset and keeps the returned offset as the next page's
' start.
Partial Public Class frmBreakOut
    ''' <summary>
    ''' Character offset where the next printed page begins.
    ''' </summary>
    Dim icheckPrint As Integer

    ''' <summary>
    ''' Whole-number copy (1, 2 or 4) of the zoom last chosen from the menu; only the zoom handlers
    ''' set it.
    ''' </summary>
    Public iZoom As Integer

    Public Sub New(ByVal strCUName As String)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        Me.Text = strCUName
        ' Keeps the window above other windows, including the one that opened it.
        Me.TopMost = True

        PrintDialog.Document = Me.PrintDocument
        PrintPreviewDialog.Document = Me.PrintDocument
        PageSetupDialog.Document = Me.PrintDocument

    End Sub

    Private Sub mnuClearAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuClearAll.Click
        rchtxtDialog.ResetText()
    End Sub
    Private Sub mnuSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSelectAll.Click
        rchtxtDialog.SelectAll()
    End Sub
    Private Sub mnuClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuClose.Click
        ' Dispose closes and releases the form, so this instance cannot be shown again.
        Me.Dispose()
    End Sub
    Private Sub mnuSaveAs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSaveAs.Click

        Dim SaveFileDialog1 As New System.Windows.Forms.SaveFileDialog()
        With SaveFileDialog1
            .Filter = "rtf File (*.rtf)|*.rtf"
        End With
        SaveFileDialog1.ShowDialog()

        ' Cancelling the dialog leaves FileName empty, so nothing is written.
        If SaveFileDialog1.FileName <> "" Then
            rchtxtDialog.SaveFile(SaveFileDialog1.FileName)

        End If
        SaveFileDialog1.Dispose()
    End Sub

    Private Sub mnuCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCopy.Click
        ' With no selection, the clipboard keeps its current contents.
        If rchtxtDialog.SelectedText <> "" Then
            System.Windows.Forms.Clipboard.SetDataObject(rchtxtDialog.SelectedText)
        End If
    End Sub

    Private Sub mnuZoom100_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuZoom100.Click
        ' The checks are set by hand so that exactly one zoom item appears checked.
        Me.mnuZoom100.Checked = True
        Me.mnuZoom200.Checked = False
        Me.mnuZoom400.Checked = False
        Me.rchtxtDialog.ZoomFactor = 1.0
        Me.iZoom = 1
    End Sub
    Private Sub mnuZoom200_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuZoom200.Click
        Me.mnuZoom100.Checked = False
        Me.mnuZoom200.Checked = True
        Me.mnuZoom400.Checked = False
        Me.rchtxtDialog.ZoomFactor = 2.0
        Me.iZoom = 2
    End Sub
    Private Sub mnuZoom400_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuZoom400.Click
        Me.mnuZoom100.Checked = False
        Me.mnuZoom200.Checked = False
        Me.mnuZoom400.Checked = True
        Me.rchtxtDialog.ZoomFactor = 4.0
        Me.iZoom = 4
    End Sub

    Private Sub mnuPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPrint.Click
        If PrintDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
            PrintDocument.Print()
        End If
    End Sub
    Private Sub PrintDocument_BeginPrint(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument.BeginPrint
        ' Preview raises BeginPrint as well, so each print or preview starts again from the first
        ' character.
        Me.icheckPrint = 0
    End Sub
    Private Sub PrintDocument_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument.PrintPage
        ' With 5000 characters, if the first page ends at offset 2100, the next page prints from
        ' 2100; this continues until the offset reaches TextLength.
        icheckPrint = rchtxtDialog.Print(icheckPrint, rchtxtDialog.TextLength, e)
        If icheckPrint < rchtxtDialog.TextLength Then
            e.HasMorePages = True
        Else
            e.HasMorePages = False
        End If
    End Sub

    Private Sub mnuPrintPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPrintPreview.Click
        PrintPreviewDialog.ShowDialog()
    End Sub

    Private Sub mnuPageSetUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPageSetUp.Click
        PageSetupDialog.ShowDialog()
    End Sub
    Private Sub frmBreakOut_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Spans the full working-area width as a 340-pixel strip whose bottom edge meets the
        ' working area's bottom.
        Me.Width = Screen.PrimaryScreen.WorkingArea.Width
        Me.Left = 0
        Me.Height = 340
        Me.Top = Screen.PrimaryScreen.WorkingArea.Height - Me.Height

    End Sub
End Class
