Partial Public Class frmUIDWizard
    Inherits System.Windows.Forms.Form

#Region "Constants for data identifiers"

    'Constants for data identifiers

#End Region

#Region "Input variables for wizards"

    '                   -- All formats --
    '                     -- Format 05 --
    '                     -- Format 06 --
    '                     -- Format DD --
    '                     -- Format 12 --

    'Private variables for dialog stuff
    '--- Data element combo boxes ---
    'Holds default data types
    'Private Globalize object

#End Region

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblDataIdentifier = New System.Windows.Forms.Label
        Me.cmbDataIdentifier = New System.Windows.Forms.ComboBox
        Me.lblDataElement1 = New System.Windows.Forms.Label
        Me.lblDataElement2 = New System.Windows.Forms.Label
        Me.lblDataElement3 = New System.Windows.Forms.Label
        Me.lblEncodedUIDString = New System.Windows.Forms.Label
        Me.txtUIDString = New System.Windows.Forms.TextBox
        Me.gbDataElements = New System.Windows.Forms.GroupBox
        Me.cmbDataElement3 = New System.Windows.Forms.ComboBox
        Me.cmbDataElement2 = New System.Windows.Forms.ComboBox
        Me.cmbDataElement1 = New System.Windows.Forms.ComboBox
        Me.cmbDataType3 = New System.Windows.Forms.ComboBox
        Me.cmbDataType2 = New System.Windows.Forms.ComboBox
        Me.cmbDataType1 = New System.Windows.Forms.ComboBox
        Me.txtDataElement3 = New System.Windows.Forms.TextBox
        Me.txtDataElement2 = New System.Windows.Forms.TextBox
        Me.txtDataElement1 = New System.Windows.Forms.TextBox
        Me.btnGenerateUIDString = New System.Windows.Forms.Button
        Me.btnOk = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.lblFormat = New System.Windows.Forms.Label
        Me.cmbFormat = New System.Windows.Forms.ComboBox
        Me.btnCustomIdConfig = New System.Windows.Forms.Button
        Me.gbDataElements.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblDataIdentifier
        '
        Me.lblDataIdentifier.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDataIdentifier.Location = New System.Drawing.Point(11, 40)
        Me.lblDataIdentifier.Name = "lblDataIdentifier"
        Me.lblDataIdentifier.Size = New System.Drawing.Size(199, 18)
        Me.lblDataIdentifier.TabIndex = 0
        Me.lblDataIdentifier.Text = "Data Identifier"
        Me.lblDataIdentifier.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbDataIdentifier
        '
        Me.cmbDataIdentifier.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDataIdentifier.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbDataIdentifier.Location = New System.Drawing.Point(212, 35)
        Me.cmbDataIdentifier.MaxDropDownItems = 20
        Me.cmbDataIdentifier.Name = "cmbDataIdentifier"
        Me.cmbDataIdentifier.Size = New System.Drawing.Size(270, 28)
        Me.cmbDataIdentifier.TabIndex = 1
        '
        'lblDataElement1
        '
        Me.lblDataElement1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDataElement1.ForeColor = System.Drawing.Color.DarkRed
        Me.lblDataElement1.Location = New System.Drawing.Point(8, 30)
        Me.lblDataElement1.Name = "lblDataElement1"
        Me.lblDataElement1.Size = New System.Drawing.Size(200, 17)
        Me.lblDataElement1.TabIndex = 2
        Me.lblDataElement1.Text = "Data Element 1"
        Me.lblDataElement1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblDataElement2
        '
        Me.lblDataElement2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDataElement2.ForeColor = System.Drawing.Color.DarkRed
        Me.lblDataElement2.Location = New System.Drawing.Point(8, 61)
        Me.lblDataElement2.Name = "lblDataElement2"
        Me.lblDataElement2.Size = New System.Drawing.Size(200, 17)
        Me.lblDataElement2.TabIndex = 3
        Me.lblDataElement2.Text = "Data Element 2"
        Me.lblDataElement2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblDataElement3
        '
        Me.lblDataElement3.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDataElement3.ForeColor = System.Drawing.Color.DarkRed
        Me.lblDataElement3.Location = New System.Drawing.Point(8, 93)
        Me.lblDataElement3.Name = "lblDataElement3"
        Me.lblDataElement3.Size = New System.Drawing.Size(200, 17)
        Me.lblDataElement3.TabIndex = 4
        Me.lblDataElement3.Text = "Data Element 3"
        Me.lblDataElement3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblEncodedUIDString
        '
        Me.lblEncodedUIDString.Font = New System.Drawing.Font("Arial", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEncodedUIDString.Location = New System.Drawing.Point(8, 242)
        Me.lblEncodedUIDString.Name = "lblEncodedUIDString"
        Me.lblEncodedUIDString.Size = New System.Drawing.Size(674, 18)
        Me.lblEncodedUIDString.TabIndex = 8
        Me.lblEncodedUIDString.Text = "Encoded UID string"
        Me.lblEncodedUIDString.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtUIDString
        '
        Me.txtUIDString.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUIDString.Location = New System.Drawing.Point(8, 264)
        Me.txtUIDString.Multiline = True
        Me.txtUIDString.Name = "txtUIDString"
        Me.txtUIDString.ReadOnly = True
        Me.txtUIDString.Size = New System.Drawing.Size(674, 32)
        Me.txtUIDString.TabIndex = 5
        Me.txtUIDString.TabStop = False
        Me.txtUIDString.WordWrap = False
        '
        'gbDataElements
        '
        Me.gbDataElements.Controls.Add(Me.cmbDataElement3)
        Me.gbDataElements.Controls.Add(Me.cmbDataElement2)
        Me.gbDataElements.Controls.Add(Me.cmbDataElement1)
        Me.gbDataElements.Controls.Add(Me.cmbDataType3)
        Me.gbDataElements.Controls.Add(Me.cmbDataType2)
        Me.gbDataElements.Controls.Add(Me.cmbDataType1)
        Me.gbDataElements.Controls.Add(Me.txtDataElement3)
        Me.gbDataElements.Controls.Add(Me.txtDataElement2)
        Me.gbDataElements.Controls.Add(Me.txtDataElement1)
        Me.gbDataElements.Controls.Add(Me.lblDataElement2)
        Me.gbDataElements.Controls.Add(Me.lblDataElement3)
        Me.gbDataElements.Controls.Add(Me.lblDataElement1)
        Me.gbDataElements.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbDataElements.Location = New System.Drawing.Point(8, 72)
        Me.gbDataElements.Name = "gbDataElements"
        Me.gbDataElements.Size = New System.Drawing.Size(674, 120)
        Me.gbDataElements.TabIndex = 10
        Me.gbDataElements.TabStop = False
        Me.gbDataElements.Text = "Data Elements"
        '
        'cmbDataElement3
        '
        Me.cmbDataElement3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDataElement3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbDataElement3.Location = New System.Drawing.Point(412, 88)
        Me.cmbDataElement3.MaxDropDownItems = 20
        Me.cmbDataElement3.Name = "cmbDataElement3"
        Me.cmbDataElement3.Size = New System.Drawing.Size(150, 28)
        Me.cmbDataElement3.TabIndex = 7
        Me.cmbDataElement3.Visible = False
        '
        'cmbDataElement2
        '
        Me.cmbDataElement2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDataElement2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbDataElement2.Location = New System.Drawing.Point(412, 56)
        Me.cmbDataElement2.MaxDropDownItems = 20
        Me.cmbDataElement2.Name = "cmbDataElement2"
        Me.cmbDataElement2.Size = New System.Drawing.Size(150, 28)
        Me.cmbDataElement2.TabIndex = 4
        Me.cmbDataElement2.Visible = False
        '
        'cmbDataElement1
        '
        Me.cmbDataElement1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDataElement1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbDataElement1.Location = New System.Drawing.Point(411, 24)
        Me.cmbDataElement1.MaxDropDownItems = 20
        Me.cmbDataElement1.Name = "cmbDataElement1"
        Me.cmbDataElement1.Size = New System.Drawing.Size(150, 28)
        Me.cmbDataElement1.TabIndex = 1
        Me.cmbDataElement1.Visible = False
        '
        'cmbDataType3
        '
        Me.cmbDataType3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDataType3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbDataType3.Location = New System.Drawing.Point(222, 87)
        Me.cmbDataType3.MaxDropDownItems = 20
        Me.cmbDataType3.Name = "cmbDataType3"
        Me.cmbDataType3.Size = New System.Drawing.Size(175, 28)
        Me.cmbDataType3.TabIndex = 6
        '
        'cmbDataType2
        '
        Me.cmbDataType2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDataType2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbDataType2.Location = New System.Drawing.Point(222, 55)
        Me.cmbDataType2.MaxDropDownItems = 20
        Me.cmbDataType2.Name = "cmbDataType2"
        Me.cmbDataType2.Size = New System.Drawing.Size(175, 28)
        Me.cmbDataType2.TabIndex = 3
        '
        'cmbDataType1
        '
        Me.cmbDataType1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDataType1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbDataType1.Location = New System.Drawing.Point(222, 24)
        Me.cmbDataType1.MaxDropDownItems = 20
        Me.cmbDataType1.Name = "cmbDataType1"
        Me.cmbDataType1.Size = New System.Drawing.Size(175, 28)
        Me.cmbDataType1.TabIndex = 0
        '
        'txtDataElement3
        '
        Me.txtDataElement3.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDataElement3.Location = New System.Drawing.Point(412, 88)
        Me.txtDataElement3.Name = "txtDataElement3"
        Me.txtDataElement3.Size = New System.Drawing.Size(256, 26)
        Me.txtDataElement3.TabIndex = 8
        '
        'txtDataElement2
        '
        Me.txtDataElement2.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDataElement2.Location = New System.Drawing.Point(412, 56)
        Me.txtDataElement2.Name = "txtDataElement2"
        Me.txtDataElement2.Size = New System.Drawing.Size(256, 26)
        Me.txtDataElement2.TabIndex = 5
        '
        'txtDataElement1
        '
        Me.txtDataElement1.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDataElement1.Location = New System.Drawing.Point(412, 25)
        Me.txtDataElement1.Name = "txtDataElement1"
        Me.txtDataElement1.Size = New System.Drawing.Size(256, 26)
        Me.txtDataElement1.TabIndex = 2
        '
        'btnGenerateUIDString
        '
        Me.btnGenerateUIDString.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.btnGenerateUIDString.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnGenerateUIDString.ForeColor = System.Drawing.Color.White
        Me.btnGenerateUIDString.Location = New System.Drawing.Point(97, 202)
        Me.btnGenerateUIDString.Name = "btnGenerateUIDString"
        Me.btnGenerateUIDString.Size = New System.Drawing.Size(500, 33)
        Me.btnGenerateUIDString.TabIndex = 2
        Me.btnGenerateUIDString.Text = "Generate UID String"
        Me.btnGenerateUIDString.UseVisualStyleBackColor = False
        '
        'btnOk
        '
        Me.btnOk.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.btnOk.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOk.ForeColor = System.Drawing.Color.White
        Me.btnOk.Location = New System.Drawing.Point(476, 298)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(100, 33)
        Me.btnOk.TabIndex = 3
        Me.btnOk.Text = "OK"
        Me.btnOk.UseVisualStyleBackColor = False
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.btnCancel.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.ForeColor = System.Drawing.Color.White
        Me.btnCancel.Location = New System.Drawing.Point(582, 298)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(100, 33)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'lblFormat
        '
        Me.lblFormat.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFormat.Location = New System.Drawing.Point(108, 8)
        Me.lblFormat.Name = "lblFormat"
        Me.lblFormat.Size = New System.Drawing.Size(183, 18)
        Me.lblFormat.TabIndex = 13
        Me.lblFormat.Text = "Format"
        Me.lblFormat.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbFormat
        '
        Me.cmbFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFormat.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbFormat.Items.AddRange(New Object() {"05", "06", "DD", "12"})
        Me.cmbFormat.Location = New System.Drawing.Point(297, 3)
        Me.cmbFormat.MaxDropDownItems = 3
        Me.cmbFormat.Name = "cmbFormat"
        Me.cmbFormat.Size = New System.Drawing.Size(100, 28)
        Me.cmbFormat.TabIndex = 0
        '
        'btnCustomIdConfig
        '
        Me.btnCustomIdConfig.AccessibleName = ""
        Me.btnCustomIdConfig.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCustomIdConfig.Location = New System.Drawing.Point(488, 8)
        Me.btnCustomIdConfig.Name = "btnCustomIdConfig"
        Me.btnCustomIdConfig.Size = New System.Drawing.Size(198, 55)
        Me.btnCustomIdConfig.TabIndex = 14
        Me.btnCustomIdConfig.Text = "'Custom' identifiers configuration"
        Me.btnCustomIdConfig.UseVisualStyleBackColor = True
        '
        'frmUIDWizard
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(694, 334)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnCustomIdConfig)
        Me.Controls.Add(Me.lblFormat)
        Me.Controls.Add(Me.cmbFormat)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.btnGenerateUIDString)
        Me.Controls.Add(Me.gbDataElements)
        Me.Controls.Add(Me.txtUIDString)
        Me.Controls.Add(Me.lblEncodedUIDString)
        Me.Controls.Add(Me.lblDataIdentifier)
        Me.Controls.Add(Me.cmbDataIdentifier)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmUIDWizard"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "UID"
        Me.TopMost = True
        Me.gbDataElements.ResumeLayout(False)
        Me.gbDataElements.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    ''' <summary>
    ''' Globalizer has to be assigned before the form loads, because Load calls GetString on it
    ''' straight away and throws if it is Nothing. The data type lists hold 12 entries, and "Marking
    ''' Data" stays untranslated.
    ''' </summary>
    Private Sub frmUIDWizard_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Populate data element (data type) combo boxes
        strDataTypes = New String() {Globalizer.GetString("btnKeyboardData"), _
                                     Globalizer.GetString("btnCCUVariable"), _
                                     Globalizer.GetString("btnCCUCounter"), _
                                     Globalizer.GetString("btnFileVariable"), _
                                     Globalizer.GetString("btnFileCounter"), _
                                     Globalizer.GetString("btnShift"), _
                                     Globalizer.GetString("btnDateTimeCode"), _
                                     Globalizer.GetString("btnDateTime"), _
                                     Globalizer.GetString("btnDatabase"), _
                                     Globalizer.GetString("btnProduction"), _
                                     "Marking Data", _
                                     Globalizer.GetString("btnMachine")}

        'Put .Net controls on interface
        cmbDataType1.Items.AddRange(strDataTypes)
        ' This shows all 12 entries without a scroll bar, overriding the designer value of 20. The
        ' items must already be added, since SelectedIndex = 0 on an empty list throws.
        cmbDataType1.MaxDropDownItems = strDataTypes.Length
        ' Index 0 is the keyboard data entry, so every element row starts with that type. Setting
        ' SelectedIndex raises SelectedIndexChanged, so any handler for this box runs here, inside
        ' Load, before the format identifier arrays further down are filled and before cmbFormat
        ' has a selection.
        cmbDataType1.SelectedIndex = 0
        ' Each type box gets the same strDataTypes entries in its own Items collection, so
        ' choosing a type in one box leaves the others unchanged. The three blocks must stay in
        ' step if an entry is added or reordered, because index 0 is the default in all of them.
        cmbDataType2.Items.AddRange(strDataTypes)
        ' Keeps the second box's drop-down at the full 12 rows, matching the first box.
        cmbDataType2.MaxDropDownItems = strDataTypes.Length
        ' Again index 0, the keyboard data entry, with the same early SelectedIndexChanged as the
        ' first box.
        cmbDataType2.SelectedIndex = 0
        ' The third element gets the identical list and default, so all three rows open in the
        ' same state.
        cmbDataType3.Items.AddRange(strDataTypes)
        cmbDataType3.MaxDropDownItems = strDataTypes.Length
        cmbDataType3.SelectedIndex = 0

        'Populate data identifiers arrays
        'Format05
        Format05DI = New String() {DI_8002, DI_8003, DI_8004, DI_0121, CUSTOM1, CUSTOM12, CUSTOM123}
        'Format06
        Format06DI = New String() {DI_1B, DI_5B, "I", DI_18S, DI_22S, DI_25S, DI_3V1PS, DI_12V1PS, DI_12VS, DI_17V1PS, DI_17VS, DI_18V1PS, CUSTOM1, CUSTOM12, CUSTOM123}
        'FormatDD
        FormatDDDI = New String() {DI_CAGPNOSEQ, DI_CAGSER, DI_CAGUCN, DI_DUNPNOSEQ, DI_DUNSER, DI_DUNUCN, DI_MFRPNOSEQ, DI_MFRPNRSER, DI_MFRSER, DI_SPLPNOSEQ, DI_SPLUCN, DI_EUCPNOSEQ, DI_EUCSER, DI_EUCUCN, DI_UID, DI_USN, DI_PNR, DI_USNPNR, DI_UST, CUSTOM1, CUSTOM12, CUSTOM123}
        'Format 12
        Format12DI = FormatDDDI
        'Select the first format by default
        cmbFormat.SelectedIndex = 0

        'Set focus on 1st data element
        Me.ActiveControl = txtDataElement1
    End Sub

    ''' <summary>
    ''' Like Load, this needs Globalizer to be assigned first.
    ''' </summary>
    Private Sub SetInterfaceLanguage()
        ' The form itself is the argument, so the controls it works on must already exist, and
        ' InitializeComponent is what creates them.
        Globalizer.Globalize(Me)
    End Sub

End Class
