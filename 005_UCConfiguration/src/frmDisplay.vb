''' <summary>
''' Shows a preview of every character in a font file. The constructor stores the path and sets up
''' an image list with 32 by 48 cells and 4-bit colour. The Load handler reads the font and then
''' calls RefreshListView. That method draws each character into a bitmap, adds the bitmap to the
''' image list and adds a list item that points at that image.
''' </summary>
Public Class frmDisplay

    Public Sub New(strFontPath As String)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Initialization
        m_strFontPath = strFontPath
        Me.AcceptButton = btnOk

        'Provide our own ImageList to access/free it in whichever order we want.
        MyImageList = New System.Windows.Forms.ImageList
        MyImageList.ImageSize = New Size(PreviewWidth, PreviewHeight)
        MyImageList.ColorDepth = ColorDepth.Depth4Bit

        ListView.Enabled = False

    End Sub

#Region "Declarations"
    Private MyImageList As System.Windows.Forms.ImageList
    Private PreviewWidth As Integer = 32
    Private PreviewHeight As Integer = 48

    Private CurrentFont As New ValsaRia.CFontPO2
    ''' <summary>
    ''' While this flag is set, RefreshListView returns at once, so no preview is drawn from a
    ''' half-loaded font.
    ''' </summary>
    Private bLoadingFont As Boolean = False
    Private m_strFontPath As String
#End Region

#Region "Methods"

    Private Sub RefreshListView()
        If MyImageList Is Nothing Then Exit Sub
        If bLoadingFont Then Exit Sub

        Me.Cursor = Cursors.WaitCursor
        ' The list and its images are cleared together so item indices and image indices stay
        ' aligned.
        ListView.Clear()
        MyImageList.Images.Clear()

        ListView.LargeImageList = MyImageList

        Dim CurrentChar As Integer
        ' The codes run from the first character up to CharsCount characters later. For example, a
        ' first code of 32 with 96 characters covers codes 32 to 127.
        For CurrentChar = CurrentFont.CodeASCIIpremiercaractere To CurrentFont.CodeASCIIpremiercaractere + CurrentFont.CharsCount - 1
            Dim bmp As New Bitmap(PreviewWidth, PreviewHeight)
            CurrentFont.GetImage(bmp, CurrentChar, False)
            MyImageList.Images.Add(bmp)
            bmp.Dispose()
            ' The image index is the code minus the first code, which matches the order the images
            ' were added: code 32 uses image 0.
            ListView.Items.Add(CStr(CurrentChar), CurrentChar - CurrentFont.CodeASCIIpremiercaractere)
        Next

        Me.Cursor = Cursors.Default

    End Sub


#End Region

#Region "Events Subs"

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub frmDisplay_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        bLoadingFont = True
        ' The list stays disabled until the font has been read.
        CurrentFont.Load(m_strFontPath)
        ListView.Enabled = True
        Me.Text = CurrentFont.FontFilename
        bLoadingFont = False
        RefreshListView()
    End Sub

#End Region

End Class
