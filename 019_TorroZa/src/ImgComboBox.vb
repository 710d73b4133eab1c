''' <summary>
''' A ComboBox whose items are painted by hand, each showing the image at the same index in the
''' assigned ImageList, left-aligned and vertically centred on a plain or AliceBlue background
''' depending on selection. Both the measure and draw handlers look images up by item index and set
''' the shared ItemHeight, so ImageList must be assigned and hold at least as many images as there
''' are items before any item is drawn.
''' </summary>
Public Class ImgComboBox
    Inherits System.Windows.Forms.ComboBox

#Region " Declarations "

    Private m_imgList As ImageList
    Public Property ImageList() As ImageList
        Get
            Return m_imgList
        End Get
        Set(ByVal Value As ImageList)
            m_imgList = Value
        End Set
    End Property

#End Region

#Region " Construction Destruction "

    'Constructor for container support
    Public Sub New(ByVal Container As System.ComponentModel.IContainer)
        ' Runs the parameterless constructor first so owner-draw setup happens before registering
        ' with the container.
        MyClass.New()
        Container.Add(Me)
    End Sub

    Public Sub New()
        MyBase.New()
        InitializeComponent()

        Me.DrawMode = DrawMode.OwnerDrawFixed
    End Sub

#End Region

#Region "Events"
    Private Sub ImageCombobox_DrawItem(ByVal sender As Object, _
            ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles MyBase.DrawItem

        If e.Index < 0 Then
            Exit Sub
        End If


        Dim g As Graphics = e.Graphics
        Dim selBrush As New SolidBrush(Color.AliceBlue)
        Dim normBrush As New SolidBrush(Me.BackColor)
        Dim thisImage As Image = _
                        Me.m_imgList.Images(e.Index)

        ' Rows are 10% taller than the image: a 16-pixel image gives CInt(17.6) = 18.
        Me.ItemHeight = CInt(thisImage.Height * 1.1)

        If (e.State And DrawItemState.Selected) = DrawItemState.Selected Then
            g.FillRectangle(selBrush, e.Bounds)
            ' Image sits at x = 5, centred vertically: Top 36, Height 18, image 16 gives y = 37;
            ' no item text is drawn.
            g.DrawImage(thisImage, (5), e.Bounds.Top + (e.Bounds.Height - thisImage.Height) \ 2)
        Else
            g.FillRectangle(normBrush, e.Bounds)
            g.DrawImage(thisImage, (5), e.Bounds.Top + (e.Bounds.Height - thisImage.Height) \ 2)
        End If

        ' Brushes are created on every draw, so they are disposed here each time.
        selBrush.Dispose()
        normBrush.Dispose()
        selBrush = Nothing
        normBrush = Nothing
    End Sub

    Private Sub ImageCombobox_MeasureItem(ByVal sender As Object, _
            ByVal e As System.Windows.Forms.MeasureItemEventArgs) Handles MyBase.MeasureItem

        If e.Index < 0 Then
            Exit Sub
        End If

        Dim thisImage As Image = _
                        Me.m_imgList.Images(e.Index)
        e.ItemHeight = CInt(thisImage.Height * 1.1)
        Me.ItemHeight = CInt(thisImage.Height * 1.1)
        e.ItemWidth = thisImage.Width
        ' The control takes the width of the last measured image.
        Me.Width = e.ItemWidth
    End Sub


#End Region

End Class
