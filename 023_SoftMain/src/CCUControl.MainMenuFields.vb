' Declares, as part of the CCUControl user control, the status-strip labels and the main menu
' strip with its items and separators as Friend WithEvents fields. Because they are WithEvents,
' any Handles clause elsewhere in the class binds to whichever instance a field currently holds,
' and assigning a new instance moves those handlers to it. No instances are created here, so each
' field stays Nothing until other code assigns it, and no handler fires before that.
#Region " Imports "

Imports CommonStructure.ParametersManagement
Imports CommonStructure.ChronoMeterManagement
#End Region

Partial Public Class CCUControl
  Inherits System.Windows.Forms.UserControl

#Region " Declarations "

#Region " replaced controls by a none-designer code"
  ''' <summary>
  ''' The four status labels are only declared here, so they must be created before their Text or
  ''' other properties are touched, or a NullReferenceException follows.
  ''' </summary>
  Friend WithEvents tsslDongle As System.Windows.Forms.ToolStripStatusLabel
  Friend WithEvents tsslIO As System.Windows.Forms.ToolStripStatusLabel
  Friend WithEvents tsslChrono As System.Windows.Forms.ToolStripStatusLabel
  Friend WithEvents tsslMarkingProgress As System.Windows.Forms.ToolStripStatusLabel

  ''' <summary>
  ''' msMainMenu is the root strip, and the item fields below are separate references. Adding them
  ''' to the Items or DropDownItems of their parent is what builds the menu tree and sets its order,
  ''' not the order in which they are declared here.
  ''' </summary>
  Friend WithEvents msMainMenu As System.Windows.Forms.MenuStrip
  Friend WithEvents mnuFile As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents mnuNew As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents mnuOpen As System.Windows.Forms.ToolStripMenuItem
  ''' <summary>
  ''' The separators are ToolStripItem objects like the menu entries, so they can be shown, hidden
  ''' or reordered the same way.
  ''' </summary>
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
  ''' <summary>
  ''' Unlike the numbered separators, this one has a descriptive name, so code can reach it directly
  ''' alongside mnuMarkingDataInput.
  ''' </summary>
  Friend WithEvents mnuMarkingDataInputSeparator As System.Windows.Forms.ToolStripSeparator
  Friend WithEvents mnuMarkingDataInput As System.Windows.Forms.ToolStripMenuItem
  ''' <summary>
  ''' Each language entry has its own field, so one handler can list several of them in its Handles
  ''' clause, or each can have its own handler.
  ''' </summary>
  Friend WithEvents mnuLanguage As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents mnuFrancais As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents mnuAnglais As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents mnuAmericain As System.Windows.Forms.ToolStripMenuItem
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

  ''' <summary>
  ''' mnuEdit and its block items follow the same rule: nothing shows until each item is created and
  ''' added to its parent.
  ''' </summary>
  Friend WithEvents mnuEdit As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents mnuBlock As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents mnuAddBlock As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents mnuRepeatBlock As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents mnuInsertBlock As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents mnuDeleteBlock As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents ToolStripSeparator16 As System.Windows.Forms.ToolStripSeparator
  Friend WithEvents mnuCopyBlock As System.Windows.Forms.ToolStripMenuItem
#End Region

#End Region

End Class
