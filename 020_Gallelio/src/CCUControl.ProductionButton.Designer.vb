Partial Class CCUControl
    Inherits System.Windows.Forms.UserControl

#Region "Propriétés"

    Friend WithEvents mnuZAxisOrigin As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnProduction As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents tbmUnitProduction As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbmBatchProduction As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbmIntegratedBatchProduction As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tbmPOProduction As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbmPOBatchProduction As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbmPOIntegratedbatchProduction As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbmPODuplicatesProduction As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbsFreeSelectionProduction As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tbmFreeSelectionProduction As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbmFreeSelectionBatchProduction As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbmFreeSelectionIntegratedBatchProduction As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbmFreeSelectionDuplicatesProduction As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbsMarkingFileProduction As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tbmMarkingFileProduction As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRusse As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRalnoTiaBrazil As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLanveroStylePath As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDataFilePath As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator43 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuLaunchCycleRalnoTiaBrazil As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator44 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuStopCycleRalnoTiaBrazil As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblSYMERIO As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripSeparator45 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator46 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuBresilien As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnRalnoTiaBrazilStartCycle As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnRalnoTiaBrazilStopCycle As System.Windows.Forms.ToolStripButton
    Friend WithEvents SYMERIOSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tssCurrentRecordStartTable As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuCurrentRecordStartTable As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSimplifiedSimulation As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSimplifiedSimulateBlock As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSimplifiedSimulateFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator49 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator17 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuBulkModifications As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSimulationWithDelay As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSimulationWithDelayBlock As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSimulationWithDelayFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator47 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnStartExchangeFolderScan As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnStopExchangeFolderScan As System.Windows.Forms.ToolStripButton
    Friend WithEvents tssObtanix1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnObtanixGlobalSimul As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents mnuObtanixBlockGS As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuObtanixFileGS As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnZalrinoSimplifiedSimul As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents mnuObtanixBlockSS As System.Windows.Forms.ToolStripMenuItem

#End Region


End Class
