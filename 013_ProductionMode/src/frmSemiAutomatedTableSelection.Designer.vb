<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSemiAutomatedTableSelection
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
    Friend WithEvents gbDataSourceUsedByProduction As System.Windows.Forms.GroupBox
    Friend WithEvents gbTableUsedInSemiAutomatedProduction As System.Windows.Forms.GroupBox
    Friend WithEvents lblDatabase As System.Windows.Forms.Label
    Friend WithEvents lblSelectedTable As System.Windows.Forms.Label
    Friend WithEvents lblDatabasePath As System.Windows.Forms.Label
    Friend WithEvents lblSelectedTableName As System.Windows.Forms.Label
    Friend WithEvents rdbUseSameTableThanAutomatedProduction As System.Windows.Forms.RadioButton
    Friend WithEvents rdbUseSpecificTableInSemiAutomatedProduction As System.Windows.Forms.RadioButton
    Friend WithEvents cmbTables As System.Windows.Forms.ComboBox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOk = New System.Windows.Forms.Button
        Me.gbDataSourceUsedByProduction = New System.Windows.Forms.GroupBox
        Me.lblSelectedTableName = New System.Windows.Forms.Label
        Me.lblDatabasePath = New System.Windows.Forms.Label
        Me.lblSelectedTable = New System.Windows.Forms.Label
        Me.lblDatabase = New System.Windows.Forms.Label
        Me.gbTableUsedInSemiAutomatedProduction = New System.Windows.Forms.GroupBox
        Me.cmbTables = New System.Windows.Forms.ComboBox
        Me.rdbUseSpecificTableInSemiAutomatedProduction = New System.Windows.Forms.RadioButton
        Me.rdbUseSameTableThanAutomatedProduction = New System.Windows.Forms.RadioButton
        Me.gbDataSourceUsedByProduction.SuspendLayout()
        Me.gbTableUsedInSemiAutomatedProduction.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(9, Byte), Integer), CType(CType(173, Byte), Integer), CType(CType(20, Byte), Integer))
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(383, 208)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(100, 32)
        Me.btnCancel.TabIndex = 8
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'btnOk
        '
        Me.btnOk.BackColor = System.Drawing.Color.FromArgb(CType(CType(9, Byte), Integer), CType(CType(173, Byte), Integer), CType(CType(20, Byte), Integer))
        Me.btnOk.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnOk.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOk.Location = New System.Drawing.Point(277, 208)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(100, 32)
        Me.btnOk.TabIndex = 9
        Me.btnOk.Text = "OK"
        Me.btnOk.UseVisualStyleBackColor = False
        '
        'gbDataSourceUsedByProduction
        '
        Me.gbDataSourceUsedByProduction.Controls.Add(Me.lblSelectedTableName)
        Me.gbDataSourceUsedByProduction.Controls.Add(Me.lblDatabasePath)
        Me.gbDataSourceUsedByProduction.Controls.Add(Me.lblSelectedTable)
        Me.gbDataSourceUsedByProduction.Controls.Add(Me.lblDatabase)
        Me.gbDataSourceUsedByProduction.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbDataSourceUsedByProduction.Location = New System.Drawing.Point(8, 8)
        Me.gbDataSourceUsedByProduction.Name = "gbDataSourceUsedByProduction"
        Me.gbDataSourceUsedByProduction.Size = New System.Drawing.Size(475, 80)
        Me.gbDataSourceUsedByProduction.TabIndex = 10
        Me.gbDataSourceUsedByProduction.TabStop = False
        Me.gbDataSourceUsedByProduction.Text = "Data source used by production"
        '
        'lblSelectedTableName
        '
        Me.lblSelectedTableName.AutoSize = True
        Me.lblSelectedTableName.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSelectedTableName.Location = New System.Drawing.Point(168, 50)
        Me.lblSelectedTableName.Name = "lblSelectedTableName"
        Me.lblSelectedTableName.Size = New System.Drawing.Size(78, 16)
        Me.lblSelectedTableName.TabIndex = 3
        Me.lblSelectedTableName.Text = "xxxxxxxxxx"
        Me.lblSelectedTableName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDatabasePath
        '
        Me.lblDatabasePath.AutoSize = True
        Me.lblDatabasePath.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDatabasePath.Location = New System.Drawing.Point(168, 24)
        Me.lblDatabasePath.Name = "lblDatabasePath"
        Me.lblDatabasePath.Size = New System.Drawing.Size(54, 16)
        Me.lblDatabasePath.TabIndex = 2
        Me.lblDatabasePath.Text = "xxxxxx."
        Me.lblDatabasePath.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSelectedTable
        '
        Me.lblSelectedTable.Location = New System.Drawing.Point(8, 50)
        Me.lblSelectedTable.Name = "lblSelectedTable"
        Me.lblSelectedTable.Size = New System.Drawing.Size(152, 23)
        Me.lblSelectedTable.TabIndex = 1
        Me.lblSelectedTable.Text = "Selected table"
        Me.lblSelectedTable.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblDatabase
        '
        Me.lblDatabase.Location = New System.Drawing.Point(8, 24)
        Me.lblDatabase.Name = "lblDatabase"
        Me.lblDatabase.Size = New System.Drawing.Size(152, 23)
        Me.lblDatabase.TabIndex = 0
        Me.lblDatabase.Text = "Database"
        Me.lblDatabase.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'gbTableUsedInSemiAutomatedProduction
        '
        Me.gbTableUsedInSemiAutomatedProduction.Controls.Add(Me.cmbTables)
        Me.gbTableUsedInSemiAutomatedProduction.Controls.Add(Me.rdbUseSpecificTableInSemiAutomatedProduction)
        Me.gbTableUsedInSemiAutomatedProduction.Controls.Add(Me.rdbUseSameTableThanAutomatedProduction)
        Me.gbTableUsedInSemiAutomatedProduction.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbTableUsedInSemiAutomatedProduction.Location = New System.Drawing.Point(8, 96)
        Me.gbTableUsedInSemiAutomatedProduction.Name = "gbTableUsedInSemiAutomatedProduction"
        Me.gbTableUsedInSemiAutomatedProduction.Size = New System.Drawing.Size(475, 104)
        Me.gbTableUsedInSemiAutomatedProduction.TabIndex = 11
        Me.gbTableUsedInSemiAutomatedProduction.TabStop = False
        Me.gbTableUsedInSemiAutomatedProduction.Text = "Table used in semi automated production"
        '
        'cmbTables
        '
        Me.cmbTables.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTables.Location = New System.Drawing.Point(56, 72)
        Me.cmbTables.Name = "cmbTables"
        Me.cmbTables.Size = New System.Drawing.Size(200, 24)
        Me.cmbTables.TabIndex = 2
        '
        'rdbUseSpecificTableInSemiAutomatedProduction
        '
        Me.rdbUseSpecificTableInSemiAutomatedProduction.Location = New System.Drawing.Point(8, 48)
        Me.rdbUseSpecificTableInSemiAutomatedProduction.Name = "rdbUseSpecificTableInSemiAutomatedProduction"
        Me.rdbUseSpecificTableInSemiAutomatedProduction.Size = New System.Drawing.Size(464, 24)
        Me.rdbUseSpecificTableInSemiAutomatedProduction.TabIndex = 1
        Me.rdbUseSpecificTableInSemiAutomatedProduction.Text = "Use a specific table in semi-automated production"
        '
        'rdbUseSameTableThanAutomatedProduction
        '
        Me.rdbUseSameTableThanAutomatedProduction.Checked = True
        Me.rdbUseSameTableThanAutomatedProduction.Location = New System.Drawing.Point(8, 24)
        Me.rdbUseSameTableThanAutomatedProduction.Name = "rdbUseSameTableThanAutomatedProduction"
        Me.rdbUseSameTableThanAutomatedProduction.Size = New System.Drawing.Size(464, 24)
        Me.rdbUseSameTableThanAutomatedProduction.TabIndex = 0
        Me.rdbUseSameTableThanAutomatedProduction.TabStop = True
        Me.rdbUseSameTableThanAutomatedProduction.Text = "Use the same table as the one in automated production"
        '
        'frmSemiAutomatedTableSelection
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(175, Byte), Integer), CType(CType(175, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(490, 248)
        Me.ControlBox = False
        Me.Controls.Add(Me.gbTableUsedInSemiAutomatedProduction)
        Me.Controls.Add(Me.gbDataSourceUsedByProduction)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSemiAutomatedTableSelection"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Table used in semi-automated production"
        Me.gbDataSourceUsedByProduction.ResumeLayout(False)
        Me.gbDataSourceUsedByProduction.PerformLayout()
        Me.gbTableUsedInSemiAutomatedProduction.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
