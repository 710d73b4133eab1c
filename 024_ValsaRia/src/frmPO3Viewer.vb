''' <summary>
''' Shows every character of a PO3 font as a small picture. Opened with a font file, or with ""
''' to choose one with the Open button.
''' </summary>
Public Class frmPO3Viewer

    Private m_strFontPath As String
    Private CurrentFont As CFontPO3

    Public Sub New(ByVal strFontPath As String)
        InitializeComponent()
        m_strFontPath = strFontPath
    End Sub

    Private Sub ShowFont(ByVal strFontPath As String)
        Dim NewFont As New CFontPO3
        Try
            NewFont.Load(strFontPath)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
            Exit Sub
        End Try
        CurrentFont = NewFont
        m_strFontPath = strFontPath
        Me.Text = IO.Path.GetFileName(strFontPath) & " - " & CFontPO3.GetFontName(strFontPath).Trim

        Me.Cursor = Cursors.WaitCursor
        lstvChars.Items.Clear()
        imglstChars.Images.Clear()
        For Each Character As CCharacterPO3 In CurrentFont.Characters
            Dim bmp As New Bitmap(imglstChars.ImageSize.Width, imglstChars.ImageSize.Height)
            CurrentFont.GetImage(bmp, Character.Unicode_or_ASCII_code)
            ' The list keeps the picture itself until it is drawn, so it is not disposed here.
            imglstChars.Images.Add(bmp)
            lstvChars.Items.Add(Character.Unicode_or_ASCII_code & " " & ChrW(Character.Unicode_or_ASCII_code), imglstChars.Images.Count - 1)
        Next
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub frmPO3Viewer_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If m_strFontPath <> "" Then ShowFont(m_strFontPath)
    End Sub

    Private Sub btnOpen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOpen.Click
        Using dlg As New OpenFileDialog
            dlg.Filter = "PO3 (*.po3)|*.po3"
            If m_strFontPath <> "" Then dlg.InitialDirectory = IO.Path.GetDirectoryName(m_strFontPath)
            If dlg.ShowDialog(Me) = DialogResult.OK Then ShowFont(dlg.FileName)
        End Using
    End Sub

End Class
