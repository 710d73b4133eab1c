Imports System
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Drawing.Drawing2D
''' <summary>
''' Owner-drawn picker: the left 65% shows the selected image, and the right part is a button that
''' opens frmChoices.
''' </summary>
Public Class CMidalinCombobox

    Public Sub New()
        MyBase.New()

        Me.InitializeComponent()

    End Sub

    ' ----------------------------- PRIVATE MEMBERS ------------------------------------

    Private m_bGotFocus As Boolean   ' A boolean to track whether we have focus
    Private m_FocusBrush As SolidBrush = _
        New SolidBrush(Color.Lavender) ' Brush used to draw the focus around rectangles
    Private XSep As Integer  ' Width of the separation between the image and the combobox button
    Private m_BlackPen As Pen = New Pen(Color.Black, 1)  ' Pen to use to draw rectangle
    Private m_LargeBlackPen As Pen = New Pen(Color.Black, 2)
    ' Pen to use to draw rectangles if we have the button pushed
    Private m_ArrowRectangle As Rectangle  ' Rectangle bounding the area of the combobox button
    Private m_ImageRectangle As Rectangle     ' Rectangle bounding the area of the image
    Private m_FocusRectangle As Rectangle    ' Rectangle for the focus
    Private m_Rectangles As Rectangle()    ' to hold location of rectangles
    Private m_TrianglePath As Drawing2D.GraphicsPath

    Private m_iTempSelected As Integer   ' integer to hold selected image
    Private brushSelected As SolidBrush = New SolidBrush(Color.White)
    ' Brush to draw background on popup window
    Private m_imgList As ImageList  ' imagelist to use for our images

    Private m_Strings() As String   ' array of strings

    ' ---------------------------END PRIVATE MEMBERS ------------------------------------

    ' ***************PROPERTY FOR SETTING IMAGE LIST ****************

    Public WriteOnly Property ImageList() As ImageList
        'used internally to pass imagelist
        Set(ByVal Value As ImageList)
            m_imgList = Value
        End Set
    End Property
    Public WriteOnly Property Strings() As String()
        'used internally to pass strings
        Set(ByVal Value As String())
            m_Strings = Value
        End Set
    End Property

    ' *******************UPDATED EVENT THAT CLIENT SHOULD RESPOND TO ************

    Public Delegate Sub TypeSelectedEventHandler(ByVal strType As String)
    Public Event TypeSelected As TypeSelectedEventHandler

    Public Property CurrentType() As String
        Get
            ' This throws if Strings was never set, or after CurrentType was given a value not in
            ' Strings (index -1).
            Return Me.m_Strings(Me.m_iTempSelected)
        End Get
        Set(ByVal Value As String)
            ' Array.IndexOf gives -1 for an unknown value; OnPaint then draws no image.
            Me.m_iTempSelected = System.Array.IndexOf(Me.m_Strings, Value)
            Me.Invalidate()
        End Set
    End Property



    Private Sub CalculatePaths()

        Dim ArrowPoints(3) As System.Drawing.Point

        ' This method is called to calculate the various regions for the control
        ' we call it whenever our size changed.

        ' Get the width of our image rectangle
        XSep = CInt(Me.Width * 0.65)

        ' Now define rectangle for image
        m_ImageRectangle = New Rectangle(0, 0, XSep, Me.Height - 1) ' define rectangle for image portion
        m_FocusRectangle = New Rectangle(1, 1, XSep - 1, Me.Height - 2)    ' rectangle to let us draw focus!
        m_ArrowRectangle = New Rectangle(XSep, 0, Me.Width - XSep - 1, Me.Height - 1)
        ' The fourth point repeats the first so the line path closes the triangle. At 52x32 the
        ' points are (38,8), (43,20) and (48,8).
        ArrowPoints(0) = New System.Drawing.Point(XSep + 4, 8)
        ArrowPoints(1) = New System.Drawing.Point(CInt((Me.Width - XSep - 4) / 2 + XSep + 2), Me.Height - 12)
        ArrowPoints(2) = New System.Drawing.Point(Me.Width - 4, 8)
        ArrowPoints(3) = New System.Drawing.Point(XSep + 4, 8)
        If m_TrianglePath IsNot Nothing Then m_TrianglePath.Dispose()
        m_TrianglePath = New Drawing2D.GraphicsPath
        m_TrianglePath.AddLines(ArrowPoints)
    End Sub

    ' *************** PROTECTED METHODS THAT WE OVERRIDE (TO HANDLE EVENTS) ***************************

    Protected Overrides Sub OnResize(ByVal e As EventArgs)
        ' Called every time our control is resized
        ' This happens b4 the form loads too
        CalculatePaths()       ' get new paths
        Invalidate()                ' redraw everything
    End Sub

    ''' <summary>
    ''' The selection is reset to 0 on load, replacing any CurrentType set before the control
    ''' loaded.
    ''' </summary>
    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        ' Called when the form is loading
        ' set some flags so we can do our own drawing as opposed to base class
        SetStyle(ControlStyles.ResizeRedraw, True)
        ' UserPaint with AllPaintingInWmPaint leaves all drawing to OnPaint; DoubleBuffer avoids
        ' flicker on the frequent Invalidate calls.
        SetStyle(ControlStyles.AllPaintingInWmPaint Or _
          ControlStyles.UserPaint Or ControlStyles.DoubleBuffer, True)
        ' selected image to - 0 to start with so image dispolayed
        m_iTempSelected = 0
        ' set a backcolor just to make sure....
        BackColor = Color.Moccasin

    End Sub


    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        ' Draws the control

        Dim brush As SolidBrush ' brush used to fill in the background of triangle

        e.Graphics.Clear(Me.BackColor)
        ' draw the rectangle for the arrow
        e.Graphics.DrawRectangle(m_BlackPen, m_ArrowRectangle)
        ' fill in with appropriate color!
        Using controlBrush As New SolidBrush(SystemColors.Control)
            e.Graphics.FillRectangle(controlBrush, m_ArrowRectangle)
        End Using
        ' draw the rectangle for the image
        e.Graphics.DrawRectangle(m_BlackPen, m_ImageRectangle)
        ' draw the triangle using the path created in the calculatepaths event
        brush = New SolidBrush(Color.Black)
        e.Graphics.FillPath(brush, m_TrianglePath)
        brush.Dispose()
        ' The focus fill lies inside the image rectangle and is painted before the image, so it
        ' shows only where no image is drawn or the image is transparent.
        If m_bGotFocus Then
            ' fill if we've got focus
            e.Graphics.FillRectangle(m_FocusBrush, m_FocusRectangle)
        End If
        ' if everything here then paint the picture
        If m_imgList IsNot Nothing And m_iTempSelected <> -1 Then
            ' The same index picks the image here and the string in TypeSelected, so the image
            ' list and Strings must be in the same order.
            e.Graphics.DrawImage(m_imgList.Images(m_iTempSelected), m_ImageRectangle)
        End If

    End Sub

    Protected Overrides Sub OnMouseDown(ByVal e As System.Windows.Forms.MouseEventArgs)
        ' This event is called when the mouse goes down
        ' We check hereto see if it's over our down arrow, if then we need
        ' to drop down a combo box
        If m_ArrowRectangle.Contains(e.X, e.Y) Then
            ' Only presses inside the button area open the list; presses on the image do nothing.
            DisplayChoices()            ' call function to pop up choices
        End If

    End Sub


    Private Sub DisplayChoices()
        ' Display the choices box!!
        Dim pt As Point
        ' These are the screen coordinates of the control's top-left corner; the list opens
        ' directly below the control.
        pt = Me.PointToScreen(New Point(0, 0))
        Dim frm As New frmChoices
        frm.Left = pt.X
        frm.Top = pt.Y + Me.Height
        frm.Width = 40
        frm.ImageList = m_imgList
        frm.CurrentSelection = m_iTempSelected
        ' test if frm.top too low....
        If frm.Top + frm.Height > Screen.PrimaryScreen.Bounds.Size.Height Then
            ' If the list would pass the bottom of the primary screen, it opens above the control
            ' instead.
            frm.Top = pt.Y - frm.Height
        End If
        ' ShowDialog blocks until the list closes, so CurrentSelection is read after the user's
        ' choice.
        frm.ShowDialog()
        ' check to see if we have changed!!!
        If frm.CurrentSelection <> m_iTempSelected Then
            ' TypeSelected is raised only when the selection changed, not when the same image is
            ' picked again.
            m_iTempSelected = frm.CurrentSelection
            Invalidate()
            ' call our event
            RaiseEvent TypeSelected(m_Strings(m_iTempSelected))
        End If
        frm.Dispose()
    End Sub

    Protected Overrides Sub OnKeyPress(ByVal e As KeyPressEventArgs)
        '****** TAKEN FROM TUTORIALS ***
        Dim ch As Char = e.KeyChar
        ' Enter and Space open the list from the keyboard, as Down does in the KeyDown handler.
        If ch = Convert.ToChar(System.Windows.Forms.Keys.Enter) OrElse ch = Convert.ToChar(System.Windows.Forms.Keys.Space) Then
            DisplayChoices()
        End If
    End Sub

    Protected Overrides Sub OnGotFocus(ByVal e As EventArgs)
        ' Called when we get focus
        m_bGotFocus = True
        Invalidate()            ' redraw to hold focus
    End Sub

    Protected Overrides Sub OnLostFocus(ByVal e As EventArgs)
        ' Called when we lose focus
        m_bGotFocus = False
        Invalidate()            ' redraw to lose focus
    End Sub

    Private Sub CMidalinCombobox_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        '****************TAKEN FROM TUTORIALS***********************
        If e.KeyCode = Keys.Down Then
            DisplayChoices()
        End If
    End Sub

End Class
