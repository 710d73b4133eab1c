Partial Public Class frmCycleZodiac
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    Friend WithEvents mnuConfig As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCycleZalvivo As System.Windows.Forms.MainMenu
    Friend WithEvents tabBateaux As System.Windows.Forms.TabPage
    Friend WithEvents tabAccessoires As System.Windows.Forms.TabPage
    Friend WithEvents MainTabControl As System.Windows.Forms.TabControl
    Friend WithEvents btnFermer As System.Windows.Forms.Button
    Friend WithEvents gbButtons As System.Windows.Forms.GroupBox
    Friend WithEvents btnMarquageImpression As System.Windows.Forms.Button
    Friend WithEvents btnImpression As System.Windows.Forms.Button
    Friend WithEvents btnQuitter As System.Windows.Forms.Button
    Friend WithEvents gbMarkingLabel As System.Windows.Forms.GroupBox
    Friend WithEvents nudEtiquettes As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudPlaques As System.Windows.Forms.NumericUpDown
    Friend WithEvents gbCodetypeXDC As System.Windows.Forms.GroupBox
    Friend WithEvents txtXDC3 As System.Windows.Forms.TextBox
    Friend WithEvents txtXDC2 As System.Windows.Forms.TextBox
    Friend WithEvents txtXDC1 As System.Windows.Forms.TextBox
    Friend WithEvents txtCodeLancement As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents btnImpressionAccessoire As System.Windows.Forms.Button
    Friend WithEvents txtCodeLancementAccessoire As System.Windows.Forms.TextBox
    Friend WithEvents btnDEC As System.Windows.Forms.Button
    Friend WithEvents nudDEC As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudEtiquettesAccessoires As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lblQuantitePlaques As System.Windows.Forms.Label
    Friend WithEvents lblQuantiteEtiquettes As System.Windows.Forms.Label
    Friend WithEvents lblQuantiteDEC As System.Windows.Forms.Label
    Friend WithEvents lblCodeLancement As System.Windows.Forms.Label
    'REMARQUE: el Diseñador de Windows Forms requiere el siguiente procedimiento
    'Se puede modificar utilizando el Diseñador de Windows Forms.
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.mnuCycleZalvivo = New System.Windows.Forms.MainMenu(Me.components)
        Me.mnuConfig = New System.Windows.Forms.MenuItem()
        Me.MainTabControl = New System.Windows.Forms.TabControl()
        Me.tabBateaux = New System.Windows.Forms.TabPage()
        Me.btnFermer = New System.Windows.Forms.Button()
        Me.gbButtons = New System.Windows.Forms.GroupBox()
        Me.btnDEC = New System.Windows.Forms.Button()
        Me.btnMarquageImpression = New System.Windows.Forms.Button()
        Me.btnImpression = New System.Windows.Forms.Button()
        Me.btnQuitter = New System.Windows.Forms.Button()
        Me.gbMarkingLabel = New System.Windows.Forms.GroupBox()
        Me.nudDEC = New System.Windows.Forms.NumericUpDown()
        Me.lblQuantiteDEC = New System.Windows.Forms.Label()
        Me.nudEtiquettes = New System.Windows.Forms.NumericUpDown()
        Me.nudPlaques = New System.Windows.Forms.NumericUpDown()
        Me.lblQuantiteEtiquettes = New System.Windows.Forms.Label()
        Me.lblQuantitePlaques = New System.Windows.Forms.Label()
        Me.gbCodetypeXDC = New System.Windows.Forms.GroupBox()
        Me.txtXDC3 = New System.Windows.Forms.TextBox()
        Me.txtXDC2 = New System.Windows.Forms.TextBox()
        Me.txtXDC1 = New System.Windows.Forms.TextBox()
        Me.txtCodeLancement = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblCodeLancement = New System.Windows.Forms.Label()
        Me.tabAccessoires = New System.Windows.Forms.TabPage()
        Me.nudEtiquettesAccessoires = New System.Windows.Forms.NumericUpDown()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.btnImpressionAccessoire = New System.Windows.Forms.Button()
        Me.txtCodeLancementAccessoire = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.MainTabControl.SuspendLayout()
        Me.tabBateaux.SuspendLayout()
        Me.gbButtons.SuspendLayout()
        Me.gbMarkingLabel.SuspendLayout()
        CType(Me.nudDEC, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudEtiquettes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudPlaques, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbCodetypeXDC.SuspendLayout()
        Me.tabAccessoires.SuspendLayout()
        CType(Me.nudEtiquettesAccessoires, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'mnuCycleZalvivo
        '
        Me.mnuCycleZalvivo.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConfig})
        '
        'mnuConfig
        '
        Me.mnuConfig.Index = 0
        Me.mnuConfig.Text = "Configuration"
        '
        'MainTabControl
        '
        Me.MainTabControl.Alignment = System.Windows.Forms.TabAlignment.Bottom
        Me.MainTabControl.Controls.Add(Me.tabBateaux)
        Me.MainTabControl.Controls.Add(Me.tabAccessoires)
        Me.MainTabControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MainTabControl.Location = New System.Drawing.Point(0, 0)
        Me.MainTabControl.Name = "MainTabControl"
        Me.MainTabControl.SelectedIndex = 0
        Me.MainTabControl.Size = New System.Drawing.Size(689, 452)
        Me.MainTabControl.TabIndex = 7
        '
        'tabBateaux
        '
        Me.tabBateaux.Controls.Add(Me.btnFermer)
        Me.tabBateaux.Controls.Add(Me.gbButtons)
        Me.tabBateaux.Controls.Add(Me.btnQuitter)
        Me.tabBateaux.Controls.Add(Me.gbMarkingLabel)
        Me.tabBateaux.Controls.Add(Me.gbCodetypeXDC)
        Me.tabBateaux.Location = New System.Drawing.Point(4, 4)
        Me.tabBateaux.Name = "tabBateaux"
        Me.tabBateaux.Size = New System.Drawing.Size(681, 426)
        Me.tabBateaux.TabIndex = 0
        Me.tabBateaux.Text = "Bateaux"
        '
        'btnFermer
        '
        Me.btnFermer.BackColor = System.Drawing.Color.Khaki
        Me.btnFermer.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFermer.Location = New System.Drawing.Point(384, 152)
        Me.btnFermer.Name = "btnFermer"
        Me.btnFermer.Size = New System.Drawing.Size(288, 32)
        Me.btnFermer.TabIndex = 11
        Me.btnFermer.Text = "Fermer cycle Zalvivo"
        Me.btnFermer.UseVisualStyleBackColor = False
        '
        'gbButtons
        '
        Me.gbButtons.Controls.Add(Me.btnDEC)
        Me.gbButtons.Controls.Add(Me.btnMarquageImpression)
        Me.gbButtons.Controls.Add(Me.btnImpression)
        Me.gbButtons.Location = New System.Drawing.Point(384, 8)
        Me.gbButtons.Name = "gbButtons"
        Me.gbButtons.Size = New System.Drawing.Size(288, 136)
        Me.gbButtons.TabIndex = 10
        Me.gbButtons.TabStop = False
        '
        'btnDEC
        '
        Me.btnDEC.BackColor = System.Drawing.Color.LightBlue
        Me.btnDEC.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDEC.Location = New System.Drawing.Point(8, 96)
        Me.btnDEC.Name = "btnDEC"
        Me.btnDEC.Size = New System.Drawing.Size(272, 32)
        Me.btnDEC.TabIndex = 4
        Me.btnDEC.Text = "Impression DEC"
        Me.btnDEC.UseVisualStyleBackColor = False
        '
        'btnMarquageImpression
        '
        Me.btnMarquageImpression.BackColor = System.Drawing.Color.LightBlue
        Me.btnMarquageImpression.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMarquageImpression.Location = New System.Drawing.Point(8, 16)
        Me.btnMarquageImpression.Name = "btnMarquageImpression"
        Me.btnMarquageImpression.Size = New System.Drawing.Size(272, 32)
        Me.btnMarquageImpression.TabIndex = 2
        Me.btnMarquageImpression.Text = "Marquage + Impressions"
        Me.btnMarquageImpression.UseVisualStyleBackColor = False
        '
        'btnImpression
        '
        Me.btnImpression.BackColor = System.Drawing.Color.LightBlue
        Me.btnImpression.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnImpression.Location = New System.Drawing.Point(8, 56)
        Me.btnImpression.Name = "btnImpression"
        Me.btnImpression.Size = New System.Drawing.Size(272, 32)
        Me.btnImpression.TabIndex = 3
        Me.btnImpression.Text = "Impression étiquettes"
        Me.btnImpression.UseVisualStyleBackColor = False
        '
        'btnQuitter
        '
        Me.btnQuitter.BackColor = System.Drawing.Color.Khaki
        Me.btnQuitter.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnQuitter.Location = New System.Drawing.Point(384, 192)
        Me.btnQuitter.Name = "btnQuitter"
        Me.btnQuitter.Size = New System.Drawing.Size(288, 32)
        Me.btnQuitter.TabIndex = 9
        Me.btnQuitter.Text = "Quitter l'application"
        Me.btnQuitter.UseVisualStyleBackColor = False
        '
        'gbMarkingLabel
        '
        Me.gbMarkingLabel.Controls.Add(Me.nudDEC)
        Me.gbMarkingLabel.Controls.Add(Me.lblQuantiteDEC)
        Me.gbMarkingLabel.Controls.Add(Me.nudEtiquettes)
        Me.gbMarkingLabel.Controls.Add(Me.nudPlaques)
        Me.gbMarkingLabel.Controls.Add(Me.lblQuantiteEtiquettes)
        Me.gbMarkingLabel.Controls.Add(Me.lblQuantitePlaques)
        Me.gbMarkingLabel.Location = New System.Drawing.Point(8, 96)
        Me.gbMarkingLabel.Name = "gbMarkingLabel"
        Me.gbMarkingLabel.Size = New System.Drawing.Size(368, 128)
        Me.gbMarkingLabel.TabIndex = 8
        Me.gbMarkingLabel.TabStop = False
        '
        'nudDEC
        '
        Me.nudDEC.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudDEC.Location = New System.Drawing.Point(288, 96)
        Me.nudDEC.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.nudDEC.Name = "nudDEC"
        Me.nudDEC.Size = New System.Drawing.Size(72, 26)
        Me.nudDEC.TabIndex = 5
        Me.nudDEC.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudDEC.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'lblQuantiteDEC
        '
        Me.lblQuantiteDEC.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblQuantiteDEC.Location = New System.Drawing.Point(8, 96)
        Me.lblQuantiteDEC.Name = "lblQuantiteDEC"
        Me.lblQuantiteDEC.Size = New System.Drawing.Size(264, 23)
        Me.lblQuantiteDEC.TabIndex = 4
        Me.lblQuantiteDEC.Text = "Quantité de DEC"
        Me.lblQuantiteDEC.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'nudEtiquettes
        '
        Me.nudEtiquettes.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudEtiquettes.Location = New System.Drawing.Point(288, 56)
        Me.nudEtiquettes.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.nudEtiquettes.Name = "nudEtiquettes"
        Me.nudEtiquettes.Size = New System.Drawing.Size(72, 26)
        Me.nudEtiquettes.TabIndex = 3
        Me.nudEtiquettes.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudEtiquettes.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'nudPlaques
        '
        Me.nudPlaques.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudPlaques.Location = New System.Drawing.Point(288, 13)
        Me.nudPlaques.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.nudPlaques.Name = "nudPlaques"
        Me.nudPlaques.Size = New System.Drawing.Size(72, 26)
        Me.nudPlaques.TabIndex = 2
        Me.nudPlaques.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudPlaques.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'lblQuantiteEtiquettes
        '
        Me.lblQuantiteEtiquettes.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblQuantiteEtiquettes.Location = New System.Drawing.Point(8, 56)
        Me.lblQuantiteEtiquettes.Name = "lblQuantiteEtiquettes"
        Me.lblQuantiteEtiquettes.Size = New System.Drawing.Size(264, 23)
        Me.lblQuantiteEtiquettes.TabIndex = 1
        Me.lblQuantiteEtiquettes.Text = "Quantité d'étiquettes"
        Me.lblQuantiteEtiquettes.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblQuantitePlaques
        '
        Me.lblQuantitePlaques.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblQuantitePlaques.Location = New System.Drawing.Point(8, 16)
        Me.lblQuantitePlaques.Name = "lblQuantitePlaques"
        Me.lblQuantitePlaques.Size = New System.Drawing.Size(264, 23)
        Me.lblQuantitePlaques.TabIndex = 0
        Me.lblQuantitePlaques.Text = "Quantité de plaques"
        Me.lblQuantitePlaques.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'gbCodetypeXDC
        '
        Me.gbCodetypeXDC.Controls.Add(Me.txtXDC3)
        Me.gbCodetypeXDC.Controls.Add(Me.txtXDC2)
        Me.gbCodetypeXDC.Controls.Add(Me.txtXDC1)
        Me.gbCodetypeXDC.Controls.Add(Me.txtCodeLancement)
        Me.gbCodetypeXDC.Controls.Add(Me.Label2)
        Me.gbCodetypeXDC.Controls.Add(Me.lblCodeLancement)
        Me.gbCodetypeXDC.Location = New System.Drawing.Point(8, 8)
        Me.gbCodetypeXDC.Name = "gbCodetypeXDC"
        Me.gbCodetypeXDC.Size = New System.Drawing.Size(368, 88)
        Me.gbCodetypeXDC.TabIndex = 7
        Me.gbCodetypeXDC.TabStop = False
        '
        'txtXDC3
        '
        Me.txtXDC3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtXDC3.Location = New System.Drawing.Point(285, 56)
        Me.txtXDC3.MaxLength = 4
        Me.txtXDC3.Name = "txtXDC3"
        Me.txtXDC3.Size = New System.Drawing.Size(75, 26)
        Me.txtXDC3.TabIndex = 5
        '
        'txtXDC2
        '
        Me.txtXDC2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtXDC2.Location = New System.Drawing.Point(190, 56)
        Me.txtXDC2.MaxLength = 5
        Me.txtXDC2.Name = "txtXDC2"
        Me.txtXDC2.Size = New System.Drawing.Size(90, 26)
        Me.txtXDC2.TabIndex = 4
        '
        'txtXDC1
        '
        Me.txtXDC1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtXDC1.Location = New System.Drawing.Point(112, 56)
        Me.txtXDC1.MaxLength = 6
        Me.txtXDC1.Name = "txtXDC1"
        Me.txtXDC1.Size = New System.Drawing.Size(70, 26)
        Me.txtXDC1.TabIndex = 3
        '
        'txtCodeLancement
        '
        Me.txtCodeLancement.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCodeLancement.Location = New System.Drawing.Point(112, 13)
        Me.txtCodeLancement.Name = "txtCodeLancement"
        Me.txtCodeLancement.Size = New System.Drawing.Size(250, 26)
        Me.txtCodeLancement.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(8, 56)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(100, 23)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "N° XDC"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCodeLancement
        '
        Me.lblCodeLancement.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCodeLancement.Location = New System.Drawing.Point(8, 16)
        Me.lblCodeLancement.Name = "lblCodeLancement"
        Me.lblCodeLancement.Size = New System.Drawing.Size(100, 23)
        Me.lblCodeLancement.TabIndex = 0
        Me.lblCodeLancement.Text = "CODLANC"
        Me.lblCodeLancement.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tabAccessoires
        '
        Me.tabAccessoires.Controls.Add(Me.nudEtiquettesAccessoires)
        Me.tabAccessoires.Controls.Add(Me.Label7)
        Me.tabAccessoires.Controls.Add(Me.btnImpressionAccessoire)
        Me.tabAccessoires.Controls.Add(Me.txtCodeLancementAccessoire)
        Me.tabAccessoires.Controls.Add(Me.Label5)
        Me.tabAccessoires.Location = New System.Drawing.Point(4, 4)
        Me.tabAccessoires.Name = "tabAccessoires"
        Me.tabAccessoires.Size = New System.Drawing.Size(681, 402)
        Me.tabAccessoires.TabIndex = 1
        Me.tabAccessoires.Text = "Accessoires"
        '
        'nudEtiquettesAccessoires
        '
        Me.nudEtiquettesAccessoires.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudEtiquettesAccessoires.Location = New System.Drawing.Point(320, 120)
        Me.nudEtiquettesAccessoires.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.nudEtiquettesAccessoires.Name = "nudEtiquettesAccessoires"
        Me.nudEtiquettesAccessoires.Size = New System.Drawing.Size(72, 26)
        Me.nudEtiquettesAccessoires.TabIndex = 8
        Me.nudEtiquettesAccessoires.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudEtiquettesAccessoires.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(232, 120)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(72, 23)
        Me.Label7.TabIndex = 7
        Me.Label7.Text = "Quantité"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnImpressionAccessoire
        '
        Me.btnImpressionAccessoire.BackColor = System.Drawing.Color.LightBlue
        Me.btnImpressionAccessoire.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnImpressionAccessoire.Location = New System.Drawing.Point(408, 76)
        Me.btnImpressionAccessoire.Name = "btnImpressionAccessoire"
        Me.btnImpressionAccessoire.Size = New System.Drawing.Size(272, 32)
        Me.btnImpressionAccessoire.TabIndex = 6
        Me.btnImpressionAccessoire.Text = "Impression"
        Me.btnImpressionAccessoire.UseVisualStyleBackColor = False
        '
        'txtCodeLancementAccessoire
        '
        Me.txtCodeLancementAccessoire.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCodeLancementAccessoire.Location = New System.Drawing.Point(112, 79)
        Me.txtCodeLancementAccessoire.Name = "txtCodeLancementAccessoire"
        Me.txtCodeLancementAccessoire.Size = New System.Drawing.Size(280, 26)
        Me.txtCodeLancementAccessoire.TabIndex = 5
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(8, 82)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(100, 23)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "CODLANC"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmCycleZalvivo
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(689, 452)
        Me.ControlBox = False
        Me.Controls.Add(Me.MainTabControl)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Menu = Me.mnuCycleZalvivo
        Me.MinimizeBox = False
        Me.Name = "frmCycleZalvivo"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Cycle Zalvivo"
        Me.MainTabControl.ResumeLayout(False)
        Me.tabBateaux.ResumeLayout(False)
        Me.gbButtons.ResumeLayout(False)
        Me.gbMarkingLabel.ResumeLayout(False)
        CType(Me.nudDEC, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudEtiquettes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudPlaques, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbCodetypeXDC.ResumeLayout(False)
        Me.gbCodetypeXDC.PerformLayout()
        Me.tabAccessoires.ResumeLayout(False)
        Me.tabAccessoires.PerformLayout()
        CType(Me.nudEtiquettesAccessoires, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
