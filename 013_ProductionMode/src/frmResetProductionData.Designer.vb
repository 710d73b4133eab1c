Partial Class frmResetProductionData
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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
        Me.pctAccess = New System.Windows.Forms.PictureBox
        Me.pctBarcode = New System.Windows.Forms.PictureBox
        Me.pctText = New System.Windows.Forms.PictureBox
        Me.pctInputs = New System.Windows.Forms.PictureBox
        Me.chkDeleteAccessData = New System.Windows.Forms.CheckBox
        Me.chkDeleteBarcodeData = New System.Windows.Forms.CheckBox
        Me.chkDeleteASCIIData = New System.Windows.Forms.CheckBox
        Me.chkDeleteInputsData = New System.Windows.Forms.CheckBox
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOk = New System.Windows.Forms.Button
        Me.chkDeleteExcelData = New System.Windows.Forms.CheckBox
        Me.pctExcel = New System.Windows.Forms.PictureBox
        Me.chkDeleteManualData = New System.Windows.Forms.CheckBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.chkDeleteFolderScanningData = New System.Windows.Forms.CheckBox
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        CType(Me.pctAccess, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctBarcode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctText, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctInputs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctExcel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pctAccess
        '
        Me.pctAccess.Image = My.Resources.Images.access
        Me.pctAccess.Location = New System.Drawing.Point(7, 8)
        Me.pctAccess.Name = "pctAccess"
        Me.pctAccess.Size = New System.Drawing.Size(32, 32)
        Me.pctAccess.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pctAccess.TabIndex = 0
        Me.pctAccess.TabStop = False
        '
        'pctBarcode
        '
        Me.pctBarcode.Image = My.Resources.Images.barcode
        Me.pctBarcode.Location = New System.Drawing.Point(7, 149)
        Me.pctBarcode.Name = "pctBarcode"
        Me.pctBarcode.Size = New System.Drawing.Size(32, 32)
        Me.pctBarcode.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pctBarcode.TabIndex = 1
        Me.pctBarcode.TabStop = False
        '
        'pctText
        '
        Me.pctText.Image = My.Resources.Images.txt
        Me.pctText.Location = New System.Drawing.Point(7, 102)
        Me.pctText.Name = "pctText"
        Me.pctText.Size = New System.Drawing.Size(32, 32)
        Me.pctText.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pctText.TabIndex = 2
        Me.pctText.TabStop = False
        '
        'pctInputs
        '
        Me.pctInputs.Image = My.Resources.Images.io
        Me.pctInputs.Location = New System.Drawing.Point(7, 192)
        Me.pctInputs.Name = "pctInputs"
        Me.pctInputs.Size = New System.Drawing.Size(30, 30)
        Me.pctInputs.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pctInputs.TabIndex = 3
        Me.pctInputs.TabStop = False
        '
        'chkDeleteAccessData
        '
        Me.chkDeleteAccessData.AutoSize = True
        Me.chkDeleteAccessData.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDeleteAccessData.Location = New System.Drawing.Point(50, 13)
        Me.chkDeleteAccessData.Name = "chkDeleteAccessData"
        Me.chkDeleteAccessData.Size = New System.Drawing.Size(303, 20)
        Me.chkDeleteAccessData.TabIndex = 4
        Me.chkDeleteAccessData.Text = "Delete production data by Access data source"
        '
        'chkDeleteBarcodeData
        '
        Me.chkDeleteBarcodeData.AutoSize = True
        Me.chkDeleteBarcodeData.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDeleteBarcodeData.Location = New System.Drawing.Point(50, 154)
        Me.chkDeleteBarcodeData.Name = "chkDeleteBarcodeData"
        Me.chkDeleteBarcodeData.Size = New System.Drawing.Size(278, 20)
        Me.chkDeleteBarcodeData.TabIndex = 5
        Me.chkDeleteBarcodeData.Text = "Delete production data by barcode reader"
        '
        'chkDeleteASCIIData
        '
        Me.chkDeleteASCIIData.AutoSize = True
        Me.chkDeleteASCIIData.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDeleteASCIIData.Location = New System.Drawing.Point(51, 107)
        Me.chkDeleteASCIIData.Name = "chkDeleteASCIIData"
        Me.chkDeleteASCIIData.Size = New System.Drawing.Size(291, 20)
        Me.chkDeleteASCIIData.TabIndex = 6
        Me.chkDeleteASCIIData.Text = "Delete production data by ASCII data source"
        '
        'chkDeleteInputsData
        '
        Me.chkDeleteInputsData.AutoSize = True
        Me.chkDeleteInputsData.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDeleteInputsData.Location = New System.Drawing.Point(50, 197)
        Me.chkDeleteInputsData.Name = "chkDeleteInputsData"
        Me.chkDeleteInputsData.Size = New System.Drawing.Size(299, 20)
        Me.chkDeleteInputsData.TabIndex = 7
        Me.chkDeleteInputsData.Text = "Delete production data by reading CCU inputs"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(9, Byte), Integer), CType(CType(173, Byte), Integer), CType(CType(20, Byte), Integer))
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(524, 316)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(100, 32)
        Me.btnCancel.TabIndex = 8
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'btnOk
        '
        Me.btnOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOk.BackColor = System.Drawing.Color.FromArgb(CType(CType(9, Byte), Integer), CType(CType(173, Byte), Integer), CType(CType(20, Byte), Integer))
        Me.btnOk.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnOk.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOk.Location = New System.Drawing.Point(420, 316)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(100, 32)
        Me.btnOk.TabIndex = 9
        Me.btnOk.Text = "OK"
        Me.btnOk.UseVisualStyleBackColor = False
        '
        'chkDeleteExcelData
        '
        Me.chkDeleteExcelData.AutoSize = True
        Me.chkDeleteExcelData.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDeleteExcelData.Location = New System.Drawing.Point(51, 60)
        Me.chkDeleteExcelData.Name = "chkDeleteExcelData"
        Me.chkDeleteExcelData.Size = New System.Drawing.Size(291, 20)
        Me.chkDeleteExcelData.TabIndex = 11
        Me.chkDeleteExcelData.Text = "Delete production data by Excel data source"
        '
        'pctExcel
        '
        Me.pctExcel.Image = My.Resources.Images.excel
        Me.pctExcel.Location = New System.Drawing.Point(7, 55)
        Me.pctExcel.Name = "pctExcel"
        Me.pctExcel.Size = New System.Drawing.Size(32, 32)
        Me.pctExcel.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pctExcel.TabIndex = 10
        Me.pctExcel.TabStop = False
        '
        'chkDeleteManualData
        '
        Me.chkDeleteManualData.AutoSize = True
        Me.chkDeleteManualData.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDeleteManualData.Location = New System.Drawing.Point(50, 240)
        Me.chkDeleteManualData.Name = "chkDeleteManualData"
        Me.chkDeleteManualData.Size = New System.Drawing.Size(210, 20)
        Me.chkDeleteManualData.TabIndex = 13
        Me.chkDeleteManualData.Text = "Delete manual production data"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Images.hand
        Me.PictureBox1.Location = New System.Drawing.Point(7, 235)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 12
        Me.PictureBox1.TabStop = False
        '
        'chkDeleteFolderScanningData
        '
        Me.chkDeleteFolderScanningData.AutoSize = True
        Me.chkDeleteFolderScanningData.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDeleteFolderScanningData.Location = New System.Drawing.Point(50, 285)
        Me.chkDeleteFolderScanningData.Name = "chkDeleteFolderScanningData"
        Me.chkDeleteFolderScanningData.Size = New System.Drawing.Size(275, 20)
        Me.chkDeleteFolderScanningData.TabIndex = 15
        Me.chkDeleteFolderScanningData.Text = "Delete production data by folder scanning"
        Me.chkDeleteFolderScanningData.Visible = False
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = My.Resources.Images.folderscanning
        Me.PictureBox2.Location = New System.Drawing.Point(7, 280)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(30, 30)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox2.TabIndex = 14
        Me.PictureBox2.TabStop = False
        Me.PictureBox2.Visible = False
        '
        'frmResetProductionData
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 15)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(175, Byte), Integer), CType(CType(175, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(630, 358)
        Me.ControlBox = False
        Me.Controls.Add(Me.chkDeleteFolderScanningData)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.chkDeleteManualData)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.chkDeleteExcelData)
        Me.Controls.Add(Me.pctExcel)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.chkDeleteInputsData)
        Me.Controls.Add(Me.chkDeleteASCIIData)
        Me.Controls.Add(Me.chkDeleteBarcodeData)
        Me.Controls.Add(Me.chkDeleteAccessData)
        Me.Controls.Add(Me.pctInputs)
        Me.Controls.Add(Me.pctText)
        Me.Controls.Add(Me.pctBarcode)
        Me.Controls.Add(Me.pctAccess)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmResetProductionData"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Reset Production Mode Data"
        CType(Me.pctAccess, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctBarcode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctText, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctInputs, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctExcel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents pctAccess As System.Windows.Forms.PictureBox
    Friend WithEvents pctBarcode As System.Windows.Forms.PictureBox
    Friend WithEvents pctText As System.Windows.Forms.PictureBox
    Friend WithEvents pctInputs As System.Windows.Forms.PictureBox
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents chkDeleteAccessData As System.Windows.Forms.CheckBox
    Friend WithEvents chkDeleteBarcodeData As System.Windows.Forms.CheckBox
    Friend WithEvents chkDeleteASCIIData As System.Windows.Forms.CheckBox
    Friend WithEvents chkDeleteInputsData As System.Windows.Forms.CheckBox
    Friend WithEvents chkDeleteExcelData As System.Windows.Forms.CheckBox
    Friend WithEvents pctExcel As System.Windows.Forms.PictureBox
    Friend WithEvents chkDeleteManualData As System.Windows.Forms.CheckBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents chkDeleteFolderScanningData As System.Windows.Forms.CheckBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
End Class
