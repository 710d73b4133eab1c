Partial Class CCUControl
    Inherits System.Windows.Forms.UserControl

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

End Class
