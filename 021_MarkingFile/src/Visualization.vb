' Holds the state of a Windows Forms user control that draws a set of blocks over a graduated axis
' and lets the user select, move and align them. The blocks come from a DataTable exposed through
' tbData and filtered through a DataView. Each block also has entries in arrays for its drawing
' path, a modified flag and its text length. Trackers, loaded fonts and logos, mouse positions and
' undo/redo records are kept in fields shared by the rest of the class. Besides storing values,
' the only logic here is the InvertedAxis setter, which keeps the Y origin factor in step with the
' inverted flag.
Option Explicit On 

#Region " IMPORTS "

Imports System.IO
Imports System.Drawing.Drawing2D
Imports System.ComponentModel

#End Region

Partial Public Class Visualization

    Inherits System.Windows.Forms.UserControl

#Region " DECLARATIONS "

#Region " MENU MODIFICATIONS "

    ''' <summary>
    ''' Declared WithEvents, so this class can handle the form's events with Handles clauses, and
    ''' reassigning the field moves those handlers to the new form.
    ''' </summary>
    Private WithEvents frmBlock As frmBlock

#End Region

#Region " OBJECTS "

    Private CurrentBlock As BlocksUC5G.GenBlock
    Private BlockTracker As CTracker.CTracker
    ''' <summary>
    ''' Public array, so callers can read or replace the whole set of selection trackers without
    ''' going through a property.
    ''' </summary>
    Public SelectedBlocksTrackers() As CTracker.CTracker

#End Region

#Region " EVENTS "

    ''' <summary>
    ''' Handlers must match the FileModifiedEventHandler delegate signature.
    ''' </summary>
    Public Event FileModified As FileModifiedEventHandler

#End Region

#Region " TRANSLATION "

    Dim m_UC As UCTranslation.Uc
    Dim m_ApplicationParameters As CommonStructure.ApplicationParameters

#End Region

#Region " STRUCTURES "

    ''' <summary>
    ''' Hold the file's variables and counters as tables, separate from the block table in
    ''' m_tbBlocks.
    ''' </summary>
    Private m_dtFileVariables As DataTable
    Private m_dtFileCounters As DataTable

#End Region

#Region " VARIABLES "

    'Move Point variable
    Private bMouseDown As Boolean
    Private bMouseMoving As Boolean
    ''' <summary>
    ''' Old and new positions are kept in pairs so that a drag can be measured as the difference
    ''' between the last and the current point.
    ''' </summary>
    Private OldMousePoint As Point
    Private NewMousePoint As Point
    Private OldPoint As Point
    Private NewPoint As Point
    Private NullPoint As Point
    Private Points As PointF()
    Private sngPixelConversion As Single
    Private iYPixelOffset As Integer
    Private MouseOnLeftClickPoint As PointF
    Private BeginPoint As PointF

    ''' <summary>
    ''' Together with BlockPath and BlockPathModified, this array holds a value per block; the three
    ''' are declared as separate arrays rather than inside BlockStruct.
    ''' </summary>
    Private sngTextLength() As Single
    Private BlockPath() As System.Drawing.Drawing2D.GraphicsPath
    Private BlockPathModified() As Boolean

#End Region

#Region " TYPES "

    Dim Block() As BlockStruct

#End Region

#Region " DATA ADAPTERS "

    'Data Adapters

#End Region

#Region " REDRAWING CONTROL "

#End Region

#Region " DATA VIEWS "

    Private m_dvBlocks As DataView

#End Region

#Region " DATA TABLES "

    ''' <summary>
    ''' Because the field is WithEvents, assigning a new table through tbData detaches any
    ''' Handles-bound handlers from the old table and attaches them to the new one.
    ''' </summary>
    Private WithEvents m_tbBlocks As DataTable

#End Region

#Region " GRAPHICS "

    Private m_GraphicsSelectionRectangle As Graphics
    Private m_Graphics As Graphics

    Private TextPen As Pen

    Private TextBrush As Brush
    Private DatamatrixBrush As Brush

    'Points of axis
    Private AxisPoints As PointF()

    'Points of graduation
    Private XGraduationPoints() As PointF
    Private YGraduationPoints() As PointF

    'Quantity of graduations
    Private iXGraduations As Integer
    Private iYGraduations As Integer

#End Region

#Region " SHAPES "

    'Rectangle corresponding to the size of the drawing area (Width and Height)
    Private iInitialWidth As Integer
    Private iInitialHeight As Integer

#End Region

#Region " FONTS "

    Private CurrentFont As ValsaRia.CFont
    Private FontsLoaded() As ValsaRia.CFont

#End Region

#Region " LOGOS "

    Private CurrentLogo As TFLogo.CLO3
    Private LogosLoaded() As TFLogo.CLO3

#End Region

#Region " AXIS PROPERTIES "

    'Quadrant used for the axis
    Private bInvertedAxis As Boolean
    ''' <summary>
    ''' Set only by the InvertedAxis setter in this code: -1 when the axis is inverted, 0 otherwise.
    ''' </summary>
    Private sngYAxisOriginFactor As Single

    'Course per 1024 divisions for the X Axis
    Private m_sngXCourse As Single
    ''' <summary>
    ''' Kept apart from m_sngXCourse, which backs CourseX; setting CourseX leaves this field
    ''' unchanged.
    ''' </summary>
    Private sngXCourse As Single

    'Course per 1024 divisions for the Y Axis
    Private m_sngYCourse As Single
    ''' <summary>
    ''' Kept apart from m_sngYCourse, which backs CourseY; setting CourseY leaves this field
    ''' unchanged.
    ''' </summary>
    Private sngYCourse As Single

    'Value of a Graduation
    Private sngGraduationValue As Single

    'Lenght of a Graduation
    Private sngGraduationLength As Single

    'Width of a Graduation
    Private sngGraduationWidth As Single

#End Region

#Region " DATA ROW "

    Private m_dtrFileInformation As DataRow

#End Region

#Region " FILE INFO "

    Private m_FileStatus As CommonStructure.StructFileStatus

#End Region

#Region " IMAGE "

    Private imgTag As Image

#End Region

#Region " PROPERTIES "

    'Quadrant used for the axis
    Public Property InvertedAxis() As Boolean
        Get
            Return bInvertedAxis
        End Get
        Set(ByVal Value As Boolean)
            ' The flag is stored first and the factor is then derived from it, so the two fields
            ' never disagree after a set; for example, True gives a factor of -1 and False gives
            ' 0.
            bInvertedAxis = Value
            If bInvertedAxis = True Then
                sngYAxisOriginFactor = -1
            Else
                sngYAxisOriginFactor = 0
            End If
        End Set
    End Property

    'Course per 1024 divisions for the X Axis
    Public Property CourseX() As Single
        Get
            Return Me.m_sngXCourse
        End Get
        Set(ByVal Value As Single)
            Me.m_sngXCourse = Value
        End Set
    End Property

    'Course per 1024 divisions for the Y Axis
    Public Property CourseY() As Single
        Get
            Return Me.m_sngYCourse
        End Get
        Set(ByVal Value As Single)
            Me.m_sngYCourse = Value
        End Set
    End Property

    'Value of a Graduation
    Public Property GraduationValue() As Single
        Get
            Return Me.m_sngGraduationValue
        End Get
        Set(ByVal Value As Single)
            Me.m_sngGraduationValue = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns and stores the table reference itself, so changes made by the caller to the returned
    ''' table are changes to the table this control uses.
    ''' </summary>
    Public Property tbData() As DataTable
        Get
            Return Me.m_tbBlocks
        End Get
        Set(ByVal Value As DataTable)
            Me.m_tbBlocks = Value
        End Set
    End Property

    ''' <summary>
    ''' Stores the row reference, so edits made through it reach the row's own table.
    ''' </summary>
    Public Property dtrFileInformation() As DataRow
        Get
            Return Me.m_dtrFileInformation
        End Get
        Set(ByVal Value As DataRow)
            Me.m_dtrFileInformation = Value
        End Set
    End Property

    Public Property FileStatus() As CommonStructure.StructFileStatus
        Get
            Return Me.m_FileStatus
        End Get
        Set(ByVal Value As CommonStructure.StructFileStatus)
            Me.m_FileStatus = Value
        End Set
    End Property

#End Region

#Region " DELEGATES "

    ''' <summary>
    ''' Each event uses its own delegate type, so handlers must match that delegate's signature.
    ''' </summary>
    Public Event Zoomed As ZoomedEventHandler

    Public Event Grid As GridEventHandler

    Public Event BlocksNumbers As BlocksNumbersEventHandler

    Public Event StylusPenUp As StylusPenUpEventHandler

    Public Event WidthChanged As WidthChangedEventHandler

    Public Event HeightChanged As HeightChangedEventHandler

    Public Event Refreshed As RefreshedEventHandler

#End Region

#Region " WINDOWS CONTROLS "

    ''' <summary>
    ''' Off-screen bitmap of the drawing area.
    ''' </summary>
    Private m_DrawingArea As Bitmap
    'Bitmap corresponding to the drawing area

    'Flag to indicate that the drawing area has changed and the strings have to be updated

#End Region

#Region " API "

    ''' <summary>
    ''' Win32 call that sets the foreground mix mode of the device context whose handle is passed,
    ''' and returns the previous mode, or 0 on failure.
    ''' </summary>
    Private Declare Function SetROP2 Lib "gdi32" (ByVal hDC As IntPtr, ByVal nDrawMode As Integer) As Integer

#End Region

#End Region

#Region " Component Designer generated code "

    Friend WithEvents tsPreview As System.Windows.Forms.ToolStrip
    Friend WithEvents btnRedo As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnUndo As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnHorizontalCentered As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnVerticalCentered As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnLeftAlign As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnCenterAlign As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnRightAlign As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnTopAlign As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnMiddleAlign As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnBottomAlign As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnStandardizeWidth As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnStandardizeHeight As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnStandardizeSize As System.Windows.Forms.ToolStripButton
    Friend WithEvents tmrRefreshToolbar As System.Windows.Forms.Timer
    Friend WithEvents chkMultiSelection As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnZoomOut As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnZoomIn As System.Windows.Forms.ToolStripButton
    Friend WithEvents lblCCUNotConnected As System.Windows.Forms.ToolStripLabel
    Friend WithEvents btnGrid As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnAddPicture As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnDeletePicture As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnPictureProperties As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tslPosition As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnNumberLabel As System.Windows.Forms.ToolStripButton

    Friend WithEvents pnlBlockParameters As Panel
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents pnlProperties As System.Windows.Forms.Panel
    Friend WithEvents lbBlocks As System.Windows.Forms.ListBox

    ''' <summary>
    ''' Rotation value kept as a field so it lasts between calls.
    ''' </summary>
    Private sngRotation As Single

    'Required by the Control Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents mnuDisplayGrid As System.Windows.Forms.MenuItem
    Friend WithEvents ctxmnuVisualization As System.Windows.Forms.ContextMenu

    ''' <summary>
    ''' Each list element is a whole array of extended points, not a single point.
    ''' </summary>
    Private lExtendedPoint As List(Of CommonStructure.StructExtendedPoint())
    ''' <summary>
    ''' Integer bounds, stored as separate X and Y minimum and maximum fields.
    ''' </summary>
    Private XMin As Integer
    Private XMax As Integer
    Private YMin As Integer
    Private YMax As Integer

    ''' <summary>
    ''' One undo record and one redo record, each a single structUndo value rather than a stack.
    ''' </summary>
    Private _UndoData As structUndo
    Private _RedoData As structUndo
    ''' <summary>
    ''' One evaluated string per entry, held in an array that must be sized before use.
    ''' </summary>
    Private strTextEvaluation() As String

    'Layout Designer copy/paste
    Private BlockParamsPanel As BlocksUC5G.GenericBlockPreviewParamaters

#End Region

End Class
