' Hosts one machine's work area around the UCTranslation.Uc passed in, which supplies the machine,
' its status message and its connection flag. The constructor stores that object and the
' application parameters, builds the globalizer, string resources, database link and the per-file
' collections, then adds the machine's own tab and shows its connection state. The properties read
' through to those two stored objects, so they always reflect the current values rather than a
' copy taken at construction. RefreshProductionMenu derives which production menu items are
' enabled from connection, marking, demo and production-mode settings. The declared events let the
' host form react to language, status, file path, chrono and file-saving changes.
Imports ZenvaRix
Imports CommonStructure
Imports GlobalSpace
Imports TechnifTypes
Imports TFTime
Imports NorteDor
Imports TFEthernet
Imports TFAppSettings
Imports TFFontManager

Partial Public Class CCUControl
    Inherits System.Windows.Forms.UserControl

    Public Event LanguageChange As LanguageChangeEventHandler
    Public Event CUStatusChange As CUStatusChangeEventHandler
    Public Event FilePathChange As FilePathChangeEventHandler
    Public Event ShowChronoChange As ShowChronoChangeEventHandler
    Public Event RecentFileDoesntExist As RecentFileDoesntExistEventHandler
    Public Event MarkingFileSave As MarkingFileSaveEventHandler

    ''' <summary>
    ''' Reads and writes m_ApplicationParameters directly, so after the ApplicationParameters setter
    ''' swaps the object, DemoMode reports and changes the new one.
    ''' </summary>
    Public Property DemoMode() As Boolean
        Get
            Return m_ApplicationParameters.DemoMode
        End Get
        Set(ByVal Value As Boolean)
            m_ApplicationParameters.DemoMode = Value
        End Set
    End Property

    ''' <summary>
    ''' Declared WithEvents so Handles clauses in this class can bind to the menu and its items.
    ''' </summary>
    Private WithEvents mnuTabContext As ContextMenu

    Private WithEvents mnuTabOpen As MenuItem
    Private WithEvents mnuTabSave As MenuItem
    Private WithEvents mnuTabSaveAs As MenuItem
    Private WithEvents mnuTabClose As MenuItem
    Private WithEvents mnuTabProperties As MenuItem
    Private WithEvents mnuSeparator As MenuItem

#Region "Getters / Setters"

    '''<summary>Application parameters</summary>
    Public Property ApplicationParameters() As CommonStructure.ApplicationParameters
        Get
            Return m_ApplicationParameters
        End Get
        Set(ByVal Value As CommonStructure.ApplicationParameters)
            ' Replaces the reference only; DemoMode and RefreshProductionMenu read whatever object
            ' is stored here at the time they run.
            m_ApplicationParameters = Value
        End Set
    End Property

    '''<summary>Current CU status</summary>
    Public ReadOnly Property CUStatus() As String
        Get
            ' Read live from the machine object on each call, so it follows status changes without
            ' any refresh.
            Return m_UC.m_CUStatus.strCodeMessage
        End Get
    End Property

    '''<summary>Current CU properties</summary>
    Public ReadOnly Property CUProperties() As CommonStructure.Machine
        Get
            Return m_UC.m_Machine
        End Get
    End Property

    Public ReadOnly Property FileInformation() As DataRow
        Get
            ' -1 is the "no file selected" marker set in the constructor, so this returns Nothing
            ' until a file is selected; any other index is used as is, without a range check.
            If iSelectedFile = -1 Then Return Nothing
            Return colDtrFilesInformations(iSelectedFile)
        End Get
    End Property

#End Region

#Region "Member declaration"

    ''' <summary>
    ''' Toolbar, status bar and shortcut controls, declared WithEvents so their Click and other
    ''' events can be bound with Handles.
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
    Friend WithEvents btnConnectionConfig As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents ToolStripSeparator11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnProductionOnce As System.Windows.Forms.ToolStripButton
    Friend WithEvents ssMainStatusBar As System.Windows.Forms.StatusStrip
    Friend WithEvents tsslStatus As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents rchTxtShortcuts As System.Windows.Forms.RichTextBox
    Friend WithEvents tsslCommunicationParams As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tsslHead As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tsslSerialNumber As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tsslCPUVersion As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tsslX As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tsslY As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tsslUnit As System.Windows.Forms.ToolStripStatusLabel

#End Region

#Region "Construction"

    ''' <summary>
    ''' One control per machine: oUC drives the machine, tab 0 is its welcome page and the
    ''' marking files open in the tabs after it.
    ''' </summary>
    Public Sub New(ByVal oUC As UCTranslation.Uc, ByVal oApplicationParameters As CommonStructure.ApplicationParameters, ByVal oMainForm As frmMain)
        ' InitializeComponent must run before anything below touches a control, such as
        ' DataTabControl at the end of this constructor.
        MyBase.New()
        InitializeComponent()

        m_UC = oUC
        m_ApplicationParameters = oApplicationParameters
        Globalizer = New NorteDor.CGlobalize
        ' The NorteDor assembly is loaded by name at run time, so if it cannot be found the
        ' constructor throws and no control is created.
        Resources = New System.Resources.ResourceManager("NorteDor.T500WStrings", System.Reflection.Assembly.Load("NorteDor"))
        MyDataBase = New Database.CDatabase(Database.CDatabase.DatabaseConnections(""))

        ' Blocks, saved blocks, counters and variables each get their own collection;
        ' colTbFilesBlocksSave is a separate instance from colTbFilesBlocks.
        colTbFilesBlocks = New BlocksDataTablesCollection
        colTbFilesBlocksSave = New BlocksDataTablesCollection
        colTbFilesCounters = New BlocksDataTablesCollection
        colTbFilesVariables = New BlocksDataTablesCollection
        colDtrFilesInformations = New FilesInformationsDataRowsCollection
        ' Starting at -1 makes FileInformation return Nothing until a file is selected.
        iSelectedFile = -1

        ' Added before any file is opened, so the machine-named tab is index 0 and file tabs
        ' follow it.
        DataTabControl.TabPages.Add(m_UC.m_Machine.Name)
        ' The welcome page shows the machine's connection state from the start.
        ConnectionStateDisplaying()
    End Sub

    ''' <summary>
    ''' The marking file control of the selected tab (its Tag), or Nothing on the welcome tab.
    ''' </summary>
    Public ReadOnly Property CurrentMarkingFileControl() As MarkingFile.MarkingFile
        Get
            ' With no selected tab the Tag cannot be read, so this returns early with Nothing.
            If DataTabControl.SelectedTab Is Nothing Then Return Nothing
            ' TryCast yields Nothing instead of throwing when the Tag is empty or is not a
            ' MarkingFile, which is how the welcome tab reports no file.
            Return TryCast(DataTabControl.SelectedTab.Tag, MarkingFile.MarkingFile)
        End Get
    End Property

    ''' <summary>
    ''' Production needs a connected machine that is not marking, outside demo mode. The
    ''' semi-automated (PO and free selection) and integrated batch modes read records from a
    ''' table, so they need the Access or Excel selection mode.
    ''' </summary>
    Public Sub RefreshProductionMenu()
        ' For example, a connected machine that is not marking with demo mode off gives True; if
        ' any one of these fails, every item below is disabled.
        Dim bProduction As Boolean = m_UC.m_Machine.Connected AndAlso Not m_bCCUMarking AndAlso Not m_ApplicationParameters.DemoMode
        ' True only for the Access or Excel selection modes; every other mode leaves the two
        ' table-based items disabled.
        Dim bTable As Boolean = (m_ApplicationParameters.ProductionMode.iSelectionMode = SelectionModeEnum.Access) OrElse (m_ApplicationParameters.ProductionMode.iSelectionMode = SelectionModeEnum.Excel)

        mnuUnitModeProduction.Enabled = bProduction
        mnuBatchModeProduction.Enabled = bProduction
        mnuProductionIntegratedBatch.Enabled = bProduction AndAlso bTable
        mnuSemiAutomatedProduction.Enabled = bProduction AndAlso bTable
        ' Also needs a configured file list whose first entry is non-empty, so a list such as {"",
        ' "x"} still disables the item; AndAlso stops before Length or (0) is evaluated on a list
        ' that is Nothing.
        mnuProductionMarkingFiles.Enabled = bProduction AndAlso (m_ApplicationParameters.ProductionMode.strMarkingFilesPathList IsNot Nothing AndAlso m_ApplicationParameters.ProductionMode.strMarkingFilesPathList.Length <> 0 AndAlso m_ApplicationParameters.ProductionMode.strMarkingFilesPathList(0) <> "")
    End Sub

#End Region

End Class
