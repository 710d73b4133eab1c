Imports System.Drawing.Drawing2D
Imports System.Windows.Forms
'''<summary>
'''Button that follows the shape of the ellipse that it is defined by.
'''</summary>
Partial Public Class ShapedButton
    Inherits Button
    Dim m_rect As RectangleF
    Dim m_ActualColor As Color
    Dim m_Activated As Boolean
    ''' <summary>
    ''' The pen is centred on the ellipse edge, so the outer half of its 4 pixels falls outside the
    ''' Region and is clipped.
    ''' </summary>
    Dim m_BlackPen As Pen = New Pen(Color.Black, 4)
    ''' <summary>
    ''' Creates the button and adds it to a container.
    ''' </summary>
    ''' <param name="Container"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal Container As System.ComponentModel.IContainer, ByVal rect As RectangleF)
        Me.New(rect)
        'Required for Windows.Forms Class Composition Designer support
        Container.Add(Me)
    End Sub
    Public Sub New(ByVal rect As RectangleF)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        m_Activated = False                     ' Set property values
        m_rect = rect
        m_ActualColor = Color.Red
        Dim pth As New System.Drawing.Drawing2D.GraphicsPath()
        pth.AddEllipse(rect)
        Dim rg As New System.Drawing.Region(pth)
        ' The Region limits painting and mouse hits to the ellipse, so clicks in the bounding box
        ' corners never reach the button.
        Me.Region = rg
        ' Only the Region decides what shows. These bounds must reach past rect's far corner, or
        ' part of the ellipse is cut off.
        Me.SetBounds(0, 0, 10000, 10000)
    End Sub                             ' New

    ''' <summary>
    ''' Paints button onto screen during runtime.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ShapedButton_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
       
        ' This runs after the standard button face is painted, so the fill covers it inside the
        ' Region.
        Using ColorBrush As New SolidBrush(m_ActualColor)
            e.Graphics.FillEllipse(ColorBrush, m_rect)
        End Using
        ' Disabled buttons show the fill without an outline.
        If Me.Enabled = True Then
            e.Graphics.DrawEllipse(m_BlackPen, m_rect)
        End If


    End Sub
    ''' <summary>
    ''' Sets or gets current colour of button.
    ''' </summary>
    ''' <value>Colour</value>
    ''' <returns>The current colour of the button (type:Colour)</returns>
    ''' <remarks></remarks>
    Public Property ActualColor() As Color
        Get
            Return m_ActualColor
        End Get
        Set(ByVal Value As Color)
            m_ActualColor = Value
            ' Repaints at once so the new colour shows immediately.
            Refresh()
        End Set
    End Property
    ''' <summary>
    ''' Sets and gets activation state of the button.
    ''' </summary>
    ''' <value>True if active, false if otherwise</value>
    ''' <returns>Boolean</returns>
    ''' <remarks></remarks>
    Public Property Activated() As Boolean
        Get
            Return m_Activated
        End Get
        Set(ByVal Value As Boolean)
            ' Only stored. Nothing in this class reads it.
            m_Activated = Value
        End Set
    End Property
End Class
