' Shows a dialog for picking a font file in an explorer control filtered by a caller-chosen
' extension, and previews each character of that font as an image. Selecting a file loads it into
' CurrentFont, stores the combined path in FilePath and puts the font's file name in the title. It
' then calls RefreshListFontView, which rebuilds the image list and the list items together. OK
' and Cancel only set DialogResult, so the caller reads FilePath afterwards. The preview check box
' shows or hides the list and resizes the form to fit.
Imports System.Drawing.Image
Imports System.ComponentModel

Imports TorroZa
Imports ValsaRia

Public Class frmDownload

    ''' <summary>
    ''' strExtension defaults to "*" and is passed to the explorer as its filter.
    ''' </summary>
    Public Sub New(Optional ByVal strExtension As String = "*")
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call
        Me.AcceptButton = btnOk
        Me.CancelButton = btnCancel

        MyImageList = New ImageList
        ' Image size must equal the 32x48 bitmaps drawn in RefreshListFontView.
        MyImageList.ImageSize = New System.Drawing.Size(PreviewWidth, PreviewHeight)
        MyImageList.ColorDepth = ColorDepth.Depth4Bit
        ' Stays disabled until a font file has been loaded.
        ListView.Enabled = False

        ' Controle Explorer :
        CtrlExplorer.InitialPath = "C:\"
        CtrlExplorer.MultiSelect = False
        CtrlExplorer.CurrentExtension = strExtension
        m_Extension = strExtension

        SetInterfaceLanguage()
    End Sub

    Private m_Extension As String

    Private MyImageList As ImageList
    Private PreviewWidth As Integer = 32
    Private PreviewHeight As Integer = 48
    Private CurrentFont As New ValsaRia.CFontPO2
    Private bLoadingFont As Boolean = False

    Private Sub SetInterfaceLanguage()
        Dim MyService As New NorteDor.CGlobalize
        MyService.Globalize(Me)

    End Sub

    Private m_strFilePath As String
    Public ReadOnly Property FilePath() As String
        Get
            Return m_strFilePath
        End Get
    End Property

    Private Sub RefreshListFontView()
        If MyImageList Is Nothing Then Exit Sub
        ' Skips rendering while CurrentFont is part-way through a load.
        If bLoadingFont Then Exit Sub

        'Create and load the images from existing image files
        Dim bmpPreview As Bitmap
        Dim nCharCode As Integer

        Me.Cursor = Cursors.WaitCursor
        ListView.Clear()
        MyImageList.Images.Clear()
        ListView.LargeImageList = MyImageList

        ' With a first code of 32 and a CharsCount of 95, this draws codes 32 to 126 into image
        ' indices 0 to 94.
        For nCharCode = CurrentFont.CodeASCIIpremiercaractere To CurrentFont.CodeASCIIpremiercaractere + CurrentFont.CharsCount - 1

            bmpPreview = New Bitmap(PreviewWidth, PreviewHeight)
            CurrentFont.GetImage(bmpPreview, nCharCode, False)
            MyImageList.Images.Add(bmpPreview)
            bmpPreview.Dispose()

            ' Création de l'item :
            ListView.Items.Add(CStr(nCharCode), nCharCode - CurrentFont.CodeASCIIpremiercaractere)

        Next
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub CtrlExplorer_SelectedFileChanged() Handles CtrlExplorer.SelectedFileChanged
        ' Cas d'un dossier :
        If CtrlExplorer.SelectedFiles(0) = "" Then
            ListView.Clear()
            Exit Sub
        End If

        ' Cas d'un fichier de polices :
        m_strFilePath = CtrlExplorer.SelectedFolder & CtrlExplorer.SelectedFiles(0)
        bLoadingFont = True
        CurrentFont.Load(m_strFilePath)
        ListView.Enabled = True
        Me.Text = CurrentFont.FontFilename
        bLoadingFont = False
        RefreshListFontView()

    End Sub

    Private Sub chkPreview_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkPreview.CheckedChanged
        Dim tmpSize As Drawing.Size

        tmpSize = Me.ClientSize
        ListView.Visible = chkPreview.Checked

        ' The buttons go below the list or up to its top, and the form height becomes the button
        ' bottom plus a 10-pixel margin.
        If chkPreview.Checked Then
            btnOk.Top = ListView.Top + ListView.Height
        Else
            btnOk.Top = ListView.Top
        End If
        btnCancel.Top = btnOk.Top
        tmpSize.Height = btnOk.Top + btnOk.Height + 10
        Me.ClientSize = tmpSize

    End Sub

End Class
