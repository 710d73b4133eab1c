''' <summary>
''' Shows every character of a PO3 font as a picture with its code. With an empty path the
''' operator picks the font file when the form opens.
''' </summary>
Public Class frmPO3Viewer
    Inherits System.Windows.Forms.Form

    Private m_strFontPath As String
    Private CurrentFont As New CFontPO3
    Private WithEvents ListView As New System.Windows.Forms.ListView
    Private MyImageList As New System.Windows.Forms.ImageList
    Private PreviewWidth As Integer = 32
    Private PreviewHeight As Integer = 48

    Public Sub New(ByVal strFontPath As String)
        MyBase.New()
        m_strFontPath = strFontPath

        MyImageList.ImageSize = New Size(PreviewWidth, PreviewHeight)
        MyImageList.ColorDepth = ColorDepth.Depth8Bit
        ListView.Dock = DockStyle.Fill
        ListView.BackColor = Color.White
        ListView.LargeImageList = MyImageList
        Me.Controls.Add(ListView)
        Me.ClientSize = New Size(632, 485)
        Me.ShowInTaskbar = False
        Me.Text = "frmPO3Viewer"
    End Sub

    Private Sub frmPO3Viewer_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If m_strFontPath = "" Then
            Using dlg As New OpenFileDialog
                dlg.Filter = "PO3 (*.po3)|*.po3"
                If dlg.ShowDialog(Me) <> DialogResult.OK Then
                    Me.Close()
                    Exit Sub
                End If
                m_strFontPath = dlg.FileName
            End Using
        End If

        Me.Cursor = Cursors.WaitCursor
        CurrentFont.Load(m_strFontPath)
        Me.Text = CFontPO3.GetFontName(m_strFontPath)

        For Each Character As CCharacter In CurrentFont.Characters
            Dim bmp As New Bitmap(PreviewWidth, PreviewHeight)
            CurrentFont.GetImage(bmp, Character.Unicode_or_ASCII_code)
            ' The list keeps the picture itself until it is drawn, so it is not disposed here.
            MyImageList.Images.Add(bmp)
            ListView.Items.Add(CStr(Character.Unicode_or_ASCII_code), MyImageList.Images.Count - 1)
        Next
        Me.Cursor = Cursors.Default
    End Sub

End Class
