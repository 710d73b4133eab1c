Option Strict Off
Option Explicit On

Imports System.Resources
Imports System.Threading
Imports Zalvivo

Partial Public Class CCUControl
    Inherits System.Windows.Forms.UserControl

#Region "Declarations"

    '--Control
    'Private Variables
    'new file number
    Private iNewFileNumber As Integer
    'the new tabpage control
    Private NewTab As TabPage
    'UserControl for the translation of the text

    'Number of files
    Private iFilesUpperBound As Integer
    'Selected File Number

    'Savings utilities
    'module variables for serial numbers
    Private strHistoData() As String

    Private iChrono As Integer

    Private m_bCCUMarking As Boolean
    'Marking running information
    Private iRchTxtShortCutsHeight As Integer

    Private bShortcutsDisplayed As Boolean

    ''' <summary>
    ''' An array declared without bounds is Nothing until it is sized with ReDim or assigned, so
    ''' indexing it earlier throws NullReferenceException.
    ''' </summary>
    Public mnuLng() As MenuItem

    ''' <summary>
    ''' GetString and GetObject return Nothing for a missing name rather than throwing, so callers
    ''' must handle Nothing.
    ''' </summary>
    Private Resources As ResourceManager

    ''' <summary>
    ''' Keys packs the modifier flags (Shift, Control, Alt) and the key code into one value. Mask
    ''' with Keys.KeyCode or Keys.Modifiers before comparing either part on its own.
    ''' </summary>
    Private CurrentShortCutKey As Keys

    Private PanelContainer As System.Windows.Forms.Panel

#End Region

#Region "Database Declaration"

    '------------------------ database ----------------------------
    'The local database
    Private MyDataBase As Database.CDatabase
    Private MarkingFilesDatabase As Database.CDatabase

    Private tbHisto As DataTable
    ''' <summary>
    ''' An OleDbDataAdapter can write changes back with Update only when its insert, update and
    ''' delete commands are set, either directly or through an OleDbCommandBuilder.
    ''' </summary>
    Private daHisto As OleDb.OleDbDataAdapter
    Private dtrHistoInformation As DataRow

    Private tbDatabase As DataTable
    Private daDatabase As OleDb.OleDbDataAdapter
    ''' <summary>
    ''' Being an array, it can legitimately hold zero rows, so check Length before reading element
    ''' 0.
    ''' </summary>
    Private dtrDatabaseInformation() As DataRow

    'declare the variables for the external database
    Private tbExternalDatabase As DataTable
    Private daExternalDatabase As OleDb.OleDbDataAdapter

    Private tbKeysUsed As DataTable
    Private daKeysUsed As OleDb.OleDbDataAdapter

    '------------------------ Events declaration / definition ----------------------------

    'declaration of the language change

#Region "Globalization Declarations"

#End Region

    ''' <summary>
    ''' The same Nothing-on-missing-name rule applies here as for Resources.
    ''' </summary>
    Private images As ResourceManager

    Private CounterStart As Integer
    Private CounterEnd As Integer

    'form used for zodiac parameters configuration

    Friend WithEvents mnuLanveroStylePath As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMivazaDossierFichiersPesees As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnTablet As System.Windows.Forms.ToolStripButton
    Friend WithEvents mnuTeldatix As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSetupTeldatixProcess As System.Windows.Forms.ToolStripMenuItem
#End Region

#Region "Controls Declaration"

    '----------------------------  Controls Declaration  ------------------------------------
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' Interval is in milliseconds, and no Tick is raised until Enabled is set to True or Start is
    ''' called.
    ''' </summary>
    Friend WithEvents tmrChrono As System.Windows.Forms.Timer
    Friend WithEvents tmrBlink As System.Windows.Forms.Timer
    Private bDemoMode As Boolean ' pour ne pas prolonger les temps d'enfoncement laser
    ''' <summary>
    ''' Windows Forms controls belong to the thread that created them, so any work on this thread
    ''' that changes a toolbar button has to go through Invoke or BeginInvoke on that control.
    ''' </summary>
    Private thBlinkMarkingControlButton As Thread
#End Region

#Region "Obtanix YT-612-906 parameters/variables declaration"
    'be careful to use that parameters in the control

#End Region

End Class
