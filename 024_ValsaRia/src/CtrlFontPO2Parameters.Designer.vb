Imports System.ComponentModel

Partial Class CtrlFontPO2Parameters
        Inherits CtrlFontParameters

    <DebuggerNonUserCode()> Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

        'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
        'Elle peut être modifiée à l'aide du Concepteur Windows.  
        'Ne la modifiez pas à l'aide de l'éditeur de code.
    Private components As IContainer

    <DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lblJambageHeight = New System.Windows.Forms.Label
        Me.lblMajHeight = New System.Windows.Forms.Label
        Me.lblHalfSpaceHeight = New System.Windows.Forms.Label
        Me.nudAccentHeight = New System.Windows.Forms.NumericUpDown
        Me.lblFontType = New System.Windows.Forms.Label
        Me.lblComments = New System.Windows.Forms.Label
        Me.nudJambageHeight = New System.Windows.Forms.NumericUpDown
        Me.lblAccentHeight = New System.Windows.Forms.Label
        Me.nudLargeurDemiEspace = New System.Windows.Forms.NumericUpDown
        Me.lblFillable = New System.Windows.Forms.Label
        Me.cbTypePolice = New System.Windows.Forms.ComboBox
        Me.nudCharHeight = New System.Windows.Forms.NumericUpDown
        Me.cbxPoliceRemplissable = New System.Windows.Forms.CheckBox
        Me.txtCommentaires = New System.Windows.Forms.TextBox
        Me.lblCharCount = New System.Windows.Forms.Label
        Me.lblFirstCharASCIICode = New System.Windows.Forms.Label
        Me.txtNombreCaracteres = New System.Windows.Forms.TextBox
        Me.txtASCIIPremierChar = New System.Windows.Forms.TextBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        CType(Me.nudAccentHeight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudJambageHeight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudLargeurDemiEspace, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudCharHeight, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblJambageHeight
        '
        Me.lblJambageHeight.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblJambageHeight.BackColor = System.Drawing.Color.White
        Me.lblJambageHeight.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblJambageHeight.Location = New System.Drawing.Point(8, 64)
        Me.lblJambageHeight.Name = "lblJambageHeight"
        Me.lblJambageHeight.Size = New System.Drawing.Size(208, 16)
        Me.lblJambageHeight.TabIndex = 96
        Me.lblJambageHeight.Text = "Hauteur jambage"
        '
        'lblMajHeight
        '
        Me.lblMajHeight.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblMajHeight.BackColor = System.Drawing.Color.White
        Me.lblMajHeight.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMajHeight.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMajHeight.Location = New System.Drawing.Point(8, 16)
        Me.lblMajHeight.Name = "lblMajHeight"
        Me.lblMajHeight.Size = New System.Drawing.Size(208, 16)
        Me.lblMajHeight.TabIndex = 93
        Me.lblMajHeight.Text = "Hauteur majuscule"
        '
        'lblHalfSpaceHeight
        '
        Me.lblHalfSpaceHeight.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblHalfSpaceHeight.BackColor = System.Drawing.Color.White
        Me.lblHalfSpaceHeight.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHalfSpaceHeight.Location = New System.Drawing.Point(8, 88)
        Me.lblHalfSpaceHeight.Name = "lblHalfSpaceHeight"
        Me.lblHalfSpaceHeight.Size = New System.Drawing.Size(208, 15)
        Me.lblHalfSpaceHeight.TabIndex = 94
        Me.lblHalfSpaceHeight.Text = "Largeur demi-espace"
        '
        'nudAccentHeight
        '
        Me.nudAccentHeight.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.nudAccentHeight.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.nudAccentHeight.InterceptArrowKeys = False
        Me.nudAccentHeight.Location = New System.Drawing.Point(224, 40)
        Me.nudAccentHeight.Maximum = New Decimal(New Integer() {300, 0, 0, 0})
        Me.nudAccentHeight.Name = "nudAccentHeight"
        Me.nudAccentHeight.Size = New System.Drawing.Size(56, 20)
        Me.nudAccentHeight.TabIndex = 103
        Me.nudAccentHeight.Value = New Decimal(New Integer() {12, 0, 0, 0})
        '
        'lblFontType
        '
        Me.lblFontType.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblFontType.BackColor = System.Drawing.Color.White
        Me.lblFontType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFontType.Location = New System.Drawing.Point(8, 136)
        Me.lblFontType.Name = "lblFontType"
        Me.lblFontType.Size = New System.Drawing.Size(160, 15)
        Me.lblFontType.TabIndex = 99
        Me.lblFontType.Text = "Type de police"
        '
        'lblComments
        '
        Me.lblComments.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblComments.BackColor = System.Drawing.Color.White
        Me.lblComments.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblComments.Location = New System.Drawing.Point(8, 160)
        Me.lblComments.Name = "lblComments"
        Me.lblComments.Size = New System.Drawing.Size(272, 16)
        Me.lblComments.TabIndex = 101
        Me.lblComments.Text = "Commentaires"
        '
        'nudJambageHeight
        '
        Me.nudJambageHeight.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.nudJambageHeight.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.nudJambageHeight.InterceptArrowKeys = False
        Me.nudJambageHeight.Location = New System.Drawing.Point(224, 64)
        Me.nudJambageHeight.Maximum = New Decimal(New Integer() {300, 0, 0, 0})
        Me.nudJambageHeight.Name = "nudJambageHeight"
        Me.nudJambageHeight.Size = New System.Drawing.Size(56, 20)
        Me.nudJambageHeight.TabIndex = 105
        Me.nudJambageHeight.Value = New Decimal(New Integer() {12, 0, 0, 0})
        '
        'lblAccentHeight
        '
        Me.lblAccentHeight.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblAccentHeight.BackColor = System.Drawing.Color.White
        Me.lblAccentHeight.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAccentHeight.Location = New System.Drawing.Point(8, 40)
        Me.lblAccentHeight.Name = "lblAccentHeight"
        Me.lblAccentHeight.Size = New System.Drawing.Size(208, 16)
        Me.lblAccentHeight.TabIndex = 95
        Me.lblAccentHeight.Text = "Hauteur accent"
        '
        'nudLargeurDemiEspace
        '
        Me.nudLargeurDemiEspace.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.nudLargeurDemiEspace.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.nudLargeurDemiEspace.InterceptArrowKeys = False
        Me.nudLargeurDemiEspace.Location = New System.Drawing.Point(224, 88)
        Me.nudLargeurDemiEspace.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.nudLargeurDemiEspace.Name = "nudLargeurDemiEspace"
        Me.nudLargeurDemiEspace.Size = New System.Drawing.Size(56, 20)
        Me.nudLargeurDemiEspace.TabIndex = 104
        Me.nudLargeurDemiEspace.Value = New Decimal(New Integer() {8, 0, 0, 0})
        '
        'lblFillable
        '
        Me.lblFillable.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblFillable.BackColor = System.Drawing.Color.White
        Me.lblFillable.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFillable.Location = New System.Drawing.Point(8, 112)
        Me.lblFillable.Name = "lblFillable"
        Me.lblFillable.Size = New System.Drawing.Size(208, 15)
        Me.lblFillable.TabIndex = 100
        Me.lblFillable.Text = "Police remplissable"
        '
        'cbTypePolice
        '
        Me.cbTypePolice.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbTypePolice.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbTypePolice.Items.AddRange(New Object() {"Point par point", "Trait continu"})
        Me.cbTypePolice.Location = New System.Drawing.Point(184, 136)
        Me.cbTypePolice.Name = "cbTypePolice"
        Me.cbTypePolice.Size = New System.Drawing.Size(96, 21)
        Me.cbTypePolice.TabIndex = 108
        '
        'nudCharHeight
        '
        Me.nudCharHeight.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.nudCharHeight.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.nudCharHeight.InterceptArrowKeys = False
        Me.nudCharHeight.Location = New System.Drawing.Point(224, 16)
        Me.nudCharHeight.Maximum = New Decimal(New Integer() {300, 0, 0, 0})
        Me.nudCharHeight.Name = "nudCharHeight"
        Me.nudCharHeight.Size = New System.Drawing.Size(56, 20)
        Me.nudCharHeight.TabIndex = 102
        Me.nudCharHeight.Value = New Decimal(New Integer() {150, 0, 0, 0})
        '
        'cbxPoliceRemplissable
        '
        Me.cbxPoliceRemplissable.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbxPoliceRemplissable.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cbxPoliceRemplissable.Location = New System.Drawing.Point(224, 112)
        Me.cbxPoliceRemplissable.Name = "cbxPoliceRemplissable"
        Me.cbxPoliceRemplissable.Size = New System.Drawing.Size(64, 16)
        Me.cbxPoliceRemplissable.TabIndex = 110
        '
        'txtCommentaires
        '
        Me.txtCommentaires.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCommentaires.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCommentaires.Location = New System.Drawing.Point(8, 176)
        Me.txtCommentaires.MaxLength = 32
        Me.txtCommentaires.Name = "txtCommentaires"
        Me.txtCommentaires.Size = New System.Drawing.Size(272, 20)
        Me.txtCommentaires.TabIndex = 109
        Me.txtCommentaires.Text = ""
        '
        'lblCharCount
        '
        Me.lblCharCount.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCharCount.BackColor = System.Drawing.Color.White
        Me.lblCharCount.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCharCount.Location = New System.Drawing.Point(8, 248)
        Me.lblCharCount.Name = "lblCharCount"
        Me.lblCharCount.Size = New System.Drawing.Size(208, 15)
        Me.lblCharCount.TabIndex = 98
        Me.lblCharCount.Text = "Nombre de caractères"
        '
        'lblFirstCharASCIICode
        '
        Me.lblFirstCharASCIICode.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblFirstCharASCIICode.BackColor = System.Drawing.Color.White
        Me.lblFirstCharASCIICode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFirstCharASCIICode.Location = New System.Drawing.Point(8, 224)
        Me.lblFirstCharASCIICode.Name = "lblFirstCharASCIICode"
        Me.lblFirstCharASCIICode.Size = New System.Drawing.Size(208, 15)
        Me.lblFirstCharASCIICode.TabIndex = 97
        Me.lblFirstCharASCIICode.Text = "Code ASCII premier caractère"
        '
        'txtNombreCaracteres
        '
        Me.txtNombreCaracteres.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNombreCaracteres.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNombreCaracteres.Location = New System.Drawing.Point(224, 240)
        Me.txtNombreCaracteres.Name = "txtNombreCaracteres"
        Me.txtNombreCaracteres.ReadOnly = True
        Me.txtNombreCaracteres.Size = New System.Drawing.Size(56, 20)
        Me.txtNombreCaracteres.TabIndex = 111
        Me.txtNombreCaracteres.Text = ""
        '
        'txtASCIIPremierChar
        '
        Me.txtASCIIPremierChar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtASCIIPremierChar.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtASCIIPremierChar.Location = New System.Drawing.Point(224, 216)
        Me.txtASCIIPremierChar.Name = "txtASCIIPremierChar"
        Me.txtASCIIPremierChar.ReadOnly = True
        Me.txtASCIIPremierChar.Size = New System.Drawing.Size(56, 20)
        Me.txtASCIIPremierChar.TabIndex = 112
        Me.txtASCIIPremierChar.Text = ""
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 200)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(272, 8)
        Me.GroupBox1.TabIndex = 113
        Me.GroupBox1.TabStop = False
        '
        'CtrlFontPO2Parameters
        '
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.txtASCIIPremierChar)
        Me.Controls.Add(Me.txtNombreCaracteres)
        Me.Controls.Add(Me.lblJambageHeight)
        Me.Controls.Add(Me.lblMajHeight)
        Me.Controls.Add(Me.lblHalfSpaceHeight)
        Me.Controls.Add(Me.nudAccentHeight)
        Me.Controls.Add(Me.lblFontType)
        Me.Controls.Add(Me.lblComments)
        Me.Controls.Add(Me.nudJambageHeight)
        Me.Controls.Add(Me.lblAccentHeight)
        Me.Controls.Add(Me.nudLargeurDemiEspace)
        Me.Controls.Add(Me.lblFillable)
        Me.Controls.Add(Me.cbTypePolice)
        Me.Controls.Add(Me.nudCharHeight)
        Me.Controls.Add(Me.cbxPoliceRemplissable)
        Me.Controls.Add(Me.txtCommentaires)
        Me.Controls.Add(Me.lblCharCount)
        Me.Controls.Add(Me.lblFirstCharASCIICode)
        Me.Name = "CtrlFontPO2Parameters"
        Me.Size = New System.Drawing.Size(296, 272)
        CType(Me.nudAccentHeight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudJambageHeight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudLargeurDemiEspace, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudCharHeight, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
        Friend WithEvents lblJambageHeight As System.Windows.Forms.Label
        Friend WithEvents lblMajHeight As System.Windows.Forms.Label
        Friend WithEvents lblHalfSpaceHeight As System.Windows.Forms.Label
        Friend WithEvents nudAccentHeight As System.Windows.Forms.NumericUpDown
        Friend WithEvents lblFontType As System.Windows.Forms.Label
        Friend WithEvents lblComments As System.Windows.Forms.Label
        Friend WithEvents nudJambageHeight As System.Windows.Forms.NumericUpDown
        Friend WithEvents lblAccentHeight As System.Windows.Forms.Label
        Friend WithEvents nudLargeurDemiEspace As System.Windows.Forms.NumericUpDown
        Friend WithEvents lblFillable As System.Windows.Forms.Label
        Friend WithEvents cbTypePolice As System.Windows.Forms.ComboBox
        Friend WithEvents nudCharHeight As System.Windows.Forms.NumericUpDown
        Friend WithEvents cbxPoliceRemplissable As System.Windows.Forms.CheckBox
        Friend WithEvents txtCommentaires As System.Windows.Forms.TextBox
        Friend WithEvents lblCharCount As System.Windows.Forms.Label
        Friend WithEvents lblFirstCharASCIICode As System.Windows.Forms.Label
        Friend WithEvents txtNombreCaracteres As System.Windows.Forms.TextBox
        Friend WithEvents txtASCIIPremierChar As System.Windows.Forms.TextBox
        Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox

End Class
