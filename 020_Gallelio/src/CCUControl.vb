' Declares the state of a Windows Forms user control: a toolbar, a status bar, a menu strip, a tab
' control, timers, dialogs, data tables with OLE DB adapters and collections of per-file tables
' and rows. The WithEvents controls let methods of the class attach handlers through Handles
' clauses. The six public events are how the class reports changes outward, and only code inside
' the class can raise them. No field here has an initializer. Every reference therefore starts as
' Nothing, every Integer at zero and every Boolean at False until a method assigns it.
#Region "Imports"

Imports System.Threading
Imports CommonStructure.General_Constants

Imports NorteDor
Imports NorteDor.LanguageManagement
Imports NorteDor.Constants

Imports MarkingFile
Imports Zalvivo
Imports ParametersConfiguration
Imports CommonStructure
Imports Configuration
Imports Database
Imports ExternalData

Imports UsersManagement


#End Region


Partial Public Class CCUControl
    Inherits System.Windows.Forms.UserControl

#Region "Declarations"


    ''' <summary>
    ''' Public field, so any code holding this control can read or replace the marking-file object
    ''' directly. It is Nothing until assigned, and any member access before then throws a
    ''' NullReferenceException.
    ''' </summary>
    Public MarkingFileControl As MarkingFile.MarkingFile

#Region "Private Declarations"
    ''' <summary>
    ''' Has no initializer, so it reads zero until a method writes it.
    ''' </summary>
    Private iNewFileNumber As Integer

    ''' <summary>
    ''' Reference field that is Nothing until assigned, so reading its members before assignment
    ''' throws a NullReferenceException.
    ''' </summary>
    Private m_ApplicationParameters As ApplicationParameters

    ''' <summary>
    ''' A single TabPage reference, so it can point at no more than one page at a time.
    ''' </summary>
    Private NewTab As System.Windows.Forms.TabPage

    ''' <summary>
    ''' Public field of type UCTranslation.Uc, reachable by any caller that holds the control.
    ''' </summary>
    Public m_UC As UCTranslation.Uc
    ''' <summary>
    ''' Boolean flag that starts False.
    ''' </summary>
    Private m_bReInit As Boolean

    ''' <summary>
    ''' This field and the next are separate integers and both start at zero.
    ''' </summary>
    Private iFilesUpperBound As Integer
    Private iSelectedFile As Integer

    ''' <summary>
    ''' Integer kept apart from the two fields above. It also starts at zero.
    ''' </summary>
    Private iCurrentLoadedFile As Integer

    ''' <summary>
    ''' Declared without bounds, so the array is Nothing until a ReDim or assignment gives it
    ''' storage. Reading its Length or an element before then throws.
    ''' </summary>
    Private strHistoData() As String
    ''' <summary>
    ''' Integer that starts at zero. It is separate from ChronoTick declared further down.
    ''' </summary>
    Private iChrono As Integer

    ''' <summary>
    ''' Boolean flag that starts False.
    ''' </summary>
    Private m_bCCUMarking As Boolean

    ''' <summary>
    ''' Holds a height as an Integer, declared next to the Boolean that records whether the
    ''' shortcuts are displayed. Both start at their defaults, zero and False.
    ''' </summary>
    Private iRchTxtShortCutsHeight As Integer
    Private bShortcutsDisplayed As Boolean

    Private FileStatus As StructFileStatus


#End Region

#Region "Public Declarations"

    Public MarkingParameters As StructMarkParameters
#End Region

#Region "Menu declarations"

    ''' <summary>
    ''' Array of MenuItem, the older Windows Forms menu class, unlike the ToolStripMenuItem fields
    ''' used for the main menu below. It is Nothing until sized or assigned.
    ''' </summary>
    Public mnuLng() As MenuItem

    '---- Declaration for tab context menu ----
    Private Resources As Global.System.Resources.ResourceManager


#End Region

    ''' <summary>
    ''' Keys is an enumeration, so this field starts as Keys.None, the zero value, rather than
    ''' Nothing.
    ''' </summary>
    Private CurrentShortCutKey As Keys
    ''' <summary>
    ''' Panel reference that is Nothing until assigned.
    ''' </summary>
    Private PanelContainer As Panel

    ''' <summary>
    ''' Public field, so callers outside the control can reach the parameters configuration control
    ''' directly.
    ''' </summary>
    Public ParametersConfigurationControl As ctrlParametersConfiguration
    Private ActualSelectedTabPage As TabPage

    ''' <summary>
    ''' Two separate CDatabase references. They may point at different database objects or at the
    ''' same one, depending on what gets assigned.
    ''' </summary>
    Private MyDataBase As CDatabase
    Private MarkingFilesDatabase As CDatabase
    ''' <summary>
    ''' Declared next to an OleDbDataAdapter. An adapter of that type fills a DataTable from its
    ''' select command with Fill and writes changed rows back with Update.
    ''' </summary>
    Private tbHisto As DataTable
    Private daHisto As OleDb.OleDbDataAdapter
    ''' <summary>
    ''' A single DataRow, unlike the DataRow array declared a few lines below.
    ''' </summary>
    Private dtrHistoInformation As DataRow

    ''' <summary>
    ''' Table and adapter pair declared like the group above. Each is Nothing until assigned.
    ''' </summary>
    Private tbDatabase As DataTable
    Private daDatabase As OleDb.OleDbDataAdapter
    ''' <summary>
    ''' Array of DataRow, the shape that DataTable.Select returns. It is Nothing until assigned, and
    ''' an empty array is a distinct value from Nothing.
    ''' </summary>
    Private dtrDatabaseInformation() As DataRow

    ''' <summary>
    ''' Another table and adapter pair. Each reference starts as Nothing.
    ''' </summary>
    Private tbExternalDatabase As DataTable
    Private daExternalDatabase As OleDb.OleDbDataAdapter

    ''' <summary>
    ''' Table and adapter pair, declared the same way as the groups above.
    ''' </summary>
    Private tbKeysUsed As DataTable
    Private daKeysUsed As OleDb.OleDbDataAdapter

    ''' <summary>
    ''' Four Public collections of the same type, followed by one of a different type. Because they
    ''' are Public fields, callers can replace the whole collection, not only change its contents.
    ''' </summary>
    Public colTbFilesBlocks As BlocksDataTablesCollection
    ''' <summary>
    ''' Same type as the collection above, so the two can hold distinct sets of tables at the same
    ''' time.
    ''' </summary>
    Public colTbFilesBlocksSave As BlocksDataTablesCollection
    Public colTbFilesCounters As BlocksDataTablesCollection
    Public colTbFilesVariables As BlocksDataTablesCollection
    ''' <summary>
    ''' Collection of a different type from the four above it. Its name points to DataRows rather
    ''' than DataTables.
    ''' </summary>
    Public colDtrFilesInformations As FilesInformationsDataRowsCollection

#Region "Event Declaration"

    ''' <summary>
    ''' Events are raised with RaiseEvent only from inside this class. Handlers attached by other
    ''' code run synchronously on the raising thread, in the order they were attached.
    ''' </summary>
    Public Event LanguageChange As LanguageChangeEventHandler

    ''' <summary>
    ''' Public event whose signature comes from CUStatusChangeEventHandler. Subscribers attach with
    ''' AddHandler or Handles.
    ''' </summary>
    Public Event CUStatusChange As CUStatusChangeEventHandler

    ''' <summary>
    ''' Public event whose signature comes from FilePathChangeEventHandler.
    ''' </summary>
    Public Event FilePathChange As FilePathChangeEventHandler

    ''' <summary>
    ''' Public event whose signature comes from ShowChronoChangeEventHandler.
    ''' </summary>
    Public Event ShowChronoChange As ShowChronoChangeEventHandler

    ''' <summary>
    ''' Public event whose signature comes from RecentFileDoesntExistEventHandler.
    ''' </summary>
    Public Event RecentFileDoesntExist As RecentFileDoesntExistEventHandler

    ''' <summary>
    ''' Public event whose signature comes from MarkingFileSaveEventHandler. If no handler is
    ''' attached, raising it does nothing.
    ''' </summary>
    Public Event MarkingFileSave As MarkingFileSaveEventHandler

#End Region

#Region "Private Declarations"

    ' Variables globale de la classe

    Private Globalizer As CGlobalize

    ''' <summary>
    ''' The image used for the GUI
    ''' </summary>
    ''' <remarks></remarks>
    Private images As Global.System.Resources.ResourceManager

    ''' <summary>
    ''' Pair of integers, this one and the next, that both start at zero.
    ''' </summary>
    Private CounterStart As Integer
    Private CounterEnd As Integer
    ''' <summary>
    ''' Integer that starts at zero. It is declared next to the counter pair, not beside the chrono
    ''' timer field.
    ''' </summary>
    Private ChronoTick As Integer

    ''' <summary>
    ''' Form reference that is Nothing until a form instance is assigned.
    ''' </summary>
    Private frmTransfer As frmFileTransfer
    Private CopyMode As CopyStruct
    ''' <summary>
    ''' Object array, so its elements can hold values of any type, with value types boxed. It is
    ''' Nothing until sized or assigned.
    ''' </summary>
    Private objCopy As Object()

    ''' <summary>
    ''' Declared with its full namespace path. The form reference on the next line also starts as
    ''' Nothing.
    ''' </summary>
    Private m_ZodiacConf As CommonStructure.ZodiacConfiguration
    Private frmZodiac As frmCycleZodiac

    ''' <summary>
    ''' String field that starts as Nothing, not as an empty string, so code comparing it must
    ''' handle both.
    ''' </summary>
    Private strZodiacMarkingFilePath As String

#End Region

#Region "Toolbar declarations"

    ''' <summary>
    ''' WithEvents on the toolbar and its buttons lets methods of this class handle their events
    ''' with Handles clauses. Assigning a new object to such a field detaches those handlers from
    ''' the old object and attaches them to the new one.
    ''' </summary>
    Friend WithEvents tsMainToolbar As System.Windows.Forms.ToolStrip
    Friend WithEvents btnNew As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnOpen As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnPreview As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnMarkOnce As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnMarkNTimes As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnMarkInfinite As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnProductionNTimes As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnMarkingDataInput As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnStartMarking As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnStopMarking As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnLogin As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnDatabase As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnLog As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnPreferences As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnXYOrigins As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnDMCOrigin As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnZAxisOrigin As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnConnectionTest As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnQuit As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' ToolStripSplitButton, unlike the plain buttons above, so it has both a clickable button part
    ''' and a drop-down of items.
    ''' </summary>
    Friend WithEvents btnConnectionConfig As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents ToolStripSeparator11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnProductionOnce As System.Windows.Forms.ToolStripButton

#End Region

#Region "Statusbar declarations"

    ''' <summary>
    ''' Status strip and its labels. Each is a ToolStripStatusLabel, whose Text can be set to update
    ''' the bar.
    ''' </summary>
    Friend WithEvents ssMainStatusBar As System.Windows.Forms.StatusStrip
    Friend WithEvents tsslStatus As System.Windows.Forms.ToolStripStatusLabel
    ''' <summary>
    ''' RichTextBox declared among the status bar fields. Its height relates to the shortcuts height
    ''' integer declared earlier.
    ''' </summary>
    Friend WithEvents rchTxtShortcuts As System.Windows.Forms.RichTextBox
    Friend WithEvents tsslCommunicationParams As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tsslHead As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tsslSerialNumber As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tsslCPUVersion As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tsslX As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tsslY As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tsslUnit As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tsslDongle As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tsslIO As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tsslChrono As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tsslMarkingProgress As System.Windows.Forms.ToolStripStatusLabel

#End Region

#Region "Menu declarations"

    ''' <summary>
    ''' MenuStrip with ToolStripMenuItem entries. This is a separate menu system from the MenuItem
    ''' array declared earlier.
    ''' </summary>
    Friend WithEvents msMainMenu As System.Windows.Forms.MenuStrip
    Friend WithEvents mnuFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuNew As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuOpen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator13 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuRecentlyOpened As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator12 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuSave As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSaveAs As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator14 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuClose As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCloseAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator15 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuQuit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMarking As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuBelbefen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuStandard As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMarkOnce As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMarkNTimes As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMarkInfinite As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuIndependent As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuIndependentMarkInfinite As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuIndependentCancel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSimulation As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSimulateBlock As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSimulateMarkingFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMarkingDataInputSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuMarkingDataInput As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Language menu whose entries follow as individual ToolStripMenuItem fields, one per language.
    ''' </summary>
    Friend WithEvents mnuLanguage As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFrancais As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAnglais As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAllemand As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEspagnol As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuItalien As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDanois As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRoumain As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPolonais As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTcheque As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuJaponais As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuChinois As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCoreen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuBlock As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAddBlock As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRepeatBlock As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuInsertBlock As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDeleteBlock As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator16 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuCopyBlock As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCutBlock As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPasteBlock As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPasteInsertBlock As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator18 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuCoordinatesSetting As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator19 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuBlockActivation As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator20 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuPause As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator22 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuMarkingFileComment As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator23 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuMarkingFileProperties As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator24 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuPreview As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuConfiguration As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuUsers As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLogin As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAdminPassword As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuOperators As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuOperatorModeSetting As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator25 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuDatabase As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator26 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuLog As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator27 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuPreferences As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPlugins As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLogoEditor As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuOldMarkingFileConversion As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAbout As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSystemInformations As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMachines As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuConnections As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuVirtualMachine As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator29 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuConnectionTest As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuConfigurationLogFileTypes As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCycleZodiac As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSeldelio As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSeldelioMode As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSeldelioStandardT500W As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSeldelioManualMode As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSeldelioODBCMode As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSeldelioLaunchODBCMode As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuBrarovia As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuBraroviaLancerCycle As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuBraroviaConfiguration As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFenteRio As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCognexEvnerelMode As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator31 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuCognex As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEvnerel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuBladesLength As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuReadingCommand As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMasterChecking As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator32 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuCastingSerialNumber As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator33 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuSN As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPNR As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator34 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuXYOffsets As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuZOffset As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator35 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuSupervisorsList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuOperatorsList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator36 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuBladesFolderPath As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMachineNo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLogbboksBackupConfig As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuKeyboardWedgeScannerDS As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator37 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuMCRConfig As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMeasurementSystemConfig As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' A System.Windows.Forms.Timer declared among the menu items. This timer raises Tick on the UI
    ''' thread, so its handlers can update controls directly.
    ''' </summary>
    Friend WithEvents tmrDongle As System.Windows.Forms.Timer
    Friend WithEvents ToolStripSeparator38 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuRepeatBlockTop As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator39 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuInsertBlockBottom As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator40 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator41 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuPO3Viewer As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator42 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuUserManual As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFrenchManual As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEnglishManual As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tssProduction As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnProductionBatchIntegrated As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator28 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuOrigin As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuXYOrigin As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDMCOrigin As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGravoStylePath As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Another ToolStripSplitButton, with both a button part and a drop-down.
    ''' </summary>
    Friend WithEvents btnWoordwardSimplifiedSimul As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents mnuObtanixFileSS As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tssObtanix2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuObtanix As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuObtanixExchangeFolderPath As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuObtanixScanPassword As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuWELVEDEX As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuWELVEDEXCheminDossierTravail As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRENRENIA As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsslZ As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents mnuObtanixClearMarkingFiles As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTurc As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPriderioCycle As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPriderioStartCycle As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPriderioSetJobsFolder As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPriderioInitialize As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator48 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuPriderioParameters As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMivazaSQY As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMivazaDemarrerCycle As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMivazaStopperCycle As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator50 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuMivazaDossierFichiersPesees As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsslMivaza As System.Windows.Forms.ToolStripStatusLabel
    ''' <summary>
    ''' Plain ToolStripButton declared among menu items rather than in the toolbar region. It
    ''' belongs to whichever ToolStrip it is added to.
    ''' </summary>
    Friend WithEvents btnTablet As System.Windows.Forms.ToolStripButton
    Friend WithEvents mnuTeldatix As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSetupTeldatixProcess As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnShortcuts As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator51 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuPelriMex As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPelriMexLaunchCycle As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator52 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuPelriMexConfigureSeparator As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSeldelioGeneralConfiguration As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnSeldelioSP19074LaunchODBCMode As System.Windows.Forms.ToolStripButton
    ''' <summary>
    ''' Status bar label for UC500 legacy
    ''' </summary>
    ''' <remarks></remarks>
    Friend WithEvents tsslUC500Legacy As System.Windows.Forms.ToolStripStatusLabel
#End Region


#End Region

    ''' <summary>
    ''' TabControl whose pages can be added or removed at run time. A removed page stays alive as
    ''' long as a field such as the TabPage references above still points to it.
    ''' </summary>
    Friend WithEvents DataTabControl As System.Windows.Forms.TabControl
    ''' <summary>
    ''' Windows Forms timer. Its Tick runs on the UI thread and fires only while Enabled is True.
    ''' </summary>
    Friend WithEvents tmrChrono As System.Windows.Forms.Timer
    ''' <summary>
    ''' File dialogs. ShowDialog returns DialogResult.OK only when the user confirms a file, and the
    ''' chosen path is then in FileName.
    ''' </summary>
    Friend WithEvents OpenFileDialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFileDialog As System.Windows.Forms.SaveFileDialog

    ''' <summary>
    ''' Another UI-thread timer, declared next to a Thread field of its own.
    ''' </summary>
    Friend WithEvents tmrBlink As System.Windows.Forms.Timer
    ''' <summary>
    ''' Boolean that starts False.
    ''' </summary>
    Private bDemoMode As Boolean

    ''' <summary>
    ''' Thread reference that is Nothing until created. Code running on such a thread must not touch
    ''' controls directly, because Windows Forms controls belong to the thread that created them.
    ''' </summary>
    Private thBlinkMarkingControlButton As System.Threading.Thread

    ''' <summary>
    ''' Boolean flag that starts False.
    ''' </summary>
    Private bRalnoTiaBrazilCycleStopped As Boolean

    ''' <summary>
    ''' Four Boolean flags sharing one name prefix. All start False until assigned.
    ''' </summary>
    Private bObtanixYT612906ScanStopped As Boolean
    Private bObtanixYT612906MarkingFileFound As Boolean
    Private bObtanixYT612906MarkingCompleted As Boolean
    Private bObtanixYT612906MarkingStopped As Boolean

#Region " Component Designer generated code "

    ''' <summary>
    ''' IContainer reference that is Nothing until assigned. Disposing a container also disposes
    ''' every component added to it.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

#End Region

End Class
