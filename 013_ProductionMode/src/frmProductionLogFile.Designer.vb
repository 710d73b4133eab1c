<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmProductionLogFile
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents gbCurrentLogFileType As System.Windows.Forms.GroupBox
    Friend WithEvents rdbNoLogFile As System.Windows.Forms.RadioButton
    Friend WithEvents pctASCII As System.Windows.Forms.PictureBox
    Friend WithEvents pctExcel As System.Windows.Forms.PictureBox
    Friend WithEvents gbDataToSave As System.Windows.Forms.GroupBox
    Friend WithEvents chkDateTime As System.Windows.Forms.CheckBox
    Friend WithEvents chkFilename As System.Windows.Forms.CheckBox
    Friend WithEvents chkNumberMarksPerCycle As System.Windows.Forms.CheckBox
    Friend WithEvents chkMarkingNumberCurrentCycle As System.Windows.Forms.CheckBox
    Friend WithEvents chkContents As System.Windows.Forms.CheckBox
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents rdbLogExcel As System.Windows.Forms.RadioButton
    Friend WithEvents rdbLogASCII As System.Windows.Forms.RadioButton

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.gbCurrentLogFileType = New System.Windows.Forms.GroupBox
        Me.rdbLogExcel = New System.Windows.Forms.RadioButton
        Me.rdbLogASCII = New System.Windows.Forms.RadioButton
        Me.pctExcel = New System.Windows.Forms.PictureBox
        Me.pctASCII = New System.Windows.Forms.PictureBox
        Me.rdbNoLogFile = New System.Windows.Forms.RadioButton
        Me.gbDataToSave = New System.Windows.Forms.GroupBox
        Me.chkContents = New System.Windows.Forms.CheckBox
        Me.chkMarkingNumberCurrentCycle = New System.Windows.Forms.CheckBox
        Me.chkNumberMarksPerCycle = New System.Windows.Forms.CheckBox
        Me.chkFilename = New System.Windows.Forms.CheckBox
        Me.chkDateTime = New System.Windows.Forms.CheckBox
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOk = New System.Windows.Forms.Button
        Me.gbCurrentLogFileType.SuspendLayout()
        CType(Me.pctExcel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctASCII, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbDataToSave.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbCurrentLogFileType
        '
        Me.gbCurrentLogFileType.Controls.Add(Me.rdbLogExcel)
        Me.gbCurrentLogFileType.Controls.Add(Me.rdbLogASCII)
        Me.gbCurrentLogFileType.Controls.Add(Me.pctExcel)
        Me.gbCurrentLogFileType.Controls.Add(Me.pctASCII)
        Me.gbCurrentLogFileType.Controls.Add(Me.rdbNoLogFile)
        Me.gbCurrentLogFileType.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbCurrentLogFileType.Location = New System.Drawing.Point(8, 8)
        Me.gbCurrentLogFileType.Name = "gbCurrentLogFileType"
        Me.gbCurrentLogFileType.Size = New System.Drawing.Size(296, 128)
        Me.gbCurrentLogFileType.TabIndex = 0
        Me.gbCurrentLogFileType.TabStop = False
        Me.gbCurrentLogFileType.Text = "Current log file type"
        '
        'rdbLogExcel
        '
        Me.rdbLogExcel.Location = New System.Drawing.Point(48, 88)
        Me.rdbLogExcel.Name = "rdbLogExcel"
        Me.rdbLogExcel.Size = New System.Drawing.Size(200, 24)
        Me.rdbLogExcel.TabIndex = 5
        Me.rdbLogExcel.Text = "Excel type log file"
        '
        'rdbLogASCII
        '
        Me.rdbLogASCII.Location = New System.Drawing.Point(48, 56)
        Me.rdbLogASCII.Name = "rdbLogASCII"
        Me.rdbLogASCII.Size = New System.Drawing.Size(200, 24)
        Me.rdbLogASCII.TabIndex = 4
        Me.rdbLogASCII.Text = "ASCII type log file"
        '
        'pctExcel
        '
        Me.pctExcel.Image = My.Resources.Images.excel
        Me.pctExcel.Location = New System.Drawing.Point(7, 88)
        Me.pctExcel.Name = "pctExcel"
        Me.pctExcel.Size = New System.Drawing.Size(32, 32)
        Me.pctExcel.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pctExcel.TabIndex = 2
        Me.pctExcel.TabStop = False
        '
        'pctASCII
        '
        Me.pctASCII.Image = My.Resources.Images.txt
        Me.pctASCII.Location = New System.Drawing.Point(10, 48)
        Me.pctASCII.Name = "pctASCII"
        Me.pctASCII.Size = New System.Drawing.Size(32, 32)
        Me.pctASCII.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pctASCII.TabIndex = 1
        Me.pctASCII.TabStop = False
        '
        'rdbNoLogFile
        '
        Me.rdbNoLogFile.Checked = True
        Me.rdbNoLogFile.Location = New System.Drawing.Point(48, 24)
        Me.rdbNoLogFile.Name = "rdbNoLogFile"
        Me.rdbNoLogFile.Size = New System.Drawing.Size(200, 24)
        Me.rdbNoLogFile.TabIndex = 0
        Me.rdbNoLogFile.TabStop = True
        Me.rdbNoLogFile.Text = "No log file"
        '
        'gbDataToSave
        '
        Me.gbDataToSave.Controls.Add(Me.chkContents)
        Me.gbDataToSave.Controls.Add(Me.chkMarkingNumberCurrentCycle)
        Me.gbDataToSave.Controls.Add(Me.chkNumberMarksPerCycle)
        Me.gbDataToSave.Controls.Add(Me.chkFilename)
        Me.gbDataToSave.Controls.Add(Me.chkDateTime)
        Me.gbDataToSave.Enabled = False
        Me.gbDataToSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbDataToSave.Location = New System.Drawing.Point(8, 144)
        Me.gbDataToSave.Name = "gbDataToSave"
        Me.gbDataToSave.Size = New System.Drawing.Size(296, 152)
        Me.gbDataToSave.TabIndex = 1
        Me.gbDataToSave.TabStop = False
        Me.gbDataToSave.Text = "Data to save"
        '
        'chkContents
        '
        Me.chkContents.Checked = True
        Me.chkContents.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkContents.Location = New System.Drawing.Point(8, 120)
        Me.chkContents.Name = "chkContents"
        Me.chkContents.Size = New System.Drawing.Size(280, 24)
        Me.chkContents.TabIndex = 4
        Me.chkContents.Text = "Content of each marked block"
        '
        'chkMarkingNumberCurrentCycle
        '
        Me.chkMarkingNumberCurrentCycle.Location = New System.Drawing.Point(8, 96)
        Me.chkMarkingNumberCurrentCycle.Name = "chkMarkingNumberCurrentCycle"
        Me.chkMarkingNumberCurrentCycle.Size = New System.Drawing.Size(280, 24)
        Me.chkMarkingNumberCurrentCycle.TabIndex = 3
        Me.chkMarkingNumberCurrentCycle.Text = "Marking number of current cycle"
        '
        'chkNumberMarksPerCycle
        '
        Me.chkNumberMarksPerCycle.Location = New System.Drawing.Point(8, 72)
        Me.chkNumberMarksPerCycle.Name = "chkNumberMarksPerCycle"
        Me.chkNumberMarksPerCycle.Size = New System.Drawing.Size(280, 24)
        Me.chkNumberMarksPerCycle.TabIndex = 2
        Me.chkNumberMarksPerCycle.Text = "Number of marks per cycle"
        '
        'chkFilename
        '
        Me.chkFilename.Checked = True
        Me.chkFilename.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkFilename.Location = New System.Drawing.Point(8, 48)
        Me.chkFilename.Name = "chkFilename"
        Me.chkFilename.Size = New System.Drawing.Size(280, 24)
        Me.chkFilename.TabIndex = 1
        Me.chkFilename.Text = "Filename of marked file"
        '
        'chkDateTime
        '
        Me.chkDateTime.Checked = True
        Me.chkDateTime.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkDateTime.Location = New System.Drawing.Point(8, 24)
        Me.chkDateTime.Name = "chkDateTime"
        Me.chkDateTime.Size = New System.Drawing.Size(280, 24)
        Me.chkDateTime.TabIndex = 0
        Me.chkDateTime.Text = "Date and time of marking"
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(9, Byte), Integer), CType(CType(173, Byte), Integer), CType(CType(20, Byte), Integer))
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(204, 304)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(100, 32)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'btnOk
        '
        Me.btnOk.BackColor = System.Drawing.Color.FromArgb(CType(CType(9, Byte), Integer), CType(CType(173, Byte), Integer), CType(CType(20, Byte), Integer))
        Me.btnOk.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnOk.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOk.Location = New System.Drawing.Point(96, 304)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(100, 32)
        Me.btnOk.TabIndex = 3
        Me.btnOk.Text = "OK"
        Me.btnOk.UseVisualStyleBackColor = False
        '
        'frmProductionLogFile
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(175, Byte), Integer), CType(CType(175, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(310, 344)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.gbDataToSave)
        Me.Controls.Add(Me.gbCurrentLogFileType)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmProductionLogFile"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Production Mode Log File"
        Me.gbCurrentLogFileType.ResumeLayout(False)
        Me.gbCurrentLogFileType.PerformLayout()
        CType(Me.pctExcel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctASCII, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbDataToSave.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
