Partial Public Class CCUControl
    Inherits System.Windows.Forms.UserControl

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

#Region "Menu"

#Region "Multilanguage"

    Friend WithEvents mnuRusse As System.Windows.Forms.ToolStripMenuItem
#End Region


    Friend WithEvents mnuRalnoTiaBrazil As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGravoStylePath As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDataFilePath As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator43 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuLaunchCycleRalnoTiaBrazil As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator44 As System.Windows.Forms.ToolStripSeparator

#End Region

End Class
