<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmComposedTextBlock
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.gbElementsToAdd = New System.Windows.Forms.GroupBox()
        Me.btnUID = New System.Windows.Forms.Button()
        Me.btnMarkingData = New System.Windows.Forms.Button()
        Me.btnLastMarkedBlockText = New System.Windows.Forms.Button()
        Me.gbModification = New System.Windows.Forms.GroupBox()
        Me.btnApplyModification = New System.Windows.Forms.Button()
        Me.btnCancelModification = New System.Windows.Forms.Button()
        Me.cmbElement = New System.Windows.Forms.ComboBox()
        Me.btnAddElement = New System.Windows.Forms.Button()
        Me.gbVariableSubstring = New System.Windows.Forms.GroupBox()
        Me.cmbEndRightSpec = New System.Windows.Forms.ComboBox()
        Me.nudEnd = New System.Windows.Forms.NumericUpDown()
        Me.cmbEndLeftSpec = New System.Windows.Forms.ComboBox()
        Me.cmbBeginRightSpec = New System.Windows.Forms.ComboBox()
        Me.nudBegin = New System.Windows.Forms.NumericUpDown()
        Me.cmbBeginLeftSpec = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.chkSubstring = New System.Windows.Forms.CheckBox()
        Me.txtText = New System.Windows.Forms.TextBox()
        Me.lblElementToAdd = New System.Windows.Forms.Label()
        Me.btnSymbol = New System.Windows.Forms.Button()
        Me.btnMachine = New System.Windows.Forms.Button()
        Me.btnProduction = New System.Windows.Forms.Button()
        Me.btnDatabase = New System.Windows.Forms.Button()
        Me.btnDateTime = New System.Windows.Forms.Button()
        Me.btnDateTimeCode = New System.Windows.Forms.Button()
        Me.btnShift = New System.Windows.Forms.Button()
        Me.btnFileCounter = New System.Windows.Forms.Button()
        Me.btnFileVariable = New System.Windows.Forms.Button()
        Me.btnCCUCounter = New System.Windows.Forms.Button()
        Me.btnCCUVariable = New System.Windows.Forms.Button()
        Me.btnKeyboardData = New System.Windows.Forms.Button()
        Me.gbListElementCoposingBlock = New System.Windows.Forms.GroupBox()
        Me.btnDeleteAll = New System.Windows.Forms.Button()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.btnDown = New System.Windows.Forms.Button()
        Me.lstbBlockElements = New System.Windows.Forms.ListBox()
        Me.gbInsertSpacesBetweenElements = New System.Windows.Forms.GroupBox()
        Me.btnAddAfter = New System.Windows.Forms.Button()
        Me.lblSpacesToInsert = New System.Windows.Forms.Label()
        Me.nudSpaces = New System.Windows.Forms.NumericUpDown()
        Me.txtSelectedBlockElement = New System.Windows.Forms.TextBox()
        Me.btnAddBefore = New System.Windows.Forms.Button()
        Me.btnUp = New System.Windows.Forms.Button()
        Me.gbPreview = New System.Windows.Forms.GroupBox()
        Me.txtPreview = New System.Windows.Forms.TextBox()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.gbElementsButtons = New System.Windows.Forms.GroupBox()
        Me.gbElementsToAdd.SuspendLayout()
        Me.gbModification.SuspendLayout()
        Me.gbVariableSubstring.SuspendLayout()
        CType(Me.nudEnd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudBegin, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbListElementCoposingBlock.SuspendLayout()
        Me.gbInsertSpacesBetweenElements.SuspendLayout()
        CType(Me.nudSpaces, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbPreview.SuspendLayout()
        Me.gbElementsButtons.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbElementsToAdd
        '
        Me.gbElementsToAdd.Controls.Add(Me.gbElementsButtons)
        Me.gbElementsToAdd.Controls.Add(Me.gbModification)
        Me.gbElementsToAdd.Controls.Add(Me.cmbElement)
        Me.gbElementsToAdd.Controls.Add(Me.btnAddElement)
        Me.gbElementsToAdd.Controls.Add(Me.gbVariableSubstring)
        Me.gbElementsToAdd.Controls.Add(Me.chkSubstring)
        Me.gbElementsToAdd.Controls.Add(Me.txtText)
        Me.gbElementsToAdd.Controls.Add(Me.lblElementToAdd)
        Me.gbElementsToAdd.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbElementsToAdd.Location = New System.Drawing.Point(8, 8)
        Me.gbElementsToAdd.Name = "gbElementsToAdd"
        Me.gbElementsToAdd.Size = New System.Drawing.Size(608, 542)
        Me.gbElementsToAdd.TabIndex = 0
        Me.gbElementsToAdd.TabStop = False
        Me.gbElementsToAdd.Text = "List of elements to add"
        '
        'btnUID
        '
        Me.btnUID.BackColor = System.Drawing.Color.GreenYellow
        Me.btnUID.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnUID.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnUID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnUID.Location = New System.Drawing.Point(2, 479)
        Me.btnUID.Name = "btnUID"
        Me.btnUID.Size = New System.Drawing.Size(160, 32)
        Me.btnUID.TabIndex = 23
        Me.btnUID.Text = "UID"
        Me.btnUID.UseVisualStyleBackColor = False
        '
        'btnMarkingData
        '
        Me.btnMarkingData.BackColor = System.Drawing.Color.GreenYellow
        Me.btnMarkingData.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnMarkingData.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMarkingData.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnMarkingData.Location = New System.Drawing.Point(2, 350)
        Me.btnMarkingData.Name = "btnMarkingData"
        Me.btnMarkingData.Size = New System.Drawing.Size(160, 50)
        Me.btnMarkingData.TabIndex = 22
        Me.btnMarkingData.Text = "Marking data"
        Me.btnMarkingData.UseVisualStyleBackColor = False
        '
        'btnLastMarkedBlockText
        '
        Me.btnLastMarkedBlockText.BackColor = System.Drawing.Color.GreenYellow
        Me.btnLastMarkedBlockText.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnLastMarkedBlockText.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLastMarkedBlockText.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnLastMarkedBlockText.Location = New System.Drawing.Point(2, 399)
        Me.btnLastMarkedBlockText.Name = "btnLastMarkedBlockText"
        Me.btnLastMarkedBlockText.Size = New System.Drawing.Size(160, 50)
        Me.btnLastMarkedBlockText.TabIndex = 21
        Me.btnLastMarkedBlockText.Text = "Last marked block text"
        Me.btnLastMarkedBlockText.UseVisualStyleBackColor = False
        '
        'gbModification
        '
        Me.gbModification.Controls.Add(Me.btnApplyModification)
        Me.gbModification.Controls.Add(Me.btnCancelModification)
        Me.gbModification.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbModification.ForeColor = System.Drawing.SystemColors.ControlText
        Me.gbModification.Location = New System.Drawing.Point(176, 256)
        Me.gbModification.Name = "gbModification"
        Me.gbModification.Size = New System.Drawing.Size(424, 80)
        Me.gbModification.TabIndex = 20
        Me.gbModification.TabStop = False
        Me.gbModification.Text = "Modification"
        '
        'btnApplyModification
        '
        Me.btnApplyModification.BackColor = System.Drawing.Color.GreenYellow
        Me.btnApplyModification.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnApplyModification.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnApplyModification.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnApplyModification.Location = New System.Drawing.Point(8, 32)
        Me.btnApplyModification.Name = "btnApplyModification"
        Me.btnApplyModification.Size = New System.Drawing.Size(200, 40)
        Me.btnApplyModification.TabIndex = 17
        Me.btnApplyModification.Text = "Apply"
        Me.btnApplyModification.UseVisualStyleBackColor = False
        '
        'btnCancelModification
        '
        Me.btnCancelModification.BackColor = System.Drawing.Color.GreenYellow
        Me.btnCancelModification.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancelModification.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancelModification.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnCancelModification.Location = New System.Drawing.Point(216, 32)
        Me.btnCancelModification.Name = "btnCancelModification"
        Me.btnCancelModification.Size = New System.Drawing.Size(200, 40)
        Me.btnCancelModification.TabIndex = 19
        Me.btnCancelModification.Text = "Cancel"
        Me.btnCancelModification.UseVisualStyleBackColor = False
        '
        'cmbElement
        '
        Me.cmbElement.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbElement.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbElement.Location = New System.Drawing.Point(176, 80)
        Me.cmbElement.Name = "cmbElement"
        Me.cmbElement.Size = New System.Drawing.Size(424, 32)
        Me.cmbElement.TabIndex = 18
        '
        'btnAddElement
        '
        Me.btnAddElement.BackColor = System.Drawing.Color.GreenYellow
        Me.btnAddElement.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAddElement.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAddElement.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnAddElement.Location = New System.Drawing.Point(176, 208)
        Me.btnAddElement.Name = "btnAddElement"
        Me.btnAddElement.Size = New System.Drawing.Size(424, 40)
        Me.btnAddElement.TabIndex = 16
        Me.btnAddElement.Text = "Add element"
        Me.btnAddElement.UseVisualStyleBackColor = False
        '
        'gbVariableSubstring
        '
        Me.gbVariableSubstring.Controls.Add(Me.cmbEndRightSpec)
        Me.gbVariableSubstring.Controls.Add(Me.nudEnd)
        Me.gbVariableSubstring.Controls.Add(Me.cmbEndLeftSpec)
        Me.gbVariableSubstring.Controls.Add(Me.cmbBeginRightSpec)
        Me.gbVariableSubstring.Controls.Add(Me.nudBegin)
        Me.gbVariableSubstring.Controls.Add(Me.cmbBeginLeftSpec)
        Me.gbVariableSubstring.Controls.Add(Me.Label2)
        Me.gbVariableSubstring.Location = New System.Drawing.Point(176, 136)
        Me.gbVariableSubstring.Name = "gbVariableSubstring"
        Me.gbVariableSubstring.Size = New System.Drawing.Size(424, 64)
        Me.gbVariableSubstring.TabIndex = 15
        Me.gbVariableSubstring.TabStop = False
        '
        'cmbEndRightSpec
        '
        Me.cmbEndRightSpec.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbEndRightSpec.Items.AddRange(New Object() {"", "!"})
        Me.cmbEndRightSpec.Location = New System.Drawing.Point(360, 24)
        Me.cmbEndRightSpec.Name = "cmbEndRightSpec"
        Me.cmbEndRightSpec.Size = New System.Drawing.Size(56, 24)
        Me.cmbEndRightSpec.TabIndex = 5
        '
        'nudEnd
        '
        Me.nudEnd.BackColor = System.Drawing.Color.Blue
        Me.nudEnd.ForeColor = System.Drawing.Color.White
        Me.nudEnd.Location = New System.Drawing.Point(288, 24)
        Me.nudEnd.Name = "nudEnd"
        Me.nudEnd.Size = New System.Drawing.Size(64, 22)
        Me.nudEnd.TabIndex = 4
        Me.nudEnd.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cmbEndLeftSpec
        '
        Me.cmbEndLeftSpec.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbEndLeftSpec.Items.AddRange(New Object() {"", "&", "#", "%", "*"})
        Me.cmbEndLeftSpec.Location = New System.Drawing.Point(224, 24)
        Me.cmbEndLeftSpec.Name = "cmbEndLeftSpec"
        Me.cmbEndLeftSpec.Size = New System.Drawing.Size(56, 24)
        Me.cmbEndLeftSpec.TabIndex = 3
        '
        'cmbBeginRightSpec
        '
        Me.cmbBeginRightSpec.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBeginRightSpec.Items.AddRange(New Object() {"", "!"})
        Me.cmbBeginRightSpec.Location = New System.Drawing.Point(144, 24)
        Me.cmbBeginRightSpec.Name = "cmbBeginRightSpec"
        Me.cmbBeginRightSpec.Size = New System.Drawing.Size(56, 24)
        Me.cmbBeginRightSpec.TabIndex = 2
        '
        'nudBegin
        '
        Me.nudBegin.BackColor = System.Drawing.Color.Blue
        Me.nudBegin.ForeColor = System.Drawing.Color.White
        Me.nudBegin.Location = New System.Drawing.Point(72, 24)
        Me.nudBegin.Name = "nudBegin"
        Me.nudBegin.Size = New System.Drawing.Size(64, 22)
        Me.nudBegin.TabIndex = 1
        Me.nudBegin.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cmbBeginLeftSpec
        '
        Me.cmbBeginLeftSpec.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBeginLeftSpec.Items.AddRange(New Object() {"", "$", "&", "#", "%", "*"})
        Me.cmbBeginLeftSpec.Location = New System.Drawing.Point(8, 24)
        Me.cmbBeginLeftSpec.Name = "cmbBeginLeftSpec"
        Me.cmbBeginLeftSpec.Size = New System.Drawing.Size(56, 24)
        Me.cmbBeginLeftSpec.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(200, 32)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(24, 23)
        Me.Label2.TabIndex = 16
        Me.Label2.Text = ";"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'chkSubstring
        '
        Me.chkSubstring.AutoSize = True
        Me.chkSubstring.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSubstring.ForeColor = System.Drawing.Color.Blue
        Me.chkSubstring.Location = New System.Drawing.Point(176, 114)
        Me.chkSubstring.Name = "chkSubstring"
        Me.chkSubstring.Size = New System.Drawing.Size(105, 24)
        Me.chkSubstring.TabIndex = 14
        Me.chkSubstring.Text = "Substring"
        '
        'txtText
        '
        Me.txtText.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtText.Location = New System.Drawing.Point(176, 48)
        Me.txtText.Name = "txtText"
        Me.txtText.Size = New System.Drawing.Size(424, 29)
        Me.txtText.TabIndex = 0
        '
        'lblElementToAdd
        '
        Me.lblElementToAdd.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblElementToAdd.ForeColor = System.Drawing.Color.DarkRed
        Me.lblElementToAdd.Location = New System.Drawing.Point(176, 24)
        Me.lblElementToAdd.Name = "lblElementToAdd"
        Me.lblElementToAdd.Size = New System.Drawing.Size(416, 23)
        Me.lblElementToAdd.TabIndex = 12
        Me.lblElementToAdd.Text = "Label1"
        Me.lblElementToAdd.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnSymbol
        '
        Me.btnSymbol.BackColor = System.Drawing.Color.GreenYellow
        Me.btnSymbol.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSymbol.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSymbol.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnSymbol.Location = New System.Drawing.Point(2, 319)
        Me.btnSymbol.Name = "btnSymbol"
        Me.btnSymbol.Size = New System.Drawing.Size(160, 32)
        Me.btnSymbol.TabIndex = 11
        Me.btnSymbol.Text = "Symbol"
        Me.btnSymbol.UseVisualStyleBackColor = False
        '
        'btnMachine
        '
        Me.btnMachine.BackColor = System.Drawing.Color.GreenYellow
        Me.btnMachine.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnMachine.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMachine.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnMachine.Location = New System.Drawing.Point(2, 288)
        Me.btnMachine.Name = "btnMachine"
        Me.btnMachine.Size = New System.Drawing.Size(160, 32)
        Me.btnMachine.TabIndex = 10
        Me.btnMachine.Text = "Machine"
        Me.btnMachine.UseVisualStyleBackColor = False
        '
        'btnProduction
        '
        Me.btnProduction.BackColor = System.Drawing.Color.GreenYellow
        Me.btnProduction.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnProduction.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnProduction.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnProduction.Location = New System.Drawing.Point(2, 448)
        Me.btnProduction.Name = "btnProduction"
        Me.btnProduction.Size = New System.Drawing.Size(160, 32)
        Me.btnProduction.TabIndex = 9
        Me.btnProduction.Text = "Production"
        Me.btnProduction.UseVisualStyleBackColor = False
        '
        'btnDatabase
        '
        Me.btnDatabase.BackColor = System.Drawing.Color.GreenYellow
        Me.btnDatabase.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDatabase.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDatabase.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnDatabase.Location = New System.Drawing.Point(2, 257)
        Me.btnDatabase.Name = "btnDatabase"
        Me.btnDatabase.Size = New System.Drawing.Size(160, 32)
        Me.btnDatabase.TabIndex = 8
        Me.btnDatabase.Text = "Database"
        Me.btnDatabase.UseVisualStyleBackColor = False
        '
        'btnDateTime
        '
        Me.btnDateTime.BackColor = System.Drawing.Color.GreenYellow
        Me.btnDateTime.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDateTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDateTime.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnDateTime.Location = New System.Drawing.Point(2, 226)
        Me.btnDateTime.Name = "btnDateTime"
        Me.btnDateTime.Size = New System.Drawing.Size(160, 32)
        Me.btnDateTime.TabIndex = 7
        Me.btnDateTime.Text = "Date/Time"
        Me.btnDateTime.UseVisualStyleBackColor = False
        '
        'btnDateTimeCode
        '
        Me.btnDateTimeCode.BackColor = System.Drawing.Color.GreenYellow
        Me.btnDateTimeCode.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDateTimeCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDateTimeCode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnDateTimeCode.Location = New System.Drawing.Point(2, 195)
        Me.btnDateTimeCode.Name = "btnDateTimeCode"
        Me.btnDateTimeCode.Size = New System.Drawing.Size(160, 32)
        Me.btnDateTimeCode.TabIndex = 6
        Me.btnDateTimeCode.Text = "Date/Time code"
        Me.btnDateTimeCode.UseVisualStyleBackColor = False
        '
        'btnShift
        '
        Me.btnShift.BackColor = System.Drawing.Color.GreenYellow
        Me.btnShift.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnShift.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnShift.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnShift.Location = New System.Drawing.Point(2, 164)
        Me.btnShift.Name = "btnShift"
        Me.btnShift.Size = New System.Drawing.Size(160, 32)
        Me.btnShift.TabIndex = 5
        Me.btnShift.Text = "Shift"
        Me.btnShift.UseVisualStyleBackColor = False
        '
        'btnFileCounter
        '
        Me.btnFileCounter.BackColor = System.Drawing.Color.GreenYellow
        Me.btnFileCounter.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnFileCounter.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFileCounter.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnFileCounter.Location = New System.Drawing.Point(2, 133)
        Me.btnFileCounter.Name = "btnFileCounter"
        Me.btnFileCounter.Size = New System.Drawing.Size(160, 32)
        Me.btnFileCounter.TabIndex = 4
        Me.btnFileCounter.Text = "File counter"
        Me.btnFileCounter.UseVisualStyleBackColor = False
        '
        'btnFileVariable
        '
        Me.btnFileVariable.BackColor = System.Drawing.Color.GreenYellow
        Me.btnFileVariable.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnFileVariable.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFileVariable.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnFileVariable.Location = New System.Drawing.Point(2, 102)
        Me.btnFileVariable.Name = "btnFileVariable"
        Me.btnFileVariable.Size = New System.Drawing.Size(160, 32)
        Me.btnFileVariable.TabIndex = 3
        Me.btnFileVariable.Text = "File variable"
        Me.btnFileVariable.UseVisualStyleBackColor = False
        '
        'btnCCUCounter
        '
        Me.btnCCUCounter.BackColor = System.Drawing.Color.GreenYellow
        Me.btnCCUCounter.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCCUCounter.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCCUCounter.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnCCUCounter.Location = New System.Drawing.Point(2, 71)
        Me.btnCCUCounter.Name = "btnCCUCounter"
        Me.btnCCUCounter.Size = New System.Drawing.Size(160, 32)
        Me.btnCCUCounter.TabIndex = 2
        Me.btnCCUCounter.Text = "CCU counter"
        Me.btnCCUCounter.UseVisualStyleBackColor = False
        '
        'btnCCUVariable
        '
        Me.btnCCUVariable.BackColor = System.Drawing.Color.GreenYellow
        Me.btnCCUVariable.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCCUVariable.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCCUVariable.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnCCUVariable.Location = New System.Drawing.Point(2, 40)
        Me.btnCCUVariable.Name = "btnCCUVariable"
        Me.btnCCUVariable.Size = New System.Drawing.Size(160, 32)
        Me.btnCCUVariable.TabIndex = 1
        Me.btnCCUVariable.Text = "CCU variable"
        Me.btnCCUVariable.UseVisualStyleBackColor = False
        '
        'btnKeyboardData
        '
        Me.btnKeyboardData.BackColor = System.Drawing.Color.GreenYellow
        Me.btnKeyboardData.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnKeyboardData.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnKeyboardData.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnKeyboardData.Location = New System.Drawing.Point(2, 9)
        Me.btnKeyboardData.Name = "btnKeyboardData"
        Me.btnKeyboardData.Size = New System.Drawing.Size(160, 32)
        Me.btnKeyboardData.TabIndex = 1
        Me.btnKeyboardData.Text = "Keyboard data"
        Me.btnKeyboardData.UseVisualStyleBackColor = False
        '
        'gbListElementCoposingBlock
        '
        Me.gbListElementCoposingBlock.Controls.Add(Me.btnDeleteAll)
        Me.gbListElementCoposingBlock.Controls.Add(Me.btnDelete)
        Me.gbListElementCoposingBlock.Controls.Add(Me.btnDown)
        Me.gbListElementCoposingBlock.Controls.Add(Me.lstbBlockElements)
        Me.gbListElementCoposingBlock.Controls.Add(Me.gbInsertSpacesBetweenElements)
        Me.gbListElementCoposingBlock.Controls.Add(Me.btnUp)
        Me.gbListElementCoposingBlock.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbListElementCoposingBlock.Location = New System.Drawing.Point(624, 8)
        Me.gbListElementCoposingBlock.Name = "gbListElementCoposingBlock"
        Me.gbListElementCoposingBlock.Size = New System.Drawing.Size(392, 542)
        Me.gbListElementCoposingBlock.TabIndex = 1
        Me.gbListElementCoposingBlock.TabStop = False
        Me.gbListElementCoposingBlock.Text = "List of element composing block"
        '
        'btnDeleteAll
        '
        Me.btnDeleteAll.BackColor = System.Drawing.Color.GreenYellow
        Me.btnDeleteAll.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDeleteAll.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDeleteAll.Image = Global.BlocksUC5G.Images.delete_all
        Me.btnDeleteAll.Location = New System.Drawing.Point(349, 145)
        Me.btnDeleteAll.Name = "btnDeleteAll"
        Me.btnDeleteAll.Size = New System.Drawing.Size(35, 35)
        Me.btnDeleteAll.TabIndex = 23
        Me.btnDeleteAll.UseVisualStyleBackColor = False
        '
        'btnDelete
        '
        Me.btnDelete.BackColor = System.Drawing.Color.GreenYellow
        Me.btnDelete.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDelete.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDelete.Image = Global.BlocksUC5G.Images.delete
        Me.btnDelete.Location = New System.Drawing.Point(349, 104)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(35, 35)
        Me.btnDelete.TabIndex = 22
        Me.btnDelete.UseVisualStyleBackColor = False
        '
        'btnDown
        '
        Me.btnDown.BackColor = System.Drawing.Color.GreenYellow
        Me.btnDown.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDown.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDown.Image = Global.BlocksUC5G.Images.down_arrow
        Me.btnDown.Location = New System.Drawing.Point(349, 64)
        Me.btnDown.Name = "btnDown"
        Me.btnDown.Size = New System.Drawing.Size(35, 35)
        Me.btnDown.TabIndex = 21
        Me.btnDown.UseVisualStyleBackColor = False
        '
        'lstbBlockElements
        '
        Me.lstbBlockElements.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstbBlockElements.ItemHeight = 20
        Me.lstbBlockElements.Location = New System.Drawing.Point(8, 24)
        Me.lstbBlockElements.Name = "lstbBlockElements"
        Me.lstbBlockElements.Size = New System.Drawing.Size(336, 364)
        Me.lstbBlockElements.TabIndex = 3
        '
        'gbInsertSpacesBetweenElements
        '
        Me.gbInsertSpacesBetweenElements.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.gbInsertSpacesBetweenElements.Controls.Add(Me.btnAddAfter)
        Me.gbInsertSpacesBetweenElements.Controls.Add(Me.lblSpacesToInsert)
        Me.gbInsertSpacesBetweenElements.Controls.Add(Me.nudSpaces)
        Me.gbInsertSpacesBetweenElements.Controls.Add(Me.txtSelectedBlockElement)
        Me.gbInsertSpacesBetweenElements.Controls.Add(Me.btnAddBefore)
        Me.gbInsertSpacesBetweenElements.Location = New System.Drawing.Point(8, 398)
        Me.gbInsertSpacesBetweenElements.Name = "gbInsertSpacesBetweenElements"
        Me.gbInsertSpacesBetweenElements.Size = New System.Drawing.Size(376, 120)
        Me.gbInsertSpacesBetweenElements.TabIndex = 2
        Me.gbInsertSpacesBetweenElements.TabStop = False
        Me.gbInsertSpacesBetweenElements.Text = "Insert spaces between elements"
        Me.gbInsertSpacesBetweenElements.Visible = False
        '
        'btnAddAfter
        '
        Me.btnAddAfter.BackColor = System.Drawing.Color.GreenYellow
        Me.btnAddAfter.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAddAfter.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAddAfter.Location = New System.Drawing.Point(192, 84)
        Me.btnAddAfter.Name = "btnAddAfter"
        Me.btnAddAfter.Size = New System.Drawing.Size(175, 28)
        Me.btnAddAfter.TabIndex = 19
        Me.btnAddAfter.Text = "Add after"
        Me.btnAddAfter.UseVisualStyleBackColor = False
        '
        'lblSpacesToInsert
        '
        Me.lblSpacesToInsert.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSpacesToInsert.Location = New System.Drawing.Point(80, 24)
        Me.lblSpacesToInsert.Name = "lblSpacesToInsert"
        Me.lblSpacesToInsert.Size = New System.Drawing.Size(288, 23)
        Me.lblSpacesToInsert.TabIndex = 17
        Me.lblSpacesToInsert.Text = "space(s) to insert"
        Me.lblSpacesToInsert.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'nudSpaces
        '
        Me.nudSpaces.Location = New System.Drawing.Point(8, 24)
        Me.nudSpaces.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudSpaces.Name = "nudSpaces"
        Me.nudSpaces.Size = New System.Drawing.Size(64, 22)
        Me.nudSpaces.TabIndex = 17
        Me.nudSpaces.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nudSpaces.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'txtSelectedBlockElement
        '
        Me.txtSelectedBlockElement.BackColor = System.Drawing.Color.Yellow
        Me.txtSelectedBlockElement.Location = New System.Drawing.Point(8, 56)
        Me.txtSelectedBlockElement.Name = "txtSelectedBlockElement"
        Me.txtSelectedBlockElement.ReadOnly = True
        Me.txtSelectedBlockElement.Size = New System.Drawing.Size(360, 22)
        Me.txtSelectedBlockElement.TabIndex = 18
        Me.txtSelectedBlockElement.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'btnAddBefore
        '
        Me.btnAddBefore.BackColor = System.Drawing.Color.GreenYellow
        Me.btnAddBefore.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAddBefore.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAddBefore.Location = New System.Drawing.Point(8, 84)
        Me.btnAddBefore.Name = "btnAddBefore"
        Me.btnAddBefore.Size = New System.Drawing.Size(175, 28)
        Me.btnAddBefore.TabIndex = 18
        Me.btnAddBefore.Text = "Add before"
        Me.btnAddBefore.UseVisualStyleBackColor = False
        '
        'btnUp
        '
        Me.btnUp.BackColor = System.Drawing.Color.GreenYellow
        Me.btnUp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnUp.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnUp.Image = Global.BlocksUC5G.Images.up_arrow
        Me.btnUp.Location = New System.Drawing.Point(349, 24)
        Me.btnUp.Name = "btnUp"
        Me.btnUp.Size = New System.Drawing.Size(35, 35)
        Me.btnUp.TabIndex = 20
        Me.btnUp.UseVisualStyleBackColor = False
        '
        'gbPreview
        '
        Me.gbPreview.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.gbPreview.Controls.Add(Me.txtPreview)
        Me.gbPreview.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbPreview.Location = New System.Drawing.Point(8, 557)
        Me.gbPreview.Name = "gbPreview"
        Me.gbPreview.Size = New System.Drawing.Size(1008, 72)
        Me.gbPreview.TabIndex = 2
        Me.gbPreview.TabStop = False
        Me.gbPreview.Text = "Preview"
        '
        'txtPreview
        '
        Me.txtPreview.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPreview.Location = New System.Drawing.Point(8, 24)
        Me.txtPreview.Name = "txtPreview"
        Me.txtPreview.ReadOnly = True
        Me.txtPreview.Size = New System.Drawing.Size(992, 38)
        Me.txtPreview.TabIndex = 18
        '
        'btnOk
        '
        Me.btnOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnOk.BackColor = System.Drawing.Color.GreenYellow
        Me.btnOk.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnOk.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOk.Location = New System.Drawing.Point(8, 635)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(475, 50)
        Me.btnOk.TabIndex = 18
        Me.btnOk.Text = "OK"
        Me.btnOk.UseVisualStyleBackColor = False
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.BackColor = System.Drawing.Color.GreenYellow
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(541, 635)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(475, 50)
        Me.btnCancel.TabIndex = 19
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'gbElementsButtons
        '
        Me.gbElementsButtons.Controls.Add(Me.btnKeyboardData)
        Me.gbElementsButtons.Controls.Add(Me.btnUID)
        Me.gbElementsButtons.Controls.Add(Me.btnCCUVariable)
        Me.gbElementsButtons.Controls.Add(Me.btnMarkingData)
        Me.gbElementsButtons.Controls.Add(Me.btnCCUCounter)
        Me.gbElementsButtons.Controls.Add(Me.btnLastMarkedBlockText)
        Me.gbElementsButtons.Controls.Add(Me.btnFileVariable)
        Me.gbElementsButtons.Controls.Add(Me.btnFileCounter)
        Me.gbElementsButtons.Controls.Add(Me.btnShift)
        Me.gbElementsButtons.Controls.Add(Me.btnDateTimeCode)
        Me.gbElementsButtons.Controls.Add(Me.btnDateTime)
        Me.gbElementsButtons.Controls.Add(Me.btnDatabase)
        Me.gbElementsButtons.Controls.Add(Me.btnProduction)
        Me.gbElementsButtons.Controls.Add(Me.btnMachine)
        Me.gbElementsButtons.Controls.Add(Me.btnSymbol)
        Me.gbElementsButtons.Location = New System.Drawing.Point(4, 21)
        Me.gbElementsButtons.Name = "gbElementsButtons"
        Me.gbElementsButtons.Size = New System.Drawing.Size(165, 515)
        Me.gbElementsButtons.TabIndex = 24
        Me.gbElementsButtons.TabStop = False
        '
        'frmComposedTextBlock
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(175, Byte), Integer), CType(CType(175, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1025, 693)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.gbPreview)
        Me.Controls.Add(Me.gbListElementCoposingBlock)
        Me.Controls.Add(Me.gbElementsToAdd)
        Me.Controls.Add(Me.btnOk)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmComposedTextBlock"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmComposedTextBlock"
        Me.gbElementsToAdd.ResumeLayout(False)
        Me.gbElementsToAdd.PerformLayout()
        Me.gbModification.ResumeLayout(False)
        Me.gbVariableSubstring.ResumeLayout(False)
        CType(Me.nudEnd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudBegin, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbListElementCoposingBlock.ResumeLayout(False)
        Me.gbInsertSpacesBetweenElements.ResumeLayout(False)
        Me.gbInsertSpacesBetweenElements.PerformLayout()
        CType(Me.nudSpaces, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbPreview.ResumeLayout(False)
        Me.gbPreview.PerformLayout()
        Me.gbElementsButtons.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnMarkingData As System.Windows.Forms.Button
    Friend WithEvents btnUID As System.Windows.Forms.Button
    Friend WithEvents btnDeleteAll As System.Windows.Forms.Button
    Friend WithEvents gbElementsButtons As System.Windows.Forms.GroupBox
    Friend WithEvents gbElementsToAdd As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnAddElement As System.Windows.Forms.Button
    Friend WithEvents cmbEndRightSpec As System.Windows.Forms.ComboBox
    Friend WithEvents nudEnd As System.Windows.Forms.NumericUpDown
    Friend WithEvents cmbEndLeftSpec As System.Windows.Forms.ComboBox
    Friend WithEvents cmbBeginRightSpec As System.Windows.Forms.ComboBox
    Friend WithEvents nudBegin As System.Windows.Forms.NumericUpDown
    Friend WithEvents cmbBeginLeftSpec As System.Windows.Forms.ComboBox
    Friend WithEvents chkSubstring As System.Windows.Forms.CheckBox
    Friend WithEvents txtText As System.Windows.Forms.TextBox
    Friend WithEvents btnSymbol As System.Windows.Forms.Button
    Friend WithEvents btnMachine As System.Windows.Forms.Button
    Friend WithEvents btnProduction As System.Windows.Forms.Button
    Friend WithEvents btnDatabase As System.Windows.Forms.Button
    Friend WithEvents btnDateTime As System.Windows.Forms.Button
    Friend WithEvents btnDateTimeCode As System.Windows.Forms.Button
    Friend WithEvents btnShift As System.Windows.Forms.Button
    Friend WithEvents btnFileCounter As System.Windows.Forms.Button
    Friend WithEvents btnFileVariable As System.Windows.Forms.Button
    Friend WithEvents btnCCUCounter As System.Windows.Forms.Button
    Friend WithEvents btnCCUVariable As System.Windows.Forms.Button
    Friend WithEvents btnKeyboardData As System.Windows.Forms.Button
    Friend WithEvents gbListElementCoposingBlock As System.Windows.Forms.GroupBox
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnDown As System.Windows.Forms.Button
    Friend WithEvents lstbBlockElements As System.Windows.Forms.ListBox
    Friend WithEvents gbInsertSpacesBetweenElements As System.Windows.Forms.GroupBox
    Friend WithEvents btnAddAfter As System.Windows.Forms.Button
    Friend WithEvents lblSpacesToInsert As System.Windows.Forms.Label
    Friend WithEvents nudSpaces As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtSelectedBlockElement As System.Windows.Forms.TextBox
    Friend WithEvents btnAddBefore As System.Windows.Forms.Button
    Friend WithEvents btnUp As System.Windows.Forms.Button
    Friend WithEvents gbPreview As System.Windows.Forms.GroupBox
    Friend WithEvents txtPreview As System.Windows.Forms.TextBox
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents lblElementToAdd As System.Windows.Forms.Label
    Friend WithEvents cmbElement As System.Windows.Forms.ComboBox
    Friend WithEvents gbVariableSubstring As System.Windows.Forms.GroupBox
    Friend WithEvents btnApplyModification As System.Windows.Forms.Button
    Friend WithEvents btnCancelModification As System.Windows.Forms.Button
    Friend WithEvents gbModification As System.Windows.Forms.GroupBox
    Friend WithEvents btnLastMarkedBlockText As System.Windows.Forms.Button
End Class
