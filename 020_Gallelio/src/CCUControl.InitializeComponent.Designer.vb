Partial Class CCUControl
    Inherits System.Windows.Forms.UserControl

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CCUControl))
        Me.DataTabControl = New System.Windows.Forms.TabControl()
        Me.tmrChrono = New System.Windows.Forms.Timer(Me.components)
        Me.OpenFileDialog = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileDialog = New System.Windows.Forms.SaveFileDialog()
        Me.tmrBlink = New System.Windows.Forms.Timer(Me.components)
        Me.tsMainToolbar = New System.Windows.Forms.ToolStrip()
        Me.btnNew = New System.Windows.Forms.ToolStripButton()
        Me.btnOpen = New System.Windows.Forms.ToolStripButton()
        Me.btnSave = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnPreview = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnStartExchangeFolderScan = New System.Windows.Forms.ToolStripButton()
        Me.btnStopExchangeFolderScan = New System.Windows.Forms.ToolStripButton()
        Me.tssObtanix1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnObtanixGlobalSimul = New System.Windows.Forms.ToolStripSplitButton()
        Me.mnuObtanixBlockGS = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuObtanixFileGS = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnWoordwardSimplifiedSimul = New System.Windows.Forms.ToolStripSplitButton()
        Me.mnuObtanixBlockSS = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuObtanixFileSS = New System.Windows.Forms.ToolStripMenuItem()
        Me.tssObtanix2 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnMarkOnce = New System.Windows.Forms.ToolStripButton()
        Me.btnMarkNTimes = New System.Windows.Forms.ToolStripButton()
        Me.btnMarkInfinite = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnMarkingDataInput = New System.Windows.Forms.ToolStripButton()
        Me.SYMERIOSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.btnRalnoTiaBrazilStartCycle = New System.Windows.Forms.ToolStripButton()
        Me.btnRalnoTiaBrazilStopCycle = New System.Windows.Forms.ToolStripButton()
        Me.tssProduction = New System.Windows.Forms.ToolStripSeparator()
        Me.btnProductionOnce = New System.Windows.Forms.ToolStripButton()
        Me.btnProductionNTimes = New System.Windows.Forms.ToolStripButton()
        Me.btnProductionBatchIntegrated = New System.Windows.Forms.ToolStripButton()
        Me.btnProduction = New System.Windows.Forms.ToolStripSplitButton()
        Me.tbmUnitProduction = New System.Windows.Forms.ToolStripMenuItem()
        Me.tbmBatchProduction = New System.Windows.Forms.ToolStripMenuItem()
        Me.tbmIntegratedBatchProduction = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.tbmPOProduction = New System.Windows.Forms.ToolStripMenuItem()
        Me.tbmPOBatchProduction = New System.Windows.Forms.ToolStripMenuItem()
        Me.tbmPOIntegratedbatchProduction = New System.Windows.Forms.ToolStripMenuItem()
        Me.tbmPODuplicatesProduction = New System.Windows.Forms.ToolStripMenuItem()
        Me.tbsFreeSelectionProduction = New System.Windows.Forms.ToolStripSeparator()
        Me.tbmFreeSelectionProduction = New System.Windows.Forms.ToolStripMenuItem()
        Me.tbmFreeSelectionBatchProduction = New System.Windows.Forms.ToolStripMenuItem()
        Me.tbmFreeSelectionIntegratedBatchProduction = New System.Windows.Forms.ToolStripMenuItem()
        Me.tbmFreeSelectionDuplicatesProduction = New System.Windows.Forms.ToolStripMenuItem()
        Me.tbsMarkingFileProduction = New System.Windows.Forms.ToolStripSeparator()
        Me.tbmMarkingFileProduction = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnLogin = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnDatabase = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnLog = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnPreferences = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnXYOrigins = New System.Windows.Forms.ToolStripButton()
        Me.btnDMCOrigin = New System.Windows.Forms.ToolStripButton()
        Me.btnZAxisOrigin = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator51 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnConnectionConfig = New System.Windows.Forms.ToolStripSplitButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnConnectionTest = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.lblSYMERIO = New System.Windows.Forms.ToolStripLabel()
        Me.btnStopMarking = New System.Windows.Forms.ToolStripButton()
        Me.btnStartMarking = New System.Windows.Forms.ToolStripButton()
        Me.btnQuit = New System.Windows.Forms.ToolStripButton()
        Me.btnTablet = New System.Windows.Forms.ToolStripButton()
        Me.btnShortcuts = New System.Windows.Forms.ToolStripButton()
        Me.btnSeldelioSP19074LaunchODBCMode = New System.Windows.Forms.ToolStripButton()
        Me.ssMainStatusBar = New System.Windows.Forms.StatusStrip()
        Me.tsslStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tsslCommunicationParams = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tsslHead = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tsslSerialNumber = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tsslCPUVersion = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tsslUC500Legacy = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tsslX = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tsslY = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tsslZ = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tsslUnit = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tsslIO = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tsslMarkingProgress = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tsslChrono = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tsslDongle = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tsslMivaza = New System.Windows.Forms.ToolStripStatusLabel()
        Me.rchTxtShortcuts = New System.Windows.Forms.RichTextBox()
        Me.msMainMenu = New System.Windows.Forms.MenuStrip()
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNew = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRecentlyOpened = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuSave = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSaveAs = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator14 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuClose = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCloseAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator15 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuQuit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuBlock = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAddBlock = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator38 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuRepeatBlock = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRepeatBlockTop = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator39 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuInsertBlock = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuInsertBlockBottom = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator40 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuDeleteBlock = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator16 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuCopyBlock = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCutBlock = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPasteBlock = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPasteInsertBlock = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator18 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuCoordinatesSetting = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator19 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuBlockActivation = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator20 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuPause = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator17 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuBulkModifications = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator22 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuMarkingFileComment = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator23 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuMarkingFileProperties = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator24 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuPreview = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRENRENIA = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMarking = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuBelbefen = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuStandard = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMarkOnce = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMarkNTimes = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMarkInfinite = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuIndependent = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuIndependentMarkInfinite = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuIndependentCancel = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator47 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuSimulation = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSimulateBlock = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSimulateMarkingFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSimulationWithDelay = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSimulationWithDelayBlock = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSimulationWithDelayFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSimplifiedSimulation = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSimplifiedSimulateBlock = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSimplifiedSimulateFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMarkingDataInputSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuMarkingDataInput = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuProduction = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCurrentSelectionMode = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuConfigurationSelectionModes = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuResetConfigurationData = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator49 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuAutomatedProduction = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuUnitModeProduction = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuBatchModeProduction = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator30 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuProductionIntegratedBatch = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSelectionIntegratedBatchField = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSelectionBatchCharacters = New System.Windows.Forms.ToolStripMenuItem()
        Me.tssCurrentRecordStartTable = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuCurrentRecordStartTable = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSemiAutomatedProduction = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuProductionPO = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuProductionPOEnteredBatch = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuProductionPOIntegratedBatch = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuProductionPODuplicates = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSelectionPO = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSelectionPOIntegratedBatch = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSelectionPODuplicate = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSeparatorPOProduction = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuProductionFreeSelection = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuProductionFreeSelectionEnteredBatch = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuProductionFreeSelectionIntegratedBatch = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuProductionFreeSelectionDuplicates = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSelectionRecords = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSelectionFreeSelectionIntegratedBatch = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSelectionFreeSelectionDuplicate = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuReinitSelection = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSeparatorFreeSelectionProduction = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuProductionMarkingFiles = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSelectionMarkingFiles = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAutomaticallyReinitSelection = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSeparatorProductionByMarkingFiles = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuSelectionOfTable = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuProductionConfiguration = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuStopProductionMode = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuConfigurationMarkingCycle = New System.Windows.Forms.ToolStripMenuItem()
        Me.tssProductionHisto = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuODBCHistory = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuProductionModeLogFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuConfigurationLogFileTypes = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuConfiguration = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuUsers = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLogin = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAdminPassword = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuOperators = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuOperatorModeSetting = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuV9SerialNumberTellerix = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator25 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuDatabase = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator26 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuLog = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator27 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuPreferences = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCycleZodiac = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSeldelio = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSeldelioMode = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSeldelioStandardT500W = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSeldelioManualMode = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSeldelioODBCMode = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSeldelioLaunchODBCMode = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSeldelioGeneralConfiguration = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuBrarovia = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuBraroviaLancerCycle = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuBraroviaConfiguration = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFenteRio = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCognexEvnerelMode = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator31 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuCognex = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEvnerel = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuBladesLength = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuReadingCommand = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMasterChecking = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator32 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuCastingSerialNumber = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator33 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuSN = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPNR = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator34 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuXYOffsets = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuZOffset = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator35 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuSupervisorsList = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuOperatorsList = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator36 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuBladesFolderPath = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMachineNo = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLogbboksBackupConfig = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuKeyboardWedgeScannerDS = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator37 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuMCRConfig = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMeasurementSystemConfig = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRalnoTiaBrazil = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLaunchCycleRalnoTiaBrazil = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuStopCycleRalnoTiaBrazil = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator44 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuDataFilePath = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator43 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuGravoStylePath = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuObtanix = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuObtanixExchangeFolderPath = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuObtanixScanPassword = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuObtanixClearMarkingFiles = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuWELVEDEX = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuWELVEDEXCheminDossierTravail = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPriderioCycle = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPriderioStartCycle = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPriderioSetJobsFolder = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPriderioInitialize = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator48 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuPriderioParameters = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMivazaSQY = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMivazaDemarrerCycle = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMivazaStopperCycle = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator50 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuMivazaDossierFichiersPesees = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTeldatix = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSetupTeldatixProcess = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPelriMex = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPelriMexLaunchCycle = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator52 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuPelriMexConfigureSeparator = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMachines = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuOrigin = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuXYOrigin = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDMCOrigin = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuZAxisOrigin = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator28 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuConnections = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuConnectionTest = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator29 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuVirtualMachine = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPlugins = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLogoEditor = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator21 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuOldMarkingFileConversion = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator41 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuPO3Viewer = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLanguage = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFrancais = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAnglais = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAllemand = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEspagnol = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuItalien = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDanois = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRoumain = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTcheque = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPolonais = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRusse = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTurc = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator45 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuBresilien = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator46 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuJaponais = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuChinois = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCoreen = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAbout = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSystemInformations = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator42 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuUserManual = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFrenchManual = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEnglishManual = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmrDongle = New System.Windows.Forms.Timer(Me.components)
        Me.tsMainToolbar.SuspendLayout()
        Me.ssMainStatusBar.SuspendLayout()
        Me.msMainMenu.SuspendLayout()
        Me.SuspendLayout()
        '
        'DataTabControl
        '
        Me.DataTabControl.AllowDrop = True
        Me.DataTabControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataTabControl.HotTrack = True
        Me.DataTabControl.ItemSize = New System.Drawing.Size(0, 18)
        Me.DataTabControl.Location = New System.Drawing.Point(0, 83)
        Me.DataTabControl.Margin = New System.Windows.Forms.Padding(0)
        Me.DataTabControl.Name = "DataTabControl"
        Me.DataTabControl.SelectedIndex = 0
        Me.DataTabControl.Size = New System.Drawing.Size(1698, 463)
        Me.DataTabControl.TabIndex = 5
        '
        'tmrBlink
        '
        Me.tmrBlink.Interval = 300
        '
        'tsMainToolbar
        '
        Me.tsMainToolbar.AutoSize = False
        Me.tsMainToolbar.BackColor = System.Drawing.Color.DarkGray
        Me.tsMainToolbar.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tsMainToolbar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnNew, Me.btnOpen, Me.btnSave, Me.ToolStripSeparator1, Me.btnPreview, Me.ToolStripSeparator2, Me.btnStartExchangeFolderScan, Me.btnStopExchangeFolderScan, Me.tssObtanix1, Me.btnObtanixGlobalSimul, Me.btnWoordwardSimplifiedSimul, Me.tssObtanix2, Me.btnMarkOnce, Me.btnMarkNTimes, Me.btnMarkInfinite, Me.ToolStripSeparator4, Me.btnMarkingDataInput, Me.SYMERIOSeparator, Me.btnRalnoTiaBrazilStartCycle, Me.btnRalnoTiaBrazilStopCycle, Me.tssProduction, Me.btnProductionOnce, Me.btnProductionNTimes, Me.btnProductionBatchIntegrated, Me.btnProduction, Me.ToolStripSeparator5, Me.btnLogin, Me.ToolStripSeparator6, Me.btnDatabase, Me.ToolStripSeparator7, Me.btnLog, Me.ToolStripSeparator8, Me.btnPreferences, Me.ToolStripSeparator10, Me.btnXYOrigins, Me.btnDMCOrigin, Me.btnZAxisOrigin, Me.ToolStripSeparator51, Me.btnConnectionConfig, Me.ToolStripSeparator3, Me.btnConnectionTest, Me.ToolStripSeparator11, Me.lblSYMERIO, Me.btnStopMarking, Me.btnStartMarking, Me.btnQuit, Me.btnTablet, Me.btnShortcuts, Me.btnSeldelioSP19074LaunchODBCMode})
        Me.tsMainToolbar.Location = New System.Drawing.Point(0, 29)
        Me.tsMainToolbar.Name = "tsMainToolbar"
        Me.tsMainToolbar.Size = New System.Drawing.Size(1698, 54)
        Me.tsMainToolbar.TabIndex = 11
        '
        'btnNew
        '
        Me.btnNew.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnNew.Image = My.Resources.MainToolbar._new
        Me.btnNew.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnNew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(52, 51)
        Me.btnNew.Text = "ToolStripButton1"
        '
        'btnOpen
        '
        Me.btnOpen.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnOpen.Image = My.Resources.MainToolbar.open2
        Me.btnOpen.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnOpen.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnOpen.Name = "btnOpen"
        Me.btnOpen.Size = New System.Drawing.Size(52, 51)
        Me.btnOpen.Text = "ToolStripButton1"
        '
        'btnSave
        '
        Me.btnSave.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnSave.Enabled = False
        Me.btnSave.Image = My.Resources.MainToolbar.save2
        Me.btnSave.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(52, 51)
        Me.btnSave.Text = "ToolStripButton1"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 54)
        '
        'btnPreview
        '
        Me.btnPreview.CheckOnClick = True
        Me.btnPreview.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnPreview.Enabled = False
        Me.btnPreview.Image = My.Resources.MainToolbar.preview2
        Me.btnPreview.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnPreview.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnPreview.Name = "btnPreview"
        Me.btnPreview.Size = New System.Drawing.Size(52, 51)
        Me.btnPreview.Text = "ToolStripButton1"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 54)
        '
        'btnStartExchangeFolderScan
        '
        Me.btnStartExchangeFolderScan.CheckOnClick = True
        Me.btnStartExchangeFolderScan.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnStartExchangeFolderScan.Image = My.Resources.MainToolbar.start_folder_scan
        Me.btnStartExchangeFolderScan.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnStartExchangeFolderScan.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnStartExchangeFolderScan.Name = "btnStartExchangeFolderScan"
        Me.btnStartExchangeFolderScan.Size = New System.Drawing.Size(52, 51)
        Me.btnStartExchangeFolderScan.Text = "ToolStripButton1"
        Me.btnStartExchangeFolderScan.Visible = False
        '
        'btnStopExchangeFolderScan
        '
        Me.btnStopExchangeFolderScan.CheckOnClick = True
        Me.btnStopExchangeFolderScan.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnStopExchangeFolderScan.Enabled = False
        Me.btnStopExchangeFolderScan.Image = My.Resources.MainToolbar.stop_folder_scan
        Me.btnStopExchangeFolderScan.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnStopExchangeFolderScan.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnStopExchangeFolderScan.Name = "btnStopExchangeFolderScan"
        Me.btnStopExchangeFolderScan.Size = New System.Drawing.Size(52, 51)
        Me.btnStopExchangeFolderScan.Text = "ToolStripButton1"
        Me.btnStopExchangeFolderScan.Visible = False
        '
        'tssObtanix1
        '
        Me.tssObtanix1.Name = "tssObtanix1"
        Me.tssObtanix1.Size = New System.Drawing.Size(6, 54)
        Me.tssObtanix1.Visible = False
        '
        'btnObtanixGlobalSimul
        '
        Me.btnObtanixGlobalSimul.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnObtanixGlobalSimul.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuObtanixBlockGS, Me.mnuObtanixFileGS})
        Me.btnObtanixGlobalSimul.Enabled = False
        Me.btnObtanixGlobalSimul.Image = My.Resources.MainToolbar.global_simul
        Me.btnObtanixGlobalSimul.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnObtanixGlobalSimul.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnObtanixGlobalSimul.Name = "btnObtanixGlobalSimul"
        Me.btnObtanixGlobalSimul.Size = New System.Drawing.Size(64, 51)
        Me.btnObtanixGlobalSimul.Text = "ToolStripButton1"
        Me.btnObtanixGlobalSimul.Visible = False
        '
        'mnuObtanixBlockGS
        '
        Me.mnuObtanixBlockGS.Name = "mnuObtanixBlockGS"
        Me.mnuObtanixBlockGS.Size = New System.Drawing.Size(103, 22)
        Me.mnuObtanixBlockGS.Text = "Block"
        '
        'mnuObtanixFileGS
        '
        Me.mnuObtanixFileGS.Name = "mnuObtanixFileGS"
        Me.mnuObtanixFileGS.Size = New System.Drawing.Size(103, 22)
        Me.mnuObtanixFileGS.Text = "File"
        '
        'btnWoordwardSimplifiedSimul
        '
        Me.btnWoordwardSimplifiedSimul.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnWoordwardSimplifiedSimul.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuObtanixBlockSS, Me.mnuObtanixFileSS})
        Me.btnWoordwardSimplifiedSimul.Enabled = False
        Me.btnWoordwardSimplifiedSimul.Image = My.Resources.MainToolbar.simplified_simul
        Me.btnWoordwardSimplifiedSimul.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnWoordwardSimplifiedSimul.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnWoordwardSimplifiedSimul.Name = "btnWoordwardSimplifiedSimul"
        Me.btnWoordwardSimplifiedSimul.Size = New System.Drawing.Size(64, 51)
        Me.btnWoordwardSimplifiedSimul.Text = "ToolStripButton1"
        Me.btnWoordwardSimplifiedSimul.Visible = False
        '
        'mnuObtanixBlockSS
        '
        Me.mnuObtanixBlockSS.Name = "mnuObtanixBlockSS"
        Me.mnuObtanixBlockSS.Size = New System.Drawing.Size(103, 22)
        Me.mnuObtanixBlockSS.Text = "Block"
        '
        'mnuObtanixFileSS
        '
        Me.mnuObtanixFileSS.Name = "mnuObtanixFileSS"
        Me.mnuObtanixFileSS.Size = New System.Drawing.Size(103, 22)
        Me.mnuObtanixFileSS.Text = "File"
        '
        'tssObtanix2
        '
        Me.tssObtanix2.Name = "tssObtanix2"
        Me.tssObtanix2.Size = New System.Drawing.Size(6, 54)
        Me.tssObtanix2.Visible = False
        '
        'btnMarkOnce
        '
        Me.btnMarkOnce.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnMarkOnce.Enabled = False
        Me.btnMarkOnce.Image = My.Resources.MainToolbar.mark_1
        Me.btnMarkOnce.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnMarkOnce.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnMarkOnce.Name = "btnMarkOnce"
        Me.btnMarkOnce.Size = New System.Drawing.Size(52, 51)
        Me.btnMarkOnce.Text = "ToolStripButton1"
        '
        'btnMarkNTimes
        '
        Me.btnMarkNTimes.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnMarkNTimes.Enabled = False
        Me.btnMarkNTimes.Image = My.Resources.MainToolbar.mark_N
        Me.btnMarkNTimes.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnMarkNTimes.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnMarkNTimes.Name = "btnMarkNTimes"
        Me.btnMarkNTimes.Size = New System.Drawing.Size(52, 51)
        Me.btnMarkNTimes.Text = "ToolStripButton1"
        '
        'btnMarkInfinite
        '
        Me.btnMarkInfinite.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnMarkInfinite.Enabled = False
        Me.btnMarkInfinite.Image = My.Resources.MainToolbar.mark_I
        Me.btnMarkInfinite.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnMarkInfinite.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnMarkInfinite.Name = "btnMarkInfinite"
        Me.btnMarkInfinite.Size = New System.Drawing.Size(52, 51)
        Me.btnMarkInfinite.Text = "ToolStripButton1"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 54)
        '
        'btnMarkingDataInput
        '
        Me.btnMarkingDataInput.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnMarkingDataInput.Enabled = False
        Me.btnMarkingDataInput.Image = My.Resources.MainToolbar.barcode_reader
        Me.btnMarkingDataInput.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnMarkingDataInput.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnMarkingDataInput.Name = "btnMarkingDataInput"
        Me.btnMarkingDataInput.Size = New System.Drawing.Size(52, 51)
        Me.btnMarkingDataInput.Text = "ToolStripButton1"
        '
        'SYMERIOSeparator
        '
        Me.SYMERIOSeparator.Name = "SYMERIOSeparator"
        Me.SYMERIOSeparator.Size = New System.Drawing.Size(6, 54)
        Me.SYMERIOSeparator.Visible = False
        '
        'btnRalnoTiaBrazilStartCycle
        '
        Me.btnRalnoTiaBrazilStartCycle.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnRalnoTiaBrazilStartCycle.Image = My.Resources.MainToolbar.symerio_startcycle
        Me.btnRalnoTiaBrazilStartCycle.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnRalnoTiaBrazilStartCycle.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnRalnoTiaBrazilStartCycle.Name = "btnRalnoTiaBrazilStartCycle"
        Me.btnRalnoTiaBrazilStartCycle.Size = New System.Drawing.Size(52, 51)
        Me.btnRalnoTiaBrazilStartCycle.Visible = False
        '
        'btnRalnoTiaBrazilStopCycle
        '
        Me.btnRalnoTiaBrazilStopCycle.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnRalnoTiaBrazilStopCycle.Enabled = False
        Me.btnRalnoTiaBrazilStopCycle.Image = My.Resources.MainToolbar.symerio_stopcycle
        Me.btnRalnoTiaBrazilStopCycle.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnRalnoTiaBrazilStopCycle.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnRalnoTiaBrazilStopCycle.Name = "btnRalnoTiaBrazilStopCycle"
        Me.btnRalnoTiaBrazilStopCycle.Size = New System.Drawing.Size(52, 51)
        Me.btnRalnoTiaBrazilStopCycle.Visible = False
        '
        'tssProduction
        '
        Me.tssProduction.Name = "tssProduction"
        Me.tssProduction.Size = New System.Drawing.Size(6, 54)
        Me.tssProduction.Visible = False
        '
        'btnProductionOnce
        '
        Me.btnProductionOnce.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnProductionOnce.Enabled = False
        Me.btnProductionOnce.Image = My.Resources.MainToolbar.production_1
        Me.btnProductionOnce.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnProductionOnce.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnProductionOnce.Name = "btnProductionOnce"
        Me.btnProductionOnce.Size = New System.Drawing.Size(52, 51)
        Me.btnProductionOnce.Text = "ToolStripButton1"
        Me.btnProductionOnce.Visible = False
        '
        'btnProductionNTimes
        '
        Me.btnProductionNTimes.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnProductionNTimes.Enabled = False
        Me.btnProductionNTimes.Image = My.Resources.MainToolbar.production_N
        Me.btnProductionNTimes.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnProductionNTimes.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnProductionNTimes.Name = "btnProductionNTimes"
        Me.btnProductionNTimes.Size = New System.Drawing.Size(52, 51)
        Me.btnProductionNTimes.Text = "ToolStripButton1"
        Me.btnProductionNTimes.Visible = False
        '
        'btnProductionBatchIntegrated
        '
        Me.btnProductionBatchIntegrated.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnProductionBatchIntegrated.Enabled = False
        Me.btnProductionBatchIntegrated.Image = My.Resources.MainToolbar.production_batch_integrated
        Me.btnProductionBatchIntegrated.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnProductionBatchIntegrated.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnProductionBatchIntegrated.Name = "btnProductionBatchIntegrated"
        Me.btnProductionBatchIntegrated.Size = New System.Drawing.Size(52, 51)
        Me.btnProductionBatchIntegrated.Text = "ToolStripButton1"
        Me.btnProductionBatchIntegrated.Visible = False
        '
        'btnProduction
        '
        Me.btnProduction.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnProduction.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tbmUnitProduction, Me.tbmBatchProduction, Me.tbmIntegratedBatchProduction, Me.ToolStripSeparator9, Me.tbmPOProduction, Me.tbmPOBatchProduction, Me.tbmPOIntegratedbatchProduction, Me.tbmPODuplicatesProduction, Me.tbsFreeSelectionProduction, Me.tbmFreeSelectionProduction, Me.tbmFreeSelectionBatchProduction, Me.tbmFreeSelectionIntegratedBatchProduction, Me.tbmFreeSelectionDuplicatesProduction, Me.tbsMarkingFileProduction, Me.tbmMarkingFileProduction})
        Me.btnProduction.Enabled = False
        Me.btnProduction.Image = My.Resources.MainToolbar.production_1
        Me.btnProduction.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnProduction.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnProduction.Name = "btnProduction"
        Me.btnProduction.Size = New System.Drawing.Size(64, 51)
        Me.btnProduction.Text = "ToolStripSplitButton1"
        Me.btnProduction.Visible = False
        '
        'tbmUnitProduction
        '
        Me.tbmUnitProduction.Image = My.Resources.MainToolbar.production_1
        Me.tbmUnitProduction.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbmUnitProduction.Name = "tbmUnitProduction"
        Me.tbmUnitProduction.Size = New System.Drawing.Size(341, 54)
        Me.tbmUnitProduction.Text = "Production unitaire"
        '
        'tbmBatchProduction
        '
        Me.tbmBatchProduction.Image = My.Resources.MainToolbar.production_N
        Me.tbmBatchProduction.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbmBatchProduction.Name = "tbmBatchProduction"
        Me.tbmBatchProduction.Size = New System.Drawing.Size(341, 54)
        Me.tbmBatchProduction.Text = "Production pat lot saisi"
        '
        'tbmIntegratedBatchProduction
        '
        Me.tbmIntegratedBatchProduction.Image = My.Resources.MainToolbar.production_batch_integrated
        Me.tbmIntegratedBatchProduction.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbmIntegratedBatchProduction.Name = "tbmIntegratedBatchProduction"
        Me.tbmIntegratedBatchProduction.Size = New System.Drawing.Size(341, 54)
        Me.tbmIntegratedBatchProduction.Text = "Production pat lot intégré"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(338, 6)
        '
        'tbmPOProduction
        '
        Me.tbmPOProduction.Image = My.Resources.MainToolbar.production_1
        Me.tbmPOProduction.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbmPOProduction.Name = "tbmPOProduction"
        Me.tbmPOProduction.Size = New System.Drawing.Size(341, 54)
        Me.tbmPOProduction.Text = "Production par O.F."
        '
        'tbmPOBatchProduction
        '
        Me.tbmPOBatchProduction.Image = My.Resources.MainToolbar.production_N
        Me.tbmPOBatchProduction.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbmPOBatchProduction.Name = "tbmPOBatchProduction"
        Me.tbmPOBatchProduction.Size = New System.Drawing.Size(341, 54)
        Me.tbmPOBatchProduction.Text = "Production par O.F. lot saisi"
        '
        'tbmPOIntegratedbatchProduction
        '
        Me.tbmPOIntegratedbatchProduction.Image = My.Resources.MainToolbar.production_batch_integrated
        Me.tbmPOIntegratedbatchProduction.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbmPOIntegratedbatchProduction.Name = "tbmPOIntegratedbatchProduction"
        Me.tbmPOIntegratedbatchProduction.Size = New System.Drawing.Size(341, 54)
        Me.tbmPOIntegratedbatchProduction.Text = "Production par O.F. lot intégré"
        '
        'tbmPODuplicatesProduction
        '
        Me.tbmPODuplicatesProduction.Image = My.Resources.MainToolbar.production_duplicate
        Me.tbmPODuplicatesProduction.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbmPODuplicatesProduction.Name = "tbmPODuplicatesProduction"
        Me.tbmPODuplicatesProduction.Size = New System.Drawing.Size(341, 54)
        Me.tbmPODuplicatesProduction.Text = "Production par O.F. avec doublons"
        '
        'tbsFreeSelectionProduction
        '
        Me.tbsFreeSelectionProduction.Name = "tbsFreeSelectionProduction"
        Me.tbsFreeSelectionProduction.Size = New System.Drawing.Size(338, 6)
        '
        'tbmFreeSelectionProduction
        '
        Me.tbmFreeSelectionProduction.Image = My.Resources.MainToolbar.production_1
        Me.tbmFreeSelectionProduction.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbmFreeSelectionProduction.Name = "tbmFreeSelectionProduction"
        Me.tbmFreeSelectionProduction.Size = New System.Drawing.Size(341, 54)
        Me.tbmFreeSelectionProduction.Text = "Production par sélection libre"
        '
        'tbmFreeSelectionBatchProduction
        '
        Me.tbmFreeSelectionBatchProduction.Image = My.Resources.MainToolbar.production_N
        Me.tbmFreeSelectionBatchProduction.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbmFreeSelectionBatchProduction.Name = "tbmFreeSelectionBatchProduction"
        Me.tbmFreeSelectionBatchProduction.Size = New System.Drawing.Size(341, 54)
        Me.tbmFreeSelectionBatchProduction.Text = "Production par sélection libre lot saisi"
        '
        'tbmFreeSelectionIntegratedBatchProduction
        '
        Me.tbmFreeSelectionIntegratedBatchProduction.Image = My.Resources.MainToolbar.production_batch_integrated
        Me.tbmFreeSelectionIntegratedBatchProduction.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbmFreeSelectionIntegratedBatchProduction.Name = "tbmFreeSelectionIntegratedBatchProduction"
        Me.tbmFreeSelectionIntegratedBatchProduction.Size = New System.Drawing.Size(341, 54)
        Me.tbmFreeSelectionIntegratedBatchProduction.Text = "Production par sélection libre lot intégré"
        '
        'tbmFreeSelectionDuplicatesProduction
        '
        Me.tbmFreeSelectionDuplicatesProduction.Image = My.Resources.MainToolbar.production_duplicate
        Me.tbmFreeSelectionDuplicatesProduction.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbmFreeSelectionDuplicatesProduction.Name = "tbmFreeSelectionDuplicatesProduction"
        Me.tbmFreeSelectionDuplicatesProduction.Size = New System.Drawing.Size(341, 54)
        Me.tbmFreeSelectionDuplicatesProduction.Text = "Production par sélection libre avec doublons"
        '
        'tbsMarkingFileProduction
        '
        Me.tbsMarkingFileProduction.Name = "tbsMarkingFileProduction"
        Me.tbsMarkingFileProduction.Size = New System.Drawing.Size(338, 6)
        '
        'tbmMarkingFileProduction
        '
        Me.tbmMarkingFileProduction.Image = My.Resources.MainToolbar.production_markingfile
        Me.tbmMarkingFileProduction.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbmMarkingFileProduction.Name = "tbmMarkingFileProduction"
        Me.tbmMarkingFileProduction.Size = New System.Drawing.Size(341, 54)
        Me.tbmMarkingFileProduction.Text = "Production par fiche de marquage"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 54)
        '
        'btnLogin
        '
        Me.btnLogin.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnLogin.Image = My.Resources.MainToolbar.login
        Me.btnLogin.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnLogin.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnLogin.Name = "btnLogin"
        Me.btnLogin.Size = New System.Drawing.Size(52, 51)
        Me.btnLogin.Text = "ToolStripButton1"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 54)
        '
        'btnDatabase
        '
        Me.btnDatabase.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnDatabase.Enabled = False
        Me.btnDatabase.Image = My.Resources.MainToolbar.database
        Me.btnDatabase.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnDatabase.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDatabase.Name = "btnDatabase"
        Me.btnDatabase.Size = New System.Drawing.Size(52, 51)
        Me.btnDatabase.Text = "ToolStripButton1"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(6, 54)
        '
        'btnLog
        '
        Me.btnLog.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnLog.Enabled = False
        Me.btnLog.Image = My.Resources.MainToolbar.log_file
        Me.btnLog.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnLog.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnLog.Name = "btnLog"
        Me.btnLog.Size = New System.Drawing.Size(52, 51)
        Me.btnLog.Text = "ToolStripButton1"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(6, 54)
        '
        'btnPreferences
        '
        Me.btnPreferences.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnPreferences.Enabled = False
        Me.btnPreferences.Image = My.Resources.MainToolbar.settings2
        Me.btnPreferences.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnPreferences.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnPreferences.Name = "btnPreferences"
        Me.btnPreferences.Size = New System.Drawing.Size(52, 51)
        Me.btnPreferences.Text = "ToolStripButton1"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(6, 54)
        '
        'btnXYOrigins
        '
        Me.btnXYOrigins.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnXYOrigins.Enabled = False
        Me.btnXYOrigins.Image = My.Resources.MainToolbar.origin
        Me.btnXYOrigins.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnXYOrigins.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnXYOrigins.Name = "btnXYOrigins"
        Me.btnXYOrigins.Size = New System.Drawing.Size(52, 51)
        '
        'btnDMCOrigin
        '
        Me.btnDMCOrigin.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnDMCOrigin.Enabled = False
        Me.btnDMCOrigin.Image = My.Resources.MainToolbar.dmcorigin
        Me.btnDMCOrigin.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnDMCOrigin.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDMCOrigin.Name = "btnDMCOrigin"
        Me.btnDMCOrigin.Size = New System.Drawing.Size(52, 51)
        Me.btnDMCOrigin.Visible = False
        '
        'btnZAxisOrigin
        '
        Me.btnZAxisOrigin.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnZAxisOrigin.Enabled = False
        Me.btnZAxisOrigin.Image = My.Resources.MainToolbar.zorigin
        Me.btnZAxisOrigin.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnZAxisOrigin.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnZAxisOrigin.Name = "btnZAxisOrigin"
        Me.btnZAxisOrigin.Size = New System.Drawing.Size(52, 51)
        Me.btnZAxisOrigin.Visible = False
        '
        'ToolStripSeparator51
        '
        Me.ToolStripSeparator51.Name = "ToolStripSeparator51"
        Me.ToolStripSeparator51.Size = New System.Drawing.Size(6, 54)
        '
        'btnConnectionConfig
        '
        Me.btnConnectionConfig.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnConnectionConfig.Image = My.Resources.MainToolbar.connection_config
        Me.btnConnectionConfig.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnConnectionConfig.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnConnectionConfig.Name = "btnConnectionConfig"
        Me.btnConnectionConfig.Size = New System.Drawing.Size(64, 51)
        Me.btnConnectionConfig.Text = "ToolStripButton1"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 54)
        '
        'btnConnectionTest
        '
        Me.btnConnectionTest.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnConnectionTest.Image = My.Resources.MainToolbar.connection_false
        Me.btnConnectionTest.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnConnectionTest.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnConnectionTest.Name = "btnConnectionTest"
        Me.btnConnectionTest.Size = New System.Drawing.Size(52, 51)
        Me.btnConnectionTest.Text = "ToolStripButton1"
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(6, 54)
        '
        'lblSYMERIO
        '
        Me.lblSYMERIO.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSYMERIO.ForeColor = System.Drawing.Color.Red
        Me.lblSYMERIO.Name = "lblSYMERIO"
        Me.lblSYMERIO.Size = New System.Drawing.Size(259, 51)
        Me.lblSYMERIO.Text = "SYMERIO Caminhões ciclo continuo ..."
        Me.lblSYMERIO.Visible = False
        '
        'btnStopMarking
        '
        Me.btnStopMarking.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnStopMarking.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnStopMarking.Image = My.Resources.MainToolbar.red_button
        Me.btnStopMarking.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnStopMarking.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnStopMarking.Name = "btnStopMarking"
        Me.btnStopMarking.Size = New System.Drawing.Size(52, 51)
        Me.btnStopMarking.Text = "ToolStripButton1"
        Me.btnStopMarking.Visible = False
        '
        'btnStartMarking
        '
        Me.btnStartMarking.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnStartMarking.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnStartMarking.Image = My.Resources.MainToolbar.green_button
        Me.btnStartMarking.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnStartMarking.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnStartMarking.Name = "btnStartMarking"
        Me.btnStartMarking.Size = New System.Drawing.Size(52, 51)
        Me.btnStartMarking.Text = "ToolStripButton1"
        Me.btnStartMarking.Visible = False
        '
        'btnQuit
        '
        Me.btnQuit.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnQuit.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnQuit.Image = My.Resources.MainToolbar.quit
        Me.btnQuit.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnQuit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnQuit.Name = "btnQuit"
        Me.btnQuit.Size = New System.Drawing.Size(52, 51)
        Me.btnQuit.Text = "ToolStripButton1"
        Me.btnQuit.Visible = False
        '
        'btnTablet
        '
        Me.btnTablet.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnTablet.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnTablet.Image = My.Resources.MainToolbar.tablette
        Me.btnTablet.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnTablet.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnTablet.Name = "btnTablet"
        Me.btnTablet.Size = New System.Drawing.Size(52, 51)
        Me.btnTablet.Text = "Tablet mode"
        Me.btnTablet.Visible = False
        '
        'btnShortcuts
        '
        Me.btnShortcuts.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnShortcuts.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnShortcuts.Image = My.Resources.MainToolbar.shortcuts
        Me.btnShortcuts.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnShortcuts.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnShortcuts.Name = "btnShortcuts"
        Me.btnShortcuts.Size = New System.Drawing.Size(52, 51)
        Me.btnShortcuts.Text = "ToolStripButton1"
        '
        'btnSeldelioSP19074LaunchODBCMode
        '
        Me.btnSeldelioSP19074LaunchODBCMode.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnSeldelioSP19074LaunchODBCMode.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnSeldelioSP19074LaunchODBCMode.Image = My.Resources.MainToolbar.SeldelioSP19074_ODBCmode
        Me.btnSeldelioSP19074LaunchODBCMode.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnSeldelioSP19074LaunchODBCMode.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnSeldelioSP19074LaunchODBCMode.Name = "btnSeldelioSP19074LaunchODBCMode"
        Me.btnSeldelioSP19074LaunchODBCMode.Size = New System.Drawing.Size(52, 51)
        Me.btnSeldelioSP19074LaunchODBCMode.Text = "Launch ODBC cycle"
        Me.btnSeldelioSP19074LaunchODBCMode.Visible = False
        '
        'ssMainStatusBar
        '
        Me.ssMainStatusBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsslStatus, Me.tsslCommunicationParams, Me.tsslHead, Me.tsslSerialNumber, Me.tsslCPUVersion, Me.tsslUC500Legacy, Me.tsslX, Me.tsslY, Me.tsslZ, Me.tsslUnit, Me.tsslIO, Me.tsslMarkingProgress, Me.tsslChrono, Me.tsslDongle, Me.tsslMivaza})
        Me.ssMainStatusBar.Location = New System.Drawing.Point(0, 574)
        Me.ssMainStatusBar.Name = "ssMainStatusBar"
        Me.ssMainStatusBar.ShowItemToolTips = True
        Me.ssMainStatusBar.Size = New System.Drawing.Size(1698, 26)
        Me.ssMainStatusBar.TabIndex = 12
        Me.ssMainStatusBar.Text = "StatusStrip1"
        '
        'tsslStatus
        '
        Me.tsslStatus.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.tsslStatus.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tsslStatus.ForeColor = System.Drawing.Color.Red
        Me.tsslStatus.Image = My.Resources.MainStatusbar.not_connected
        Me.tsslStatus.Name = "tsslStatus"
        Me.tsslStatus.Size = New System.Drawing.Size(20, 21)
        '
        'tsslCommunicationParams
        '
        Me.tsslCommunicationParams.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.tsslCommunicationParams.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tsslCommunicationParams.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tsslCommunicationParams.Name = "tsslCommunicationParams"
        Me.tsslCommunicationParams.Size = New System.Drawing.Size(139, 21)
        Me.tsslCommunicationParams.Text = "COM1, 115200, 0, 8, 1"
        Me.tsslCommunicationParams.Visible = False
        '
        'tsslHead
        '
        Me.tsslHead.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.tsslHead.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tsslHead.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tsslHead.Name = "tsslHead"
        Me.tsslHead.Size = New System.Drawing.Size(42, 21)
        Me.tsslHead.Text = "Tête :"
        '
        'tsslSerialNumber
        '
        Me.tsslSerialNumber.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.tsslSerialNumber.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tsslSerialNumber.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tsslSerialNumber.Name = "tsslSerialNumber"
        Me.tsslSerialNumber.Size = New System.Drawing.Size(111, 21)
        Me.tsslSerialNumber.Text = "Numéro de série :"
        '
        'tsslCPUVersion
        '
        Me.tsslCPUVersion.AutoToolTip = True
        Me.tsslCPUVersion.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.tsslCPUVersion.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tsslCPUVersion.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tsslCPUVersion.Name = "tsslCPUVersion"
        Me.tsslCPUVersion.Size = New System.Drawing.Size(48, 21)
        Me.tsslCPUVersion.Text = "CPU V"
        '
        'tsslUC500Legacy
        '
        Me.tsslUC500Legacy.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.tsslUC500Legacy.ForeColor = System.Drawing.Color.Red
        Me.tsslUC500Legacy.Name = "tsslUC500Legacy"
        Me.tsslUC500Legacy.Size = New System.Drawing.Size(85, 21)
        Me.tsslUC500Legacy.Text = "UC500 Legacy"
        Me.tsslUC500Legacy.Visible = False
        '
        'tsslX
        '
        Me.tsslX.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.tsslX.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tsslX.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tsslX.Name = "tsslX"
        Me.tsslX.Size = New System.Drawing.Size(42, 21)
        Me.tsslX.Text = "X <="
        '
        'tsslY
        '
        Me.tsslY.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.tsslY.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tsslY.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tsslY.Name = "tsslY"
        Me.tsslY.Size = New System.Drawing.Size(41, 21)
        Me.tsslY.Text = "Y <="
        '
        'tsslZ
        '
        Me.tsslZ.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.tsslZ.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tsslZ.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tsslZ.Name = "tsslZ"
        Me.tsslZ.Size = New System.Drawing.Size(41, 21)
        Me.tsslZ.Text = "Z <="
        '
        'tsslUnit
        '
        Me.tsslUnit.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.tsslUnit.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tsslUnit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tsslUnit.Name = "tsslUnit"
        Me.tsslUnit.Size = New System.Drawing.Size(34, 21)
        Me.tsslUnit.Text = "mm"
        '
        'tsslIO
        '
        Me.tsslIO.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.tsslIO.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tsslIO.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tsslIO.Name = "tsslIO"
        Me.tsslIO.Size = New System.Drawing.Size(37, 21)
        Me.tsslIO.Text = "I/O :"
        Me.tsslIO.Visible = False
        '
        'tsslMarkingProgress
        '
        Me.tsslMarkingProgress.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.tsslMarkingProgress.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tsslMarkingProgress.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tsslMarkingProgress.Name = "tsslMarkingProgress"
        Me.tsslMarkingProgress.Size = New System.Drawing.Size(88, 21)
        Me.tsslMarkingProgress.Text = "Marking : 1/1"
        Me.tsslMarkingProgress.Visible = False
        '
        'tsslChrono
        '
        Me.tsslChrono.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.tsslChrono.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tsslChrono.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tsslChrono.Name = "tsslChrono"
        Me.tsslChrono.Size = New System.Drawing.Size(48, 21)
        Me.tsslChrono.Text = "0.000s"
        Me.tsslChrono.Visible = False
        '
        'tsslDongle
        '
        Me.tsslDongle.BackColor = System.Drawing.SystemColors.Control
        Me.tsslDongle.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.tsslDongle.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tsslDongle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tsslDongle.Name = "tsslDongle"
        Me.tsslDongle.Size = New System.Drawing.Size(4, 21)
        Me.tsslDongle.Visible = False
        '
        'tsslMivaza
        '
        Me.tsslMivaza.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.tsslMivaza.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tsslMivaza.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tsslMivaza.Name = "tsslMivaza"
        Me.tsslMivaza.Size = New System.Drawing.Size(4, 21)
        Me.tsslMivaza.Visible = False
        '
        'rchTxtShortcuts
        '
        Me.rchTxtShortcuts.BackColor = System.Drawing.SystemColors.Control
        Me.rchTxtShortcuts.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.rchTxtShortcuts.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.rchTxtShortcuts.Enabled = False
        Me.rchTxtShortcuts.Location = New System.Drawing.Point(0, 546)
        Me.rchTxtShortcuts.Name = "rchTxtShortcuts"
        Me.rchTxtShortcuts.ReadOnly = True
        Me.rchTxtShortcuts.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
        Me.rchTxtShortcuts.Size = New System.Drawing.Size(1698, 28)
        Me.rchTxtShortcuts.TabIndex = 13
        Me.rchTxtShortcuts.TabStop = False
        Me.rchTxtShortcuts.Tag = System.Windows.Forms.DockStyle.Bottom
        Me.rchTxtShortcuts.Text = "rchTxtShortcuts"
        Me.rchTxtShortcuts.Visible = False
        '
        'msMainMenu
        '
        Me.msMainMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuEdit, Me.mnuMarking, Me.mnuProduction, Me.mnuConfiguration, Me.mnuCycleZodiac, Me.mnuSeldelio, Me.mnuBrarovia, Me.mnuFenteRio, Me.mnuRalnoTiaBrazil, Me.mnuObtanix, Me.mnuWELVEDEX, Me.mnuPriderioCycle, Me.mnuMivazaSQY, Me.mnuTeldatix, Me.mnuPelriMex, Me.mnuMachines, Me.mnuPlugins, Me.mnuLanguage, Me.mnuHelp})
        Me.msMainMenu.Location = New System.Drawing.Point(0, 0)
        Me.msMainMenu.Name = "msMainMenu"
        Me.msMainMenu.Size = New System.Drawing.Size(1698, 29)
        Me.msMainMenu.TabIndex = 14
        Me.msMainMenu.Text = "MenuStrip1"
        '
        'mnuFile
        '
        Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuNew, Me.ToolStripSeparator13, Me.mnuOpen, Me.mnuRecentlyOpened, Me.ToolStripSeparator12, Me.mnuSave, Me.mnuSaveAs, Me.ToolStripSeparator14, Me.mnuClose, Me.mnuCloseAll, Me.ToolStripSeparator15, Me.mnuQuit})
        Me.mnuFile.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuFile.Name = "mnuFile"
        Me.mnuFile.Size = New System.Drawing.Size(57, 25)
        Me.mnuFile.Text = "Fichier"
        '
        'mnuNew
        '
        Me.mnuNew.Image = My.Resources.MainToolbar._new
        Me.mnuNew.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuNew.Name = "mnuNew"
        Me.mnuNew.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.mnuNew.Size = New System.Drawing.Size(288, 54)
        Me.mnuNew.Text = "Nouveau"
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        Me.ToolStripSeparator13.Size = New System.Drawing.Size(285, 6)
        '
        'mnuOpen
        '
        Me.mnuOpen.Image = My.Resources.MainToolbar.open2
        Me.mnuOpen.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuOpen.Name = "mnuOpen"
        Me.mnuOpen.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.mnuOpen.Size = New System.Drawing.Size(288, 54)
        Me.mnuOpen.Text = "Ouvrir"
        '
        'mnuRecentlyOpened
        '
        Me.mnuRecentlyOpened.Image = My.Resources.MainToolbar.recent_files
        Me.mnuRecentlyOpened.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuRecentlyOpened.Name = "mnuRecentlyOpened"
        Me.mnuRecentlyOpened.Size = New System.Drawing.Size(288, 54)
        Me.mnuRecentlyOpened.Text = "Récemment ouvert"
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.ToolStripSeparator12.Size = New System.Drawing.Size(285, 6)
        '
        'mnuSave
        '
        Me.mnuSave.Image = My.Resources.MainToolbar.save2
        Me.mnuSave.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuSave.Name = "mnuSave"
        Me.mnuSave.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.mnuSave.Size = New System.Drawing.Size(288, 54)
        Me.mnuSave.Text = "Sauvegarder"
        '
        'mnuSaveAs
        '
        Me.mnuSaveAs.Image = My.Resources.MainToolbar.save_as
        Me.mnuSaveAs.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuSaveAs.Name = "mnuSaveAs"
        Me.mnuSaveAs.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
            Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.mnuSaveAs.Size = New System.Drawing.Size(288, 54)
        Me.mnuSaveAs.Text = "Sauvegarder sous"
        '
        'ToolStripSeparator14
        '
        Me.ToolStripSeparator14.Name = "ToolStripSeparator14"
        Me.ToolStripSeparator14.Size = New System.Drawing.Size(285, 6)
        '
        'mnuClose
        '
        Me.mnuClose.Image = My.Resources.MainToolbar.close
        Me.mnuClose.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuClose.Name = "mnuClose"
        Me.mnuClose.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.W), System.Windows.Forms.Keys)
        Me.mnuClose.Size = New System.Drawing.Size(288, 54)
        Me.mnuClose.Text = "Fermer"
        '
        'mnuCloseAll
        '
        Me.mnuCloseAll.Image = My.Resources.MainToolbar.cloase_all
        Me.mnuCloseAll.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuCloseAll.Name = "mnuCloseAll"
        Me.mnuCloseAll.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
            Or System.Windows.Forms.Keys.W), System.Windows.Forms.Keys)
        Me.mnuCloseAll.Size = New System.Drawing.Size(288, 54)
        Me.mnuCloseAll.Text = "Fermer tout"
        '
        'ToolStripSeparator15
        '
        Me.ToolStripSeparator15.Name = "ToolStripSeparator15"
        Me.ToolStripSeparator15.Size = New System.Drawing.Size(285, 6)
        '
        'mnuQuit
        '
        Me.mnuQuit.Image = My.Resources.MainToolbar.quit
        Me.mnuQuit.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuQuit.Name = "mnuQuit"
        Me.mnuQuit.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Q), System.Windows.Forms.Keys)
        Me.mnuQuit.Size = New System.Drawing.Size(288, 54)
        Me.mnuQuit.Text = "Quit"
        '
        'mnuEdit
        '
        Me.mnuEdit.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuBlock, Me.ToolStripSeparator17, Me.mnuBulkModifications, Me.ToolStripSeparator22, Me.mnuMarkingFileComment, Me.ToolStripSeparator23, Me.mnuMarkingFileProperties, Me.ToolStripSeparator24, Me.mnuPreview, Me.mnuRENRENIA})
        Me.mnuEdit.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuEdit.Name = "mnuEdit"
        Me.mnuEdit.Size = New System.Drawing.Size(60, 25)
        Me.mnuEdit.Text = "Edition"
        '
        'mnuBlock
        '
        Me.mnuBlock.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAddBlock, Me.ToolStripSeparator38, Me.mnuRepeatBlock, Me.mnuRepeatBlockTop, Me.ToolStripSeparator39, Me.mnuInsertBlock, Me.mnuInsertBlockBottom, Me.ToolStripSeparator40, Me.mnuDeleteBlock, Me.ToolStripSeparator16, Me.mnuCopyBlock, Me.mnuCutBlock, Me.mnuPasteBlock, Me.mnuPasteInsertBlock, Me.ToolStripSeparator18, Me.mnuCoordinatesSetting, Me.ToolStripSeparator19, Me.mnuBlockActivation, Me.ToolStripSeparator20, Me.mnuPause})
        Me.mnuBlock.Name = "mnuBlock"
        Me.mnuBlock.Size = New System.Drawing.Size(268, 54)
        Me.mnuBlock.Text = "Bloc"
        '
        'mnuAddBlock
        '
        Me.mnuAddBlock.Name = "mnuAddBlock"
        Me.mnuAddBlock.ShortcutKeys = System.Windows.Forms.Keys.F5
        Me.mnuAddBlock.Size = New System.Drawing.Size(303, 22)
        Me.mnuAddBlock.Text = "Ajouter un bloc"
        '
        'ToolStripSeparator38
        '
        Me.ToolStripSeparator38.Name = "ToolStripSeparator38"
        Me.ToolStripSeparator38.Size = New System.Drawing.Size(300, 6)
        '
        'mnuRepeatBlock
        '
        Me.mnuRepeatBlock.Name = "mnuRepeatBlock"
        Me.mnuRepeatBlock.ShortcutKeys = System.Windows.Forms.Keys.F7
        Me.mnuRepeatBlock.Size = New System.Drawing.Size(303, 22)
        Me.mnuRepeatBlock.Text = "Répéter un bloc"
        '
        'mnuRepeatBlockTop
        '
        Me.mnuRepeatBlockTop.Name = "mnuRepeatBlockTop"
        Me.mnuRepeatBlockTop.ShortcutKeys = CType((System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.F7), System.Windows.Forms.Keys)
        Me.mnuRepeatBlockTop.Size = New System.Drawing.Size(303, 22)
        Me.mnuRepeatBlockTop.Text = "Répéter un bloc au dessus"
        '
        'ToolStripSeparator39
        '
        Me.ToolStripSeparator39.Name = "ToolStripSeparator39"
        Me.ToolStripSeparator39.Size = New System.Drawing.Size(300, 6)
        '
        'mnuInsertBlock
        '
        Me.mnuInsertBlock.Name = "mnuInsertBlock"
        Me.mnuInsertBlock.ShortcutKeys = System.Windows.Forms.Keys.Insert
        Me.mnuInsertBlock.Size = New System.Drawing.Size(303, 22)
        Me.mnuInsertBlock.Text = "Insérer un bloc"
        '
        'mnuInsertBlockBottom
        '
        Me.mnuInsertBlockBottom.Name = "mnuInsertBlockBottom"
        Me.mnuInsertBlockBottom.ShortcutKeys = CType((System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.Insert), System.Windows.Forms.Keys)
        Me.mnuInsertBlockBottom.Size = New System.Drawing.Size(303, 22)
        Me.mnuInsertBlockBottom.Text = "Insérer un bloc en dessous"
        '
        'ToolStripSeparator40
        '
        Me.ToolStripSeparator40.Name = "ToolStripSeparator40"
        Me.ToolStripSeparator40.Size = New System.Drawing.Size(300, 6)
        '
        'mnuDeleteBlock
        '
        Me.mnuDeleteBlock.Name = "mnuDeleteBlock"
        Me.mnuDeleteBlock.ShortcutKeys = System.Windows.Forms.Keys.Delete
        Me.mnuDeleteBlock.Size = New System.Drawing.Size(303, 22)
        Me.mnuDeleteBlock.Text = "Supprimer le bloc"
        '
        'ToolStripSeparator16
        '
        Me.ToolStripSeparator16.Name = "ToolStripSeparator16"
        Me.ToolStripSeparator16.Size = New System.Drawing.Size(300, 6)
        '
        'mnuCopyBlock
        '
        Me.mnuCopyBlock.Name = "mnuCopyBlock"
        Me.mnuCopyBlock.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.mnuCopyBlock.Size = New System.Drawing.Size(303, 22)
        Me.mnuCopyBlock.Text = "Copier le bloc"
        '
        'mnuCutBlock
        '
        Me.mnuCutBlock.Name = "mnuCutBlock"
        Me.mnuCutBlock.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.X), System.Windows.Forms.Keys)
        Me.mnuCutBlock.Size = New System.Drawing.Size(303, 22)
        Me.mnuCutBlock.Text = "Couper le bloc"
        '
        'mnuPasteBlock
        '
        Me.mnuPasteBlock.Name = "mnuPasteBlock"
        Me.mnuPasteBlock.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.V), System.Windows.Forms.Keys)
        Me.mnuPasteBlock.Size = New System.Drawing.Size(303, 22)
        Me.mnuPasteBlock.Text = "Coller le bloc"
        '
        'mnuPasteInsertBlock
        '
        Me.mnuPasteInsertBlock.Name = "mnuPasteInsertBlock"
        Me.mnuPasteInsertBlock.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
            Or System.Windows.Forms.Keys.V), System.Windows.Forms.Keys)
        Me.mnuPasteInsertBlock.Size = New System.Drawing.Size(303, 22)
        Me.mnuPasteInsertBlock.Text = "Coller le bloc en l'insérant"
        '
        'ToolStripSeparator18
        '
        Me.ToolStripSeparator18.Name = "ToolStripSeparator18"
        Me.ToolStripSeparator18.Size = New System.Drawing.Size(300, 6)
        '
        'mnuCoordinatesSetting
        '
        Me.mnuCoordinatesSetting.Name = "mnuCoordinatesSetting"
        Me.mnuCoordinatesSetting.ShortcutKeys = System.Windows.Forms.Keys.F3
        Me.mnuCoordinatesSetting.Size = New System.Drawing.Size(303, 22)
        Me.mnuCoordinatesSetting.Text = "Réglage des coordonnées"
        '
        'ToolStripSeparator19
        '
        Me.ToolStripSeparator19.Name = "ToolStripSeparator19"
        Me.ToolStripSeparator19.Size = New System.Drawing.Size(300, 6)
        '
        'mnuBlockActivation
        '
        Me.mnuBlockActivation.Name = "mnuBlockActivation"
        Me.mnuBlockActivation.ShortcutKeys = System.Windows.Forms.Keys.F8
        Me.mnuBlockActivation.Size = New System.Drawing.Size(303, 22)
        Me.mnuBlockActivation.Text = "Activer/désactiver bloc"
        '
        'ToolStripSeparator20
        '
        Me.ToolStripSeparator20.Name = "ToolStripSeparator20"
        Me.ToolStripSeparator20.Size = New System.Drawing.Size(300, 6)
        '
        'mnuPause
        '
        Me.mnuPause.Name = "mnuPause"
        Me.mnuPause.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.mnuPause.Size = New System.Drawing.Size(303, 22)
        Me.mnuPause.Text = "Pause"
        '
        'ToolStripSeparator17
        '
        Me.ToolStripSeparator17.Name = "ToolStripSeparator17"
        Me.ToolStripSeparator17.Size = New System.Drawing.Size(265, 6)
        '
        'mnuBulkModifications
        '
        Me.mnuBulkModifications.Name = "mnuBulkModifications"
        Me.mnuBulkModifications.ShortcutKeys = System.Windows.Forms.Keys.F6
        Me.mnuBulkModifications.Size = New System.Drawing.Size(268, 54)
        Me.mnuBulkModifications.Text = "Modifications groupées"
        '
        'ToolStripSeparator22
        '
        Me.ToolStripSeparator22.Name = "ToolStripSeparator22"
        Me.ToolStripSeparator22.Size = New System.Drawing.Size(265, 6)
        '
        'mnuMarkingFileComment
        '
        Me.mnuMarkingFileComment.Name = "mnuMarkingFileComment"
        Me.mnuMarkingFileComment.Size = New System.Drawing.Size(268, 54)
        Me.mnuMarkingFileComment.Text = "Commentaire de la fiche"
        '
        'ToolStripSeparator23
        '
        Me.ToolStripSeparator23.Name = "ToolStripSeparator23"
        Me.ToolStripSeparator23.Size = New System.Drawing.Size(265, 6)
        '
        'mnuMarkingFileProperties
        '
        Me.mnuMarkingFileProperties.Name = "mnuMarkingFileProperties"
        Me.mnuMarkingFileProperties.ShortcutKeys = System.Windows.Forms.Keys.F12
        Me.mnuMarkingFileProperties.Size = New System.Drawing.Size(268, 54)
        Me.mnuMarkingFileProperties.Text = "Propriétés de la fiche"
        '
        'ToolStripSeparator24
        '
        Me.ToolStripSeparator24.Name = "ToolStripSeparator24"
        Me.ToolStripSeparator24.Size = New System.Drawing.Size(265, 6)
        '
        'mnuPreview
        '
        Me.mnuPreview.Image = My.Resources.MainToolbar.preview2
        Me.mnuPreview.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuPreview.Name = "mnuPreview"
        Me.mnuPreview.ShortcutKeys = System.Windows.Forms.Keys.F2
        Me.mnuPreview.Size = New System.Drawing.Size(268, 54)
        Me.mnuPreview.Text = "Prévisualisation"
        '
        'mnuRENRENIA
        '
        Me.mnuRENRENIA.Name = "mnuRENRENIA"
        Me.mnuRENRENIA.ShortcutKeys = CType((System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.F2), System.Windows.Forms.Keys)
        Me.mnuRENRENIA.Size = New System.Drawing.Size(268, 54)
        Me.mnuRENRENIA.Text = "RENRENIA"
        Me.mnuRENRENIA.Visible = False
        '
        'mnuMarking
        '
        Me.mnuMarking.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuBelbefen, Me.mnuStandard, Me.mnuIndependent, Me.ToolStripSeparator47, Me.mnuSimulation, Me.mnuSimulationWithDelay, Me.mnuSimplifiedSimulation, Me.mnuMarkingDataInputSeparator, Me.mnuMarkingDataInput})
        Me.mnuMarking.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuMarking.Name = "mnuMarking"
        Me.mnuMarking.Size = New System.Drawing.Size(81, 25)
        Me.mnuMarking.Text = "Marquage"
        '
        'mnuBelbefen
        '
        Me.mnuBelbefen.Name = "mnuBelbefen"
        Me.mnuBelbefen.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.F10), System.Windows.Forms.Keys)
        Me.mnuBelbefen.Size = New System.Drawing.Size(297, 54)
        Me.mnuBelbefen.Text = "Data Marking"
        '
        'mnuStandard
        '
        Me.mnuStandard.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuMarkOnce, Me.mnuMarkNTimes, Me.mnuMarkInfinite})
        Me.mnuStandard.Name = "mnuStandard"
        Me.mnuStandard.Size = New System.Drawing.Size(297, 54)
        Me.mnuStandard.Text = "Standard"
        '
        'mnuMarkOnce
        '
        Me.mnuMarkOnce.Image = My.Resources.MainToolbar.mark_1
        Me.mnuMarkOnce.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuMarkOnce.Name = "mnuMarkOnce"
        Me.mnuMarkOnce.ShortcutKeys = System.Windows.Forms.Keys.F10
        Me.mnuMarkOnce.Size = New System.Drawing.Size(223, 54)
        Me.mnuMarkOnce.Text = "Une fois"
        '
        'mnuMarkNTimes
        '
        Me.mnuMarkNTimes.Image = My.Resources.MainToolbar.mark_N
        Me.mnuMarkNTimes.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuMarkNTimes.Name = "mnuMarkNTimes"
        Me.mnuMarkNTimes.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F10), System.Windows.Forms.Keys)
        Me.mnuMarkNTimes.Size = New System.Drawing.Size(223, 54)
        Me.mnuMarkNTimes.Text = "N fois"
        '
        'mnuMarkInfinite
        '
        Me.mnuMarkInfinite.Image = My.Resources.MainToolbar.mark_I
        Me.mnuMarkInfinite.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuMarkInfinite.Name = "mnuMarkInfinite"
        Me.mnuMarkInfinite.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
            Or System.Windows.Forms.Keys.F10), System.Windows.Forms.Keys)
        Me.mnuMarkInfinite.Size = New System.Drawing.Size(223, 54)
        Me.mnuMarkInfinite.Text = "Infini"
        '
        'mnuIndependent
        '
        Me.mnuIndependent.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuIndependentMarkInfinite, Me.mnuIndependentCancel})
        Me.mnuIndependent.Name = "mnuIndependent"
        Me.mnuIndependent.Size = New System.Drawing.Size(297, 54)
        Me.mnuIndependent.Text = "Autonome"
        '
        'mnuIndependentMarkInfinite
        '
        Me.mnuIndependentMarkInfinite.Name = "mnuIndependentMarkInfinite"
        Me.mnuIndependentMarkInfinite.ShortcutKeys = CType((((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
            Or System.Windows.Forms.Keys.Alt) _
            Or System.Windows.Forms.Keys.F10), System.Windows.Forms.Keys)
        Me.mnuIndependentMarkInfinite.Size = New System.Drawing.Size(215, 22)
        Me.mnuIndependentMarkInfinite.Text = "Infini"
        '
        'mnuIndependentCancel
        '
        Me.mnuIndependentCancel.Name = "mnuIndependentCancel"
        Me.mnuIndependentCancel.Size = New System.Drawing.Size(215, 22)
        Me.mnuIndependentCancel.Text = "Annuler"
        '
        'ToolStripSeparator47
        '
        Me.ToolStripSeparator47.Name = "ToolStripSeparator47"
        Me.ToolStripSeparator47.Size = New System.Drawing.Size(294, 6)
        '
        'mnuSimulation
        '
        Me.mnuSimulation.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSimulateBlock, Me.mnuSimulateMarkingFile})
        Me.mnuSimulation.Name = "mnuSimulation"
        Me.mnuSimulation.Size = New System.Drawing.Size(297, 54)
        Me.mnuSimulation.Text = "Simulation"
        '
        'mnuSimulateBlock
        '
        Me.mnuSimulateBlock.Name = "mnuSimulateBlock"
        Me.mnuSimulateBlock.ShortcutKeys = System.Windows.Forms.Keys.F4
        Me.mnuSimulateBlock.Size = New System.Drawing.Size(126, 22)
        Me.mnuSimulateBlock.Text = "Bloc"
        '
        'mnuSimulateMarkingFile
        '
        Me.mnuSimulateMarkingFile.Name = "mnuSimulateMarkingFile"
        Me.mnuSimulateMarkingFile.ShortcutKeys = System.Windows.Forms.Keys.F9
        Me.mnuSimulateMarkingFile.Size = New System.Drawing.Size(126, 22)
        Me.mnuSimulateMarkingFile.Text = "Fiche"
        '
        'mnuSimulationWithDelay
        '
        Me.mnuSimulationWithDelay.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSimulationWithDelayBlock, Me.mnuSimulationWithDelayFile})
        Me.mnuSimulationWithDelay.Name = "mnuSimulationWithDelay"
        Me.mnuSimulationWithDelay.Size = New System.Drawing.Size(297, 54)
        Me.mnuSimulationWithDelay.Text = "Simulation avec pause"
        '
        'mnuSimulationWithDelayBlock
        '
        Me.mnuSimulationWithDelayBlock.Name = "mnuSimulationWithDelayBlock"
        Me.mnuSimulationWithDelayBlock.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F4), System.Windows.Forms.Keys)
        Me.mnuSimulationWithDelayBlock.Size = New System.Drawing.Size(155, 22)
        Me.mnuSimulationWithDelayBlock.Text = "Bloc"
        '
        'mnuSimulationWithDelayFile
        '
        Me.mnuSimulationWithDelayFile.Name = "mnuSimulationWithDelayFile"
        Me.mnuSimulationWithDelayFile.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F9), System.Windows.Forms.Keys)
        Me.mnuSimulationWithDelayFile.Size = New System.Drawing.Size(155, 22)
        Me.mnuSimulationWithDelayFile.Text = "Fiche"
        '
        'mnuSimplifiedSimulation
        '
        Me.mnuSimplifiedSimulation.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSimplifiedSimulateBlock, Me.mnuSimplifiedSimulateFile})
        Me.mnuSimplifiedSimulation.Name = "mnuSimplifiedSimulation"
        Me.mnuSimplifiedSimulation.Size = New System.Drawing.Size(297, 54)
        Me.mnuSimplifiedSimulation.Text = "Simulation simplifiée"
        '
        'mnuSimplifiedSimulateBlock
        '
        Me.mnuSimplifiedSimulateBlock.Name = "mnuSimplifiedSimulateBlock"
        Me.mnuSimplifiedSimulateBlock.ShortcutKeys = CType((System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.F4), System.Windows.Forms.Keys)
        Me.mnuSimplifiedSimulateBlock.Size = New System.Drawing.Size(157, 22)
        Me.mnuSimplifiedSimulateBlock.Text = "Bloc"
        '
        'mnuSimplifiedSimulateFile
        '
        Me.mnuSimplifiedSimulateFile.Name = "mnuSimplifiedSimulateFile"
        Me.mnuSimplifiedSimulateFile.ShortcutKeys = CType((System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.F9), System.Windows.Forms.Keys)
        Me.mnuSimplifiedSimulateFile.Size = New System.Drawing.Size(157, 22)
        Me.mnuSimplifiedSimulateFile.Text = "Fiche"
        '
        'mnuMarkingDataInputSeparator
        '
        Me.mnuMarkingDataInputSeparator.Name = "mnuMarkingDataInputSeparator"
        Me.mnuMarkingDataInputSeparator.Size = New System.Drawing.Size(294, 6)
        '
        'mnuMarkingDataInput
        '
        Me.mnuMarkingDataInput.Image = My.Resources.MainToolbar.barcode_reader
        Me.mnuMarkingDataInput.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuMarkingDataInput.Name = "mnuMarkingDataInput"
        Me.mnuMarkingDataInput.Size = New System.Drawing.Size(297, 54)
        Me.mnuMarkingDataInput.Text = "Saisie de données de marquage"
        '
        'mnuProduction
        '
        Me.mnuProduction.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuCurrentSelectionMode, Me.mnuConfigurationSelectionModes, Me.mnuResetConfigurationData, Me.ToolStripSeparator49, Me.mnuAutomatedProduction, Me.mnuSemiAutomatedProduction, Me.mnuStopProductionMode, Me.mnuConfigurationMarkingCycle, Me.tssProductionHisto, Me.mnuODBCHistory, Me.mnuProductionModeLogFile, Me.mnuConfigurationLogFileTypes})
        Me.mnuProduction.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuProduction.Name = "mnuProduction"
        Me.mnuProduction.Size = New System.Drawing.Size(83, 25)
        Me.mnuProduction.Text = "Production"
        '
        'mnuCurrentSelectionMode
        '
        Me.mnuCurrentSelectionMode.Name = "mnuCurrentSelectionMode"
        Me.mnuCurrentSelectionMode.Size = New System.Drawing.Size(330, 54)
        Me.mnuCurrentSelectionMode.Text = "Mode de sélection en cours"
        '
        'mnuConfigurationSelectionModes
        '
        Me.mnuConfigurationSelectionModes.Image = My.Resources.MainToolbar.production_selection_mode
        Me.mnuConfigurationSelectionModes.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuConfigurationSelectionModes.Name = "mnuConfigurationSelectionModes"
        Me.mnuConfigurationSelectionModes.Size = New System.Drawing.Size(330, 54)
        Me.mnuConfigurationSelectionModes.Text = "Configuration des modes de sélection"
        '
        'mnuResetConfigurationData
        '
        Me.mnuResetConfigurationData.Name = "mnuResetConfigurationData"
        Me.mnuResetConfigurationData.Size = New System.Drawing.Size(330, 54)
        Me.mnuResetConfigurationData.Text = "Reset des données de configuration"
        '
        'ToolStripSeparator49
        '
        Me.ToolStripSeparator49.Name = "ToolStripSeparator49"
        Me.ToolStripSeparator49.Size = New System.Drawing.Size(327, 6)
        '
        'mnuAutomatedProduction
        '
        Me.mnuAutomatedProduction.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuUnitModeProduction, Me.mnuBatchModeProduction, Me.ToolStripSeparator30, Me.mnuProductionIntegratedBatch, Me.mnuSelectionIntegratedBatchField, Me.mnuSelectionBatchCharacters, Me.tssCurrentRecordStartTable, Me.mnuCurrentRecordStartTable})
        Me.mnuAutomatedProduction.Name = "mnuAutomatedProduction"
        Me.mnuAutomatedProduction.Size = New System.Drawing.Size(330, 54)
        Me.mnuAutomatedProduction.Text = "Production automatique"
        '
        'mnuUnitModeProduction
        '
        Me.mnuUnitModeProduction.Image = My.Resources.MainToolbar.production_1
        Me.mnuUnitModeProduction.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuUnitModeProduction.Name = "mnuUnitModeProduction"
        Me.mnuUnitModeProduction.Size = New System.Drawing.Size(352, 54)
        Me.mnuUnitModeProduction.Text = "Production unitaire"
        '
        'mnuBatchModeProduction
        '
        Me.mnuBatchModeProduction.Image = My.Resources.MainToolbar.production_N
        Me.mnuBatchModeProduction.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuBatchModeProduction.Name = "mnuBatchModeProduction"
        Me.mnuBatchModeProduction.Size = New System.Drawing.Size(352, 54)
        Me.mnuBatchModeProduction.Text = "Production par lot"
        '
        'ToolStripSeparator30
        '
        Me.ToolStripSeparator30.Name = "ToolStripSeparator30"
        Me.ToolStripSeparator30.Size = New System.Drawing.Size(349, 6)
        '
        'mnuProductionIntegratedBatch
        '
        Me.mnuProductionIntegratedBatch.Enabled = False
        Me.mnuProductionIntegratedBatch.Image = My.Resources.MainToolbar.production_batch_integrated
        Me.mnuProductionIntegratedBatch.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuProductionIntegratedBatch.Name = "mnuProductionIntegratedBatch"
        Me.mnuProductionIntegratedBatch.Size = New System.Drawing.Size(352, 54)
        Me.mnuProductionIntegratedBatch.Text = "Production par lot intégré"
        '
        'mnuSelectionIntegratedBatchField
        '
        Me.mnuSelectionIntegratedBatchField.Name = "mnuSelectionIntegratedBatchField"
        Me.mnuSelectionIntegratedBatchField.Size = New System.Drawing.Size(352, 54)
        Me.mnuSelectionIntegratedBatchField.Text = "Sélection du champ 'Lot intégré'"
        '
        'mnuSelectionBatchCharacters
        '
        Me.mnuSelectionBatchCharacters.Name = "mnuSelectionBatchCharacters"
        Me.mnuSelectionBatchCharacters.Size = New System.Drawing.Size(352, 54)
        Me.mnuSelectionBatchCharacters.Text = "Sélection des caractères 'Lot'"
        '
        'tssCurrentRecordStartTable
        '
        Me.tssCurrentRecordStartTable.Name = "tssCurrentRecordStartTable"
        Me.tssCurrentRecordStartTable.Size = New System.Drawing.Size(349, 6)
        '
        'mnuCurrentRecordStartTable
        '
        Me.mnuCurrentRecordStartTable.Name = "mnuCurrentRecordStartTable"
        Me.mnuCurrentRecordStartTable.Size = New System.Drawing.Size(352, 54)
        Me.mnuCurrentRecordStartTable.Text = "Enregistrement courant en début de table"
        '
        'mnuSemiAutomatedProduction
        '
        Me.mnuSemiAutomatedProduction.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuProductionPO, Me.mnuProductionPOEnteredBatch, Me.mnuProductionPOIntegratedBatch, Me.mnuProductionPODuplicates, Me.mnuSelectionPO, Me.mnuSelectionPOIntegratedBatch, Me.mnuSelectionPODuplicate, Me.mnuSeparatorPOProduction, Me.mnuProductionFreeSelection, Me.mnuProductionFreeSelectionEnteredBatch, Me.mnuProductionFreeSelectionIntegratedBatch, Me.mnuProductionFreeSelectionDuplicates, Me.mnuSelectionRecords, Me.mnuSelectionFreeSelectionIntegratedBatch, Me.mnuSelectionFreeSelectionDuplicate, Me.mnuReinitSelection, Me.mnuSeparatorFreeSelectionProduction, Me.mnuProductionMarkingFiles, Me.mnuSelectionMarkingFiles, Me.mnuAutomaticallyReinitSelection, Me.mnuSeparatorProductionByMarkingFiles, Me.mnuSelectionOfTable, Me.mnuProductionConfiguration})
        Me.mnuSemiAutomatedProduction.Name = "mnuSemiAutomatedProduction"
        Me.mnuSemiAutomatedProduction.Size = New System.Drawing.Size(330, 54)
        Me.mnuSemiAutomatedProduction.Text = "Production semi-automatique"
        '
        'mnuProductionPO
        '
        Me.mnuProductionPO.Image = My.Resources.MainToolbar.production_1
        Me.mnuProductionPO.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuProductionPO.Name = "mnuProductionPO"
        Me.mnuProductionPO.Size = New System.Drawing.Size(369, 54)
        Me.mnuProductionPO.Text = "Production par O.F."
        '
        'mnuProductionPOEnteredBatch
        '
        Me.mnuProductionPOEnteredBatch.Image = My.Resources.MainToolbar.production_N
        Me.mnuProductionPOEnteredBatch.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuProductionPOEnteredBatch.Name = "mnuProductionPOEnteredBatch"
        Me.mnuProductionPOEnteredBatch.Size = New System.Drawing.Size(369, 54)
        Me.mnuProductionPOEnteredBatch.Text = "Production par O.F. et lot saisi"
        '
        'mnuProductionPOIntegratedBatch
        '
        Me.mnuProductionPOIntegratedBatch.Image = My.Resources.MainToolbar.production_batch_integrated
        Me.mnuProductionPOIntegratedBatch.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuProductionPOIntegratedBatch.Name = "mnuProductionPOIntegratedBatch"
        Me.mnuProductionPOIntegratedBatch.Size = New System.Drawing.Size(369, 54)
        Me.mnuProductionPOIntegratedBatch.Text = "Production par O.F. et lot intégré"
        '
        'mnuProductionPODuplicates
        '
        Me.mnuProductionPODuplicates.Image = My.Resources.MainToolbar.production_duplicate
        Me.mnuProductionPODuplicates.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuProductionPODuplicates.Name = "mnuProductionPODuplicates"
        Me.mnuProductionPODuplicates.Size = New System.Drawing.Size(369, 54)
        Me.mnuProductionPODuplicates.Text = "Production par O.F avec doublons"
        '
        'mnuSelectionPO
        '
        Me.mnuSelectionPO.Name = "mnuSelectionPO"
        Me.mnuSelectionPO.Size = New System.Drawing.Size(369, 54)
        Me.mnuSelectionPO.Text = "Sélection du champ 'O.F.'"
        '
        'mnuSelectionPOIntegratedBatch
        '
        Me.mnuSelectionPOIntegratedBatch.Name = "mnuSelectionPOIntegratedBatch"
        Me.mnuSelectionPOIntegratedBatch.Size = New System.Drawing.Size(369, 54)
        Me.mnuSelectionPOIntegratedBatch.Text = "Sélection du champ 'Lot intégré'"
        '
        'mnuSelectionPODuplicate
        '
        Me.mnuSelectionPODuplicate.Name = "mnuSelectionPODuplicate"
        Me.mnuSelectionPODuplicate.Size = New System.Drawing.Size(369, 54)
        Me.mnuSelectionPODuplicate.Text = "Sélection du champ 'Doublon'"
        '
        'mnuSeparatorPOProduction
        '
        Me.mnuSeparatorPOProduction.Name = "mnuSeparatorPOProduction"
        Me.mnuSeparatorPOProduction.Size = New System.Drawing.Size(366, 6)
        '
        'mnuProductionFreeSelection
        '
        Me.mnuProductionFreeSelection.Image = My.Resources.MainToolbar.production_1
        Me.mnuProductionFreeSelection.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuProductionFreeSelection.Name = "mnuProductionFreeSelection"
        Me.mnuProductionFreeSelection.Size = New System.Drawing.Size(369, 54)
        Me.mnuProductionFreeSelection.Text = "Production par sélection libre"
        '
        'mnuProductionFreeSelectionEnteredBatch
        '
        Me.mnuProductionFreeSelectionEnteredBatch.Image = My.Resources.MainToolbar.production_N
        Me.mnuProductionFreeSelectionEnteredBatch.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuProductionFreeSelectionEnteredBatch.Name = "mnuProductionFreeSelectionEnteredBatch"
        Me.mnuProductionFreeSelectionEnteredBatch.Size = New System.Drawing.Size(369, 54)
        Me.mnuProductionFreeSelectionEnteredBatch.Text = "Production par sélection libre et lot saisi"
        '
        'mnuProductionFreeSelectionIntegratedBatch
        '
        Me.mnuProductionFreeSelectionIntegratedBatch.Image = My.Resources.MainToolbar.production_batch_integrated
        Me.mnuProductionFreeSelectionIntegratedBatch.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuProductionFreeSelectionIntegratedBatch.Name = "mnuProductionFreeSelectionIntegratedBatch"
        Me.mnuProductionFreeSelectionIntegratedBatch.Size = New System.Drawing.Size(369, 54)
        Me.mnuProductionFreeSelectionIntegratedBatch.Text = "Production par sélection libre et lot intégré"
        '
        'mnuProductionFreeSelectionDuplicates
        '
        Me.mnuProductionFreeSelectionDuplicates.Image = My.Resources.MainToolbar.production_batch_integrated
        Me.mnuProductionFreeSelectionDuplicates.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuProductionFreeSelectionDuplicates.Name = "mnuProductionFreeSelectionDuplicates"
        Me.mnuProductionFreeSelectionDuplicates.Size = New System.Drawing.Size(369, 54)
        Me.mnuProductionFreeSelectionDuplicates.Text = "Production par sélection libre avec doublons"
        '
        'mnuSelectionRecords
        '
        Me.mnuSelectionRecords.Name = "mnuSelectionRecords"
        Me.mnuSelectionRecords.Size = New System.Drawing.Size(369, 54)
        Me.mnuSelectionRecords.Text = "Sélection des enregistrements"
        '
        'mnuSelectionFreeSelectionIntegratedBatch
        '
        Me.mnuSelectionFreeSelectionIntegratedBatch.Name = "mnuSelectionFreeSelectionIntegratedBatch"
        Me.mnuSelectionFreeSelectionIntegratedBatch.Size = New System.Drawing.Size(369, 54)
        Me.mnuSelectionFreeSelectionIntegratedBatch.Text = "Sélection du champ 'Lot intégré'"
        '
        'mnuSelectionFreeSelectionDuplicate
        '
        Me.mnuSelectionFreeSelectionDuplicate.Name = "mnuSelectionFreeSelectionDuplicate"
        Me.mnuSelectionFreeSelectionDuplicate.Size = New System.Drawing.Size(369, 54)
        Me.mnuSelectionFreeSelectionDuplicate.Text = "Sélection du champ 'Doublon'"
        '
        'mnuReinitSelection
        '
        Me.mnuReinitSelection.Name = "mnuReinitSelection"
        Me.mnuReinitSelection.Size = New System.Drawing.Size(369, 54)
        Me.mnuReinitSelection.Text = "Réinitialiser la sélection"
        '
        'mnuSeparatorFreeSelectionProduction
        '
        Me.mnuSeparatorFreeSelectionProduction.Name = "mnuSeparatorFreeSelectionProduction"
        Me.mnuSeparatorFreeSelectionProduction.Size = New System.Drawing.Size(366, 6)
        '
        'mnuProductionMarkingFiles
        '
        Me.mnuProductionMarkingFiles.Name = "mnuProductionMarkingFiles"
        Me.mnuProductionMarkingFiles.Size = New System.Drawing.Size(369, 54)
        Me.mnuProductionMarkingFiles.Text = "Production par fiches de marquage"
        '
        'mnuSelectionMarkingFiles
        '
        Me.mnuSelectionMarkingFiles.Name = "mnuSelectionMarkingFiles"
        Me.mnuSelectionMarkingFiles.Size = New System.Drawing.Size(369, 54)
        Me.mnuSelectionMarkingFiles.Text = "Sélection des fiches de marquage"
        '
        'mnuAutomaticallyReinitSelection
        '
        Me.mnuAutomaticallyReinitSelection.Name = "mnuAutomaticallyReinitSelection"
        Me.mnuAutomaticallyReinitSelection.Size = New System.Drawing.Size(369, 54)
        Me.mnuAutomaticallyReinitSelection.Text = "Réinitialiser la sélection automatiquement"
        '
        'mnuSeparatorProductionByMarkingFiles
        '
        Me.mnuSeparatorProductionByMarkingFiles.Name = "mnuSeparatorProductionByMarkingFiles"
        Me.mnuSeparatorProductionByMarkingFiles.Size = New System.Drawing.Size(366, 6)
        '
        'mnuSelectionOfTable
        '
        Me.mnuSelectionOfTable.Name = "mnuSelectionOfTable"
        Me.mnuSelectionOfTable.Size = New System.Drawing.Size(369, 54)
        Me.mnuSelectionOfTable.Text = "Sélection de la table"
        Me.mnuSelectionOfTable.Visible = False
        '
        'mnuProductionConfiguration
        '
        Me.mnuProductionConfiguration.Name = "mnuProductionConfiguration"
        Me.mnuProductionConfiguration.Size = New System.Drawing.Size(369, 54)
        Me.mnuProductionConfiguration.Text = "Configuration de la production"
        '
        'mnuStopProductionMode
        '
        Me.mnuStopProductionMode.Name = "mnuStopProductionMode"
        Me.mnuStopProductionMode.Size = New System.Drawing.Size(330, 54)
        Me.mnuStopProductionMode.Text = "Stopper le mode production"
        Me.mnuStopProductionMode.Visible = False
        '
        'mnuConfigurationMarkingCycle
        '
        Me.mnuConfigurationMarkingCycle.Name = "mnuConfigurationMarkingCycle"
        Me.mnuConfigurationMarkingCycle.Size = New System.Drawing.Size(330, 54)
        Me.mnuConfigurationMarkingCycle.Text = "Configuration du cycle de marquage"
        '
        'tssProductionHisto
        '
        Me.tssProductionHisto.Name = "tssProductionHisto"
        Me.tssProductionHisto.Size = New System.Drawing.Size(327, 6)
        Me.tssProductionHisto.Visible = False
        '
        'mnuODBCHistory
        '
        Me.mnuODBCHistory.Name = "mnuODBCHistory"
        Me.mnuODBCHistory.Size = New System.Drawing.Size(330, 54)
        Me.mnuODBCHistory.Text = "Historique ODBC"
        Me.mnuODBCHistory.Visible = False
        '
        'mnuProductionModeLogFile
        '
        Me.mnuProductionModeLogFile.Name = "mnuProductionModeLogFile"
        Me.mnuProductionModeLogFile.Size = New System.Drawing.Size(330, 54)
        Me.mnuProductionModeLogFile.Text = "Historique du mode production"
        Me.mnuProductionModeLogFile.Visible = False
        '
        'mnuConfigurationLogFileTypes
        '
        Me.mnuConfigurationLogFileTypes.Name = "mnuConfigurationLogFileTypes"
        Me.mnuConfigurationLogFileTypes.Size = New System.Drawing.Size(330, 54)
        Me.mnuConfigurationLogFileTypes.Text = "Configuration des types d'historique"
        Me.mnuConfigurationLogFileTypes.Visible = False
        '
        'mnuConfiguration
        '
        Me.mnuConfiguration.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuUsers, Me.mnuV9SerialNumberTellerix, Me.ToolStripSeparator25, Me.mnuDatabase, Me.ToolStripSeparator26, Me.mnuLog, Me.ToolStripSeparator27, Me.mnuPreferences})
        Me.mnuConfiguration.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuConfiguration.Name = "mnuConfiguration"
        Me.mnuConfiguration.Size = New System.Drawing.Size(99, 25)
        Me.mnuConfiguration.Text = "Configuration"
        '
        'mnuUsers
        '
        Me.mnuUsers.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuLogin, Me.mnuAdminPassword, Me.mnuOperators, Me.mnuOperatorModeSetting})
        Me.mnuUsers.Image = My.Resources.MainToolbar.user
        Me.mnuUsers.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuUsers.Name = "mnuUsers"
        Me.mnuUsers.Size = New System.Drawing.Size(297, 54)
        Me.mnuUsers.Text = "Utilisateurs"
        '
        'mnuLogin
        '
        Me.mnuLogin.Image = My.Resources.MainToolbar.login
        Me.mnuLogin.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuLogin.Name = "mnuLogin"
        Me.mnuLogin.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.L), System.Windows.Forms.Keys)
        Me.mnuLogin.Size = New System.Drawing.Size(283, 54)
        Me.mnuLogin.Text = "Login"
        '
        'mnuAdminPassword
        '
        Me.mnuAdminPassword.Image = My.Resources.MainToolbar.admin_pwd
        Me.mnuAdminPassword.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuAdminPassword.Name = "mnuAdminPassword"
        Me.mnuAdminPassword.Size = New System.Drawing.Size(283, 54)
        Me.mnuAdminPassword.Text = "Mot de passe administrateur"
        '
        'mnuOperators
        '
        Me.mnuOperators.Name = "mnuOperators"
        Me.mnuOperators.Size = New System.Drawing.Size(283, 54)
        Me.mnuOperators.Text = "Liste des opérateurs"
        '
        'mnuOperatorModeSetting
        '
        Me.mnuOperatorModeSetting.Name = "mnuOperatorModeSetting"
        Me.mnuOperatorModeSetting.Size = New System.Drawing.Size(283, 54)
        Me.mnuOperatorModeSetting.Text = "Paramétrage mode opérateur"
        '
        'mnuV9SerialNumberTellerix
        '
        Me.mnuV9SerialNumberTellerix.Name = "mnuV9SerialNumberTellerix"
        Me.mnuV9SerialNumberTellerix.Size = New System.Drawing.Size(297, 54)
        Me.mnuV9SerialNumberTellerix.Text = "V9 - Numéro de série"
        Me.mnuV9SerialNumberTellerix.Visible = False
        '
        'ToolStripSeparator25
        '
        Me.ToolStripSeparator25.Name = "ToolStripSeparator25"
        Me.ToolStripSeparator25.Size = New System.Drawing.Size(294, 6)
        '
        'mnuDatabase
        '
        Me.mnuDatabase.Image = My.Resources.MainToolbar.database
        Me.mnuDatabase.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuDatabase.Name = "mnuDatabase"
        Me.mnuDatabase.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.D), System.Windows.Forms.Keys)
        Me.mnuDatabase.Size = New System.Drawing.Size(297, 54)
        Me.mnuDatabase.Text = "Base de données"
        '
        'ToolStripSeparator26
        '
        Me.ToolStripSeparator26.Name = "ToolStripSeparator26"
        Me.ToolStripSeparator26.Size = New System.Drawing.Size(294, 6)
        '
        'mnuLog
        '
        Me.mnuLog.Image = My.Resources.MainToolbar.log_file
        Me.mnuLog.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuLog.Name = "mnuLog"
        Me.mnuLog.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.H), System.Windows.Forms.Keys)
        Me.mnuLog.Size = New System.Drawing.Size(297, 54)
        Me.mnuLog.Text = "Historique de marquage"
        '
        'ToolStripSeparator27
        '
        Me.ToolStripSeparator27.Name = "ToolStripSeparator27"
        Me.ToolStripSeparator27.Size = New System.Drawing.Size(294, 6)
        '
        'mnuPreferences
        '
        Me.mnuPreferences.Image = My.Resources.MainToolbar.settings2
        Me.mnuPreferences.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuPreferences.Name = "mnuPreferences"
        Me.mnuPreferences.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
            Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.mnuPreferences.Size = New System.Drawing.Size(297, 54)
        Me.mnuPreferences.Text = "Préférences"
        '
        'mnuCycleZodiac
        '
        Me.mnuCycleZodiac.BackColor = System.Drawing.Color.SkyBlue
        Me.mnuCycleZodiac.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuCycleZodiac.Name = "mnuCycleZodiac"
        Me.mnuCycleZodiac.Size = New System.Drawing.Size(99, 25)
        Me.mnuCycleZodiac.Text = "Cycle ZODIAC"
        Me.mnuCycleZodiac.Visible = False
        '
        'mnuSeldelio
        '
        Me.mnuSeldelio.BackColor = System.Drawing.Color.Black
        Me.mnuSeldelio.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSeldelioMode, Me.mnuSeldelioGeneralConfiguration})
        Me.mnuSeldelio.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuSeldelio.ForeColor = System.Drawing.Color.White
        Me.mnuSeldelio.Name = "mnuSeldelio"
        Me.mnuSeldelio.Size = New System.Drawing.Size(71, 25)
        Me.mnuSeldelio.Text = "Seldelio"
        Me.mnuSeldelio.Visible = False
        '
        'mnuSeldelioMode
        '
        Me.mnuSeldelioMode.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSeldelioStandardT500W, Me.mnuSeldelioManualMode, Me.mnuSeldelioODBCMode, Me.mnuSeldelioLaunchODBCMode})
        Me.mnuSeldelioMode.Name = "mnuSeldelioMode"
        Me.mnuSeldelioMode.Size = New System.Drawing.Size(248, 26)
        Me.mnuSeldelioMode.Text = "Mode"
        '
        'mnuSeldelioStandardT500W
        '
        Me.mnuSeldelioStandardT500W.Name = "mnuSeldelioStandardT500W"
        Me.mnuSeldelioStandardT500W.Size = New System.Drawing.Size(236, 26)
        Me.mnuSeldelioStandardT500W.Text = "Standard Gallelio"
        '
        'mnuSeldelioManualMode
        '
        Me.mnuSeldelioManualMode.Name = "mnuSeldelioManualMode"
        Me.mnuSeldelioManualMode.Size = New System.Drawing.Size(236, 26)
        Me.mnuSeldelioManualMode.Text = "Manual"
        '
        'mnuSeldelioODBCMode
        '
        Me.mnuSeldelioODBCMode.Name = "mnuSeldelioODBCMode"
        Me.mnuSeldelioODBCMode.Size = New System.Drawing.Size(236, 26)
        Me.mnuSeldelioODBCMode.Text = "ODBC"
        '
        'mnuSeldelioLaunchODBCMode
        '
        Me.mnuSeldelioLaunchODBCMode.Name = "mnuSeldelioLaunchODBCMode"
        Me.mnuSeldelioLaunchODBCMode.Size = New System.Drawing.Size(236, 26)
        Me.mnuSeldelioLaunchODBCMode.Text = "Launch ODBC cycle"
        '
        'mnuSeldelioGeneralConfiguration
        '
        Me.mnuSeldelioGeneralConfiguration.Name = "mnuSeldelioGeneralConfiguration"
        Me.mnuSeldelioGeneralConfiguration.Size = New System.Drawing.Size(248, 26)
        Me.mnuSeldelioGeneralConfiguration.Text = "General configuration"
        '
        'mnuBrarovia
        '
        Me.mnuBrarovia.BackColor = System.Drawing.Color.SkyBlue
        Me.mnuBrarovia.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuBraroviaLancerCycle, Me.mnuBraroviaConfiguration})
        Me.mnuBrarovia.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuBrarovia.Name = "mnuBrarovia"
        Me.mnuBrarovia.Size = New System.Drawing.Size(59, 25)
        Me.mnuBrarovia.Text = "Brarovia"
        Me.mnuBrarovia.Visible = False
        '
        'mnuBraroviaLancerCycle
        '
        Me.mnuBraroviaLancerCycle.Name = "mnuBraroviaLancerCycle"
        Me.mnuBraroviaLancerCycle.Size = New System.Drawing.Size(155, 22)
        Me.mnuBraroviaLancerCycle.Text = "Lancer cyle"
        '
        'mnuBraroviaConfiguration
        '
        Me.mnuBraroviaConfiguration.Name = "mnuBraroviaConfiguration"
        Me.mnuBraroviaConfiguration.Size = New System.Drawing.Size(155, 22)
        Me.mnuBraroviaConfiguration.Text = "Configuration"
        '
        'mnuFenteRio
        '
        Me.mnuFenteRio.BackColor = System.Drawing.Color.SkyBlue
        Me.mnuFenteRio.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuCognexEvnerelMode, Me.ToolStripSeparator31, Me.mnuCognex, Me.mnuEvnerel, Me.ToolStripSeparator32, Me.mnuCastingSerialNumber, Me.ToolStripSeparator33, Me.mnuSN, Me.mnuPNR, Me.ToolStripSeparator34, Me.mnuXYOffsets, Me.mnuZOffset, Me.ToolStripSeparator35, Me.mnuSupervisorsList, Me.mnuOperatorsList, Me.ToolStripSeparator36, Me.mnuBladesFolderPath, Me.mnuMachineNo, Me.mnuLogbboksBackupConfig, Me.mnuKeyboardWedgeScannerDS, Me.ToolStripSeparator37, Me.mnuMCRConfig, Me.mnuMeasurementSystemConfig})
        Me.mnuFenteRio.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuFenteRio.Name = "mnuFenteRio"
        Me.mnuFenteRio.Size = New System.Drawing.Size(128, 25)
        Me.mnuFenteRio.Text = "FenteRio"
        Me.mnuFenteRio.Visible = False
        '
        'mnuCognexEvnerelMode
        '
        Me.mnuCognexEvnerelMode.Checked = True
        Me.mnuCognexEvnerelMode.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuCognexEvnerelMode.Name = "mnuCognexEvnerelMode"
        Me.mnuCognexEvnerelMode.Size = New System.Drawing.Size(311, 22)
        Me.mnuCognexEvnerelMode.Text = "Cognex/Evnerel Mode"
        '
        'ToolStripSeparator31
        '
        Me.ToolStripSeparator31.Name = "ToolStripSeparator31"
        Me.ToolStripSeparator31.Size = New System.Drawing.Size(308, 6)
        '
        'mnuCognex
        '
        Me.mnuCognex.Name = "mnuCognex"
        Me.mnuCognex.Size = New System.Drawing.Size(311, 22)
        Me.mnuCognex.Text = "Cognex"
        '
        'mnuEvnerel
        '
        Me.mnuEvnerel.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuBladesLength, Me.mnuReadingCommand, Me.mnuMasterChecking})
        Me.mnuEvnerel.Name = "mnuEvnerel"
        Me.mnuEvnerel.Size = New System.Drawing.Size(311, 22)
        Me.mnuEvnerel.Text = "Evnerel"
        '
        'mnuBladesLength
        '
        Me.mnuBladesLength.Name = "mnuBladesLength"
        Me.mnuBladesLength.Size = New System.Drawing.Size(188, 22)
        Me.mnuBladesLength.Text = "Blades Length"
        '
        'mnuReadingCommand
        '
        Me.mnuReadingCommand.Name = "mnuReadingCommand"
        Me.mnuReadingCommand.Size = New System.Drawing.Size(188, 22)
        Me.mnuReadingCommand.Text = "Reading Command"
        '
        'mnuMasterChecking
        '
        Me.mnuMasterChecking.Name = "mnuMasterChecking"
        Me.mnuMasterChecking.Size = New System.Drawing.Size(188, 22)
        Me.mnuMasterChecking.Text = "Master Checking"
        '
        'ToolStripSeparator32
        '
        Me.ToolStripSeparator32.Name = "ToolStripSeparator32"
        Me.ToolStripSeparator32.Size = New System.Drawing.Size(308, 6)
        '
        'mnuCastingSerialNumber
        '
        Me.mnuCastingSerialNumber.Checked = True
        Me.mnuCastingSerialNumber.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuCastingSerialNumber.Name = "mnuCastingSerialNumber"
        Me.mnuCastingSerialNumber.Size = New System.Drawing.Size(311, 22)
        Me.mnuCastingSerialNumber.Text = "Casting Serial Number Required"
        '
        'ToolStripSeparator33
        '
        Me.ToolStripSeparator33.Name = "ToolStripSeparator33"
        Me.ToolStripSeparator33.Size = New System.Drawing.Size(308, 6)
        '
        'mnuSN
        '
        Me.mnuSN.Name = "mnuSN"
        Me.mnuSN.Size = New System.Drawing.Size(311, 22)
        Me.mnuSN.Text = "SN"
        '
        'mnuPNR
        '
        Me.mnuPNR.Name = "mnuPNR"
        Me.mnuPNR.Size = New System.Drawing.Size(311, 22)
        Me.mnuPNR.Text = "PNR"
        '
        'ToolStripSeparator34
        '
        Me.ToolStripSeparator34.Name = "ToolStripSeparator34"
        Me.ToolStripSeparator34.Size = New System.Drawing.Size(308, 6)
        '
        'mnuXYOffsets
        '
        Me.mnuXYOffsets.Name = "mnuXYOffsets"
        Me.mnuXYOffsets.Size = New System.Drawing.Size(311, 22)
        Me.mnuXYOffsets.Text = "X,Y Marking File Offsets"
        '
        'mnuZOffset
        '
        Me.mnuZOffset.Name = "mnuZOffset"
        Me.mnuZOffset.Size = New System.Drawing.Size(311, 22)
        Me.mnuZOffset.Text = "Z Offset"
        '
        'ToolStripSeparator35
        '
        Me.ToolStripSeparator35.Name = "ToolStripSeparator35"
        Me.ToolStripSeparator35.Size = New System.Drawing.Size(308, 6)
        '
        'mnuSupervisorsList
        '
        Me.mnuSupervisorsList.Name = "mnuSupervisorsList"
        Me.mnuSupervisorsList.Size = New System.Drawing.Size(311, 22)
        Me.mnuSupervisorsList.Text = "List Of Supervisors"
        '
        'mnuOperatorsList
        '
        Me.mnuOperatorsList.Name = "mnuOperatorsList"
        Me.mnuOperatorsList.Size = New System.Drawing.Size(311, 22)
        Me.mnuOperatorsList.Text = "List Of Operators"
        '
        'ToolStripSeparator36
        '
        Me.ToolStripSeparator36.Name = "ToolStripSeparator36"
        Me.ToolStripSeparator36.Size = New System.Drawing.Size(308, 6)
        '
        'mnuBladesFolderPath
        '
        Me.mnuBladesFolderPath.Name = "mnuBladesFolderPath"
        Me.mnuBladesFolderPath.Size = New System.Drawing.Size(311, 22)
        Me.mnuBladesFolderPath.Text = "Blades Folder Path"
        '
        'mnuMachineNo
        '
        Me.mnuMachineNo.Name = "mnuMachineNo"
        Me.mnuMachineNo.Size = New System.Drawing.Size(311, 22)
        Me.mnuMachineNo.Text = "Machine No."
        '
        'mnuLogbboksBackupConfig
        '
        Me.mnuLogbboksBackupConfig.Name = "mnuLogbboksBackupConfig"
        Me.mnuLogbboksBackupConfig.Size = New System.Drawing.Size(311, 22)
        Me.mnuLogbboksBackupConfig.Text = "Logbooks Backup Configuration"
        '
        'mnuKeyboardWedgeScannerDS
        '
        Me.mnuKeyboardWedgeScannerDS.Name = "mnuKeyboardWedgeScannerDS"
        Me.mnuKeyboardWedgeScannerDS.Size = New System.Drawing.Size(311, 22)
        Me.mnuKeyboardWedgeScannerDS.Text = "Keyboard Wedge Scanner Default String"
        '
        'ToolStripSeparator37
        '
        Me.ToolStripSeparator37.Name = "ToolStripSeparator37"
        Me.ToolStripSeparator37.Size = New System.Drawing.Size(308, 6)
        '
        'mnuMCRConfig
        '
        Me.mnuMCRConfig.Name = "mnuMCRConfig"
        Me.mnuMCRConfig.Size = New System.Drawing.Size(311, 22)
        Me.mnuMCRConfig.Text = "Magnetic Card Reader Configuration"
        '
        'mnuMeasurementSystemConfig
        '
        Me.mnuMeasurementSystemConfig.Name = "mnuMeasurementSystemConfig"
        Me.mnuMeasurementSystemConfig.Size = New System.Drawing.Size(311, 22)
        Me.mnuMeasurementSystemConfig.Text = "Measurement System Configuration"
        '
        'mnuRalnoTiaBrazil
        '
        Me.mnuRalnoTiaBrazil.BackColor = System.Drawing.Color.SkyBlue
        Me.mnuRalnoTiaBrazil.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuLaunchCycleRalnoTiaBrazil, Me.mnuStopCycleRalnoTiaBrazil, Me.ToolStripSeparator44, Me.mnuDataFilePath, Me.ToolStripSeparator43, Me.mnuGravoStylePath})
        Me.mnuRalnoTiaBrazil.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuRalnoTiaBrazil.Name = "mnuRalnoTiaBrazil"
        Me.mnuRalnoTiaBrazil.Size = New System.Drawing.Size(111, 25)
        Me.mnuRalnoTiaBrazil.Text = "SYMERIO Caminhões"
        Me.mnuRalnoTiaBrazil.Visible = False
        '
        'mnuLaunchCycleRalnoTiaBrazil
        '
        Me.mnuLaunchCycleRalnoTiaBrazil.Name = "mnuLaunchCycleRalnoTiaBrazil"
        Me.mnuLaunchCycleRalnoTiaBrazil.Size = New System.Drawing.Size(230, 22)
        Me.mnuLaunchCycleRalnoTiaBrazil.Text = "Lançamento do ciclo"
        '
        'mnuStopCycleRalnoTiaBrazil
        '
        Me.mnuStopCycleRalnoTiaBrazil.Enabled = False
        Me.mnuStopCycleRalnoTiaBrazil.Name = "mnuStopCycleRalnoTiaBrazil"
        Me.mnuStopCycleRalnoTiaBrazil.Size = New System.Drawing.Size(230, 22)
        Me.mnuStopCycleRalnoTiaBrazil.Text = "Parar ciclo"
        '
        'ToolStripSeparator44
        '
        Me.ToolStripSeparator44.Name = "ToolStripSeparator44"
        Me.ToolStripSeparator44.Size = New System.Drawing.Size(227, 6)
        '
        'mnuDataFilePath
        '
        Me.mnuDataFilePath.Name = "mnuDataFilePath"
        Me.mnuDataFilePath.Size = New System.Drawing.Size(230, 22)
        Me.mnuDataFilePath.Text = "Caminho para os arquivos"
        '
        'ToolStripSeparator43
        '
        Me.ToolStripSeparator43.Name = "ToolStripSeparator43"
        Me.ToolStripSeparator43.Size = New System.Drawing.Size(227, 6)
        '
        'mnuGravoStylePath
        '
        Me.mnuGravoStylePath.Name = "mnuGravoStylePath"
        Me.mnuGravoStylePath.Size = New System.Drawing.Size(230, 22)
        Me.mnuGravoStylePath.Text = "Caminho para LaserStyle"
        '
        'mnuObtanix
        '
        Me.mnuObtanix.BackColor = System.Drawing.Color.SkyBlue
        Me.mnuObtanix.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuObtanixExchangeFolderPath, Me.mnuObtanixScanPassword, Me.mnuObtanixClearMarkingFiles})
        Me.mnuObtanix.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuObtanix.Name = "mnuObtanix"
        Me.mnuObtanix.Size = New System.Drawing.Size(84, 25)
        Me.mnuObtanix.Text = "Obtanix"
        Me.mnuObtanix.Visible = False
        '
        'mnuObtanixExchangeFolderPath
        '
        Me.mnuObtanixExchangeFolderPath.Name = "mnuObtanixExchangeFolderPath"
        Me.mnuObtanixExchangeFolderPath.Size = New System.Drawing.Size(200, 22)
        Me.mnuObtanixExchangeFolderPath.Text = "Exchange folder path"
        '
        'mnuObtanixScanPassword
        '
        Me.mnuObtanixScanPassword.Name = "mnuObtanixScanPassword"
        Me.mnuObtanixScanPassword.Size = New System.Drawing.Size(200, 22)
        Me.mnuObtanixScanPassword.Text = "Scan password"
        '
        'mnuObtanixClearMarkingFiles
        '
        Me.mnuObtanixClearMarkingFiles.Name = "mnuObtanixClearMarkingFiles"
        Me.mnuObtanixClearMarkingFiles.Size = New System.Drawing.Size(200, 22)
        Me.mnuObtanixClearMarkingFiles.Text = "Clear marking files"
        '
        'mnuWELVEDEX
        '
        Me.mnuWELVEDEX.BackColor = System.Drawing.Color.SkyBlue
        Me.mnuWELVEDEX.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuWELVEDEXCheminDossierTravail})
        Me.mnuWELVEDEX.Name = "mnuWELVEDEX"
        Me.mnuWELVEDEX.Size = New System.Drawing.Size(52, 25)
        Me.mnuWELVEDEX.Text = "WELVEDEX"
        Me.mnuWELVEDEX.Visible = False
        '
        'mnuWELVEDEXCheminDossierTravail
        '
        Me.mnuWELVEDEXCheminDossierTravail.Name = "mnuWELVEDEXCheminDossierTravail"
        Me.mnuWELVEDEXCheminDossierTravail.Size = New System.Drawing.Size(224, 22)
        Me.mnuWELVEDEXCheminDossierTravail.Text = "Chemin du dossier de travail"
        '
        'mnuPriderioCycle
        '
        Me.mnuPriderioCycle.BackColor = System.Drawing.Color.SkyBlue
        Me.mnuPriderioCycle.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuPriderioStartCycle, Me.mnuPriderioSetJobsFolder, Me.mnuPriderioInitialize, Me.ToolStripSeparator48, Me.mnuPriderioParameters})
        Me.mnuPriderioCycle.Name = "mnuPriderioCycle"
        Me.mnuPriderioCycle.Size = New System.Drawing.Size(93, 25)
        Me.mnuPriderioCycle.Text = "Priderio Cycle"
        Me.mnuPriderioCycle.Visible = False
        '
        'mnuPriderioStartCycle
        '
        Me.mnuPriderioStartCycle.Name = "mnuPriderioStartCycle"
        Me.mnuPriderioStartCycle.Size = New System.Drawing.Size(149, 22)
        Me.mnuPriderioStartCycle.Text = "Start cycle"
        '
        'mnuPriderioSetJobsFolder
        '
        Me.mnuPriderioSetJobsFolder.Name = "mnuPriderioSetJobsFolder"
        Me.mnuPriderioSetJobsFolder.Size = New System.Drawing.Size(149, 22)
        Me.mnuPriderioSetJobsFolder.Text = "Set jobs folder"
        '
        'mnuPriderioInitialize
        '
        Me.mnuPriderioInitialize.Name = "mnuPriderioInitialize"
        Me.mnuPriderioInitialize.Size = New System.Drawing.Size(149, 22)
        Me.mnuPriderioInitialize.Text = "Initialize"
        '
        'ToolStripSeparator48
        '
        Me.ToolStripSeparator48.Name = "ToolStripSeparator48"
        Me.ToolStripSeparator48.Size = New System.Drawing.Size(146, 6)
        '
        'mnuPriderioParameters
        '
        Me.mnuPriderioParameters.Name = "mnuPriderioParameters"
        Me.mnuPriderioParameters.Size = New System.Drawing.Size(149, 22)
        Me.mnuPriderioParameters.Text = "Parameters"
        '
        'mnuMivazaSQY
        '
        Me.mnuMivazaSQY.BackColor = System.Drawing.Color.SkyBlue
        Me.mnuMivazaSQY.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuMivazaDemarrerCycle, Me.mnuMivazaStopperCycle, Me.ToolStripSeparator50, Me.mnuMivazaDossierFichiersPesees})
        Me.mnuMivazaSQY.Name = "mnuMivazaSQY"
        Me.mnuMivazaSQY.Size = New System.Drawing.Size(67, 25)
        Me.mnuMivazaSQY.Text = "MIVAZA"
        Me.mnuMivazaSQY.Visible = False
        '
        'mnuMivazaDemarrerCycle
        '
        Me.mnuMivazaDemarrerCycle.Name = "mnuMivazaDemarrerCycle"
        Me.mnuMivazaDemarrerCycle.Size = New System.Drawing.Size(228, 22)
        Me.mnuMivazaDemarrerCycle.Text = "Démarrer cycle"
        '
        'mnuMivazaStopperCycle
        '
        Me.mnuMivazaStopperCycle.Name = "mnuMivazaStopperCycle"
        Me.mnuMivazaStopperCycle.Size = New System.Drawing.Size(228, 22)
        Me.mnuMivazaStopperCycle.Text = "Stopper cycle"
        Me.mnuMivazaStopperCycle.Visible = False
        '
        'ToolStripSeparator50
        '
        Me.ToolStripSeparator50.Name = "ToolStripSeparator50"
        Me.ToolStripSeparator50.Size = New System.Drawing.Size(225, 6)
        '
        'mnuMivazaDossierFichiersPesees
        '
        Me.mnuMivazaDossierFichiersPesees.Name = "mnuMivazaDossierFichiersPesees"
        Me.mnuMivazaDossierFichiersPesees.Size = New System.Drawing.Size(228, 22)
        Me.mnuMivazaDossierFichiersPesees.Text = "Dossier des fichiers de pesées"
        '
        'mnuTeldatix
        '
        Me.mnuTeldatix.BackColor = System.Drawing.Color.SkyBlue
        Me.mnuTeldatix.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSetupTeldatixProcess})
        Me.mnuTeldatix.Name = "mnuTeldatix"
        Me.mnuTeldatix.Size = New System.Drawing.Size(61, 25)
        Me.mnuTeldatix.Text = "TELDATIX"
        Me.mnuTeldatix.Visible = False
        '
        'mnuSetupTeldatixProcess
        '
        Me.mnuSetupTeldatixProcess.Name = "mnuSetupTeldatixProcess"
        Me.mnuSetupTeldatixProcess.Size = New System.Drawing.Size(189, 22)
        Me.mnuSetupTeldatixProcess.Text = "Setup Teldatix process"
        '
        'mnuPelriMex
        '
        Me.mnuPelriMex.BackColor = System.Drawing.Color.SkyBlue
        Me.mnuPelriMex.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuPelriMexLaunchCycle, Me.ToolStripSeparator52, Me.mnuPelriMexConfigureSeparator})
        Me.mnuPelriMex.Name = "mnuPelriMex"
        Me.mnuPelriMex.Size = New System.Drawing.Size(97, 25)
        Me.mnuPelriMex.Text = "B.H. AIRCRAFT"
        Me.mnuPelriMex.Visible = False
        '
        'mnuPelriMexLaunchCycle
        '
        Me.mnuPelriMexLaunchCycle.Name = "mnuPelriMexLaunchCycle"
        Me.mnuPelriMexLaunchCycle.Size = New System.Drawing.Size(242, 22)
        Me.mnuPelriMexLaunchCycle.Text = "Launch cycle"
        '
        'ToolStripSeparator52
        '
        Me.ToolStripSeparator52.Name = "ToolStripSeparator52"
        Me.ToolStripSeparator52.Size = New System.Drawing.Size(239, 6)
        '
        'mnuPelriMexConfigureSeparator
        '
        Me.mnuPelriMexConfigureSeparator.Name = "mnuPelriMexConfigureSeparator"
        Me.mnuPelriMexConfigureSeparator.Size = New System.Drawing.Size(242, 22)
        Me.mnuPelriMexConfigureSeparator.Text = "Configure 1D barcode separator"
        '
        'mnuMachines
        '
        Me.mnuMachines.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuOrigin, Me.ToolStripSeparator28, Me.mnuConnections, Me.mnuConnectionTest, Me.ToolStripSeparator29, Me.mnuVirtualMachine})
        Me.mnuMachines.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuMachines.Name = "mnuMachines"
        Me.mnuMachines.Size = New System.Drawing.Size(75, 25)
        Me.mnuMachines.Text = "Machines"
        '
        'mnuOrigin
        '
        Me.mnuOrigin.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuXYOrigin, Me.mnuDMCOrigin, Me.mnuZAxisOrigin})
        Me.mnuOrigin.Name = "mnuOrigin"
        Me.mnuOrigin.Size = New System.Drawing.Size(220, 54)
        Me.mnuOrigin.Text = "Prise d'origine"
        '
        'mnuXYOrigin
        '
        Me.mnuXYOrigin.Image = My.Resources.MainToolbar.origin
        Me.mnuXYOrigin.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuXYOrigin.Name = "mnuXYOrigin"
        Me.mnuXYOrigin.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.X), System.Windows.Forms.Keys)
        Me.mnuXYOrigin.Size = New System.Drawing.Size(208, 54)
        Me.mnuXYOrigin.Text = "Axe X,Y"
        '
        'mnuDMCOrigin
        '
        Me.mnuDMCOrigin.Image = My.Resources.MainToolbar.dmcorigin
        Me.mnuDMCOrigin.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuDMCOrigin.Name = "mnuDMCOrigin"
        Me.mnuDMCOrigin.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.R), System.Windows.Forms.Keys)
        Me.mnuDMCOrigin.Size = New System.Drawing.Size(208, 54)
        Me.mnuDMCOrigin.Text = "Axe rotatif"
        '
        'mnuZAxisOrigin
        '
        Me.mnuZAxisOrigin.Image = My.Resources.MainToolbar.zorigin
        Me.mnuZAxisOrigin.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuZAxisOrigin.Name = "mnuZAxisOrigin"
        Me.mnuZAxisOrigin.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.Z), System.Windows.Forms.Keys)
        Me.mnuZAxisOrigin.Size = New System.Drawing.Size(208, 54)
        Me.mnuZAxisOrigin.Text = "Axe Z"
        '
        'ToolStripSeparator28
        '
        Me.ToolStripSeparator28.Name = "ToolStripSeparator28"
        Me.ToolStripSeparator28.Size = New System.Drawing.Size(217, 6)
        '
        'mnuConnections
        '
        Me.mnuConnections.Image = My.Resources.MainToolbar.connection_config
        Me.mnuConnections.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuConnections.Name = "mnuConnections"
        Me.mnuConnections.Size = New System.Drawing.Size(220, 54)
        Me.mnuConnections.Text = "Connexions"
        '
        'mnuConnectionTest
        '
        Me.mnuConnectionTest.Name = "mnuConnectionTest"
        Me.mnuConnectionTest.Size = New System.Drawing.Size(220, 54)
        Me.mnuConnectionTest.Text = "Tester la connexion"
        '
        'ToolStripSeparator29
        '
        Me.ToolStripSeparator29.Name = "ToolStripSeparator29"
        Me.ToolStripSeparator29.Size = New System.Drawing.Size(217, 6)
        '
        'mnuVirtualMachine
        '
        Me.mnuVirtualMachine.Name = "mnuVirtualMachine"
        Me.mnuVirtualMachine.Size = New System.Drawing.Size(220, 54)
        Me.mnuVirtualMachine.Text = "Machine virtuelle"
        '
        'mnuPlugins
        '
        Me.mnuPlugins.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuLogoEditor, Me.ToolStripSeparator21, Me.mnuOldMarkingFileConversion, Me.ToolStripSeparator41, Me.mnuPO3Viewer})
        Me.mnuPlugins.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuPlugins.Name = "mnuPlugins"
        Me.mnuPlugins.Size = New System.Drawing.Size(100, 25)
        Me.mnuPlugins.Text = "Compléments"
        '
        'mnuLogoEditor
        '
        Me.mnuLogoEditor.Name = "mnuLogoEditor"
        Me.mnuLogoEditor.Size = New System.Drawing.Size(249, 22)
        Me.mnuLogoEditor.Text = "LOGO_Editor"
        '
        'ToolStripSeparator21
        '
        Me.ToolStripSeparator21.Name = "ToolStripSeparator21"
        Me.ToolStripSeparator21.Size = New System.Drawing.Size(246, 6)
        '
        'mnuOldMarkingFileConversion
        '
        Me.mnuOldMarkingFileConversion.Name = "mnuOldMarkingFileConversion"
        Me.mnuOldMarkingFileConversion.Size = New System.Drawing.Size(249, 22)
        Me.mnuOldMarkingFileConversion.Text = "Conversion .200/.201 => RENRENIA"
        '
        'ToolStripSeparator41
        '
        Me.ToolStripSeparator41.Name = "ToolStripSeparator41"
        Me.ToolStripSeparator41.Size = New System.Drawing.Size(246, 6)
        '
        'mnuPO3Viewer
        '
        Me.mnuPO3Viewer.Name = "mnuPO3Viewer"
        Me.mnuPO3Viewer.Size = New System.Drawing.Size(249, 22)
        Me.mnuPO3Viewer.Text = "PO3 Viewer"
        '
        'mnuLanguage
        '
        Me.mnuLanguage.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFrancais, Me.mnuAnglais, Me.mnuAllemand, Me.mnuEspagnol, Me.mnuItalien, Me.mnuDanois, Me.mnuRoumain, Me.mnuTcheque, Me.mnuPolonais, Me.mnuRusse, Me.mnuTurc, Me.ToolStripSeparator45, Me.mnuBresilien, Me.ToolStripSeparator46, Me.mnuJaponais, Me.mnuChinois, Me.mnuCoreen})
        Me.mnuLanguage.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuLanguage.Name = "mnuLanguage"
        Me.mnuLanguage.Size = New System.Drawing.Size(62, 25)
        Me.mnuLanguage.Text = "Langue"
        '
        'mnuFrancais
        '
        Me.mnuFrancais.Image = My.Resources.MainMenu.fr
        Me.mnuFrancais.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuFrancais.Name = "mnuFrancais"
        Me.mnuFrancais.Size = New System.Drawing.Size(146, 38)
        Me.mnuFrancais.Tag = "fr"
        Me.mnuFrancais.Text = "Français"
        '
        'mnuAnglais
        '
        Me.mnuAnglais.Image = My.Resources.MainMenu.en
        Me.mnuAnglais.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuAnglais.Name = "mnuAnglais"
        Me.mnuAnglais.Size = New System.Drawing.Size(146, 38)
        Me.mnuAnglais.Tag = "en"
        Me.mnuAnglais.Text = "English"
        '
        'mnuAllemand
        '
        Me.mnuAllemand.Image = My.Resources.MainMenu.de
        Me.mnuAllemand.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuAllemand.Name = "mnuAllemand"
        Me.mnuAllemand.Size = New System.Drawing.Size(146, 38)
        Me.mnuAllemand.Tag = "de"
        Me.mnuAllemand.Text = "Deutsch"
        '
        'mnuEspagnol
        '
        Me.mnuEspagnol.Image = My.Resources.MainMenu.es
        Me.mnuEspagnol.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuEspagnol.Name = "mnuEspagnol"
        Me.mnuEspagnol.Size = New System.Drawing.Size(146, 38)
        Me.mnuEspagnol.Tag = "es"
        Me.mnuEspagnol.Text = "Español"
        '
        'mnuItalien
        '
        Me.mnuItalien.Image = My.Resources.MainMenu.it
        Me.mnuItalien.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuItalien.Name = "mnuItalien"
        Me.mnuItalien.Size = New System.Drawing.Size(146, 38)
        Me.mnuItalien.Tag = "it"
        Me.mnuItalien.Text = "Italiano"
        '
        'mnuDanois
        '
        Me.mnuDanois.Image = My.Resources.MainMenu.da
        Me.mnuDanois.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuDanois.Name = "mnuDanois"
        Me.mnuDanois.Size = New System.Drawing.Size(146, 38)
        Me.mnuDanois.Tag = "da"
        Me.mnuDanois.Text = "Dansk"
        '
        'mnuRoumain
        '
        Me.mnuRoumain.Image = My.Resources.MainMenu.ro
        Me.mnuRoumain.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuRoumain.Name = "mnuRoumain"
        Me.mnuRoumain.Size = New System.Drawing.Size(146, 38)
        Me.mnuRoumain.Tag = "ro"
        Me.mnuRoumain.Text = "Român"
        '
        'mnuTcheque
        '
        Me.mnuTcheque.Image = My.Resources.MainMenu.cz
        Me.mnuTcheque.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuTcheque.Name = "mnuTcheque"
        Me.mnuTcheque.Size = New System.Drawing.Size(146, 38)
        Me.mnuTcheque.Tag = "cs"
        Me.mnuTcheque.Text = "Čeština"
        '
        'mnuPolonais
        '
        Me.mnuPolonais.Image = My.Resources.MainMenu.pl
        Me.mnuPolonais.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuPolonais.Name = "mnuPolonais"
        Me.mnuPolonais.Size = New System.Drawing.Size(146, 38)
        Me.mnuPolonais.Tag = "pl"
        Me.mnuPolonais.Text = "Polska"
        '
        'mnuRusse
        '
        Me.mnuRusse.Image = My.Resources.MainMenu.ru
        Me.mnuRusse.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuRusse.Name = "mnuRusse"
        Me.mnuRusse.Size = New System.Drawing.Size(146, 38)
        Me.mnuRusse.Tag = "ru"
        Me.mnuRusse.Text = "Pусский"
        '
        'mnuTurc
        '
        Me.mnuTurc.Image = My.Resources.MainMenu.tu
        Me.mnuTurc.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuTurc.Name = "mnuTurc"
        Me.mnuTurc.Size = New System.Drawing.Size(146, 38)
        Me.mnuTurc.Tag = "tr"
        Me.mnuTurc.Text = "Türk"
        '
        'ToolStripSeparator45
        '
        Me.ToolStripSeparator45.Name = "ToolStripSeparator45"
        Me.ToolStripSeparator45.Size = New System.Drawing.Size(143, 6)
        '
        'mnuBresilien
        '
        Me.mnuBresilien.Image = My.Resources.MainMenu.br
        Me.mnuBresilien.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuBresilien.Name = "mnuBresilien"
        Me.mnuBresilien.Size = New System.Drawing.Size(146, 38)
        Me.mnuBresilien.Tag = "pt-BR"
        Me.mnuBresilien.Text = "Brasileiro"
        '
        'ToolStripSeparator46
        '
        Me.ToolStripSeparator46.Name = "ToolStripSeparator46"
        Me.ToolStripSeparator46.Size = New System.Drawing.Size(143, 6)
        '
        'mnuJaponais
        '
        Me.mnuJaponais.Image = My.Resources.MainMenu.ja
        Me.mnuJaponais.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuJaponais.Name = "mnuJaponais"
        Me.mnuJaponais.Size = New System.Drawing.Size(146, 38)
        Me.mnuJaponais.Tag = "ja"
        Me.mnuJaponais.Text = "日本語"
        '
        'mnuChinois
        '
        Me.mnuChinois.Image = My.Resources.MainMenu.cn
        Me.mnuChinois.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuChinois.Name = "mnuChinois"
        Me.mnuChinois.Size = New System.Drawing.Size(146, 38)
        Me.mnuChinois.Tag = "zh-CN"
        Me.mnuChinois.Text = "中國的"
        '
        'mnuCoreen
        '
        Me.mnuCoreen.Image = My.Resources.MainMenu.ko
        Me.mnuCoreen.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuCoreen.Name = "mnuCoreen"
        Me.mnuCoreen.Size = New System.Drawing.Size(146, 38)
        Me.mnuCoreen.Tag = "ko"
        Me.mnuCoreen.Text = "한국의"
        '
        'mnuHelp
        '
        Me.mnuHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAbout, Me.mnuSystemInformations, Me.ToolStripSeparator42, Me.mnuUserManual})
        Me.mnuHelp.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuHelp.Name = "mnuHelp"
        Me.mnuHelp.Size = New System.Drawing.Size(26, 25)
        Me.mnuHelp.Text = "?"
        '
        'mnuAbout
        '
        Me.mnuAbout.Image = My.Resources.MainToolbar.about
        Me.mnuAbout.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuAbout.Name = "mnuAbout"
        Me.mnuAbout.Size = New System.Drawing.Size(232, 54)
        Me.mnuAbout.Text = "A propos"
        '
        'mnuSystemInformations
        '
        Me.mnuSystemInformations.Image = My.Resources.MainToolbar.system_info
        Me.mnuSystemInformations.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuSystemInformations.Name = "mnuSystemInformations"
        Me.mnuSystemInformations.Size = New System.Drawing.Size(232, 54)
        Me.mnuSystemInformations.Text = "Informations système"
        '
        'ToolStripSeparator42
        '
        Me.ToolStripSeparator42.Name = "ToolStripSeparator42"
        Me.ToolStripSeparator42.Size = New System.Drawing.Size(229, 6)
        Me.ToolStripSeparator42.Visible = False
        '
        'mnuUserManual
        '
        Me.mnuUserManual.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFrenchManual, Me.mnuEnglishManual})
        Me.mnuUserManual.Image = My.Resources.MainToolbar.user_manual
        Me.mnuUserManual.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuUserManual.Name = "mnuUserManual"
        Me.mnuUserManual.Size = New System.Drawing.Size(232, 54)
        Me.mnuUserManual.Text = "Manuel utilisateur"
        Me.mnuUserManual.Visible = False
        '
        'mnuFrenchManual
        '
        Me.mnuFrenchManual.Image = CType(resources.GetObject("mnuFrenchManual.Image"), System.Drawing.Image)
        Me.mnuFrenchManual.Name = "mnuFrenchManual"
        Me.mnuFrenchManual.Size = New System.Drawing.Size(123, 22)
        Me.mnuFrenchManual.Text = "Français"
        '
        'mnuEnglishManual
        '
        Me.mnuEnglishManual.Image = My.Resources.MainMenu.en
        Me.mnuEnglishManual.Name = "mnuEnglishManual"
        Me.mnuEnglishManual.Size = New System.Drawing.Size(123, 22)
        Me.mnuEnglishManual.Text = "English"
        '
        'tmrDongle
        '
        Me.tmrDongle.Interval = 1000
        '
        'CCUControl
        '
        Me.Controls.Add(Me.DataTabControl)
        Me.Controls.Add(Me.rchTxtShortcuts)
        Me.Controls.Add(Me.ssMainStatusBar)
        Me.Controls.Add(Me.tsMainToolbar)
        Me.Controls.Add(Me.msMainMenu)
        Me.Name = "CCUControl"
        Me.Size = New System.Drawing.Size(1698, 600)
        Me.tsMainToolbar.ResumeLayout(False)
        Me.tsMainToolbar.PerformLayout()
        Me.ssMainStatusBar.ResumeLayout(False)
        Me.ssMainStatusBar.PerformLayout()
        Me.msMainMenu.ResumeLayout(False)
        Me.msMainMenu.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
