<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConfiguration
    Inherits System.Windows.Forms.Form

    'La procédure substituée Dispose du formulaire pour nettoyer la liste des composants.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    Friend WithEvents nudCOMPort As System.Windows.Forms.NumericUpDown
    Friend WithEvents cmbBauds As System.Windows.Forms.ComboBox
    Friend WithEvents rdbNone As System.Windows.Forms.RadioButton
    Friend WithEvents rdbEven As System.Windows.Forms.RadioButton
    Friend WithEvents rdbOdd As System.Windows.Forms.RadioButton
    Friend WithEvents rdb8 As System.Windows.Forms.RadioButton
    Friend WithEvents rdb7 As System.Windows.Forms.RadioButton
    Friend WithEvents rdb2 As System.Windows.Forms.RadioButton
    Friend WithEvents rdb1 As System.Windows.Forms.RadioButton
    Friend WithEvents nudVariable As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents fbdDataFolder As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents nudCOMPort2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents rdb82 As System.Windows.Forms.RadioButton
    Friend WithEvents rdb72 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents rdbOdd2 As System.Windows.Forms.RadioButton
    Friend WithEvents rdbEven2 As System.Windows.Forms.RadioButton
    Friend WithEvents rdbNone2 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents rdb22 As System.Windows.Forms.RadioButton
    Friend WithEvents rdb12 As System.Windows.Forms.RadioButton
    Friend WithEvents cmbBauds2 As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents gbEtiquettesNormales As System.Windows.Forms.GroupBox
    Friend WithEvents gbEtquettesWMAccessoires As System.Windows.Forms.GroupBox
    Friend WithEvents gbVariableXDC As System.Windows.Forms.GroupBox
    Friend WithEvents gbBitsStop As System.Windows.Forms.GroupBox
    Friend WithEvents gbBitsDonnees As System.Windows.Forms.GroupBox
    Friend WithEvents gbParite As System.Windows.Forms.GroupBox
    Friend WithEvents lblBauds As System.Windows.Forms.Label
    Friend WithEvents lblPortCOM As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.gbBitsStop = New System.Windows.Forms.GroupBox()
        Me.rdb2 = New System.Windows.Forms.RadioButton()
        Me.rdb1 = New System.Windows.Forms.RadioButton()
        Me.gbBitsDonnees = New System.Windows.Forms.GroupBox()
        Me.rdb8 = New System.Windows.Forms.RadioButton()
        Me.rdb7 = New System.Windows.Forms.RadioButton()
        Me.gbParite = New System.Windows.Forms.GroupBox()
        Me.rdbOdd = New System.Windows.Forms.RadioButton()
        Me.rdbEven = New System.Windows.Forms.RadioButton()
        Me.rdbNone = New System.Windows.Forms.RadioButton()
        Me.cmbBauds = New System.Windows.Forms.ComboBox()
        Me.lblBauds = New System.Windows.Forms.Label()
        Me.nudCOMPort = New System.Windows.Forms.NumericUpDown()
        Me.lblPortCOM = New System.Windows.Forms.Label()
        Me.gbVariableXDC = New System.Windows.Forms.GroupBox()
        Me.nudVariable = New System.Windows.Forms.NumericUpDown()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.fbdDataFolder = New System.Windows.Forms.FolderBrowserDialog()
        Me.gbEtiquettesNormales = New System.Windows.Forms.GroupBox()
        Me.gbEtquettesWMAccessoires = New System.Windows.Forms.GroupBox()
        Me.nudCOMPort2 = New System.Windows.Forms.NumericUpDown()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.rdb82 = New System.Windows.Forms.RadioButton()
        Me.rdb72 = New System.Windows.Forms.RadioButton()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.rdbOdd2 = New System.Windows.Forms.RadioButton()
        Me.rdbEven2 = New System.Windows.Forms.RadioButton()
        Me.rdbNone2 = New System.Windows.Forms.RadioButton()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.rdb22 = New System.Windows.Forms.RadioButton()
        Me.rdb12 = New System.Windows.Forms.RadioButton()
        Me.cmbBauds2 = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.gbBitsStop.SuspendLayout()
        Me.gbBitsDonnees.SuspendLayout()
        Me.gbParite.SuspendLayout()
        CType(Me.nudCOMPort, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbVariableXDC.SuspendLayout()
        CType(Me.nudVariable, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbEtiquettesNormales.SuspendLayout()
        Me.gbEtquettesWMAccessoires.SuspendLayout()
        CType(Me.nudCOMPort2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbBitsStop
        '
        Me.gbBitsStop.Controls.Add(Me.rdb2)
        Me.gbBitsStop.Controls.Add(Me.rdb1)
        Me.gbBitsStop.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbBitsStop.Location = New System.Drawing.Point(304, 32)
        Me.gbBitsStop.Name = "gbBitsStop"
        Me.gbBitsStop.Size = New System.Drawing.Size(120, 72)
        Me.gbBitsStop.TabIndex = 6
        Me.gbBitsStop.TabStop = False
        Me.gbBitsStop.Text = "Bits stop"
        '
        'rdb2
        '
        Me.rdb2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdb2.Location = New System.Drawing.Point(8, 40)
        Me.rdb2.Name = "rdb2"
        Me.rdb2.Size = New System.Drawing.Size(88, 24)
        Me.rdb2.TabIndex = 1
        Me.rdb2.Text = "2"
        '
        'rdb1
        '
        Me.rdb1.Checked = True
        Me.rdb1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdb1.Location = New System.Drawing.Point(8, 16)
        Me.rdb1.Name = "rdb1"
        Me.rdb1.Size = New System.Drawing.Size(88, 24)
        Me.rdb1.TabIndex = 0
        Me.rdb1.TabStop = True
        Me.rdb1.Text = "1"
        '
        'gbBitsDonnees
        '
        Me.gbBitsDonnees.Controls.Add(Me.rdb8)
        Me.gbBitsDonnees.Controls.Add(Me.rdb7)
        Me.gbBitsDonnees.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbBitsDonnees.Location = New System.Drawing.Point(192, 32)
        Me.gbBitsDonnees.Name = "gbBitsDonnees"
        Me.gbBitsDonnees.Size = New System.Drawing.Size(104, 72)
        Me.gbBitsDonnees.TabIndex = 5
        Me.gbBitsDonnees.TabStop = False
        Me.gbBitsDonnees.Text = "Bits données"
        '
        'rdb8
        '
        Me.rdb8.Checked = True
        Me.rdb8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdb8.Location = New System.Drawing.Point(8, 40)
        Me.rdb8.Name = "rdb8"
        Me.rdb8.Size = New System.Drawing.Size(88, 24)
        Me.rdb8.TabIndex = 1
        Me.rdb8.TabStop = True
        Me.rdb8.Text = "8"
        '
        'rdb7
        '
        Me.rdb7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdb7.Location = New System.Drawing.Point(8, 16)
        Me.rdb7.Name = "rdb7"
        Me.rdb7.Size = New System.Drawing.Size(88, 24)
        Me.rdb7.TabIndex = 0
        Me.rdb7.Text = "7"
        '
        'gbParite
        '
        Me.gbParite.Controls.Add(Me.rdbOdd)
        Me.gbParite.Controls.Add(Me.rdbEven)
        Me.gbParite.Controls.Add(Me.rdbNone)
        Me.gbParite.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbParite.Location = New System.Drawing.Point(88, 32)
        Me.gbParite.Name = "gbParite"
        Me.gbParite.Size = New System.Drawing.Size(96, 96)
        Me.gbParite.TabIndex = 4
        Me.gbParite.TabStop = False
        Me.gbParite.Text = "Parité"
        '
        'rdbOdd
        '
        Me.rdbOdd.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdbOdd.Location = New System.Drawing.Point(8, 64)
        Me.rdbOdd.Name = "rdbOdd"
        Me.rdbOdd.Size = New System.Drawing.Size(80, 24)
        Me.rdbOdd.TabIndex = 2
        Me.rdbOdd.Text = "Impaire"
        '
        'rdbEven
        '
        Me.rdbEven.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdbEven.Location = New System.Drawing.Point(8, 40)
        Me.rdbEven.Name = "rdbEven"
        Me.rdbEven.Size = New System.Drawing.Size(80, 24)
        Me.rdbEven.TabIndex = 1
        Me.rdbEven.Text = "Paire"
        '
        'rdbNone
        '
        Me.rdbNone.Checked = True
        Me.rdbNone.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdbNone.Location = New System.Drawing.Point(8, 16)
        Me.rdbNone.Name = "rdbNone"
        Me.rdbNone.Size = New System.Drawing.Size(80, 24)
        Me.rdbNone.TabIndex = 0
        Me.rdbNone.TabStop = True
        Me.rdbNone.Text = "Aucune"
        '
        'cmbBauds
        '
        Me.cmbBauds.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBauds.Items.AddRange(New Object() {"115200", "19200", "9600", "4800", "2400", "1200"})
        Me.cmbBauds.Location = New System.Drawing.Point(8, 96)
        Me.cmbBauds.Name = "cmbBauds"
        Me.cmbBauds.Size = New System.Drawing.Size(72, 28)
        Me.cmbBauds.TabIndex = 3
        '
        'lblBauds
        '
        Me.lblBauds.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBauds.Location = New System.Drawing.Point(8, 80)
        Me.lblBauds.Name = "lblBauds"
        Me.lblBauds.Size = New System.Drawing.Size(72, 16)
        Me.lblBauds.TabIndex = 2
        Me.lblBauds.Text = "Bauds"
        '
        'nudCOMPort
        '
        Me.nudCOMPort.Location = New System.Drawing.Point(8, 48)
        Me.nudCOMPort.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.nudCOMPort.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudCOMPort.Name = "nudCOMPort"
        Me.nudCOMPort.Size = New System.Drawing.Size(72, 26)
        Me.nudCOMPort.TabIndex = 1
        Me.nudCOMPort.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nudCOMPort.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'lblPortCOM
        '
        Me.lblPortCOM.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPortCOM.Location = New System.Drawing.Point(8, 32)
        Me.lblPortCOM.Name = "lblPortCOM"
        Me.lblPortCOM.Size = New System.Drawing.Size(72, 16)
        Me.lblPortCOM.TabIndex = 0
        Me.lblPortCOM.Text = "Port COM"
        '
        'gbVariableXDC
        '
        Me.gbVariableXDC.Controls.Add(Me.nudVariable)
        Me.gbVariableXDC.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbVariableXDC.Location = New System.Drawing.Point(8, 312)
        Me.gbVariableXDC.Name = "gbVariableXDC"
        Me.gbVariableXDC.Size = New System.Drawing.Size(216, 64)
        Me.gbVariableXDC.TabIndex = 2
        Me.gbVariableXDC.TabStop = False
        Me.gbVariableXDC.Text = "N° variable XDC"
        '
        'nudVariable
        '
        Me.nudVariable.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudVariable.Location = New System.Drawing.Point(72, 32)
        Me.nudVariable.Maximum = New Decimal(New Integer() {9, 0, 0, 0})
        Me.nudVariable.Name = "nudVariable"
        Me.nudVariable.Size = New System.Drawing.Size(64, 22)
        Me.nudVariable.TabIndex = 2
        Me.nudVariable.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'btnOk
        '
        Me.btnOk.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOk.Location = New System.Drawing.Point(232, 328)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(100, 35)
        Me.btnOk.TabIndex = 8
        Me.btnOk.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(336, 328)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(100, 35)
        Me.btnCancel.TabIndex = 9
        Me.btnCancel.Text = "Annuler"
        '
        'gbEtiquettesNormales
        '
        Me.gbEtiquettesNormales.Controls.Add(Me.nudCOMPort)
        Me.gbEtiquettesNormales.Controls.Add(Me.lblPortCOM)
        Me.gbEtiquettesNormales.Controls.Add(Me.gbBitsDonnees)
        Me.gbEtiquettesNormales.Controls.Add(Me.gbParite)
        Me.gbEtiquettesNormales.Controls.Add(Me.gbBitsStop)
        Me.gbEtiquettesNormales.Controls.Add(Me.cmbBauds)
        Me.gbEtiquettesNormales.Controls.Add(Me.lblBauds)
        Me.gbEtiquettesNormales.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbEtiquettesNormales.Location = New System.Drawing.Point(8, 8)
        Me.gbEtiquettesNormales.Name = "gbEtiquettesNormales"
        Me.gbEtiquettesNormales.Size = New System.Drawing.Size(432, 144)
        Me.gbEtiquettesNormales.TabIndex = 10
        Me.gbEtiquettesNormales.TabStop = False
        Me.gbEtiquettesNormales.Text = "Imprimante étiquettes normales"
        '
        'gbEtquettesWMAccessoires
        '
        Me.gbEtquettesWMAccessoires.Controls.Add(Me.nudCOMPort2)
        Me.gbEtquettesWMAccessoires.Controls.Add(Me.Label3)
        Me.gbEtquettesWMAccessoires.Controls.Add(Me.GroupBox7)
        Me.gbEtquettesWMAccessoires.Controls.Add(Me.GroupBox8)
        Me.gbEtquettesWMAccessoires.Controls.Add(Me.GroupBox9)
        Me.gbEtquettesWMAccessoires.Controls.Add(Me.cmbBauds2)
        Me.gbEtquettesWMAccessoires.Controls.Add(Me.Label4)
        Me.gbEtquettesWMAccessoires.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbEtquettesWMAccessoires.Location = New System.Drawing.Point(8, 160)
        Me.gbEtquettesWMAccessoires.Name = "gbEtquettesWMAccessoires"
        Me.gbEtquettesWMAccessoires.Size = New System.Drawing.Size(432, 144)
        Me.gbEtquettesWMAccessoires.TabIndex = 11
        Me.gbEtquettesWMAccessoires.TabStop = False
        Me.gbEtquettesWMAccessoires.Text = "Imprimante étiquettes NORDCAP et accessoires"
        '
        'nudCOMPort2
        '
        Me.nudCOMPort2.Location = New System.Drawing.Point(8, 48)
        Me.nudCOMPort2.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.nudCOMPort2.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudCOMPort2.Name = "nudCOMPort2"
        Me.nudCOMPort2.Size = New System.Drawing.Size(72, 26)
        Me.nudCOMPort2.TabIndex = 1
        Me.nudCOMPort2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nudCOMPort2.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(8, 32)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(64, 16)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Port COM"
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.rdb82)
        Me.GroupBox7.Controls.Add(Me.rdb72)
        Me.GroupBox7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox7.Location = New System.Drawing.Point(200, 32)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(104, 72)
        Me.GroupBox7.TabIndex = 5
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Bits données"
        '
        'rdb82
        '
        Me.rdb82.Checked = True
        Me.rdb82.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdb82.Location = New System.Drawing.Point(8, 40)
        Me.rdb82.Name = "rdb82"
        Me.rdb82.Size = New System.Drawing.Size(88, 24)
        Me.rdb82.TabIndex = 1
        Me.rdb82.TabStop = True
        Me.rdb82.Text = "8"
        '
        'rdb72
        '
        Me.rdb72.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdb72.Location = New System.Drawing.Point(8, 16)
        Me.rdb72.Name = "rdb72"
        Me.rdb72.Size = New System.Drawing.Size(88, 24)
        Me.rdb72.TabIndex = 0
        Me.rdb72.Text = "7"
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.rdbOdd2)
        Me.GroupBox8.Controls.Add(Me.rdbEven2)
        Me.GroupBox8.Controls.Add(Me.rdbNone2)
        Me.GroupBox8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox8.Location = New System.Drawing.Point(88, 32)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(104, 96)
        Me.GroupBox8.TabIndex = 4
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "Parité"
        '
        'rdbOdd2
        '
        Me.rdbOdd2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdbOdd2.Location = New System.Drawing.Point(8, 64)
        Me.rdbOdd2.Name = "rdbOdd2"
        Me.rdbOdd2.Size = New System.Drawing.Size(88, 24)
        Me.rdbOdd2.TabIndex = 2
        Me.rdbOdd2.Text = "Impaire"
        '
        'rdbEven2
        '
        Me.rdbEven2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdbEven2.Location = New System.Drawing.Point(8, 40)
        Me.rdbEven2.Name = "rdbEven2"
        Me.rdbEven2.Size = New System.Drawing.Size(88, 24)
        Me.rdbEven2.TabIndex = 1
        Me.rdbEven2.Text = "Paire"
        '
        'rdbNone2
        '
        Me.rdbNone2.Checked = True
        Me.rdbNone2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdbNone2.Location = New System.Drawing.Point(8, 16)
        Me.rdbNone2.Name = "rdbNone2"
        Me.rdbNone2.Size = New System.Drawing.Size(88, 24)
        Me.rdbNone2.TabIndex = 0
        Me.rdbNone2.TabStop = True
        Me.rdbNone2.Text = "Aucune"
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.rdb22)
        Me.GroupBox9.Controls.Add(Me.rdb12)
        Me.GroupBox9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox9.Location = New System.Drawing.Point(312, 32)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(104, 72)
        Me.GroupBox9.TabIndex = 6
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "Bits stop"
        '
        'rdb22
        '
        Me.rdb22.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdb22.Location = New System.Drawing.Point(8, 40)
        Me.rdb22.Name = "rdb22"
        Me.rdb22.Size = New System.Drawing.Size(88, 24)
        Me.rdb22.TabIndex = 1
        Me.rdb22.Text = "2"
        '
        'rdb12
        '
        Me.rdb12.Checked = True
        Me.rdb12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdb12.Location = New System.Drawing.Point(8, 16)
        Me.rdb12.Name = "rdb12"
        Me.rdb12.Size = New System.Drawing.Size(88, 24)
        Me.rdb12.TabIndex = 0
        Me.rdb12.TabStop = True
        Me.rdb12.Text = "1"
        '
        'cmbBauds2
        '
        Me.cmbBauds2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBauds2.Items.AddRange(New Object() {"115200", "19200", "9600", "4800", "2400", "1200"})
        Me.cmbBauds2.Location = New System.Drawing.Point(8, 96)
        Me.cmbBauds2.Name = "cmbBauds2"
        Me.cmbBauds2.Size = New System.Drawing.Size(72, 28)
        Me.cmbBauds2.TabIndex = 3
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(8, 80)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(48, 16)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "Bauds"
        '
        'frmConfiguration
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(446, 384)
        Me.ControlBox = False
        Me.Controls.Add(Me.gbEtiquettesNormales)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.gbVariableXDC)
        Me.Controls.Add(Me.gbEtquettesWMAccessoires)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmConfiguration"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Configuration Zodiac"
        Me.gbBitsStop.ResumeLayout(False)
        Me.gbBitsDonnees.ResumeLayout(False)
        Me.gbParite.ResumeLayout(False)
        CType(Me.nudCOMPort, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbVariableXDC.ResumeLayout(False)
        CType(Me.nudVariable, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbEtiquettesNormales.ResumeLayout(False)
        Me.gbEtquettesWMAccessoires.ResumeLayout(False)
        CType(Me.nudCOMPort2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox9.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
