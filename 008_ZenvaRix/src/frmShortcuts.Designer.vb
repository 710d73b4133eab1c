<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmShortcuts
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents gbTracingSelected As System.Windows.Forms.GroupBox
    Friend WithEvents lblCtrlNumPad As System.Windows.Forms.Label
    Friend WithEvents lblCtrlSpace As System.Windows.Forms.Label
    Friend WithEvents lblCtrlDel As System.Windows.Forms.Label
    Friend WithEvents lblCtrlPageUp As System.Windows.Forms.Label
    Friend WithEvents lblCtrlPageDown As System.Windows.Forms.Label
    Friend WithEvents lblCtrlPageDownShortcut As System.Windows.Forms.Label
    Friend WithEvents lblCtrlPageUpShortcut As System.Windows.Forms.Label
    Friend WithEvents lblCtrlDelShotcut As System.Windows.Forms.Label
    Friend WithEvents lblCtrlSpaceShortcut As System.Windows.Forms.Label
    Friend WithEvents lblCtrlNumPadShortcut As System.Windows.Forms.Label
    Friend WithEvents gbPointSelected As System.Windows.Forms.GroupBox
    Friend WithEvents lblDelShortcut As System.Windows.Forms.Label
    Friend WithEvents lblSpaceShortcut As System.Windows.Forms.Label
    Friend WithEvents lblNumPadShortcut As System.Windows.Forms.Label
    Friend WithEvents lblNumPad As System.Windows.Forms.Label
    Friend WithEvents gbGeneral As System.Windows.Forms.GroupBox
    Friend WithEvents lblCtrlNShortcut As System.Windows.Forms.Label
    Friend WithEvents lblCtrlHShortcut As System.Windows.Forms.Label
    Friend WithEvents lblCtrlGShortcut As System.Windows.Forms.Label
    Friend WithEvents lblCtrlMinusShotcut As System.Windows.Forms.Label
    Friend WithEvents lblCtrlPlusShortcut As System.Windows.Forms.Label
    Friend WithEvents lblCtrlN As System.Windows.Forms.Label
    Friend WithEvents lblCtrlH As System.Windows.Forms.Label
    Friend WithEvents lblCtrlG As System.Windows.Forms.Label
    Friend WithEvents lblCtrlMinus As System.Windows.Forms.Label
    Friend WithEvents lblCtrlPlus As System.Windows.Forms.Label
    Friend WithEvents lblCtrlYShortcut As System.Windows.Forms.Label
    Friend WithEvents lblCtrlWShortcut As System.Windows.Forms.Label
    Friend WithEvents lblCtrlSShortcut As System.Windows.Forms.Label
    Friend WithEvents lblCtrlPShortcut As System.Windows.Forms.Label
    Friend WithEvents lblCtrlOShortcut As System.Windows.Forms.Label
    Friend WithEvents lblCtrlY As System.Windows.Forms.Label
    Friend WithEvents lblCtrlW As System.Windows.Forms.Label
    Friend WithEvents lblCtrlS As System.Windows.Forms.Label
    Friend WithEvents lblCtrlP As System.Windows.Forms.Label
    Friend WithEvents lblCtrlO As System.Windows.Forms.Label
    Friend WithEvents lblCtrlZShortcut As System.Windows.Forms.Label
    Friend WithEvents lblCtrlZ As System.Windows.Forms.Label
    Friend WithEvents gbLogoOpened As System.Windows.Forms.GroupBox
    Friend WithEvents lblRShortcut As System.Windows.Forms.Label
    Friend WithEvents lblEShortcut As System.Windows.Forms.Label
    Friend WithEvents lblAShortcut As System.Windows.Forms.Label
    Friend WithEvents lblInsertShortcut As System.Windows.Forms.Label
    Friend WithEvents lblSShortcut As System.Windows.Forms.Label
    Friend WithEvents lblR As System.Windows.Forms.Label
    Friend WithEvents lblE As System.Windows.Forms.Label
    Friend WithEvents lblA As System.Windows.Forms.Label
    Friend WithEvents lblS As System.Windows.Forms.Label
    Friend WithEvents lblFShortcut As System.Windows.Forms.Label
    Friend WithEvents lblF As System.Windows.Forms.Label
    Friend WithEvents lblDelKey As System.Windows.Forms.Label
    Friend WithEvents lblSpaceKey As System.Windows.Forms.Label
    Friend WithEvents lblInsertKey As System.Windows.Forms.Label


    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmShortcuts))
        Me.gbTracingSelected = New System.Windows.Forms.GroupBox
        Me.lblCtrlPageDownShortcut = New System.Windows.Forms.Label
        Me.lblCtrlPageUpShortcut = New System.Windows.Forms.Label
        Me.lblCtrlDelShotcut = New System.Windows.Forms.Label
        Me.lblCtrlSpaceShortcut = New System.Windows.Forms.Label
        Me.lblCtrlNumPadShortcut = New System.Windows.Forms.Label
        Me.lblCtrlPageDown = New System.Windows.Forms.Label
        Me.lblCtrlPageUp = New System.Windows.Forms.Label
        Me.lblCtrlDel = New System.Windows.Forms.Label
        Me.lblCtrlSpace = New System.Windows.Forms.Label
        Me.lblCtrlNumPad = New System.Windows.Forms.Label
        Me.gbPointSelected = New System.Windows.Forms.GroupBox
        Me.lblDelShortcut = New System.Windows.Forms.Label
        Me.lblSpaceShortcut = New System.Windows.Forms.Label
        Me.lblNumPadShortcut = New System.Windows.Forms.Label
        Me.lblDelKey = New System.Windows.Forms.Label
        Me.lblSpaceKey = New System.Windows.Forms.Label
        Me.lblNumPad = New System.Windows.Forms.Label
        Me.gbGeneral = New System.Windows.Forms.GroupBox
        Me.lblCtrlZShortcut = New System.Windows.Forms.Label
        Me.lblCtrlZ = New System.Windows.Forms.Label
        Me.lblCtrlYShortcut = New System.Windows.Forms.Label
        Me.lblCtrlWShortcut = New System.Windows.Forms.Label
        Me.lblCtrlSShortcut = New System.Windows.Forms.Label
        Me.lblCtrlPShortcut = New System.Windows.Forms.Label
        Me.lblCtrlOShortcut = New System.Windows.Forms.Label
        Me.lblCtrlY = New System.Windows.Forms.Label
        Me.lblCtrlW = New System.Windows.Forms.Label
        Me.lblCtrlS = New System.Windows.Forms.Label
        Me.lblCtrlP = New System.Windows.Forms.Label
        Me.lblCtrlO = New System.Windows.Forms.Label
        Me.lblCtrlNShortcut = New System.Windows.Forms.Label
        Me.lblCtrlHShortcut = New System.Windows.Forms.Label
        Me.lblCtrlGShortcut = New System.Windows.Forms.Label
        Me.lblCtrlMinusShotcut = New System.Windows.Forms.Label
        Me.lblCtrlPlusShortcut = New System.Windows.Forms.Label
        Me.lblCtrlN = New System.Windows.Forms.Label
        Me.lblCtrlH = New System.Windows.Forms.Label
        Me.lblCtrlG = New System.Windows.Forms.Label
        Me.lblCtrlMinus = New System.Windows.Forms.Label
        Me.lblCtrlPlus = New System.Windows.Forms.Label
        Me.gbLogoOpened = New System.Windows.Forms.GroupBox
        Me.lblFShortcut = New System.Windows.Forms.Label
        Me.lblF = New System.Windows.Forms.Label
        Me.lblRShortcut = New System.Windows.Forms.Label
        Me.lblEShortcut = New System.Windows.Forms.Label
        Me.lblAShortcut = New System.Windows.Forms.Label
        Me.lblInsertShortcut = New System.Windows.Forms.Label
        Me.lblSShortcut = New System.Windows.Forms.Label
        Me.lblR = New System.Windows.Forms.Label
        Me.lblE = New System.Windows.Forms.Label
        Me.lblA = New System.Windows.Forms.Label
        Me.lblInsertKey = New System.Windows.Forms.Label
        Me.lblS = New System.Windows.Forms.Label
        Me.gbTracingSelected.SuspendLayout()
        Me.gbPointSelected.SuspendLayout()
        Me.gbGeneral.SuspendLayout()
        Me.gbLogoOpened.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbTracingSelected
        '
        Me.gbTracingSelected.Controls.Add(Me.lblCtrlPageDownShortcut)
        Me.gbTracingSelected.Controls.Add(Me.lblCtrlPageUpShortcut)
        Me.gbTracingSelected.Controls.Add(Me.lblCtrlDelShotcut)
        Me.gbTracingSelected.Controls.Add(Me.lblCtrlSpaceShortcut)
        Me.gbTracingSelected.Controls.Add(Me.lblCtrlNumPadShortcut)
        Me.gbTracingSelected.Controls.Add(Me.lblCtrlPageDown)
        Me.gbTracingSelected.Controls.Add(Me.lblCtrlPageUp)
        Me.gbTracingSelected.Controls.Add(Me.lblCtrlDel)
        Me.gbTracingSelected.Controls.Add(Me.lblCtrlSpace)
        Me.gbTracingSelected.Controls.Add(Me.lblCtrlNumPad)
        Me.gbTracingSelected.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbTracingSelected.Location = New System.Drawing.Point(5, 8)
        Me.gbTracingSelected.Name = "gbTracingSelected"
        Me.gbTracingSelected.Size = New System.Drawing.Size(480, 150)
        Me.gbTracingSelected.TabIndex = 0
        Me.gbTracingSelected.TabStop = False
        Me.gbTracingSelected.Text = "If a tracing is selected"
        '
        'lblCtrlPageDownShortcut
        '
        Me.lblCtrlPageDownShortcut.AutoSize = True
        Me.lblCtrlPageDownShortcut.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCtrlPageDownShortcut.Location = New System.Drawing.Point(184, 120)
        Me.lblCtrlPageDownShortcut.Name = "lblCtrlPageDownShortcut"
        Me.lblCtrlPageDownShortcut.Size = New System.Drawing.Size(239, 18)
        Me.lblCtrlPageDownShortcut.TabIndex = 9
        Me.lblCtrlPageDownShortcut.Text = "Counterclockwise rotation of the tracing"
        Me.lblCtrlPageDownShortcut.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCtrlPageUpShortcut
        '
        Me.lblCtrlPageUpShortcut.AutoSize = True
        Me.lblCtrlPageUpShortcut.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCtrlPageUpShortcut.Location = New System.Drawing.Point(184, 96)
        Me.lblCtrlPageUpShortcut.Name = "lblCtrlPageUpShortcut"
        Me.lblCtrlPageUpShortcut.Size = New System.Drawing.Size(198, 18)
        Me.lblCtrlPageUpShortcut.TabIndex = 8
        Me.lblCtrlPageUpShortcut.Text = "Clockwise rotation of  the tracing"
        Me.lblCtrlPageUpShortcut.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCtrlDelShotcut
        '
        Me.lblCtrlDelShotcut.AutoSize = True
        Me.lblCtrlDelShotcut.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCtrlDelShotcut.Location = New System.Drawing.Point(184, 72)
        Me.lblCtrlDelShotcut.Name = "lblCtrlDelShotcut"
        Me.lblCtrlDelShotcut.Size = New System.Drawing.Size(87, 18)
        Me.lblCtrlDelShotcut.TabIndex = 7
        Me.lblCtrlDelShotcut.Text = "Delete tracing"
        Me.lblCtrlDelShotcut.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCtrlSpaceShortcut
        '
        Me.lblCtrlSpaceShortcut.AutoSize = True
        Me.lblCtrlSpaceShortcut.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCtrlSpaceShortcut.Location = New System.Drawing.Point(184, 48)
        Me.lblCtrlSpaceShortcut.Name = "lblCtrlSpaceShortcut"
        Me.lblCtrlSpaceShortcut.Size = New System.Drawing.Size(115, 18)
        Me.lblCtrlSpaceShortcut.TabIndex = 6
        Me.lblCtrlSpaceShortcut.Text = "Select next tracing"
        Me.lblCtrlSpaceShortcut.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCtrlNumPadShortcut
        '
        Me.lblCtrlNumPadShortcut.AutoSize = True
        Me.lblCtrlNumPadShortcut.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCtrlNumPadShortcut.Location = New System.Drawing.Point(184, 24)
        Me.lblCtrlNumPadShortcut.Name = "lblCtrlNumPadShortcut"
        Me.lblCtrlNumPadShortcut.Size = New System.Drawing.Size(81, 18)
        Me.lblCtrlNumPadShortcut.TabIndex = 5
        Me.lblCtrlNumPadShortcut.Text = "Move tracing"
        Me.lblCtrlNumPadShortcut.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCtrlPageDown
        '
        Me.lblCtrlPageDown.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCtrlPageDown.ForeColor = System.Drawing.Color.SteelBlue
        Me.lblCtrlPageDown.Location = New System.Drawing.Point(8, 120)
        Me.lblCtrlPageDown.Name = "lblCtrlPageDown"
        Me.lblCtrlPageDown.Size = New System.Drawing.Size(160, 23)
        Me.lblCtrlPageDown.TabIndex = 4
        Me.lblCtrlPageDown.Text = "Ctrl + PageDown"
        Me.lblCtrlPageDown.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblCtrlPageUp
        '
        Me.lblCtrlPageUp.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCtrlPageUp.ForeColor = System.Drawing.Color.SteelBlue
        Me.lblCtrlPageUp.Location = New System.Drawing.Point(8, 96)
        Me.lblCtrlPageUp.Name = "lblCtrlPageUp"
        Me.lblCtrlPageUp.Size = New System.Drawing.Size(160, 23)
        Me.lblCtrlPageUp.TabIndex = 3
        Me.lblCtrlPageUp.Text = "Ctrl + PageUp"
        Me.lblCtrlPageUp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblCtrlDel
        '
        Me.lblCtrlDel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCtrlDel.ForeColor = System.Drawing.Color.SteelBlue
        Me.lblCtrlDel.Location = New System.Drawing.Point(8, 72)
        Me.lblCtrlDel.Name = "lblCtrlDel"
        Me.lblCtrlDel.Size = New System.Drawing.Size(160, 23)
        Me.lblCtrlDel.TabIndex = 2
        Me.lblCtrlDel.Text = "Ctrl + Del"
        Me.lblCtrlDel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblCtrlSpace
        '
        Me.lblCtrlSpace.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCtrlSpace.ForeColor = System.Drawing.Color.SteelBlue
        Me.lblCtrlSpace.Location = New System.Drawing.Point(8, 48)
        Me.lblCtrlSpace.Name = "lblCtrlSpace"
        Me.lblCtrlSpace.Size = New System.Drawing.Size(160, 23)
        Me.lblCtrlSpace.TabIndex = 1
        Me.lblCtrlSpace.Text = "Ctrl + Space"
        Me.lblCtrlSpace.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblCtrlNumPad
        '
        Me.lblCtrlNumPad.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCtrlNumPad.ForeColor = System.Drawing.Color.SteelBlue
        Me.lblCtrlNumPad.Location = New System.Drawing.Point(8, 24)
        Me.lblCtrlNumPad.Name = "lblCtrlNumPad"
        Me.lblCtrlNumPad.Size = New System.Drawing.Size(160, 23)
        Me.lblCtrlNumPad.TabIndex = 0
        Me.lblCtrlNumPad.Text = "Ctrl + NumPad"
        Me.lblCtrlNumPad.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'gbPointSelected
        '
        Me.gbPointSelected.Controls.Add(Me.lblDelShortcut)
        Me.gbPointSelected.Controls.Add(Me.lblSpaceShortcut)
        Me.gbPointSelected.Controls.Add(Me.lblNumPadShortcut)
        Me.gbPointSelected.Controls.Add(Me.lblDelKey)
        Me.gbPointSelected.Controls.Add(Me.lblSpaceKey)
        Me.gbPointSelected.Controls.Add(Me.lblNumPad)
        Me.gbPointSelected.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbPointSelected.Location = New System.Drawing.Point(5, 160)
        Me.gbPointSelected.Name = "gbPointSelected"
        Me.gbPointSelected.Size = New System.Drawing.Size(480, 100)
        Me.gbPointSelected.TabIndex = 1
        Me.gbPointSelected.TabStop = False
        Me.gbPointSelected.Text = "If a point is selected"
        '
        'lblDelShortcut
        '
        Me.lblDelShortcut.AutoSize = True
        Me.lblDelShortcut.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDelShortcut.Location = New System.Drawing.Point(184, 72)
        Me.lblDelShortcut.Name = "lblDelShortcut"
        Me.lblDelShortcut.Size = New System.Drawing.Size(76, 18)
        Me.lblDelShortcut.TabIndex = 7
        Me.lblDelShortcut.Text = "Delete point"
        Me.lblDelShortcut.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSpaceShortcut
        '
        Me.lblSpaceShortcut.AutoSize = True
        Me.lblSpaceShortcut.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSpaceShortcut.Location = New System.Drawing.Point(184, 48)
        Me.lblSpaceShortcut.Name = "lblSpaceShortcut"
        Me.lblSpaceShortcut.Size = New System.Drawing.Size(104, 18)
        Me.lblSpaceShortcut.TabIndex = 6
        Me.lblSpaceShortcut.Text = "Select next point"
        Me.lblSpaceShortcut.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblNumPadShortcut
        '
        Me.lblNumPadShortcut.AutoSize = True
        Me.lblNumPadShortcut.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumPadShortcut.Location = New System.Drawing.Point(184, 24)
        Me.lblNumPadShortcut.Name = "lblNumPadShortcut"
        Me.lblNumPadShortcut.Size = New System.Drawing.Size(70, 18)
        Me.lblNumPadShortcut.TabIndex = 5
        Me.lblNumPadShortcut.Text = "Move point"
        Me.lblNumPadShortcut.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDelKey
        '
        Me.lblDelKey.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDelKey.ForeColor = System.Drawing.Color.SteelBlue
        Me.lblDelKey.Location = New System.Drawing.Point(8, 72)
        Me.lblDelKey.Name = "lblDelKey"
        Me.lblDelKey.Size = New System.Drawing.Size(160, 23)
        Me.lblDelKey.TabIndex = 2
        Me.lblDelKey.Text = "Del"
        Me.lblDelKey.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSpaceKey
        '
        Me.lblSpaceKey.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSpaceKey.ForeColor = System.Drawing.Color.SteelBlue
        Me.lblSpaceKey.Location = New System.Drawing.Point(8, 48)
        Me.lblSpaceKey.Name = "lblSpaceKey"
        Me.lblSpaceKey.Size = New System.Drawing.Size(160, 23)
        Me.lblSpaceKey.TabIndex = 1
        Me.lblSpaceKey.Text = "Space"
        Me.lblSpaceKey.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblNumPad
        '
        Me.lblNumPad.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumPad.ForeColor = System.Drawing.Color.SteelBlue
        Me.lblNumPad.Location = New System.Drawing.Point(8, 24)
        Me.lblNumPad.Name = "lblNumPad"
        Me.lblNumPad.Size = New System.Drawing.Size(160, 23)
        Me.lblNumPad.TabIndex = 0
        Me.lblNumPad.Text = "NumPad"
        Me.lblNumPad.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'gbGeneral
        '
        Me.gbGeneral.Controls.Add(Me.lblCtrlZShortcut)
        Me.gbGeneral.Controls.Add(Me.lblCtrlZ)
        Me.gbGeneral.Controls.Add(Me.lblCtrlYShortcut)
        Me.gbGeneral.Controls.Add(Me.lblCtrlWShortcut)
        Me.gbGeneral.Controls.Add(Me.lblCtrlSShortcut)
        Me.gbGeneral.Controls.Add(Me.lblCtrlPShortcut)
        Me.gbGeneral.Controls.Add(Me.lblCtrlOShortcut)
        Me.gbGeneral.Controls.Add(Me.lblCtrlY)
        Me.gbGeneral.Controls.Add(Me.lblCtrlW)
        Me.gbGeneral.Controls.Add(Me.lblCtrlS)
        Me.gbGeneral.Controls.Add(Me.lblCtrlP)
        Me.gbGeneral.Controls.Add(Me.lblCtrlO)
        Me.gbGeneral.Controls.Add(Me.lblCtrlNShortcut)
        Me.gbGeneral.Controls.Add(Me.lblCtrlHShortcut)
        Me.gbGeneral.Controls.Add(Me.lblCtrlGShortcut)
        Me.gbGeneral.Controls.Add(Me.lblCtrlMinusShotcut)
        Me.gbGeneral.Controls.Add(Me.lblCtrlPlusShortcut)
        Me.gbGeneral.Controls.Add(Me.lblCtrlN)
        Me.gbGeneral.Controls.Add(Me.lblCtrlH)
        Me.gbGeneral.Controls.Add(Me.lblCtrlG)
        Me.gbGeneral.Controls.Add(Me.lblCtrlMinus)
        Me.gbGeneral.Controls.Add(Me.lblCtrlPlus)
        Me.gbGeneral.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbGeneral.Location = New System.Drawing.Point(488, 8)
        Me.gbGeneral.Name = "gbGeneral"
        Me.gbGeneral.Size = New System.Drawing.Size(400, 424)
        Me.gbGeneral.TabIndex = 2
        Me.gbGeneral.TabStop = False
        Me.gbGeneral.Text = "General"
        '
        'lblCtrlZShortcut
        '
        Me.lblCtrlZShortcut.AutoSize = True
        Me.lblCtrlZShortcut.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCtrlZShortcut.Location = New System.Drawing.Point(104, 321)
        Me.lblCtrlZShortcut.Name = "lblCtrlZShortcut"
        Me.lblCtrlZShortcut.Size = New System.Drawing.Size(37, 18)
        Me.lblCtrlZShortcut.TabIndex = 21
        Me.lblCtrlZShortcut.Text = "Undo"
        Me.lblCtrlZShortcut.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCtrlZ
        '
        Me.lblCtrlZ.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCtrlZ.ForeColor = System.Drawing.Color.SteelBlue
        Me.lblCtrlZ.Location = New System.Drawing.Point(8, 321)
        Me.lblCtrlZ.Name = "lblCtrlZ"
        Me.lblCtrlZ.Size = New System.Drawing.Size(72, 23)
        Me.lblCtrlZ.TabIndex = 20
        Me.lblCtrlZ.Text = "Ctrl + Z"
        Me.lblCtrlZ.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblCtrlYShortcut
        '
        Me.lblCtrlYShortcut.AutoSize = True
        Me.lblCtrlYShortcut.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCtrlYShortcut.Location = New System.Drawing.Point(104, 297)
        Me.lblCtrlYShortcut.Name = "lblCtrlYShortcut"
        Me.lblCtrlYShortcut.Size = New System.Drawing.Size(37, 18)
        Me.lblCtrlYShortcut.TabIndex = 19
        Me.lblCtrlYShortcut.Text = "Redo"
        Me.lblCtrlYShortcut.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCtrlWShortcut
        '
        Me.lblCtrlWShortcut.AutoSize = True
        Me.lblCtrlWShortcut.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCtrlWShortcut.Location = New System.Drawing.Point(104, 273)
        Me.lblCtrlWShortcut.Name = "lblCtrlWShortcut"
        Me.lblCtrlWShortcut.Size = New System.Drawing.Size(104, 18)
        Me.lblCtrlWShortcut.TabIndex = 18
        Me.lblCtrlWShortcut.Text = "Close logo / Quit"
        Me.lblCtrlWShortcut.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCtrlSShortcut
        '
        Me.lblCtrlSShortcut.AutoSize = True
        Me.lblCtrlSShortcut.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCtrlSShortcut.Location = New System.Drawing.Point(104, 249)
        Me.lblCtrlSShortcut.Name = "lblCtrlSShortcut"
        Me.lblCtrlSShortcut.Size = New System.Drawing.Size(64, 18)
        Me.lblCtrlSShortcut.TabIndex = 17
        Me.lblCtrlSShortcut.Text = "Save logo"
        Me.lblCtrlSShortcut.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCtrlPShortcut
        '
        Me.lblCtrlPShortcut.AutoSize = True
        Me.lblCtrlPShortcut.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCtrlPShortcut.Location = New System.Drawing.Point(104, 225)
        Me.lblCtrlPShortcut.Name = "lblCtrlPShortcut"
        Me.lblCtrlPShortcut.Size = New System.Drawing.Size(211, 18)
        Me.lblCtrlPShortcut.TabIndex = 16
        Me.lblCtrlPShortcut.Text = "Add a model picture in backgroung"
        Me.lblCtrlPShortcut.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCtrlOShortcut
        '
        Me.lblCtrlOShortcut.AutoSize = True
        Me.lblCtrlOShortcut.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCtrlOShortcut.Location = New System.Drawing.Point(104, 201)
        Me.lblCtrlOShortcut.Name = "lblCtrlOShortcut"
        Me.lblCtrlOShortcut.Size = New System.Drawing.Size(78, 18)
        Me.lblCtrlOShortcut.TabIndex = 15
        Me.lblCtrlOShortcut.Text = "Open a logo"
        Me.lblCtrlOShortcut.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCtrlY
        '
        Me.lblCtrlY.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCtrlY.ForeColor = System.Drawing.Color.SteelBlue
        Me.lblCtrlY.Location = New System.Drawing.Point(8, 297)
        Me.lblCtrlY.Name = "lblCtrlY"
        Me.lblCtrlY.Size = New System.Drawing.Size(72, 23)
        Me.lblCtrlY.TabIndex = 14
        Me.lblCtrlY.Text = "Ctrl + Y"
        Me.lblCtrlY.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblCtrlW
        '
        Me.lblCtrlW.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCtrlW.ForeColor = System.Drawing.Color.SteelBlue
        Me.lblCtrlW.Location = New System.Drawing.Point(8, 273)
        Me.lblCtrlW.Name = "lblCtrlW"
        Me.lblCtrlW.Size = New System.Drawing.Size(72, 23)
        Me.lblCtrlW.TabIndex = 13
        Me.lblCtrlW.Text = "Ctrl + W"
        Me.lblCtrlW.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblCtrlS
        '
        Me.lblCtrlS.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCtrlS.ForeColor = System.Drawing.Color.SteelBlue
        Me.lblCtrlS.Location = New System.Drawing.Point(8, 249)
        Me.lblCtrlS.Name = "lblCtrlS"
        Me.lblCtrlS.Size = New System.Drawing.Size(72, 23)
        Me.lblCtrlS.TabIndex = 12
        Me.lblCtrlS.Text = "Ctrl + S"
        Me.lblCtrlS.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblCtrlP
        '
        Me.lblCtrlP.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCtrlP.ForeColor = System.Drawing.Color.SteelBlue
        Me.lblCtrlP.Location = New System.Drawing.Point(8, 225)
        Me.lblCtrlP.Name = "lblCtrlP"
        Me.lblCtrlP.Size = New System.Drawing.Size(72, 23)
        Me.lblCtrlP.TabIndex = 11
        Me.lblCtrlP.Text = "Ctrl + P"
        Me.lblCtrlP.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblCtrlO
        '
        Me.lblCtrlO.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCtrlO.ForeColor = System.Drawing.Color.SteelBlue
        Me.lblCtrlO.Location = New System.Drawing.Point(8, 201)
        Me.lblCtrlO.Name = "lblCtrlO"
        Me.lblCtrlO.Size = New System.Drawing.Size(72, 23)
        Me.lblCtrlO.TabIndex = 10
        Me.lblCtrlO.Text = "Ctrl + O"
        Me.lblCtrlO.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblCtrlNShortcut
        '
        Me.lblCtrlNShortcut.AutoSize = True
        Me.lblCtrlNShortcut.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCtrlNShortcut.Location = New System.Drawing.Point(104, 177)
        Me.lblCtrlNShortcut.Name = "lblCtrlNShortcut"
        Me.lblCtrlNShortcut.Size = New System.Drawing.Size(113, 18)
        Me.lblCtrlNShortcut.TabIndex = 9
        Me.lblCtrlNShortcut.Text = "Create a new logo"
        Me.lblCtrlNShortcut.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCtrlHShortcut
        '
        Me.lblCtrlHShortcut.AutoSize = True
        Me.lblCtrlHShortcut.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCtrlHShortcut.Location = New System.Drawing.Point(104, 153)
        Me.lblCtrlHShortcut.Name = "lblCtrlHShortcut"
        Me.lblCtrlHShortcut.Size = New System.Drawing.Size(245, 18)
        Me.lblCtrlHShortcut.TabIndex = 8
        Me.lblCtrlHShortcut.Text = "Display / Hide backgroung model picture"
        Me.lblCtrlHShortcut.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCtrlGShortcut
        '
        Me.lblCtrlGShortcut.AutoSize = True
        Me.lblCtrlGShortcut.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCtrlGShortcut.Location = New System.Drawing.Point(104, 129)
        Me.lblCtrlGShortcut.Name = "lblCtrlGShortcut"
        Me.lblCtrlGShortcut.Size = New System.Drawing.Size(113, 18)
        Me.lblCtrlGShortcut.TabIndex = 7
        Me.lblCtrlGShortcut.Text = "Display / Hide grid"
        Me.lblCtrlGShortcut.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCtrlMinusShotcut
        '
        Me.lblCtrlMinusShotcut.AutoSize = True
        Me.lblCtrlMinusShotcut.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCtrlMinusShotcut.Location = New System.Drawing.Point(104, 105)
        Me.lblCtrlMinusShotcut.Name = "lblCtrlMinusShotcut"
        Me.lblCtrlMinusShotcut.Size = New System.Drawing.Size(61, 18)
        Me.lblCtrlMinusShotcut.TabIndex = 6
        Me.lblCtrlMinusShotcut.Text = "Zoom out"
        Me.lblCtrlMinusShotcut.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCtrlPlusShortcut
        '
        Me.lblCtrlPlusShortcut.AutoSize = True
        Me.lblCtrlPlusShortcut.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCtrlPlusShortcut.Location = New System.Drawing.Point(104, 81)
        Me.lblCtrlPlusShortcut.Name = "lblCtrlPlusShortcut"
        Me.lblCtrlPlusShortcut.Size = New System.Drawing.Size(53, 18)
        Me.lblCtrlPlusShortcut.TabIndex = 5
        Me.lblCtrlPlusShortcut.Text = "Zoom in"
        Me.lblCtrlPlusShortcut.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCtrlN
        '
        Me.lblCtrlN.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCtrlN.ForeColor = System.Drawing.Color.SteelBlue
        Me.lblCtrlN.Location = New System.Drawing.Point(8, 177)
        Me.lblCtrlN.Name = "lblCtrlN"
        Me.lblCtrlN.Size = New System.Drawing.Size(72, 23)
        Me.lblCtrlN.TabIndex = 4
        Me.lblCtrlN.Text = "Ctrl + N"
        Me.lblCtrlN.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblCtrlH
        '
        Me.lblCtrlH.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCtrlH.ForeColor = System.Drawing.Color.SteelBlue
        Me.lblCtrlH.Location = New System.Drawing.Point(8, 153)
        Me.lblCtrlH.Name = "lblCtrlH"
        Me.lblCtrlH.Size = New System.Drawing.Size(72, 23)
        Me.lblCtrlH.TabIndex = 3
        Me.lblCtrlH.Text = "Ctrl + H"
        Me.lblCtrlH.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblCtrlG
        '
        Me.lblCtrlG.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCtrlG.ForeColor = System.Drawing.Color.SteelBlue
        Me.lblCtrlG.Location = New System.Drawing.Point(8, 129)
        Me.lblCtrlG.Name = "lblCtrlG"
        Me.lblCtrlG.Size = New System.Drawing.Size(72, 23)
        Me.lblCtrlG.TabIndex = 2
        Me.lblCtrlG.Text = "Ctrl + G"
        Me.lblCtrlG.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblCtrlMinus
        '
        Me.lblCtrlMinus.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCtrlMinus.ForeColor = System.Drawing.Color.SteelBlue
        Me.lblCtrlMinus.Location = New System.Drawing.Point(8, 105)
        Me.lblCtrlMinus.Name = "lblCtrlMinus"
        Me.lblCtrlMinus.Size = New System.Drawing.Size(72, 23)
        Me.lblCtrlMinus.TabIndex = 1
        Me.lblCtrlMinus.Text = "Ctrl + -"
        Me.lblCtrlMinus.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblCtrlPlus
        '
        Me.lblCtrlPlus.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCtrlPlus.ForeColor = System.Drawing.Color.SteelBlue
        Me.lblCtrlPlus.Location = New System.Drawing.Point(8, 81)
        Me.lblCtrlPlus.Name = "lblCtrlPlus"
        Me.lblCtrlPlus.Size = New System.Drawing.Size(72, 23)
        Me.lblCtrlPlus.TabIndex = 0
        Me.lblCtrlPlus.Text = "Ctrl + +"
        Me.lblCtrlPlus.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'gbLogoOpened
        '
        Me.gbLogoOpened.Controls.Add(Me.lblFShortcut)
        Me.gbLogoOpened.Controls.Add(Me.lblF)
        Me.gbLogoOpened.Controls.Add(Me.lblRShortcut)
        Me.gbLogoOpened.Controls.Add(Me.lblEShortcut)
        Me.gbLogoOpened.Controls.Add(Me.lblAShortcut)
        Me.gbLogoOpened.Controls.Add(Me.lblInsertShortcut)
        Me.gbLogoOpened.Controls.Add(Me.lblSShortcut)
        Me.gbLogoOpened.Controls.Add(Me.lblR)
        Me.gbLogoOpened.Controls.Add(Me.lblE)
        Me.gbLogoOpened.Controls.Add(Me.lblA)
        Me.gbLogoOpened.Controls.Add(Me.lblInsertKey)
        Me.gbLogoOpened.Controls.Add(Me.lblS)
        Me.gbLogoOpened.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbLogoOpened.Location = New System.Drawing.Point(5, 264)
        Me.gbLogoOpened.Name = "gbLogoOpened"
        Me.gbLogoOpened.Size = New System.Drawing.Size(480, 168)
        Me.gbLogoOpened.TabIndex = 3
        Me.gbLogoOpened.TabStop = False
        Me.gbLogoOpened.Text = "If a logo is opened"
        '
        'lblFShortcut
        '
        Me.lblFShortcut.AutoSize = True
        Me.lblFShortcut.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFShortcut.Location = New System.Drawing.Point(184, 141)
        Me.lblFShortcut.Name = "lblFShortcut"
        Me.lblFShortcut.Size = New System.Drawing.Size(135, 18)
        Me.lblFShortcut.TabIndex = 11
        Me.lblFShortcut.Text = "Free movement mode"
        Me.lblFShortcut.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblF
        '
        Me.lblF.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblF.ForeColor = System.Drawing.Color.SteelBlue
        Me.lblF.Location = New System.Drawing.Point(8, 141)
        Me.lblF.Name = "lblF"
        Me.lblF.Size = New System.Drawing.Size(160, 23)
        Me.lblF.TabIndex = 10
        Me.lblF.Text = "F"
        Me.lblF.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblRShortcut
        '
        Me.lblRShortcut.AutoSize = True
        Me.lblRShortcut.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRShortcut.Location = New System.Drawing.Point(184, 117)
        Me.lblRShortcut.Name = "lblRShortcut"
        Me.lblRShortcut.Size = New System.Drawing.Size(102, 18)
        Me.lblRShortcut.TabIndex = 9
        Me.lblRShortcut.Text = "Rectangle mode"
        Me.lblRShortcut.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblEShortcut
        '
        Me.lblEShortcut.AutoSize = True
        Me.lblEShortcut.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEShortcut.Location = New System.Drawing.Point(184, 93)
        Me.lblEShortcut.Name = "lblEShortcut"
        Me.lblEShortcut.Size = New System.Drawing.Size(82, 18)
        Me.lblEShortcut.TabIndex = 8
        Me.lblEShortcut.Text = "Ellipse mode"
        Me.lblEShortcut.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblAShortcut
        '
        Me.lblAShortcut.AutoSize = True
        Me.lblAShortcut.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAShortcut.Location = New System.Drawing.Point(184, 69)
        Me.lblAShortcut.Name = "lblAShortcut"
        Me.lblAShortcut.Size = New System.Drawing.Size(98, 18)
        Me.lblAShortcut.TabIndex = 7
        Me.lblAShortcut.Text = "Add point mode"
        Me.lblAShortcut.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblInsertShortcut
        '
        Me.lblInsertShortcut.AutoSize = True
        Me.lblInsertShortcut.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInsertShortcut.Location = New System.Drawing.Point(184, 45)
        Me.lblInsertShortcut.Name = "lblInsertShortcut"
        Me.lblInsertShortcut.Size = New System.Drawing.Size(108, 18)
        Me.lblInsertShortcut.TabIndex = 6
        Me.lblInsertShortcut.Text = "Insert point mode"
        Me.lblInsertShortcut.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSShortcut
        '
        Me.lblSShortcut.AutoSize = True
        Me.lblSShortcut.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSShortcut.Location = New System.Drawing.Point(184, 21)
        Me.lblSShortcut.Name = "lblSShortcut"
        Me.lblSShortcut.Size = New System.Drawing.Size(97, 18)
        Me.lblSShortcut.TabIndex = 5
        Me.lblSShortcut.Text = "Selection mode"
        Me.lblSShortcut.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblR
        '
        Me.lblR.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblR.ForeColor = System.Drawing.Color.SteelBlue
        Me.lblR.Location = New System.Drawing.Point(8, 117)
        Me.lblR.Name = "lblR"
        Me.lblR.Size = New System.Drawing.Size(160, 23)
        Me.lblR.TabIndex = 4
        Me.lblR.Text = "R"
        Me.lblR.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblE
        '
        Me.lblE.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblE.ForeColor = System.Drawing.Color.SteelBlue
        Me.lblE.Location = New System.Drawing.Point(8, 93)
        Me.lblE.Name = "lblE"
        Me.lblE.Size = New System.Drawing.Size(160, 23)
        Me.lblE.TabIndex = 3
        Me.lblE.Text = "E"
        Me.lblE.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblA
        '
        Me.lblA.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblA.ForeColor = System.Drawing.Color.SteelBlue
        Me.lblA.Location = New System.Drawing.Point(8, 69)
        Me.lblA.Name = "lblA"
        Me.lblA.Size = New System.Drawing.Size(160, 23)
        Me.lblA.TabIndex = 2
        Me.lblA.Text = "A"
        Me.lblA.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblInsertKey
        '
        Me.lblInsertKey.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInsertKey.ForeColor = System.Drawing.Color.SteelBlue
        Me.lblInsertKey.Location = New System.Drawing.Point(8, 45)
        Me.lblInsertKey.Name = "lblInsertKey"
        Me.lblInsertKey.Size = New System.Drawing.Size(160, 23)
        Me.lblInsertKey.TabIndex = 1
        Me.lblInsertKey.Text = "Insert"
        Me.lblInsertKey.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblS
        '
        Me.lblS.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblS.ForeColor = System.Drawing.Color.SteelBlue
        Me.lblS.Location = New System.Drawing.Point(8, 21)
        Me.lblS.Name = "lblS"
        Me.lblS.Size = New System.Drawing.Size(160, 23)
        Me.lblS.TabIndex = 0
        Me.lblS.Text = "S"
        Me.lblS.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'frmShortcuts
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(895, 434)
        Me.Controls.Add(Me.gbLogoOpened)
        Me.Controls.Add(Me.gbGeneral)
        Me.Controls.Add(Me.gbPointSelected)
        Me.Controls.Add(Me.gbTracingSelected)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmShortcuts"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Shortcuts"
        Me.TopMost = True
        Me.gbTracingSelected.ResumeLayout(False)
        Me.gbPointSelected.ResumeLayout(False)
        Me.gbGeneral.ResumeLayout(False)
        Me.gbLogoOpened.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
