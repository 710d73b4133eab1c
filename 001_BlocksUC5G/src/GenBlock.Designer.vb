<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GenBlock
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.chkActive = New System.Windows.Forms.CheckBox
        Me.txtBlockPosition = New System.Windows.Forms.TextBox
        Me.cmBlock = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuPause = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuAddBlock = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuInsertBlock = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuRepeatBlock = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDelete = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuCopy = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuCut = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPaste = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuCoordinatesSetting = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuMarkingSimulation = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.txtLabel = New System.Windows.Forms.TextBox
        Me.cmbFunctions = New System.Windows.Forms.ComboBox
        Me.HelpTips = New System.Windows.Forms.ToolTip(Me.components)
        Me.pbPause = New System.Windows.Forms.PictureBox
        Me.cmbBlockType = New BlocksUC5G.ComboBoxWithImage
        Me.cmBlockType = New BlocksUC5G.BlockContextMenu
        Me.mnuLinear = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuCircular = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuShape = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu2DCode = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFunction = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDMC = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuZAxis = New System.Windows.Forms.ToolStripMenuItem
        Me.cmBlock.SuspendLayout()
        CType(Me.pbPause, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmBlockType.SuspendLayout()
        Me.SuspendLayout()
        '
        'chkActive
        '
        Me.chkActive.AccessibleName = "Activation/Deactivation"
        Me.chkActive.AutoSize = True
        Me.chkActive.Location = New System.Drawing.Point(3, 6)
        Me.chkActive.Name = "chkActive"
        Me.chkActive.Size = New System.Drawing.Size(15, 14)
        Me.chkActive.TabIndex = 4
        Me.chkActive.UseVisualStyleBackColor = True
        '
        'txtBlockPosition
        '
        Me.txtBlockPosition.AccessibleName = "BlockNumber"
        Me.txtBlockPosition.BackColor = System.Drawing.Color.Green
        Me.txtBlockPosition.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBlockPosition.ForeColor = System.Drawing.SystemColors.Window
        Me.txtBlockPosition.Location = New System.Drawing.Point(20, 2)
        Me.txtBlockPosition.Name = "txtBlockPosition"
        Me.txtBlockPosition.ReadOnly = True
        Me.txtBlockPosition.Size = New System.Drawing.Size(55, 22)
        Me.txtBlockPosition.TabIndex = 5
        Me.txtBlockPosition.TabStop = False
        Me.txtBlockPosition.Text = "1/1"
        Me.txtBlockPosition.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cmBlock
        '
        Me.cmBlock.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuPause, Me.ToolStripSeparator5, Me.mnuAddBlock, Me.mnuInsertBlock, Me.mnuRepeatBlock, Me.mnuDelete, Me.ToolStripSeparator6, Me.mnuCopy, Me.mnuCut, Me.mnuPaste, Me.ToolStripSeparator7, Me.mnuCoordinatesSetting, Me.mnuMarkingSimulation, Me.ToolStripSeparator8})
        Me.cmBlock.Name = "cmBlockType"
        Me.cmBlock.Size = New System.Drawing.Size(194, 348)
        '
        'mnuPause
        '
        Me.mnuPause.AccessibleName = "Pause"
        Me.mnuPause.BackColor = System.Drawing.SystemColors.Control
        Me.mnuPause.ForeColor = System.Drawing.SystemColors.ControlText
        Me.mnuPause.Image = Global.BlocksUC5G.My.Resources.Images.pause
        Me.mnuPause.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuPause.Name = "mnuPause"
        Me.mnuPause.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.mnuPause.Size = New System.Drawing.Size(193, 32)
        Me.mnuPause.Text = "Pause"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(190, 6)
        '
        'mnuAddBlock
        '
        Me.mnuAddBlock.AccessibleName = "AddABlock"
        Me.mnuAddBlock.BackColor = System.Drawing.SystemColors.Control
        Me.mnuAddBlock.ForeColor = System.Drawing.SystemColors.ControlText
        Me.mnuAddBlock.Image = Global.BlocksUC5G.My.Resources.Images.add
        Me.mnuAddBlock.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuAddBlock.Name = "mnuAddBlock"
        Me.mnuAddBlock.ShortcutKeys = System.Windows.Forms.Keys.F5
        Me.mnuAddBlock.Size = New System.Drawing.Size(193, 32)
        Me.mnuAddBlock.Text = "Add a block"
        '
        'mnuInsertBlock
        '
        Me.mnuInsertBlock.AccessibleName = "InsertABlock"
        Me.mnuInsertBlock.BackColor = System.Drawing.SystemColors.Control
        Me.mnuInsertBlock.ForeColor = System.Drawing.SystemColors.ControlText
        Me.mnuInsertBlock.Image = Global.BlocksUC5G.My.Resources.Images.insert_up
        Me.mnuInsertBlock.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuInsertBlock.Name = "mnuInsertBlock"
        Me.mnuInsertBlock.ShortcutKeys = System.Windows.Forms.Keys.Insert
        Me.mnuInsertBlock.Size = New System.Drawing.Size(193, 32)
        Me.mnuInsertBlock.Text = "Insert a block"
        '
        'mnuRepeatBlock
        '
        Me.mnuRepeatBlock.AccessibleName = "RepeatThisBlock"
        Me.mnuRepeatBlock.BackColor = System.Drawing.SystemColors.Control
        Me.mnuRepeatBlock.ForeColor = System.Drawing.SystemColors.ControlText
        Me.mnuRepeatBlock.Image = Global.BlocksUC5G.My.Resources.Images.repeat_down
        Me.mnuRepeatBlock.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuRepeatBlock.Name = "mnuRepeatBlock"
        Me.mnuRepeatBlock.ShortcutKeys = System.Windows.Forms.Keys.F7
        Me.mnuRepeatBlock.Size = New System.Drawing.Size(193, 32)
        Me.mnuRepeatBlock.Text = "Repeat this block"
        '
        'mnuDelete
        '
        Me.mnuDelete.AccessibleName = "Delete"
        Me.mnuDelete.BackColor = System.Drawing.SystemColors.Control
        Me.mnuDelete.ForeColor = System.Drawing.SystemColors.ControlText
        Me.mnuDelete.Image = Global.BlocksUC5G.My.Resources.Images.delete
        Me.mnuDelete.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuDelete.Name = "mnuDelete"
        Me.mnuDelete.ShortcutKeys = System.Windows.Forms.Keys.Delete
        Me.mnuDelete.Size = New System.Drawing.Size(193, 32)
        Me.mnuDelete.Text = "Delete"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(190, 6)
        Me.ToolStripSeparator6.Visible = False
        '
        'mnuCopy
        '
        Me.mnuCopy.AccessibleName = "Copy"
        Me.mnuCopy.BackColor = System.Drawing.SystemColors.Control
        Me.mnuCopy.ForeColor = System.Drawing.SystemColors.ControlText
        Me.mnuCopy.Image = Global.BlocksUC5G.My.Resources.Images.copy
        Me.mnuCopy.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuCopy.Name = "mnuCopy"
        Me.mnuCopy.Size = New System.Drawing.Size(193, 32)
        Me.mnuCopy.Text = "Copy"
        Me.mnuCopy.Visible = False
        '
        'mnuCut
        '
        Me.mnuCut.AccessibleName = "Cut"
        Me.mnuCut.BackColor = System.Drawing.SystemColors.Control
        Me.mnuCut.ForeColor = System.Drawing.SystemColors.ControlText
        Me.mnuCut.Image = Global.BlocksUC5G.My.Resources.Images.cut
        Me.mnuCut.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuCut.Name = "mnuCut"
        Me.mnuCut.Size = New System.Drawing.Size(193, 32)
        Me.mnuCut.Text = "Cut"
        Me.mnuCut.Visible = False
        '
        'mnuPaste
        '
        Me.mnuPaste.AccessibleName = "Paste"
        Me.mnuPaste.BackColor = System.Drawing.SystemColors.Control
        Me.mnuPaste.ForeColor = System.Drawing.SystemColors.ControlText
        Me.mnuPaste.Image = Global.BlocksUC5G.My.Resources.Images.paste
        Me.mnuPaste.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuPaste.Name = "mnuPaste"
        Me.mnuPaste.Size = New System.Drawing.Size(193, 32)
        Me.mnuPaste.Text = "Paste"
        Me.mnuPaste.Visible = False
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(190, 6)
        Me.ToolStripSeparator7.Visible = False
        '
        'mnuCoordinatesSetting
        '
        Me.mnuCoordinatesSetting.AccessibleName = "CoordinatesSetting"
        Me.mnuCoordinatesSetting.BackColor = System.Drawing.SystemColors.Control
        Me.mnuCoordinatesSetting.ForeColor = System.Drawing.SystemColors.ControlText
        Me.mnuCoordinatesSetting.Image = Global.BlocksUC5G.My.Resources.Images.setting
        Me.mnuCoordinatesSetting.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuCoordinatesSetting.Name = "mnuCoordinatesSetting"
        Me.mnuCoordinatesSetting.Size = New System.Drawing.Size(193, 32)
        Me.mnuCoordinatesSetting.Text = "Coordinates setting"
        Me.mnuCoordinatesSetting.Visible = False
        '
        'mnuMarkingSimulation
        '
        Me.mnuMarkingSimulation.AccessibleName = "MarkingSimulation"
        Me.mnuMarkingSimulation.BackColor = System.Drawing.SystemColors.Control
        Me.mnuMarkingSimulation.ForeColor = System.Drawing.SystemColors.ControlText
        Me.mnuMarkingSimulation.Image = Global.BlocksUC5G.My.Resources.Images.mark_simul
        Me.mnuMarkingSimulation.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuMarkingSimulation.Name = "mnuMarkingSimulation"
        Me.mnuMarkingSimulation.Size = New System.Drawing.Size(193, 32)
        Me.mnuMarkingSimulation.Text = "Marking simulation"
        Me.mnuMarkingSimulation.Visible = False
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(190, 6)
        Me.ToolStripSeparator8.Visible = False
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(239, 6)
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(239, 6)
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(239, 6)
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(239, 6)
        '
        'txtLabel
        '
        Me.txtLabel.AccessibleName = "Label"
        Me.txtLabel.BackColor = System.Drawing.SystemColors.Window
        Me.txtLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLabel.ForeColor = System.Drawing.Color.Gray
        Me.txtLabel.Location = New System.Drawing.Point(20, 24)
        Me.txtLabel.MaxLength = 32
        Me.txtLabel.Name = "txtLabel"
        Me.txtLabel.Size = New System.Drawing.Size(190, 22)
        Me.txtLabel.TabIndex = 6
        '
        'cmbFunctions
        '
        Me.cmbFunctions.AccessibleName = "FunctionType"
        Me.cmbFunctions.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFunctions.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbFunctions.FormattingEnabled = True
        Me.cmbFunctions.Location = New System.Drawing.Point(300, 12)
        Me.cmbFunctions.Name = "cmbFunctions"
        Me.cmbFunctions.Size = New System.Drawing.Size(150, 28)
        Me.cmbFunctions.TabIndex = 62
        Me.cmbFunctions.Visible = False
        '
        'HelpTips
        '
        Me.HelpTips.IsBalloon = True
        '
        'pbPause
        '
        Me.pbPause.AccessibleName = "Pause"
        Me.pbPause.BackColor = System.Drawing.Color.Transparent
        Me.pbPause.Image = Global.BlocksUC5G.My.Resources.Images.pause
        Me.pbPause.Location = New System.Drawing.Point(186, 0)
        Me.pbPause.Name = "pbPause"
        Me.pbPause.Size = New System.Drawing.Size(24, 24)
        Me.pbPause.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pbPause.TabIndex = 61
        Me.pbPause.TabStop = False
        Me.pbPause.Visible = False
        '
        'cmbBlockType
        '
        Me.cmbBlockType.AccessibleName = "BlockType"
        Me.cmbBlockType.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cmbBlockType.ContextMenuStrip = Me.cmBlockType
        Me.cmbBlockType.Location = New System.Drawing.Point(223, 2)
        Me.cmbBlockType.Name = "cmbBlockType"
        Me.cmbBlockType.Size = New System.Drawing.Size(64, 44)
        Me.cmbBlockType.TabIndex = 64
        '
        'cmBlockType
        '
        Me.cmBlockType.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuLinear, Me.mnuCircular, Me.mnuShape, Me.mnu2DCode, Me.mnuFunction, Me.mnuDMC, Me.mnuZAxis})
        Me.cmBlockType.Name = "cmBlockType"
        Me.cmBlockType.Size = New System.Drawing.Size(194, 326)
        '
        'mnuLinear
        '
        Me.mnuLinear.AccessibleName = "Linear"
        Me.mnuLinear.BackColor = System.Drawing.SystemColors.Control
        Me.mnuLinear.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuLinear.ForeColor = System.Drawing.SystemColors.ControlText
        Me.mnuLinear.Image = Global.BlocksUC5G.My.Resources.Images.linear
        Me.mnuLinear.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuLinear.Name = "mnuLinear"
        Me.mnuLinear.Size = New System.Drawing.Size(193, 46)
        Me.mnuLinear.Text = "Linear"
        '
        'mnuCircular
        '
        Me.mnuCircular.AccessibleName = "Radial"
        Me.mnuCircular.BackColor = System.Drawing.SystemColors.Control
        Me.mnuCircular.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuCircular.ForeColor = System.Drawing.SystemColors.ControlText
        Me.mnuCircular.Image = Global.BlocksUC5G.My.Resources.Images.radial
        Me.mnuCircular.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuCircular.Name = "mnuCircular"
        Me.mnuCircular.Size = New System.Drawing.Size(193, 46)
        Me.mnuCircular.Text = "Radial"
        '
        'mnuShape
        '
        Me.mnuShape.AccessibleName = "Shape"
        Me.mnuShape.BackColor = System.Drawing.SystemColors.Control
        Me.mnuShape.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuShape.ForeColor = System.Drawing.SystemColors.ControlText
        Me.mnuShape.Image = Global.BlocksUC5G.My.Resources.Images.shape
        Me.mnuShape.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuShape.Name = "mnuShape"
        Me.mnuShape.Size = New System.Drawing.Size(193, 46)
        Me.mnuShape.Text = "Shape"
        '
        'mnu2DCode
        '
        Me.mnu2DCode.AccessibleName = "2DCode"
        Me.mnu2DCode.BackColor = System.Drawing.SystemColors.Control
        Me.mnu2DCode.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnu2DCode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.mnu2DCode.Image = Global.BlocksUC5G.My.Resources.Images.code2d
        Me.mnu2DCode.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnu2DCode.Name = "mnu2DCode"
        Me.mnu2DCode.Size = New System.Drawing.Size(193, 46)
        Me.mnu2DCode.Text = "2D Code"
        '
        'mnuFunction
        '
        Me.mnuFunction.AccessibleName = "Function"
        Me.mnuFunction.BackColor = System.Drawing.SystemColors.Control
        Me.mnuFunction.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuFunction.ForeColor = System.Drawing.SystemColors.ControlText
        Me.mnuFunction.Image = Global.BlocksUC5G.My.Resources.Images.fx
        Me.mnuFunction.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuFunction.Name = "mnuFunction"
        Me.mnuFunction.Size = New System.Drawing.Size(193, 46)
        Me.mnuFunction.Text = "Function"
        '
        'mnuDMC
        '
        Me.mnuDMC.AccessibleName = "RotaryDevice"
        Me.mnuDMC.BackColor = System.Drawing.SystemColors.Control
        Me.mnuDMC.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuDMC.ForeColor = System.Drawing.SystemColors.ControlText
        Me.mnuDMC.Image = Global.BlocksUC5G.My.Resources.Images.Raxis
        Me.mnuDMC.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuDMC.Name = "mnuDMC"
        Me.mnuDMC.Size = New System.Drawing.Size(193, 46)
        Me.mnuDMC.Text = "RotaryDevice"
        '
        'mnuZAxis
        '
        Me.mnuZAxis.AccessibleName = "ZAxis"
        Me.mnuZAxis.BackColor = System.Drawing.SystemColors.Control
        Me.mnuZAxis.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuZAxis.ForeColor = System.Drawing.SystemColors.ControlText
        Me.mnuZAxis.Image = Global.BlocksUC5G.My.Resources.Images.Zaxis
        Me.mnuZAxis.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuZAxis.Name = "mnuZAxis"
        Me.mnuZAxis.Size = New System.Drawing.Size(193, 46)
        Me.mnuZAxis.Text = "Z Axis"
        '
        'GenBlock
        '
        Me.Controls.Add(Me.cmbBlockType)
        Me.Controls.Add(Me.pbPause)
        Me.Controls.Add(Me.txtBlockPosition)
        Me.Controls.Add(Me.cmbFunctions)
        Me.Controls.Add(Me.txtLabel)
        Me.Controls.Add(Me.chkActive)
        Me.Margin = New System.Windows.Forms.Padding(0)
        Me.Name = "GenBlock"
        Me.Size = New System.Drawing.Size(845, 53)
        Me.cmBlock.ResumeLayout(False)
        CType(Me.pbPause, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmBlockType.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#Region "Declaration of the block components for remote screen"

    '** Remote screen ContextMenu 
    Friend WithEvents chkActive As System.Windows.Forms.CheckBox                  '** Begin block check button
    Friend WithEvents txtBlockPosition As System.Windows.Forms.TextBox      '** TextBox containing block position
    Friend WithEvents txtLabel As System.Windows.Forms.TextBox              '** Text block 
    Friend WithEvents pbPause As System.Windows.Forms.PictureBox            '** Pause picture
    Friend WithEvents cmbFunctions As System.Windows.Forms.ComboBox         '**  Function list combo-box       
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmBlockType As BlocksUC5G.BlockContextMenu
    Friend WithEvents mnuLinear As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuShape As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFunction As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu2DCode As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDMC As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCircular As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuZAxis As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpTips As System.Windows.Forms.ToolTip
    Friend WithEvents cmBlock As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPause As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuAddBlock As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuInsertBlock As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRepeatBlock As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCut As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPaste As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuCoordinatesSetting As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMarkingSimulation As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmbBlockType As BlocksUC5G.ComboBoxWithImage      '**  Block type combobox

#End Region

End Class
