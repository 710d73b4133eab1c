Imports CommonStructure

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmODBCHistory
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents gbSelectingFieldsUsedAsHistory As System.Windows.Forms.GroupBox
    Friend WithEvents lblPrimaryFieldUsedForProduction As System.Windows.Forms.Label
    Friend WithEvents gbDataSourceUsedByProduction As System.Windows.Forms.GroupBox
    Friend WithEvents lblTable As System.Windows.Forms.Label
    Friend WithEvents lblDatabase As System.Windows.Forms.Label
    Friend WithEvents cmbMarkingNumberCurrentCycle As System.Windows.Forms.ComboBox
    Friend WithEvents cmbFilenameMarkedFile As System.Windows.Forms.ComboBox
    Friend WithEvents cmbDateTimeMarking As System.Windows.Forms.ComboBox
    Friend WithEvents chkDateTimeMarking As System.Windows.Forms.CheckBox
    Friend WithEvents chkFilenameMarkedFile As System.Windows.Forms.CheckBox
    Friend WithEvents chkMarkingNumberCurrentCycle As System.Windows.Forms.CheckBox
    Friend WithEvents txtDatabase As System.Windows.Forms.TextBox
    Friend WithEvents txtTable As System.Windows.Forms.TextBox
    Friend WithEvents txtMask As System.Windows.Forms.TextBox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOk = New System.Windows.Forms.Button
        Me.gbSelectingFieldsUsedAsHistory = New System.Windows.Forms.GroupBox
        Me.chkMarkingNumberCurrentCycle = New System.Windows.Forms.CheckBox
        Me.chkFilenameMarkedFile = New System.Windows.Forms.CheckBox
        Me.chkDateTimeMarking = New System.Windows.Forms.CheckBox
        Me.cmbMarkingNumberCurrentCycle = New System.Windows.Forms.ComboBox
        Me.cmbFilenameMarkedFile = New System.Windows.Forms.ComboBox
        Me.cmbDateTimeMarking = New System.Windows.Forms.ComboBox
        Me.lblPrimaryFieldUsedForProduction = New System.Windows.Forms.Label
        Me.txtMask = New System.Windows.Forms.TextBox
        Me.gbDataSourceUsedByProduction = New System.Windows.Forms.GroupBox
        Me.txtTable = New System.Windows.Forms.TextBox
        Me.txtDatabase = New System.Windows.Forms.TextBox
        Me.lblTable = New System.Windows.Forms.Label
        Me.lblDatabase = New System.Windows.Forms.Label
        Me.gbSelectingFieldsUsedAsHistory.SuspendLayout()
        Me.gbDataSourceUsedByProduction.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(9, Byte), Integer), CType(CType(173, Byte), Integer), CType(CType(20, Byte), Integer))
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(464, 264)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(120, 40)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'btnOk
        '
        Me.btnOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnOk.BackColor = System.Drawing.Color.FromArgb(CType(CType(9, Byte), Integer), CType(CType(173, Byte), Integer), CType(CType(20, Byte), Integer))
        Me.btnOk.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnOk.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOk.Location = New System.Drawing.Point(338, 264)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(120, 40)
        Me.btnOk.TabIndex = 2
        Me.btnOk.Text = "OK"
        Me.btnOk.UseVisualStyleBackColor = False
        '
        'gbSelectingFieldsUsedAsHistory
        '
        Me.gbSelectingFieldsUsedAsHistory.Controls.Add(Me.chkMarkingNumberCurrentCycle)
        Me.gbSelectingFieldsUsedAsHistory.Controls.Add(Me.chkFilenameMarkedFile)
        Me.gbSelectingFieldsUsedAsHistory.Controls.Add(Me.chkDateTimeMarking)
        Me.gbSelectingFieldsUsedAsHistory.Controls.Add(Me.cmbMarkingNumberCurrentCycle)
        Me.gbSelectingFieldsUsedAsHistory.Controls.Add(Me.cmbFilenameMarkedFile)
        Me.gbSelectingFieldsUsedAsHistory.Controls.Add(Me.cmbDateTimeMarking)
        Me.gbSelectingFieldsUsedAsHistory.Controls.Add(Me.lblPrimaryFieldUsedForProduction)
        Me.gbSelectingFieldsUsedAsHistory.Controls.Add(Me.txtMask)
        Me.gbSelectingFieldsUsedAsHistory.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbSelectingFieldsUsedAsHistory.Location = New System.Drawing.Point(8, 104)
        Me.gbSelectingFieldsUsedAsHistory.Name = "gbSelectingFieldsUsedAsHistory"
        Me.gbSelectingFieldsUsedAsHistory.Size = New System.Drawing.Size(576, 152)
        Me.gbSelectingFieldsUsedAsHistory.TabIndex = 4
        Me.gbSelectingFieldsUsedAsHistory.TabStop = False
        Me.gbSelectingFieldsUsedAsHistory.Text = "Selecting the fields used as history"
        '
        'chkMarkingNumberCurrentCycle
        '
        Me.chkMarkingNumberCurrentCycle.AutoSize = True
        Me.chkMarkingNumberCurrentCycle.Location = New System.Drawing.Point(8, 120)
        Me.chkMarkingNumberCurrentCycle.Name = "chkMarkingNumberCurrentCycle"
        Me.chkMarkingNumberCurrentCycle.Size = New System.Drawing.Size(215, 20)
        Me.chkMarkingNumberCurrentCycle.TabIndex = 12
        Me.chkMarkingNumberCurrentCycle.Text = "Marking number of current cycle"
        Me.chkMarkingNumberCurrentCycle.Visible = False
        '
        'chkFilenameMarkedFile
        '
        Me.chkFilenameMarkedFile.AutoSize = True
        Me.chkFilenameMarkedFile.Location = New System.Drawing.Point(8, 88)
        Me.chkFilenameMarkedFile.Name = "chkFilenameMarkedFile"
        Me.chkFilenameMarkedFile.Size = New System.Drawing.Size(166, 20)
        Me.chkFilenameMarkedFile.TabIndex = 11
        Me.chkFilenameMarkedFile.Text = "Filename of marked file"
        Me.chkFilenameMarkedFile.Visible = False
        '
        'chkDateTimeMarking
        '
        Me.chkDateTimeMarking.AutoSize = True
        Me.chkDateTimeMarking.Location = New System.Drawing.Point(8, 56)
        Me.chkDateTimeMarking.Name = "chkDateTimeMarking"
        Me.chkDateTimeMarking.Size = New System.Drawing.Size(175, 20)
        Me.chkDateTimeMarking.TabIndex = 10
        Me.chkDateTimeMarking.Text = "Date and time of marking"
        '
        'cmbMarkingNumberCurrentCycle
        '
        Me.cmbMarkingNumberCurrentCycle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMarkingNumberCurrentCycle.Location = New System.Drawing.Point(344, 120)
        Me.cmbMarkingNumberCurrentCycle.Name = "cmbMarkingNumberCurrentCycle"
        Me.cmbMarkingNumberCurrentCycle.Size = New System.Drawing.Size(224, 24)
        Me.cmbMarkingNumberCurrentCycle.TabIndex = 9
        Me.cmbMarkingNumberCurrentCycle.Visible = False
        '
        'cmbFilenameMarkedFile
        '
        Me.cmbFilenameMarkedFile.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFilenameMarkedFile.Location = New System.Drawing.Point(344, 88)
        Me.cmbFilenameMarkedFile.Name = "cmbFilenameMarkedFile"
        Me.cmbFilenameMarkedFile.Size = New System.Drawing.Size(224, 24)
        Me.cmbFilenameMarkedFile.TabIndex = 8
        Me.cmbFilenameMarkedFile.Visible = False
        '
        'cmbDateTimeMarking
        '
        Me.cmbDateTimeMarking.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDateTimeMarking.Location = New System.Drawing.Point(344, 56)
        Me.cmbDateTimeMarking.Name = "cmbDateTimeMarking"
        Me.cmbDateTimeMarking.Size = New System.Drawing.Size(224, 24)
        Me.cmbDateTimeMarking.TabIndex = 7
        '
        'lblPrimaryFieldUsedForProduction
        '
        Me.lblPrimaryFieldUsedForProduction.Location = New System.Drawing.Point(8, 24)
        Me.lblPrimaryFieldUsedForProduction.Name = "lblPrimaryFieldUsedForProduction"
        Me.lblPrimaryFieldUsedForProduction.Size = New System.Drawing.Size(328, 23)
        Me.lblPrimaryFieldUsedForProduction.TabIndex = 1
        Me.lblPrimaryFieldUsedForProduction.Text = "Primary field used for production"
        Me.lblPrimaryFieldUsedForProduction.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtMask
        '
        Me.txtMask.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMask.Location = New System.Drawing.Point(344, 24)
        Me.txtMask.Name = "txtMask"
        Me.txtMask.ReadOnly = True
        Me.txtMask.Size = New System.Drawing.Size(224, 22)
        Me.txtMask.TabIndex = 5
        '
        'gbDataSourceUsedByProduction
        '
        Me.gbDataSourceUsedByProduction.Controls.Add(Me.txtTable)
        Me.gbDataSourceUsedByProduction.Controls.Add(Me.txtDatabase)
        Me.gbDataSourceUsedByProduction.Controls.Add(Me.lblTable)
        Me.gbDataSourceUsedByProduction.Controls.Add(Me.lblDatabase)
        Me.gbDataSourceUsedByProduction.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbDataSourceUsedByProduction.Location = New System.Drawing.Point(8, 8)
        Me.gbDataSourceUsedByProduction.Name = "gbDataSourceUsedByProduction"
        Me.gbDataSourceUsedByProduction.Size = New System.Drawing.Size(576, 88)
        Me.gbDataSourceUsedByProduction.TabIndex = 3
        Me.gbDataSourceUsedByProduction.TabStop = False
        Me.gbDataSourceUsedByProduction.Text = "Data source used by production"
        '
        'txtTable
        '
        Me.txtTable.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTable.Location = New System.Drawing.Point(128, 56)
        Me.txtTable.Name = "txtTable"
        Me.txtTable.ReadOnly = True
        Me.txtTable.Size = New System.Drawing.Size(440, 22)
        Me.txtTable.TabIndex = 4
        '
        'txtDatabase
        '
        Me.txtDatabase.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDatabase.Location = New System.Drawing.Point(128, 24)
        Me.txtDatabase.Name = "txtDatabase"
        Me.txtDatabase.ReadOnly = True
        Me.txtDatabase.Size = New System.Drawing.Size(440, 22)
        Me.txtDatabase.TabIndex = 3
        '
        'lblTable
        '
        Me.lblTable.Location = New System.Drawing.Point(8, 56)
        Me.lblTable.Name = "lblTable"
        Me.lblTable.Size = New System.Drawing.Size(112, 23)
        Me.lblTable.TabIndex = 2
        Me.lblTable.Text = "Table"
        Me.lblTable.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblDatabase
        '
        Me.lblDatabase.Location = New System.Drawing.Point(8, 24)
        Me.lblDatabase.Name = "lblDatabase"
        Me.lblDatabase.Size = New System.Drawing.Size(112, 23)
        Me.lblDatabase.TabIndex = 1
        Me.lblDatabase.Text = "Database"
        Me.lblDatabase.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'frmODBCHistory
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(175, Byte), Integer), CType(CType(175, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(590, 312)
        Me.ControlBox = False
        Me.Controls.Add(Me.gbSelectingFieldsUsedAsHistory)
        Me.Controls.Add(Me.gbDataSourceUsedByProduction)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmODBCHistory"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "ODBC History"
        Me.gbSelectingFieldsUsedAsHistory.ResumeLayout(False)
        Me.gbSelectingFieldsUsedAsHistory.PerformLayout()
        Me.gbDataSourceUsedByProduction.ResumeLayout(False)
        Me.gbDataSourceUsedByProduction.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
