Imports TFLogo
Imports ValsaRia
Imports System.ComponentModel.ComponentResourceManager
Imports System.Drawing.Drawing2D
Imports TorroZa
Imports System.Resources
Imports NorteDor
Imports System.Math
Imports CTracker
Imports Database.clogo
Imports Datamatrix

Partial Public Class Visualization
    Inherits UserControl

#Region "Properties"

    Private bRefresh As Boolean = True
    Private iXPixelOffset As Integer = 50

    Private Globalizer As New CGlobalize

    ''' <summary>
    ''' Number of pixel/mm on the axis
    ''' </summary>
    Private dPixelConversion As Double

    ''' <summary>
    ''' We use this variable to store information concerning the position
    ''' and size of the cursors that interact with the user
    ''' </summary>
    Private Structure CursorsStruct
        ''' <summary>
        ''' Cursor to move a block
        ''' </summary>
        Dim cursorMoveBlock As Cursor

        ''' <summary>
        ''' Cursor to modify a block height
        ''' </summary>
        Dim cursorChangeBlockHeight As Cursor

        ''' <summary>
        ''' Cursor to modify a block length
        ''' </summary>
        Dim cursorChangeBlockLength As Cursor

        ''' <summary>
        ''' Cursor to modify a block angle
        ''' </summary>
        Dim cursorChangeBlockAngle As Cursor

        ''' <summary>
        ''' Cursor for the vertical scrollbar
        ''' </summary>
        Dim cursorVScrollbar As Cursor

        ''' <summary>
        ''' Cursor for the horizontal scrollbar
        ''' </summary>
        Dim cursorHScrollbar As Cursor

        ''' <summary>
        ''' Default cursor
        ''' </summary>
        Dim cursorArrow As Cursor

        ''' <summary>
        ''' Cursor to modify a block height and length simultaneously
        ''' </summary>
        Dim cursorChangeBlockHeightLength As Cursor
    End Structure

    ''' <summary>
    ''' CursorsStruct is a value type. Its members must be set on this field directly, because a
    ''' copy taken into a local variable would not update it.
    ''' </summary>
    Dim MyCursors As New CursorsStruct

    Dim daBlock As New OleDb.OleDbDataAdapter

    Private bNoRedraw As Boolean = False


    ''' <summary>
    ''' Defines the methods to draw in the page
    ''' </summary>
    Dim AxisPen As Pen = New Pen(System.Drawing.Color.Black, 5)
    ''' <summary>
    ''' The pen colour marks the block state: black for normal, green for operator enabled, blue for
    ''' deactivated, red for off limits and orange for DMC. The matching brushes below use the same
    ''' colours.
    ''' </summary>
    Dim NormalTextPen As Pen = New Pen(System.Drawing.Color.Black, 0.5F)
    Dim OpEnabledTextPen As Pen = New Pen(System.Drawing.Color.Green, 0.5F)
    Dim DeactivatedTextPen As Pen = New Pen(System.Drawing.Color.Blue, 0.5F)
    Dim OffLimitsTextPen As Pen = New Pen(System.Drawing.Color.Red, 0.5F)
    Dim DMCTextPen As Pen = New Pen(System.Drawing.Color.Orange, 0.5F)
    ''' <summary>
    ''' These are the shared system brushes from Brushes, which must not be disposed. The pens above
    ''' are created here instead.
    ''' </summary>
    Dim NormalTextBrush As Brush = Brushes.Black
    Dim OpEnabledTextBrush As Brush = Brushes.Green
    Dim DeactivatedTextBrush As Brush = Brushes.Blue
    Dim OffLimitsTextBrush As Brush = Brushes.Red
    Dim DMCTextBrush As Brush = Brushes.Orange
    ''' <summary>
    ''' This uses the same green as OpEnabledTextPen, so the two states look alike on screen.
    ''' </summary>
    Dim FontNotAvailablePen As Pen = New Pen(System.Drawing.Color.Green, 0.5F)
    Dim GridPen As Pen = New Pen(System.Drawing.Color.Gainsboro, 0.25F)
    Dim SelectionPen As Pen = New Pen(System.Drawing.Color.Black, 5)
    Dim SelectionRectanglePen As Pen = New Pen(System.Drawing.Color.Red, 2)
    Dim drawFont As New Font("Segoe UI", 15, FontStyle.Regular, GraphicsUnit.Pixel)
    Dim drawBrush As SolidBrush = New SolidBrush(Color.Black)
    Dim fntBlocksNumber As Font = New Font("Segoe UI", 12, FontStyle.Regular, GraphicsUnit.Pixel)
    Dim brushBlocksNumber As SolidBrush = New SolidBrush(Color.SteelBlue)
    Dim VerticalString As New StringFormat(StringFormatFlags.DirectionVertical)

    Private m_sngGraduationValue As Single = 10
    Private m_sngGraduationLength As Single = 1
    Private m_sngGraduationWidth As Single = 0.25

    Dim imgTagAttributes As New Imaging.ImageAttributes
    Dim recImgTag As New RectangleF(0, 0, 0, 0)

    Private m_bDrawingAreaChanged As Boolean = True

    ''' <summary>
    ''' 100 is only the starting capacity. ArrayList grows past it, so this does not limit the
    ''' number of undo or redo steps.
    ''' </summary>
    Private _alUndo As New ArrayList(100)
    Private _alRedo As New ArrayList(100)

    ''' <summary>
    ''' Arrays are reference types, so the getter hands out the stored array itself. Changing its
    ''' items changes the selection, and the setter keeps the caller's array rather than a copy.
    ''' </summary>
    Public Property SelectedBlocksPositions() As Integer()
        Get
            Return m_FileStatus.iSelectedBlocksPositions
        End Get
        Set(ByVal value As Integer())
            m_FileStatus.iSelectedBlocksPositions = value
        End Set
    End Property

#End Region

#Region "Public Methods"
    ''' <summary>
    ''' Net constructor
    ''' Initializes the component, sets its control style as double buffer, nulls
    ''' the rotation angle for the drawing, stores the parameters given as
    ''' arguments, sets the point of the origin, converts pixel to mm
    ''' and finally checks the language setup.
    ''' </summary>
    ''' <param name="oUC"></param>
    ''' <param name="oApplicationParameters"></param>
    ''' <param name="FileStatus"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal oUC As UCTranslation.Uc, ByVal oApplicationParameters As CommonStructure.ApplicationParameters, _
                   ByVal FileStatus As CommonStructure.StructFileStatus, _
                   ByRef dtFileVariables As DataTable, ByRef dtFileCounters As DataTable)
        ' La chiamata è: richiesta dalla finestra di progettazione.
        InitializeComponent()

        ' Aggiungere il codice di inizializzazione dopo la chiamata a InitializeComponent().
        Me.SetStyle(ControlStyles.DoubleBuffer, True)
        sngRotation = 0 ' Nessuna rotazione dello spazio di disegno
        m_UC = oUC
        m_FileStatus = FileStatus
        m_ApplicationParameters = oApplicationParameters
        bInvertedAxis = False
        ' The machine strokes are read once here. A later change on the machine is not picked up
        ' by this control.
        m_sngXCourse = m_UC.m_Machine.CourseX
        m_sngYCourse = m_UC.m_Machine.CourseY
        ' The ByRef has no lasting effect. The fields hold the tables the caller passed at
        ' construction. Row changes are seen here, but a later reassignment of the caller's
        ' variables is not.
        m_dtFileVariables = dtFileVariables
        m_dtFileCounters = dtFileCounters

        MyCursors.cursorArrow = Cursors.Arrow
        MyCursors.cursorMoveBlock = Cursors.SizeAll
        MyCursors.cursorChangeBlockHeight = Cursors.SizeNS
        MyCursors.cursorChangeBlockHeightLength = Cursors.SizeNESW
        MyCursors.cursorChangeBlockLength = Cursors.SizeWE
        MyCursors.cursorChangeBlockAngle = Cursors.PanWest

        ' Only the grid pen and the selection rectangle pen are dashed; every other pen stays
        ' solid.
        GridPen.DashStyle = Drawing2D.DashStyle.DashDot

        SelectionRectanglePen.DashStyle = DashStyle.DashDot

        NullPoint.X = 0
        NullPoint.Y = 0

        PixelConversion()

        ' UC200, UC201 and UC4G share the PO2 font. Only UC5G (PO3) also sets CurrentLogo. Any other
        ' generation leaves both CurrentFont and CurrentLogo unassigned.
        Select Case m_UC.m_Machine.CUGeneration
            Case CommonStructure.CUGeneration.UC200, CommonStructure.CUGeneration.UC201, CommonStructure.CUGeneration.UC4G
                CurrentFont = New CFontPO2
            Case CommonStructure.CUGeneration.UC5G
                CurrentFont = New CFontPO3
                CurrentLogo = New CLO3
        End Select

        SetInterfaceLanguage()

        ' The tracker rights are set on the CTracker type itself, not on this control, so they
        ' reach every tracker. When management is off they are left as they were, not reset.
        If m_ApplicationParameters.AccessParameters.ManagementActivated Then
            CTracker.CTracker.HeightCanChange = m_ApplicationParameters.AdminMode
            CTracker.CTracker.LengthCanChange = m_ApplicationParameters.AdminMode
            CTracker.CTracker.AngleCanChange = m_ApplicationParameters.AdminMode
        End If

        ' Reads the toolbar height, so it must stay after InitializeComponent. The vertical offset
        ' is 40 pixels plus that height; for example, a 25 pixel toolbar gives 65.
        iYPixelOffset = 40 + tsPreview.Height

        ' Versions below 2.1 get neither the properties panel nor the block parameters panel. The
        ' width is zeroed as well as the visibility.
        If (m_ApplicationParameters.OldT500WVersion < 2.1) Then
            pnlProperties.Visible = False
            pnlProperties.Width = 0
            pnlBlockParameters.Visible = False
            pnlBlockParameters.Width = 0
        End If

        ' The block list needs a strictly higher version (above 2.03), so version 2.03 itself
        ' hides the list. The panel rule above uses 2.1 inclusively.
        lbBlocks.Visible = (m_ApplicationParameters.OldT500WVersion > 2.03)

        Me.BackColor = Color.White
        lbBlocks.BackColor = Color.White
    End Sub

    ''' <summary>
    ''' Does the clean up of the object
    ''' </summary>
    ''' <param name="disposing"></param>
    ''' <remarks></remarks>
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
            For Each p As Pen In New Pen() {AxisPen, NormalTextPen, OpEnabledTextPen, DeactivatedTextPen, OffLimitsTextPen, _
                                            DMCTextPen, FontNotAvailablePen, GridPen, SelectionPen, SelectionRectanglePen}
                p.Dispose()
            Next
            drawFont.Dispose()
            fntBlocksNumber.Dispose()
            drawBrush.Dispose()
            brushBlocksNumber.Dispose()
            VerticalString.Dispose()
            daBlock.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
#End Region
End Class
