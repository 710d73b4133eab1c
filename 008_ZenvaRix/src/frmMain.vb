' A file-picker dialog: the user picks a folder in a shell tree, and a list view shows its .lo3 or
' .plt files, optionally with thumbnails drawn by CLO3 or CPlt. Selecting an item shows its size,
' and double-clicking stores the full path and closes the dialog with DialogResult OK. The
' bLoading and bCancel flags coordinate re-entrant refreshes, since the fill loop calls
' Application.DoEvents and user events can arrive mid-fill.
Imports TFLogo
Imports System.IO
Public Class frmMain
    Dim Logo As New CPlt
    Dim LogoLO3 As New CLO3
    Dim MemEditIndex As Integer
    Dim bCancel As Boolean
    Dim bLoading As Boolean
    ''' <summary>
    ''' Thumbnail edge length in pixels, passed to GetPreview and used as the image list size.
    ''' </summary>
    Dim PreviewSize As Short = 150
    ''' <summary>
    ''' Picks the extension FillListBox searches: True for *.lo3 and False for *.plt.
    ''' </summary>
    Dim bLO3 As Boolean = True
    Public sFilename As String = ""
    ''' <summary>
    ''' "lo3" or "plt" hides the other format's radio button; any other value shows both.
    ''' </summary>
    Sub New(ByVal strFormat As String)
        MyBase.New()
        InitializeComponent()
        Dim sGroups() As String = {"lo3", "plt"}
        ImageList2.ImageSize = New System.Drawing.Size(PreviewSize + 1, PreviewSize + 1)
        Select Case strFormat
            Case "lo3"
                rdbPlt.Visible = False
            Case "plt"
                rdbLo3.Visible = False
            Case Else
                rdbLo3.Visible = True
                rdbPlt.Visible = True
        End Select
    End Sub
    Public Property GetFileName() As String
        Get
            Return sFilename
        End Get
        Set(ByVal Value As String)
            sFilename = Value
        End Set
    End Property
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Rebuilds the culture with the same LCID as a writable instance so its NumberFormat can
        ' be changed, then forces "." as the decimal separator for number formatting and parsing
        ' on this thread.
        Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo(System.Threading.Thread.CurrentThread.CurrentCulture.LCID, True)
        Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator = "."
        Threading.Thread.CurrentThread.CurrentUICulture = System.Threading.Thread.CurrentThread.CurrentCulture
        bLoading = False
    End Sub

    Private Sub FillListBox()
        ' A virtual shell folder has no usable file system path, so the list is simply emptied.
        If Not (ShellTreeView1.SelectedFolder.IsFileSystem AndAlso Directory.Exists(ShellTreeView1.SelectedFolder.FileSystemPath)) Then
            ImageList2.Images.Clear()
            ListView1.Items.Clear()
            ListView1.Refresh()
            Return
        End If
        ' Marks a fill in progress so RefreshListbox can request cancellation instead of nesting a
        ' second fill. Edit and Simplify stay disabled until the fill finishes.
        bLoading = True
        btnEdit.Enabled = False
        btnSimplify.Enabled = False
        ImageList2.Images.Clear()
        ListView1.Items.Clear()
        ListView1.Refresh()
        Dim iFile As Integer
        ListView1.LargeImageList = ImageList2
        ListView1.LargeImageList.ImageSize = New System.Drawing.Size(PreviewSize, PreviewSize)
        If bLO3 Then
            Dim sList() As String
            Try
                sList = Directory.GetFiles(ShellTreeView1.SelectedFolder.FileSystemPath, "*.lo3")
            Catch ex As Exception
                btnEdit.Enabled = True
                btnSimplify.Enabled = True
                bLoading = False
                MessageBox.Show(ex.Message)
                Return
            End Try
            If chkPreview.Checked Then
                ListView1.LargeImageList = ImageList2
            Else
                ListView1.LargeImageList = Nothing
            End If
            For iFile = 0 To UBound(sList)
                If chkPreview.Checked Then
                    ' With previews on, a file that fails to load is left out of the list
                    ' entirely. Without previews, every matching file is listed.
                    If LogoLO3.Load(sList(iFile)) Then
                        Dim bmp As New Bitmap(1, 1)
                        LogoLO3.GetPreview(bmp, PreviewSize)
                        ImageList2.Images.Add(bmp)
                        ' Once its handle exists the list keeps a copy; before that it keeps bmp.
                        If ImageList2.HandleCreated Then bmp.Dispose()
                        ' The index Count - 1 ties the item to the bitmap that was just added.
                        ListView1.Items.Add(Path.GetFileName(sList(iFile)), ImageList2.Images.Count - 1)
                    End If
                Else
                    ListView1.Items.Add(Path.GetFileName(sList(iFile)))
                End If
                ' Keeps the UI responsive during long folders. A handler run here may call
                ' RefreshListbox, which sets bCancel and ends this loop early.
                Application.DoEvents()
                If bCancel Then Exit For
            Next
        Else
            Dim sList() As String
            Try
                sList = Directory.GetFiles(ShellTreeView1.SelectedFolder.FileSystemPath, "*.plt")
            Catch ex As Exception
                btnEdit.Enabled = True
                btnSimplify.Enabled = True
                bLoading = False
                MessageBox.Show(ex.Message)
                Return
            End Try
            If chkPreview.Checked Then
                ListView1.LargeImageList = ImageList2
            Else
                ListView1.LargeImageList = Nothing
            End If
            For iFile = 0 To UBound(sList)
                If chkPreview.Checked Then
                    If Logo.Load(sList(iFile)) Then
                        Dim bmp As New Bitmap(1, 1)
                        Logo.GetPreview(bmp, PreviewSize)
                        ImageList2.Images.Add(bmp)
                        If ImageList2.HandleCreated Then bmp.Dispose()
                        ListView1.Items.Add(Path.GetFileName(sList(iFile)), ImageList2.Images.Count - 1)
                    End If
                Else
                    ListView1.Items.Add(Path.GetFileName(sList(iFile)))
                End If
                Application.DoEvents()
                If bCancel Then Exit For
            Next
        End If
        btnEdit.Enabled = True
        btnSimplify.Enabled = True
        bLoading = False
    End Sub

    ''' <summary>
    ''' Example: during a fill of folder A, the user selects folder B. The nested call only sets
    ''' bCancel and returns. The outer fill then exits its loop, and this Do loop sees bCancel,
    ''' clears it and fills B.
    ''' </summary>
    Private Sub RefreshListbox()
        If bLoading Then
            bCancel = True
            Return
        End If
        Do
            bCancel = False
            FillListBox()
        Loop While bCancel
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    Private Sub chkPreview_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPreview.CheckedChanged
        ' Only checking the box triggers a refresh. After unchecking, the current list stays until
        ' the next refresh.
        If chkPreview.Checked Then RefreshListbox()
    End Sub

    Private Sub ListView1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.SelectedIndexChanged
        If ListView1.SelectedItems.Count > 0 Then
            sFilename = ShellTreeView1.SelectedFolder.FileSystemPath + "\" + ListView1.SelectedItems.Item(0).Text
            ' The file is opened only to read its length, which is shown in octets.
            Dim fFile As FileStream = File.Open(sFilename, FileMode.Open, FileAccess.Read)
            lblFileSize.Text = fFile.Length.ToString & " octets"
            fFile.Close()
        End If

    End Sub

    Private Sub frmMain_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
    End Sub

    Private Sub ListView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick
        ' This assumes an item is selected when the double-click fires.
        sFilename = ShellTreeView1.SelectedFolder.FileSystemPath + "\" + ListView1.SelectedItems.Item(0).Text
        ' Collapses doubled backslashes, for example "C:\" + "\" + "a.lo3" becomes "C:\a.lo3". The
        ' first two characters are skipped so a leading "\\" of a network path survives.
        sFilename = sFilename.Substring(0, 2) + sFilename.Substring(2).Replace("\\", "\")
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub rdbPlt_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbPlt.CheckedChanged
        ' Both radio handlers derive bLO3 from rdbPlt alone, so the result does not depend on
        ' which event fires.
        bLO3 = Not rdbPlt.Checked
        RefreshListbox()
    End Sub

    Private Sub rdbLo3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbLo3.CheckedChanged
        bLO3 = Not rdbPlt.Checked
        RefreshListbox()
    End Sub

    Private Sub ShellTreeView1_SelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShellTreeView1.SelectionChanged
        RefreshListbox()
    End Sub
End Class
