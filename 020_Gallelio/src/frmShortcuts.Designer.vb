<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmShortcuts
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblPreview = New System.Windows.Forms.Label()
        Me.lblPositionSetting = New System.Windows.Forms.Label()
        Me.lblBlockSimulation = New System.Windows.Forms.Label()
        Me.lblAddBlock = New System.Windows.Forms.Label()
        Me.lblBlocksNavigation = New System.Windows.Forms.Label()
        Me.lblDeleteBlock = New System.Windows.Forms.Label()
        Me.lblInsertBlock = New System.Windows.Forms.Label()
        Me.PictureBox13 = New System.Windows.Forms.PictureBox()
        Me.PictureBox7 = New System.Windows.Forms.PictureBox()
        Me.PictureBox6 = New System.Windows.Forms.PictureBox()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.lblBulkModifications = New System.Windows.Forms.Label()
        Me.PictureBox14 = New System.Windows.Forms.PictureBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.PictureBox15 = New System.Windows.Forms.PictureBox()
        Me.PictureBox17 = New System.Windows.Forms.PictureBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.PictureBox16 = New System.Windows.Forms.PictureBox()
        Me.PictureBox19 = New System.Windows.Forms.PictureBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.PictureBox18 = New System.Windows.Forms.PictureBox()
        Me.lblBlockPosition = New System.Windows.Forms.Label()
        Me.lblBlockSize = New System.Windows.Forms.Label()
        Me.lblBlockAngle = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.PictureBox8 = New System.Windows.Forms.PictureBox()
        Me.lblFileProperties = New System.Windows.Forms.Label()
        Me.PictureBox9 = New System.Windows.Forms.PictureBox()
        Me.lblMarking = New System.Windows.Forms.Label()
        Me.PictureBox10 = New System.Windows.Forms.PictureBox()
        Me.lblFileSimulation = New System.Windows.Forms.Label()
        Me.PictureBox11 = New System.Windows.Forms.PictureBox()
        Me.lblBlockActivation = New System.Windows.Forms.Label()
        Me.PictureBox12 = New System.Windows.Forms.PictureBox()
        Me.lblRepeatBlock = New System.Windows.Forms.Label()
        Me.PictureBox20 = New System.Windows.Forms.PictureBox()
        Me.lblBlocksOrder = New System.Windows.Forms.Label()
        CType(Me.PictureBox13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox20, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblPreview
        '
        Me.lblPreview.AccessibleName = "tabPreview"
        Me.lblPreview.AutoSize = True
        Me.lblPreview.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPreview.Location = New System.Drawing.Point(50, 16)
        Me.lblPreview.Name = "lblPreview"
        Me.lblPreview.Size = New System.Drawing.Size(108, 24)
        Me.lblPreview.TabIndex = 1
        Me.lblPreview.Text = "Graphique"
        '
        'lblPositionSetting
        '
        Me.lblPositionSetting.AutoSize = True
        Me.lblPositionSetting.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPositionSetting.Location = New System.Drawing.Point(50, 54)
        Me.lblPositionSetting.Name = "lblPositionSetting"
        Me.lblPositionSetting.Size = New System.Drawing.Size(88, 24)
        Me.lblPositionSetting.TabIndex = 3
        Me.lblPositionSetting.Text = "Réglage"
        '
        'lblBlockSimulation
        '
        Me.lblBlockSimulation.AutoSize = True
        Me.lblBlockSimulation.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBlockSimulation.Location = New System.Drawing.Point(50, 92)
        Me.lblBlockSimulation.Name = "lblBlockSimulation"
        Me.lblBlockSimulation.Size = New System.Drawing.Size(127, 24)
        Me.lblBlockSimulation.TabIndex = 5
        Me.lblBlockSimulation.Text = "Simuler bloc"
        '
        'lblAddBlock
        '
        Me.lblAddBlock.AutoSize = True
        Me.lblAddBlock.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAddBlock.Location = New System.Drawing.Point(50, 130)
        Me.lblAddBlock.Name = "lblAddBlock"
        Me.lblAddBlock.Size = New System.Drawing.Size(123, 24)
        Me.lblAddBlock.TabIndex = 7
        Me.lblAddBlock.Text = "Ajouter bloc"
        '
        'lblBlocksNavigation
        '
        Me.lblBlocksNavigation.AutoSize = True
        Me.lblBlocksNavigation.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBlocksNavigation.Location = New System.Drawing.Point(513, 92)
        Me.lblBlocksNavigation.Name = "lblBlocksNavigation"
        Me.lblBlocksNavigation.Size = New System.Drawing.Size(150, 24)
        Me.lblBlocksNavigation.TabIndex = 9
        Me.lblBlocksNavigation.Text = "Naviguer blocs"
        '
        'lblDeleteBlock
        '
        Me.lblDeleteBlock.AutoSize = True
        Me.lblDeleteBlock.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDeleteBlock.Location = New System.Drawing.Point(481, 54)
        Me.lblDeleteBlock.Name = "lblDeleteBlock"
        Me.lblDeleteBlock.Size = New System.Drawing.Size(153, 24)
        Me.lblDeleteBlock.TabIndex = 11
        Me.lblDeleteBlock.Text = "Supprimer bloc"
        '
        'lblInsertBlock
        '
        Me.lblInsertBlock.AutoSize = True
        Me.lblInsertBlock.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInsertBlock.Location = New System.Drawing.Point(481, 16)
        Me.lblInsertBlock.Name = "lblInsertBlock"
        Me.lblInsertBlock.Size = New System.Drawing.Size(121, 24)
        Me.lblInsertBlock.TabIndex = 13
        Me.lblInsertBlock.Text = "Insérer bloc"
        '
        'PictureBox13
        '
        Me.PictureBox13.Image = My.Resources.Shortcuts.F6
        Me.PictureBox13.Location = New System.Drawing.Point(12, 164)
        Me.PictureBox13.Name = "PictureBox13"
        Me.PictureBox13.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox13.TabIndex = 24
        Me.PictureBox13.TabStop = False
        '
        'PictureBox7
        '
        Me.PictureBox7.Image = My.Resources.Shortcuts.Ins
        Me.PictureBox7.Location = New System.Drawing.Point(443, 12)
        Me.PictureBox7.Name = "PictureBox7"
        Me.PictureBox7.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox7.TabIndex = 12
        Me.PictureBox7.TabStop = False
        '
        'PictureBox6
        '
        Me.PictureBox6.Image = My.Resources.Shortcuts.Del
        Me.PictureBox6.Location = New System.Drawing.Point(443, 50)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox6.TabIndex = 10
        Me.PictureBox6.TabStop = False
        '
        'PictureBox5
        '
        Me.PictureBox5.Image = My.Resources.Shortcuts.pageupdown
        Me.PictureBox5.Location = New System.Drawing.Point(443, 88)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(64, 32)
        Me.PictureBox5.TabIndex = 8
        Me.PictureBox5.TabStop = False
        '
        'PictureBox4
        '
        Me.PictureBox4.Image = My.Resources.Shortcuts.F5
        Me.PictureBox4.Location = New System.Drawing.Point(12, 126)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox4.TabIndex = 6
        Me.PictureBox4.TabStop = False
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = My.Resources.Shortcuts.F4
        Me.PictureBox3.Location = New System.Drawing.Point(12, 88)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox3.TabIndex = 4
        Me.PictureBox3.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = My.Resources.Shortcuts.F3
        Me.PictureBox2.Location = New System.Drawing.Point(12, 50)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox2.TabIndex = 2
        Me.PictureBox2.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Shortcuts.F2
        Me.PictureBox1.Location = New System.Drawing.Point(12, 12)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'lblBulkModifications
        '
        Me.lblBulkModifications.AutoSize = True
        Me.lblBulkModifications.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBulkModifications.Location = New System.Drawing.Point(50, 168)
        Me.lblBulkModifications.Name = "lblBulkModifications"
        Me.lblBulkModifications.Size = New System.Drawing.Size(227, 24)
        Me.lblBulkModifications.TabIndex = 25
        Me.lblBulkModifications.Text = "Modifications groupées"
        '
        'PictureBox14
        '
        Me.PictureBox14.Image = My.Resources.Shortcuts.Ctrl
        Me.PictureBox14.Location = New System.Drawing.Point(443, 126)
        Me.PictureBox14.Name = "PictureBox14"
        Me.PictureBox14.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox14.TabIndex = 26
        Me.PictureBox14.TabStop = False
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.Black
        Me.Label14.Location = New System.Drawing.Point(481, 130)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(22, 24)
        Me.Label14.TabIndex = 27
        Me.Label14.Text = "+"
        '
        'PictureBox15
        '
        Me.PictureBox15.Image = My.Resources.Shortcuts.leftupdownright
        Me.PictureBox15.Location = New System.Drawing.Point(508, 126)
        Me.PictureBox15.Name = "PictureBox15"
        Me.PictureBox15.Size = New System.Drawing.Size(128, 32)
        Me.PictureBox15.TabIndex = 28
        Me.PictureBox15.TabStop = False
        '
        'PictureBox17
        '
        Me.PictureBox17.Image = My.Resources.Shortcuts.Shift
        Me.PictureBox17.Location = New System.Drawing.Point(443, 164)
        Me.PictureBox17.Name = "PictureBox17"
        Me.PictureBox17.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox17.TabIndex = 29
        Me.PictureBox17.TabStop = False
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.Black
        Me.Label15.Location = New System.Drawing.Point(481, 168)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(22, 24)
        Me.Label15.TabIndex = 30
        Me.Label15.Text = "+"
        '
        'PictureBox16
        '
        Me.PictureBox16.Image = My.Resources.Shortcuts.updown
        Me.PictureBox16.Location = New System.Drawing.Point(508, 164)
        Me.PictureBox16.Name = "PictureBox16"
        Me.PictureBox16.Size = New System.Drawing.Size(64, 32)
        Me.PictureBox16.TabIndex = 31
        Me.PictureBox16.TabStop = False
        '
        'PictureBox19
        '
        Me.PictureBox19.Image = My.Resources.Shortcuts.Alt
        Me.PictureBox19.Location = New System.Drawing.Point(443, 202)
        Me.PictureBox19.Name = "PictureBox19"
        Me.PictureBox19.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox19.TabIndex = 32
        Me.PictureBox19.TabStop = False
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.Color.Black
        Me.Label16.Location = New System.Drawing.Point(481, 206)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(22, 24)
        Me.Label16.TabIndex = 33
        Me.Label16.Text = "+"
        '
        'PictureBox18
        '
        Me.PictureBox18.Image = My.Resources.Shortcuts.updown
        Me.PictureBox18.Location = New System.Drawing.Point(508, 202)
        Me.PictureBox18.Name = "PictureBox18"
        Me.PictureBox18.Size = New System.Drawing.Size(64, 32)
        Me.PictureBox18.TabIndex = 34
        Me.PictureBox18.TabStop = False
        '
        'lblBlockPosition
        '
        Me.lblBlockPosition.AutoSize = True
        Me.lblBlockPosition.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBlockPosition.Location = New System.Drawing.Point(642, 130)
        Me.lblBlockPosition.Name = "lblBlockPosition"
        Me.lblBlockPosition.Size = New System.Drawing.Size(130, 24)
        Me.lblBlockPosition.TabIndex = 35
        Me.lblBlockPosition.Text = "Position bloc"
        '
        'lblBlockSize
        '
        Me.lblBlockSize.AutoSize = True
        Me.lblBlockSize.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBlockSize.Location = New System.Drawing.Point(578, 168)
        Me.lblBlockSize.Name = "lblBlockSize"
        Me.lblBlockSize.Size = New System.Drawing.Size(102, 24)
        Me.lblBlockSize.TabIndex = 36
        Me.lblBlockSize.Text = "Taile bloc"
        '
        'lblBlockAngle
        '
        Me.lblBlockAngle.AutoSize = True
        Me.lblBlockAngle.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBlockAngle.Location = New System.Drawing.Point(578, 206)
        Me.lblBlockAngle.Name = "lblBlockAngle"
        Me.lblBlockAngle.Size = New System.Drawing.Size(111, 24)
        Me.lblBlockAngle.TabIndex = 37
        Me.lblBlockAngle.Text = "Angle bloc"
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button1.BackColor = System.Drawing.Color.Red
        Me.Button1.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Button1.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.ForeColor = System.Drawing.Color.White
        Me.Button1.Location = New System.Drawing.Point(875, 0)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(23, 23)
        Me.Button1.TabIndex = 38
        Me.Button1.Text = "X"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'PictureBox8
        '
        Me.PictureBox8.Image = My.Resources.Shortcuts.F12
        Me.PictureBox8.Location = New System.Drawing.Point(12, 392)
        Me.PictureBox8.Name = "PictureBox8"
        Me.PictureBox8.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox8.TabIndex = 14
        Me.PictureBox8.TabStop = False
        '
        'lblFileProperties
        '
        Me.lblFileProperties.AutoSize = True
        Me.lblFileProperties.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFileProperties.Location = New System.Drawing.Point(50, 396)
        Me.lblFileProperties.Name = "lblFileProperties"
        Me.lblFileProperties.Size = New System.Drawing.Size(156, 24)
        Me.lblFileProperties.TabIndex = 15
        Me.lblFileProperties.Text = "Propriétés fiche"
        '
        'PictureBox9
        '
        Me.PictureBox9.Image = My.Resources.Shortcuts.F10
        Me.PictureBox9.Location = New System.Drawing.Point(12, 316)
        Me.PictureBox9.Name = "PictureBox9"
        Me.PictureBox9.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox9.TabIndex = 16
        Me.PictureBox9.TabStop = False
        '
        'lblMarking
        '
        Me.lblMarking.AutoSize = True
        Me.lblMarking.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMarking.Location = New System.Drawing.Point(50, 320)
        Me.lblMarking.Name = "lblMarking"
        Me.lblMarking.Size = New System.Drawing.Size(104, 24)
        Me.lblMarking.TabIndex = 17
        Me.lblMarking.Text = "Marquage"
        '
        'PictureBox10
        '
        Me.PictureBox10.Image = My.Resources.Shortcuts.F9
        Me.PictureBox10.Location = New System.Drawing.Point(12, 278)
        Me.PictureBox10.Name = "PictureBox10"
        Me.PictureBox10.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox10.TabIndex = 18
        Me.PictureBox10.TabStop = False
        '
        'lblFileSimulation
        '
        Me.lblFileSimulation.AutoSize = True
        Me.lblFileSimulation.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFileSimulation.Location = New System.Drawing.Point(50, 282)
        Me.lblFileSimulation.Name = "lblFileSimulation"
        Me.lblFileSimulation.Size = New System.Drawing.Size(132, 24)
        Me.lblFileSimulation.TabIndex = 19
        Me.lblFileSimulation.Text = "Simuler fiche"
        '
        'PictureBox11
        '
        Me.PictureBox11.Image = My.Resources.Shortcuts.F8
        Me.PictureBox11.Location = New System.Drawing.Point(12, 240)
        Me.PictureBox11.Name = "PictureBox11"
        Me.PictureBox11.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox11.TabIndex = 20
        Me.PictureBox11.TabStop = False
        '
        'lblBlockActivation
        '
        Me.lblBlockActivation.AutoSize = True
        Me.lblBlockActivation.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBlockActivation.Location = New System.Drawing.Point(50, 244)
        Me.lblBlockActivation.Name = "lblBlockActivation"
        Me.lblBlockActivation.Size = New System.Drawing.Size(146, 24)
        Me.lblBlockActivation.TabIndex = 21
        Me.lblBlockActivation.Text = "Activation bloc"
        '
        'PictureBox12
        '
        Me.PictureBox12.Image = My.Resources.Shortcuts.F7
        Me.PictureBox12.Location = New System.Drawing.Point(12, 202)
        Me.PictureBox12.Name = "PictureBox12"
        Me.PictureBox12.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox12.TabIndex = 22
        Me.PictureBox12.TabStop = False
        '
        'lblRepeatBlock
        '
        Me.lblRepeatBlock.AutoSize = True
        Me.lblRepeatBlock.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRepeatBlock.Location = New System.Drawing.Point(50, 206)
        Me.lblRepeatBlock.Name = "lblRepeatBlock"
        Me.lblRepeatBlock.Size = New System.Drawing.Size(130, 24)
        Me.lblRepeatBlock.TabIndex = 23
        Me.lblRepeatBlock.Text = "Répéter bloc"
        '
        'PictureBox20
        '
        Me.PictureBox20.Image = My.Resources.Shortcuts.F11
        Me.PictureBox20.Location = New System.Drawing.Point(12, 354)
        Me.PictureBox20.Name = "PictureBox20"
        Me.PictureBox20.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox20.TabIndex = 39
        Me.PictureBox20.TabStop = False
        '
        'lblBlocksOrder
        '
        Me.lblBlocksOrder.AutoSize = True
        Me.lblBlocksOrder.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBlocksOrder.Location = New System.Drawing.Point(50, 358)
        Me.lblBlocksOrder.Name = "lblBlocksOrder"
        Me.lblBlocksOrder.Size = New System.Drawing.Size(160, 24)
        Me.lblBlocksOrder.TabIndex = 40
        Me.lblBlocksOrder.Text = "Ordre des blocs"
        '
        'frmShortcuts
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.GreenYellow
        Me.CancelButton = Me.Button1
        Me.ClientSize = New System.Drawing.Size(898, 433)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblBlocksOrder)
        Me.Controls.Add(Me.PictureBox20)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.lblBlockAngle)
        Me.Controls.Add(Me.lblBlockSize)
        Me.Controls.Add(Me.lblBlockPosition)
        Me.Controls.Add(Me.PictureBox18)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.PictureBox19)
        Me.Controls.Add(Me.PictureBox16)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.PictureBox17)
        Me.Controls.Add(Me.PictureBox15)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.PictureBox14)
        Me.Controls.Add(Me.lblBulkModifications)
        Me.Controls.Add(Me.PictureBox13)
        Me.Controls.Add(Me.lblRepeatBlock)
        Me.Controls.Add(Me.PictureBox12)
        Me.Controls.Add(Me.lblBlockActivation)
        Me.Controls.Add(Me.PictureBox11)
        Me.Controls.Add(Me.lblFileSimulation)
        Me.Controls.Add(Me.PictureBox10)
        Me.Controls.Add(Me.lblMarking)
        Me.Controls.Add(Me.PictureBox9)
        Me.Controls.Add(Me.lblFileProperties)
        Me.Controls.Add(Me.PictureBox8)
        Me.Controls.Add(Me.lblInsertBlock)
        Me.Controls.Add(Me.PictureBox7)
        Me.Controls.Add(Me.lblDeleteBlock)
        Me.Controls.Add(Me.PictureBox6)
        Me.Controls.Add(Me.lblBlocksNavigation)
        Me.Controls.Add(Me.PictureBox5)
        Me.Controls.Add(Me.lblAddBlock)
        Me.Controls.Add(Me.PictureBox4)
        Me.Controls.Add(Me.lblBlockSimulation)
        Me.Controls.Add(Me.PictureBox3)
        Me.Controls.Add(Me.lblPositionSetting)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.lblPreview)
        Me.Controls.Add(Me.PictureBox1)
        Me.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmShortcuts"
        Me.Opacity = 0.75R
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        CType(Me.PictureBox13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox20, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lblPreview As System.Windows.Forms.Label
    Friend WithEvents lblPositionSetting As System.Windows.Forms.Label
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents lblBlockSimulation As System.Windows.Forms.Label
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents lblAddBlock As System.Windows.Forms.Label
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents lblBlocksNavigation As System.Windows.Forms.Label
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents lblDeleteBlock As System.Windows.Forms.Label
    Friend WithEvents PictureBox6 As System.Windows.Forms.PictureBox
    Friend WithEvents lblInsertBlock As System.Windows.Forms.Label
    Friend WithEvents PictureBox7 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox13 As System.Windows.Forms.PictureBox
    Friend WithEvents lblBulkModifications As System.Windows.Forms.Label
    Friend WithEvents PictureBox14 As System.Windows.Forms.PictureBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents PictureBox15 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox17 As System.Windows.Forms.PictureBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents PictureBox16 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox19 As System.Windows.Forms.PictureBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents PictureBox18 As System.Windows.Forms.PictureBox
    Friend WithEvents lblBlockPosition As System.Windows.Forms.Label
    Friend WithEvents lblBlockSize As System.Windows.Forms.Label
    Friend WithEvents lblBlockAngle As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents PictureBox8 As System.Windows.Forms.PictureBox
    Friend WithEvents lblFileProperties As System.Windows.Forms.Label
    Friend WithEvents PictureBox9 As System.Windows.Forms.PictureBox
    Friend WithEvents lblMarking As System.Windows.Forms.Label
    Friend WithEvents PictureBox10 As System.Windows.Forms.PictureBox
    Friend WithEvents lblFileSimulation As System.Windows.Forms.Label
    Friend WithEvents PictureBox11 As System.Windows.Forms.PictureBox
    Friend WithEvents lblBlockActivation As System.Windows.Forms.Label
    Friend WithEvents PictureBox12 As System.Windows.Forms.PictureBox
    Friend WithEvents lblRepeatBlock As System.Windows.Forms.Label
    Friend WithEvents PictureBox20 As System.Windows.Forms.PictureBox
    Friend WithEvents lblBlocksOrder As System.Windows.Forms.Label
End Class
