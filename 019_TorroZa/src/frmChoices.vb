' A popup picker that stacks the images of an ImageList in one column of square cells and lets the
' user choose one with the mouse or the Up/Down keys. Setting ImageList sizes the form and builds
' one clickable rectangle per image; Load, Paint and the input handlers all read those rectangles,
' so ImageList must be set before the form is shown. Mouse movement sets CurrentSelection and
' repaints only the old and new cells. Enter or a mouse click closes the form keeping the choice,
' and Escape restores the selection that was current when the form loaded.
Imports System.Windows.Forms

Public Class frmChoices

#Region "Private Variables"
    Private m_iImagesCount As Integer ' number of different images
    Private m_imgList As ImageList ' image list
    Private m_Strings() As String
    Private m_Rectangles() As Rectangle ' clickable areas

    ''' <summary>
    ''' Saved at Load so that Escape can undo any change made while the form was open.
    ''' </summary>
    Private m_iPreviousSelection As Integer ' index of selected image
    Private m_iCurrentSelection As Integer ' index of moused over image
    Private brushSelected As New SolidBrush(Color.Moccasin)
#End Region

#Region "Public Properties"
    Public WriteOnly Property ImageList() As ImageList
        Set(ByVal Value As ImageList)
            m_imgList = Value
            ' The count drives the form height and every loop over the cells, so it is taken from
            ' the list given here.
            m_iImagesCount = m_imgList.Images.Count
            ReDim m_Rectangles(m_iImagesCount - 1)
            CalculatePaths()
        End Set
    End Property
    Public WriteOnly Property Strings() As String()
        Set(ByVal Value As String())
            m_Strings = Value
        End Set
    End Property
    Public Property CurrentSelection() As Integer
        Get
            Return m_iCurrentSelection
        End Get
        Set(ByVal Value As Integer)
            m_iCurrentSelection = Value
        End Set
    End Property
#End Region

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#Region "Private Functions"
    ''' <summary>
    ''' Each cell is a square as wide as the form, and the form grows to hold all of them stacked.
    ''' For a 32-pixel-wide form with 3 images, the height becomes 96 and cell 1 is (1, 33, 31, 30).
    ''' The 1-pixel inset leaves thin gaps between cells.
    ''' </summary>
    Private Sub CalculatePaths()
        Dim x, y As Integer
        y = Me.Width
        Me.Height = y * m_iImagesCount

        Dim pt As Point = Me.PointToScreen(New Point(0, 0))

        For x = 0 To m_iImagesCount - 1
            m_Rectangles(x) = New Rectangle(1, (x * y) + 1, y - 1, y - 2)
        Next
    End Sub

#Region "Form Event Handlers"
    Private Sub frmChoices_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Set styles for smooth drawing
        Me.SetStyle(ControlStyles.ResizeRedraw, True)
        Me.SetStyle(ControlStyles.DoubleBuffer Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint, True)

        ' Puts the pointer at the centre of the current cell. With the cell above, X is CInt(31 /
        ' 2) = 16 and Y is 33 + 15 = 48.
        System.Windows.Forms.Cursor.Position = Me.PointToScreen(New Point(CInt(m_Rectangles(m_iCurrentSelection).Width / 2), CInt(m_Rectangles(m_iCurrentSelection).Top + (m_Rectangles(m_iCurrentSelection).Height / 2))))
        m_iPreviousSelection = m_iCurrentSelection
    End Sub

    Private Sub frmChoices_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        ' The highlight is filled first so that the image drawn next sits on top of it.
        e.Graphics.FillRectangle(brushSelected, m_Rectangles(m_iCurrentSelection))

        Dim x As Integer
        For x = 0 To m_iImagesCount - 1
            e.Graphics.DrawImage(m_imgList.Images(x), m_Rectangles(x))
        Next
    End Sub

    Private Sub frmChoices_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        Dim x As Integer

        ' Only the first cell containing the pointer is taken. In the 1-pixel gaps, no cell
        ' matches and the selection stays as it was.
        For x = 0 To m_iImagesCount - 1
            If m_Rectangles(x).Contains(e.X, e.Y) Then
                UpdateCurrentSelection(x)
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' The old cell is invalidated before the index changes, so that its highlight is erased. The
    ''' new cell is then invalidated so that it is drawn highlighted.
    ''' </summary>
    Private Sub UpdateCurrentSelection(ByVal i As Integer)

        Dim rgnRedraw As Rectangle
        rgnRedraw = m_Rectangles(m_iCurrentSelection)

        ' unhilite previously selected drawing
        Me.Invalidate(rgnRedraw)

        m_iCurrentSelection = i

        ' hilite new drawing
        rgnRedraw = m_Rectangles(m_iCurrentSelection)

        Me.Invalidate(rgnRedraw)
    End Sub

    Private Sub frmChoices_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' The keys only move the pointer to the centre of the neighbouring cell. The selection
        ' then changes through MouseMove when the pointer lands there. The bounds checks stop at
        ' the first and last cells.
        Select Case e.KeyCode
            Case Keys.Up
                If m_iCurrentSelection > 0 Then
                    System.Windows.Forms.Cursor.Position = Me.PointToScreen(New Point(CInt(m_Rectangles(m_iCurrentSelection - 1).Width / 2), CInt(m_Rectangles(m_iCurrentSelection - 1).Top + (m_Rectangles(m_iCurrentSelection - 1).Height / 2))))
                End If
            Case Keys.Down
                If m_iCurrentSelection < m_iImagesCount - 1 Then
                    System.Windows.Forms.Cursor.Position = Me.PointToScreen(New Point(CInt(m_Rectangles(m_iCurrentSelection + 1).Width / 2), CInt(m_Rectangles(m_iCurrentSelection + 1).Top + (m_Rectangles(m_iCurrentSelection + 1).Height / 2))))
                End If
        End Select

    End Sub

    ''' <summary>
    ''' Enter keeps the current selection; Escape puts back the one saved at Load.
    ''' </summary>
    Private Sub frmChoices_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        Select Case e.KeyChar
            Case Convert.ToChar(13)
                Me.Close()
            Case Convert.ToChar(27)
                m_iCurrentSelection = m_iPreviousSelection
                Me.Close()
        End Select
    End Sub

    Private Sub frmChoices_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDown
        ' Any click ends the picker, keeping the cell under the pointer as the selection.
        MyBase.Dispose()
    End Sub

    Private Sub frmChoices_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Disposed
        brushSelected.Dispose()
    End Sub

#End Region

#End Region
End Class
