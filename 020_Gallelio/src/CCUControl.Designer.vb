Partial Class CCUControl
    Inherits System.Windows.Forms.UserControl

    Friend WithEvents ToolStripSeparator21 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuV9SerialNumberTellerix As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuProduction As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCurrentSelectionMode As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuConfigurationSelectionModes As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuConfigurationMarkingCycle As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuResetConfigurationData As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAutomatedProduction As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuUnitModeProduction As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuBatchModeProduction As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator30 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuProductionIntegratedBatch As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSemiAutomatedProduction As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuStopProductionMode As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tssProductionHisto As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuODBCHistory As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSelectionIntegratedBatchField As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSelectionBatchCharacters As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuProductionPO As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuProductionPOEnteredBatch As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuProductionPOIntegratedBatch As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuProductionPODuplicates As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSelectionPO As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSelectionPOIntegratedBatch As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSelectionPODuplicate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSeparatorPOProduction As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuProductionFreeSelection As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuProductionFreeSelectionEnteredBatch As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuProductionFreeSelectionIntegratedBatch As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuProductionFreeSelectionDuplicates As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSelectionRecords As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSelectionFreeSelectionIntegratedBatch As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSelectionFreeSelectionDuplicate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuReinitSelection As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSeparatorFreeSelectionProduction As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuProductionMarkingFiles As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSelectionMarkingFiles As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAutomaticallyReinitSelection As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSeparatorProductionByMarkingFiles As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuSelectionOfTable As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuProductionConfiguration As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuProductionModeLogFile As System.Windows.Forms.ToolStripMenuItem
End Class
