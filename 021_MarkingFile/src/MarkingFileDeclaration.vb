Imports MarkingFileDLL.MarkingFileDLL.Blocks
Imports MarkingFileDLL.MarkingFileDLL.Hp
Imports CommonStructure.Laser
Imports CommonStructure.Laser.Epilog
Imports CommonStructure.XDC
Imports TFLogoDLL
Imports CommonStructure
Imports UCTranslation
Imports System.IO
Imports System.Drawing.Imaging
Imports TFFont.TFFontDLL
Imports CommonStructure.FormParent.DXF
Imports Database.AccessDatabase
Imports CommonStructure.ColumnTypes
Imports MarkingFileDLL
Imports CommonStructure.ProtocolWithLaser
Imports TorroZa

Partial Public Class MarkingFile
    Inherits System.Windows.Forms.UserControl

#Region "Declarations"

#Region "Private declarations"
    Private MyDataBase As Database.CDatabase

    Public tbBlockSave As DataTable
    Public tbBlockSimulation As DataTable

    ''' <summary>
    ''' The DatabaseInformation property uses this field, not m_dtrDatabaseInformation.
    ''' </summary>
    Private dtrDatabaseInformation As DataRow

    Protected tbKeysUsed As DataTable
    Protected daKeysUsed As OleDb.OleDbDataAdapter


    Private tbExternalDatabase As DataTable
    Private daExternalDatabase As OleDb.OleDbDataAdapter

    'Zodiac configuration

    'VIN for Malaisie
    Private m_VINMibetroLornerenMalaisie As String

    'Used to check NAcess values of each blocks in a File

    'Filename from clsFilename object (Base not included)

    'Historic row
    Private m_dtrHistoInformation As DataRow

    'Database information
    Private m_dtrDatabaseInformation As DataRow

    'File variables

    'File counters

    'Loggin information
    Private m_dtrAccess As DataRow

    'UC for Font

    'Number of blocks displayed in file design

    'Scrollbar (File graphics) actual value 
    Private isbVerticalValue As Integer

    'Strings containing the historic data added in 6.7 version
    ' first string contains:
    '   "Inspection date, DATABASE file, History file number N°,
    '    History file number FROM, History file number TO"
    ' second string contains the history data corresponding to the variables 
    '   contained in the variables of the JD file

#Region "Blocks properties 5G"

#End Region

    'Function block width in CU

    Public ReadOnly Property ScrollPosition() As Point
        Get
            ' This reads the scroll position kept in the file status, not the control's own
            ' AutoScrollPosition.
            Return m_FileStatus.Graphics.ptAutoScrollPosition
        End Get
    End Property

    Public Property FileStatus() As StructFileStatus
        Get
            Return m_FileStatus
        End Get
        Set(value As StructFileStatus)
            m_FileStatus = value
        End Set
    End Property

    Public ReadOnly Property FileComments() As String
        Get
            ' This needs m_dtrFileInformation to be loaded and its FileComments column to hold
            ' text. A DBNull value makes CType throw InvalidCastException instead of returning
            ' an empty string.
            Return CType(m_dtrFileInformation("FileComments"), String)
        End Get

    End Property

    Public ReadOnly Property tbMarkingData() As DataTable       'Used by other forms
        Get
            ' This returns the live tbBlock reference rather than a copy, so edits made by
            ' other forms change the data used to generate the file.
            Return tbBlock
        End Get
    End Property

    Public ReadOnly Property dtrFileInformation() As DataRow        'Used by other forms
        Get
            ' The same live row is exposed, so callers see and can change the current file
            ' information directly.
            Return m_dtrFileInformation
        End Get
    End Property

    Public ReadOnly Property NumberOfBlocks() As Integer
        Get
            ' Rows.Count includes rows marked Deleted until AcceptChanges is called on
            ' tbBlock. It throws if tbBlock has not been assigned yet.
            Return tbBlock.Rows.Count
        End Get

    End Property

    Friend WithEvents cmsMarkingFile As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuAddBlock As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLinear As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCircular As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuShape As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLogo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCircle As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLine As System.Windows.Forms.ToolStripMenuItem


    ''' <summary>
    ''' These image lists are Shared, so every MarkingFile instance in the process uses one set.
    ''' Filling or clearing them from one instance affects all the others.
    ''' </summary>
    Public Shared imglstBlockType As New ImageList              'Imagelist containing icon for each block
    Public Shared imglstEffect As New ImageList                 'Imagelist containing icon for each block effect
    Public Shared imglstJustification As New ImageList          'Imagelist containing icon for each justification
    Public Shared imglstWritingDirection As New ImageList       'Imagelist containing icon for each direction
    Public Shared imglstDatamatrixOrientation As New ImageList  'Imagelist containing icon for each orientation
    Public Shared imglstLContinuous As New ImageList            'Icons bar for line continuous type
    Public Shared imglstTrigo As New ImageList                  'Icons bar for sens angle type
    Public Shared imglstDMCOrientation As New ImageList         'Imagelist containing icon for each DMC orientation
#End Region

#Region "Public declarations"
    ''' <summary>
    ''' This property is write-only, so the configuration can only be passed in; callers cannot
    ''' read it back through this control.
    ''' </summary>
    Public WriteOnly Property ZodiacConf() As ZodiacConfiguration
        Set(ByVal Value As ZodiacConfiguration)
            m_ZodiacConf = Value
        End Set
    End Property

    Public Property HistoInformation() As DataRow
        Get
            Return dtrHistoInformation
        End Get
        Set(ByVal Value As DataRow)
            dtrHistoInformation = Value
        End Set
    End Property

    Public Property DatabaseInformation() As DataRow
        Get
            Return dtrDatabaseInformation
        End Get
        Set(ByVal Value As DataRow)
            dtrDatabaseInformation = Value
        End Set
    End Property

    'Datatable used to save the keys used for the file marking
    'Format (fields) is the same as the for the print stub file
    'Ex: ID_label,Code_barre
    '    1,MULHOUSE		'Key 1 Status=0 (marked)
    Public Property KeysUsed() As DataTable
        Get
            Return tbKeysUsed
        End Get
        Set(ByVal Value As DataTable)
            ' The setter also hands the same table to m_Uc, so m_Uc must be assigned before
            ' KeysUsed is set; otherwise the second statement throws a NullReferenceException
            ' after tbKeysUsed has already changed.
            tbKeysUsed = Value
            m_Uc.DatabaseKeysUsed = tbKeysUsed
        End Set
    End Property

    Public Property KeysUsedDataAdapter() As OleDb.OleDbDataAdapter
        Get
            Return daKeysUsed
        End Get
        Set(ByVal Value As OleDb.OleDbDataAdapter)
            ' Only the adapter reference is stored here. Nothing in this setter ties it to
            ' tbKeysUsed, so the host must keep the adapter and the table consistent.
            daKeysUsed = Value
        End Set
    End Property

#End Region

#Region "Globalization Declaration"

    Private images As System.Resources.ResourceManager
    Private components As System.ComponentModel.IContainer
#End Region

#End Region


End Class
