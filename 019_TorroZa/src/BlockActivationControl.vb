''' <summary>
''' Draws one block as a number area "n/total", coloured by Status and Available, followed by a
''' comments area. Clicks on each area raise separate events.
''' </summary>
Public Class BlockActivationControl

    ' Special constructor to be able to drop it on a user control
    Public Sub New(ByVal Container As System.ComponentModel.IContainer)
        ' This runs the parameterless constructor first, so InitializeComponent is called before
        ' the control is registered with the container.
        MyClass.New()
        'Required for Windows.Forms Class Composition Designer support
        Container.Add(Me)
    End Sub

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows.Forms Form Designer.
        InitializeComponent()

    End Sub

#Region "Events"
    <System.ComponentModel.Description("The activation state of the block has changed")> _
Public Event StateChanged()


    <System.ComponentModel.Description("The pause state of the block has changed")> _
Public Event PauseChanged()

#End Region

#Region "Member variables"
    Private CommentsToolTip As New ToolTip
    ''' <summary>
    ''' OnFontChanged replaces this with the control's Font.
    ''' </summary>
    Private m_DrawFont As Font = New Font("Arial", 21)
    ' brush object to use for activated
    Private m_BlockActivatedBrush As New System.Drawing.SolidBrush(System.Drawing.Color.LightSlateGray)
    ' brush object to use for deactivated
    Private m_BlockDeActivatedBrush As New System.Drawing.SolidBrush(System.Drawing.Color.Red)
    ' brush object to use for not available
    Private m_BlockNotAvailableBrush As New System.Drawing.SolidBrush(System.Drawing.Color.Orange)
    ' black pen object to use to draw rectangle
    Private m_BlackPen As Pen = New Pen(Color.Black)
    ' brushes for the various conditions
    Private m_WhiteBrush As System.Drawing.SolidBrush = New SolidBrush(Color.White)
    Private m_BlueBrush As System.Drawing.SolidBrush = New SolidBrush(Color.Blue)
    Private m_AliceBlueBrush As System.Drawing.SolidBrush = New SolidBrush(Color.AliceBlue)
    ' brush used to draw fonts
    Private m_TextBrush As System.Drawing.SolidBrush = New SolidBrush(Color.White)
    Private m_TotalRectangle As Rectangle  ' total control rectangle
    Private m_ContainerRectangle As Rectangle  ' container (delete) rectangle
    Private m_NumberRectangle As Rectangle    ' rectangle for the label
    Private m_CommentsRectangle As Rectangle    ' rectangle for the description

    ' Activation state of the block
    Private m_State As String
    Private m_bAvailable As Boolean
    ' Whether block is paused
    Private m_Pause As Boolean
    ' Number of the block(Placeholder for Slot/Serial/... whatever)
    Private m_BlockNumber As String
    ' Total number of blocks
    Private m_TotalNumberOfBlocks As String
    ' Comments of the block
    Private m_BlockComments As String
    ' Function available
    Private m_FunctionAvailable As String

#End Region

#Region "Attached events to handle user actions"
    ''' <summary>
    ''' These are raised from MouseUp by hit area; the control changes no value of its own when they
    ''' fire.
    ''' </summary>
    Public Event ChangeStatus()
    Public Event ChangeComments()
    Public Event UpdateView()
#End Region

#Region "Properties"
    <System.ComponentModel.Bindable(True)> _
    <System.ComponentModel.Category("Appearance")> _
    <System.ComponentModel.DefaultValue("")> _
    <System.ComponentModel.Description("State of the block")> _
    Public Property Status() As String
        Get
            Return m_State
        End Get
        Set(ByVal Value As String)
            m_State = Value
            Me.Invalidate()
            RaiseEvent StateChanged()
        End Set
    End Property
    Public Property Available() As Boolean
        Get
            Return m_bAvailable
        End Get
        Set(ByVal Value As Boolean)
            m_bAvailable = Value
            Me.Invalidate()
        End Set
    End Property

    <System.ComponentModel.Bindable(True)> _
    <System.ComponentModel.Category("Appearance")> _
    <System.ComponentModel.DefaultValue(False)> _
    <System.ComponentModel.Description("State of the block")> _
    Public Property Pause() As Boolean
        Get
            Return m_Pause
        End Get
        Set(ByVal Value As Boolean)
            m_Pause = Value
            Me.Invalidate()
            ' PauseChanged fires on every set, even when the value is unchanged.
            RaiseEvent PauseChanged()
        End Set
    End Property

    <System.ComponentModel.Bindable(True)> _
    <System.ComponentModel.Category("Appearance")> _
    <System.ComponentModel.DefaultValue("")> _
    <System.ComponentModel.Description("Number of the block")> _
    Public Property Number() As String
        Get
            Return m_BlockNumber
        End Get
        Set(ByVal Value As String)
            m_BlockNumber = Value
            Me.Invalidate()
            Me.Validate()
        End Set
    End Property

    <System.ComponentModel.Bindable(True)> _
    <System.ComponentModel.Category("Appearance")> _
    <System.ComponentModel.DefaultValue("")> _
    <System.ComponentModel.Description("Number of the block")> _
    Public Property TotalNumberOfBlocks() As String
        Get
            Return m_TotalNumberOfBlocks
        End Get
        Set(ByVal Value As String)
            m_TotalNumberOfBlocks = Value
            Me.Invalidate()
            Me.Validate()
        End Set
    End Property


    <System.ComponentModel.Bindable(True)> _
    <System.ComponentModel.Category("Appearance")> _
    <System.ComponentModel.DefaultValue("")> _
    <System.ComponentModel.Description("Comments of the block")> _
    Public Property Comments() As String
        Get
            Return m_BlockComments
        End Get
        Set(ByVal Value As String)
            m_BlockComments = Value
            Me.Invalidate()
        End Set
    End Property

    <System.ComponentModel.Bindable(True)> _
    <System.ComponentModel.Category("Appearance")> _
    <System.ComponentModel.DefaultValue("")> _
    <System.ComponentModel.Description("Function Available")> _
    Public Property FunctionAvailable() As String
        Get
            Return m_FunctionAvailable
        End Get
        Set(ByVal Value As String)
            m_FunctionAvailable = Value
            Me.Invalidate()
        End Set
    End Property


#End Region

#Region " New overridden methods to draw control"


    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        ' Redraw the control!
        Dim g As Graphics = e.Graphics
        Dim strTemp As String

        ' Height is forced to one text line of the current font on every paint, so any other
        ' height set from outside is overwritten.
        Me.Height = CInt((g.MeasureString("I", m_DrawFont).Height))
        ' set rectangle for total control
        m_TotalRectangle.X = 1
        m_TotalRectangle.Y = 1
        ' The 1-pixel offset and 4-pixel shrink keep the boundary rectangle inside the client
        ' area.
        m_TotalRectangle.Width = Me.Width - 4
        m_TotalRectangle.Height = Me.Height - 4

        ' Every container field starts at zero and is only ever set to zero, so the number area
        ' always begins at x = 1.
        If m_FunctionAvailable = "TRUE" Then
            ' Set rectangle for container
            m_ContainerRectangle.X = 0
            m_ContainerRectangle.Y = 0
            m_ContainerRectangle.Width = 0
            m_ContainerRectangle.Height = 0
        End If


        ' Set rectangle for number
        m_NumberRectangle.X = m_ContainerRectangle.X + m_ContainerRectangle.Width + 1
        m_NumberRectangle.Y = m_TotalRectangle.Y + 1
        m_NumberRectangle.Height = m_TotalRectangle.Height - 1

        ' Block numbers are zero-based but shown one-based against the total, e.g. Number "4" and
        ' total "12" give "5/12". An empty Number, its default, counts as 0; CInt throws on a
        ' non-numeric one.
        strTemp = (If(m_BlockNumber = "", 0, CInt(m_BlockNumber)) + 1).ToString + "/" + m_TotalNumberOfBlocks

        ' Set the width of number rectangle depending on the size of the number
        m_NumberRectangle.Width = Convert.ToInt32(g.MeasureString(strTemp, m_DrawFont).Width)

        '... and draw it!
        If m_bAvailable Then
            ' If function available fill the block in drawn color
            If m_State = "ON" Then
                ' Status is compared case-sensitively with "ON" and "OFF". With Available true and
                ' any other value, the number area is left unfilled while the text is still drawn.
                g.FillRectangle(m_BlockActivatedBrush, m_NumberRectangle)
            ElseIf m_State = "OFF" Then
                g.FillRectangle(m_BlockDeActivatedBrush, m_NumberRectangle)
            End If
        Else
            ' If function not available fill the block in not available color
            g.FillRectangle(m_BlockNotAvailableBrush, m_NumberRectangle)
        End If

        ' Draw the string of the block number
        g.DrawString(strTemp, m_DrawFont, m_TextBrush, Convert.ToSingle(m_NumberRectangle.X), Convert.ToSingle(m_NumberRectangle.Y))


        ' Set rectangle for description
        m_CommentsRectangle.X = m_NumberRectangle.X + m_NumberRectangle.Width + 1
        m_CommentsRectangle.Y = m_NumberRectangle.Y
        m_CommentsRectangle.Height = m_NumberRectangle.Height
        ' The comments take the remaining width, e.g. a width of 400 and a number width of 80 give
        ' 400 - 80 - 0 - 5 = 315.
        m_CommentsRectangle.Width = (Me.Width - m_NumberRectangle.Width - m_ContainerRectangle.Width - 5)

        '... and draw it!
        g.FillRectangle(m_BlockActivatedBrush, m_CommentsRectangle)

        ' Draw the string of the block description
        g.DrawString(m_BlockComments, m_DrawFont, m_TextBrush, Convert.ToSingle(m_CommentsRectangle.X), Convert.ToSingle(m_CommentsRectangle.Y))

        ' Draw the boundary rectangle
        g.DrawRectangle(m_BlackPen, m_TotalRectangle)

    End Sub

    ' ********************* PROTECTED METHODS THAT WE OVERRIDE (TO HANDLE EVENTS)  ************

    Protected Overrides Sub OnResize(ByVal e As EventArgs)
        ' Called every time our control is resized
        ' This happens b4 the form loads too
        MyBase.OnResize(e)
        Me.Invalidate()                ' redraw everything
    End Sub

    Protected Overrides Sub OnClick(ByVal e As EventArgs)
        ' Click only takes focus; the actions are raised from MouseUp.
        Me.Focus()
        MyBase.OnClick(e)
    End Sub

    ''' <summary>
    ''' Hit areas come from the last paint, so before the first paint every release raises
    ''' UpdateView, as do releases on the border.
    ''' </summary>
    Private Sub BlockActivationControl_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseUp
        ' determine which object the mouse clicked

        If m_NumberRectangle.Contains(e.X, e.Y) Then
            RaiseEvent ChangeStatus()
        ElseIf m_CommentsRectangle.Contains(e.X, e.Y) Then
            RaiseEvent ChangeComments()
        Else
            RaiseEvent UpdateView()
        End If
    End Sub

    Protected Overrides Sub OnFontChanged(ByVal e As System.EventArgs)
        MyBase.OnFontChanged(e)
        ' A new font is used, so reset the control height
        ' according to font height
        Dim g As Graphics
        ' set our font to the new font
        m_DrawFont = Me.Font
        ' CreateGraphics is needed because no paint Graphics exists here; it is disposed right
        ' after measuring.
        g = Me.CreateGraphics()
        ' set height of control
        Me.Height = CInt((g.MeasureString("I", m_DrawFont).Height))
        g.Dispose()
        Me.Invalidate()
    End Sub


    Private Sub BlockActivationControl_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove

        ' Display full text as a tooltip over the comments
        If m_CommentsRectangle.Contains(e.X, e.Y) Then
            ' The tooltip shows the full comment, because the drawn text is not wrapped and is cut
            ' off at the control's edge.
            CommentsToolTip.SetToolTip(Me, m_BlockComments)
        Else
            ' RemoveAll drops the tooltip as soon as the pointer leaves the comments area.
            CommentsToolTip.RemoveAll()
        End If
    End Sub

#End Region

End Class 'BlockActivationControl
