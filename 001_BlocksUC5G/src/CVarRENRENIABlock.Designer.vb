<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CVarRENRENIABlock
    Inherits BlocksUC5G.GenBlock

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents btnBrowseMarkingFile As System.Windows.Forms.Button
    Friend WithEvents cmbPlage As System.Windows.Forms.ComboBox
    Friend WithEvents pctX As System.Windows.Forms.PictureBox
    Friend WithEvents pctY As System.Windows.Forms.PictureBox
    Friend WithEvents nudLineNumber As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudPosition As System.Windows.Forms.NumericUpDown
    Friend WithEvents gbParams As System.Windows.Forms.GroupBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents btnMarkingFile As System.Windows.Forms.Button
    Friend WithEvents btnText As System.Windows.Forms.Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CVarRENRENIABlock))
        Me.gbParams = New System.Windows.Forms.GroupBox
        Me.btnText = New System.Windows.Forms.Button
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.nudPosition = New System.Windows.Forms.NumericUpDown
        Me.nudLineNumber = New System.Windows.Forms.NumericUpDown
        Me.pctY = New System.Windows.Forms.PictureBox
        Me.pctX = New System.Windows.Forms.PictureBox
        Me.btnBrowseMarkingFile = New System.Windows.Forms.Button
        Me.cmbPlage = New System.Windows.Forms.ComboBox
        Me.btnMarkingFile = New System.Windows.Forms.Button
        Me.gbParams.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudPosition, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudLineNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctY, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctX, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'gbParams
        '
        Me.gbParams.Controls.Add(Me.btnText)
        Me.gbParams.Controls.Add(Me.PictureBox1)
        Me.gbParams.Controls.Add(Me.nudPosition)
        Me.gbParams.Controls.Add(Me.nudLineNumber)
        Me.gbParams.Controls.Add(Me.pctY)
        Me.gbParams.Controls.Add(Me.pctX)
        Me.gbParams.Location = New System.Drawing.Point(715, -3)
        Me.gbParams.Name = "gbParams"
        Me.gbParams.Size = New System.Drawing.Size(515, 48)
        Me.gbParams.TabIndex = 100
        Me.gbParams.TabStop = False
        '
        'btnText
        '
        Me.btnText.AccessibleName = "NewValue"
        Me.btnText.BackColor = System.Drawing.Color.White
        Me.btnText.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnText.Location = New System.Drawing.Point(211, 11)
        Me.btnText.Name = "btnText"
        Me.btnText.Size = New System.Drawing.Size(300, 30)
        Me.btnText.TabIndex = 106
        Me.btnText.UseMnemonic = False
        Me.btnText.UseVisualStyleBackColor = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = Images.text
        Me.PictureBox1.Location = New System.Drawing.Point(180, 11)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(30, 30)
        Me.PictureBox1.TabIndex = 109
        Me.PictureBox1.TabStop = False
        '
        'nudPosition
        '
        Me.nudPosition.AccessibleName = "LocationParameterToMidify"
        Me.nudPosition.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudPosition.Location = New System.Drawing.Point(128, 15)
        Me.nudPosition.Maximum = New Decimal(New Integer() {32, 0, 0, 0})
        Me.nudPosition.Name = "nudPosition"
        Me.nudPosition.Size = New System.Drawing.Size(40, 22)
        Me.nudPosition.TabIndex = 108
        Me.nudPosition.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'nudLineNumber
        '
        Me.nudLineNumber.AccessibleName = "LineNumberToModify"
        Me.nudLineNumber.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudLineNumber.Location = New System.Drawing.Point(37, 15)
        Me.nudLineNumber.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.nudLineNumber.Name = "nudLineNumber"
        Me.nudLineNumber.Size = New System.Drawing.Size(48, 22)
        Me.nudLineNumber.TabIndex = 107
        Me.nudLineNumber.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nudLineNumber.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'pctY
        '
        Me.pctY.Image = Images.text
        Me.pctY.Location = New System.Drawing.Point(95, 11)
        Me.pctY.Name = "pctY"
        Me.pctY.Size = New System.Drawing.Size(30, 30)
        Me.pctY.TabIndex = 105
        Me.pctY.TabStop = False
        '
        'pctX
        '
        Me.pctX.Image = Images.nblines
        Me.pctX.Location = New System.Drawing.Point(5, 11)
        Me.pctX.Name = "pctX"
        Me.pctX.Size = New System.Drawing.Size(30, 30)
        Me.pctX.TabIndex = 106
        Me.pctX.TabStop = False
        '
        'btnBrowseMarkingFile
        '
        Me.btnBrowseMarkingFile.Image = CType(resources.GetObject("btnBrowseMarkingFile.Image"), System.Drawing.Image)
        Me.btnBrowseMarkingFile.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnBrowseMarkingFile.Location = New System.Drawing.Point(475, 8)
        Me.btnBrowseMarkingFile.Name = "btnBrowseMarkingFile"
        Me.btnBrowseMarkingFile.Size = New System.Drawing.Size(36, 36)
        Me.btnBrowseMarkingFile.TabIndex = 102
        Me.btnBrowseMarkingFile.Visible = False
        '
        'cmbPlage
        '
        Me.cmbPlage.AccessibleName = "InputRange"
        Me.cmbPlage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPlage.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbPlage.Items.AddRange(New Object() {"0", "1", "2", "3", "4"})
        Me.cmbPlage.Location = New System.Drawing.Point(650, 14)
        Me.cmbPlage.Name = "cmbPlage"
        Me.cmbPlage.Size = New System.Drawing.Size(50, 24)
        Me.cmbPlage.TabIndex = 104
        '
        'btnMarkingFile
        '
        Me.btnMarkingFile.AccessibleName = "FileName"
        Me.btnMarkingFile.BackColor = System.Drawing.Color.White
        Me.btnMarkingFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMarkingFile.Location = New System.Drawing.Point(475, 11)
        Me.btnMarkingFile.Name = "btnMarkingFile"
        Me.btnMarkingFile.Size = New System.Drawing.Size(160, 30)
        Me.btnMarkingFile.TabIndex = 105
        Me.btnMarkingFile.UseMnemonic = False
        Me.btnMarkingFile.UseVisualStyleBackColor = False
        '
        'CVarRENRENIABlock
        '
        Me.Controls.Add(Me.btnMarkingFile)
        Me.Controls.Add(Me.cmbPlage)
        Me.Controls.Add(Me.btnBrowseMarkingFile)
        Me.Controls.Add(Me.gbParams)
        Me.Name = "CVarRENRENIABlock"
        Me.Size = New System.Drawing.Size(1235, 53)
        Me.Controls.SetChildIndex(Me.gbParams, 0)
        Me.Controls.SetChildIndex(Me.btnBrowseMarkingFile, 0)
        Me.Controls.SetChildIndex(Me.cmbPlage, 0)
        Me.Controls.SetChildIndex(Me.btnMarkingFile, 0)
        Me.gbParams.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudPosition, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudLineNumber, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctY, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctX, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
