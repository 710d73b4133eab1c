Partial Class UCOptions
    Inherits System.Windows.Forms.UserControl

#Region "Dispose"
    ''' <summary>
    ''' Overrides dispose to clean up the component list.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
#End Region

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.chkFTP = New System.Windows.Forms.CheckBox()
        Me.chkQRCode = New System.Windows.Forms.CheckBox()
        Me.chkCsvFile = New System.Windows.Forms.CheckBox()
        Me.chkVarOut = New System.Windows.Forms.CheckBox()
        Me.chkWriteLine = New System.Windows.Forms.CheckBox()
        Me.chkIfFunction = New System.Windows.Forms.CheckBox()
        Me.chkCommandInstruction = New System.Windows.Forms.CheckBox()
        Me.chkEthernet = New System.Windows.Forms.CheckBox()
        Me.chkIO = New System.Windows.Forms.CheckBox()
        Me.chkUID = New System.Windows.Forms.CheckBox()
        Me.chkDatamatrix = New System.Windows.Forms.CheckBox()
        Me.chkVarBranch = New System.Windows.Forms.CheckBox()
        Me.chkGridMatrix = New System.Windows.Forms.CheckBox()
        Me.chkVarRENRENIA = New System.Windows.Forms.CheckBox()
        Me.chkEncryptedInstruction = New System.Windows.Forms.CheckBox()
        Me.chkAdd = New System.Windows.Forms.CheckBox()
        Me.chkVarCounter = New System.Windows.Forms.CheckBox()
        Me.chkSpiralDMX = New System.Windows.Forms.CheckBox()
        Me.chkZAxisOverride = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'chkFTP
        '
        Me.chkFTP.AccessibleName = ""
        Me.chkFTP.AutoCheck = False
        Me.chkFTP.AutoSize = True
        Me.chkFTP.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkFTP.Location = New System.Drawing.Point(12, 162)
        Me.chkFTP.Name = "chkFTP"
        Me.chkFTP.Size = New System.Drawing.Size(57, 24)
        Me.chkFTP.TabIndex = 11
        Me.chkFTP.Text = "FTP"
        Me.chkFTP.UseVisualStyleBackColor = True
        '
        'chkQRCode
        '
        Me.chkQRCode.AccessibleName = ""
        Me.chkQRCode.AutoCheck = False
        Me.chkQRCode.AutoSize = True
        Me.chkQRCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkQRCode.Location = New System.Drawing.Point(218, 12)
        Me.chkQRCode.Name = "chkQRCode"
        Me.chkQRCode.Size = New System.Drawing.Size(143, 24)
        Me.chkQRCode.TabIndex = 10
        Me.chkQRCode.Text = "QR / MQR Code"
        Me.chkQRCode.UseVisualStyleBackColor = True
        '
        'chkCsvFile
        '
        Me.chkCsvFile.AccessibleName = ""
        Me.chkCsvFile.AutoCheck = False
        Me.chkCsvFile.AutoSize = True
        Me.chkCsvFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkCsvFile.Location = New System.Drawing.Point(12, 72)
        Me.chkCsvFile.Name = "chkCsvFile"
        Me.chkCsvFile.Size = New System.Drawing.Size(61, 24)
        Me.chkCsvFile.TabIndex = 9
        Me.chkCsvFile.Text = "CSV"
        Me.chkCsvFile.UseVisualStyleBackColor = True
        '
        'chkVarOut
        '
        Me.chkVarOut.AccessibleName = ""
        Me.chkVarOut.AutoCheck = False
        Me.chkVarOut.AutoSize = True
        Me.chkVarOut.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkVarOut.Location = New System.Drawing.Point(218, 132)
        Me.chkVarOut.Name = "chkVarOut"
        Me.chkVarOut.Size = New System.Drawing.Size(83, 24)
        Me.chkVarOut.TabIndex = 8
        Me.chkVarOut.Text = "Var Out"
        Me.chkVarOut.UseVisualStyleBackColor = True
        '
        'chkWriteLine
        '
        Me.chkWriteLine.AccessibleName = ""
        Me.chkWriteLine.AutoCheck = False
        Me.chkWriteLine.AutoSize = True
        Me.chkWriteLine.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkWriteLine.Location = New System.Drawing.Point(218, 192)
        Me.chkWriteLine.Name = "chkWriteLine"
        Me.chkWriteLine.Size = New System.Drawing.Size(99, 24)
        Me.chkWriteLine.TabIndex = 7
        Me.chkWriteLine.Text = "Write Line"
        Me.chkWriteLine.UseVisualStyleBackColor = True
        '
        'chkIfFunction
        '
        Me.chkIfFunction.AccessibleName = ""
        Me.chkIfFunction.AutoCheck = False
        Me.chkIfFunction.AutoSize = True
        Me.chkIfFunction.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkIfFunction.Location = New System.Drawing.Point(12, 252)
        Me.chkIfFunction.Name = "chkIfFunction"
        Me.chkIfFunction.Size = New System.Drawing.Size(38, 24)
        Me.chkIfFunction.TabIndex = 6
        Me.chkIfFunction.Text = "If"
        Me.chkIfFunction.UseVisualStyleBackColor = True
        '
        'chkCommandInstruction
        '
        Me.chkCommandInstruction.AccessibleName = "CommandInstruction"
        Me.chkCommandInstruction.AutoCheck = False
        Me.chkCommandInstruction.AutoSize = True
        Me.chkCommandInstruction.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkCommandInstruction.Location = New System.Drawing.Point(12, 42)
        Me.chkCommandInstruction.Name = "chkCommandInstruction"
        Me.chkCommandInstruction.Size = New System.Drawing.Size(178, 24)
        Me.chkCommandInstruction.TabIndex = 4
        Me.chkCommandInstruction.Text = "Command instruction"
        Me.chkCommandInstruction.UseVisualStyleBackColor = True
        '
        'chkEthernet
        '
        Me.chkEthernet.AccessibleName = ""
        Me.chkEthernet.AutoCheck = False
        Me.chkEthernet.AutoSize = True
        Me.chkEthernet.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkEthernet.Location = New System.Drawing.Point(12, 132)
        Me.chkEthernet.Name = "chkEthernet"
        Me.chkEthernet.Size = New System.Drawing.Size(90, 24)
        Me.chkEthernet.TabIndex = 3
        Me.chkEthernet.Text = "Ethernet"
        Me.chkEthernet.UseVisualStyleBackColor = True
        '
        'chkIO
        '
        Me.chkIO.AccessibleName = "InputsOutputs"
        Me.chkIO.AutoCheck = False
        Me.chkIO.AutoSize = True
        Me.chkIO.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkIO.Location = New System.Drawing.Point(12, 222)
        Me.chkIO.Name = "chkIO"
        Me.chkIO.Size = New System.Drawing.Size(49, 24)
        Me.chkIO.TabIndex = 2
        Me.chkIO.Text = "I/O"
        Me.chkIO.UseVisualStyleBackColor = True
        '
        'chkUID
        '
        Me.chkUID.AutoCheck = False
        Me.chkUID.AutoSize = True
        Me.chkUID.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkUID.Location = New System.Drawing.Point(708, 113)
        Me.chkUID.Name = "chkUID"
        Me.chkUID.Size = New System.Drawing.Size(57, 24)
        Me.chkUID.TabIndex = 1
        Me.chkUID.Text = "UID"
        Me.chkUID.UseVisualStyleBackColor = True
        Me.chkUID.Visible = False
        '
        'chkDatamatrix
        '
        Me.chkDatamatrix.AutoCheck = False
        Me.chkDatamatrix.AutoSize = True
        Me.chkDatamatrix.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDatamatrix.Location = New System.Drawing.Point(12, 102)
        Me.chkDatamatrix.Name = "chkDatamatrix"
        Me.chkDatamatrix.Size = New System.Drawing.Size(105, 24)
        Me.chkDatamatrix.TabIndex = 0
        Me.chkDatamatrix.Text = "DataMatrix"
        Me.chkDatamatrix.UseVisualStyleBackColor = True
        '
        'chkVarBranch
        '
        Me.chkVarBranch.AccessibleName = ""
        Me.chkVarBranch.AutoCheck = False
        Me.chkVarBranch.AutoSize = True
        Me.chkVarBranch.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkVarBranch.Location = New System.Drawing.Point(218, 72)
        Me.chkVarBranch.Name = "chkVarBranch"
        Me.chkVarBranch.Size = New System.Drawing.Size(108, 24)
        Me.chkVarBranch.TabIndex = 12
        Me.chkVarBranch.Text = "Var Branch"
        Me.chkVarBranch.UseVisualStyleBackColor = True
        '
        'chkGridMatrix
        '
        Me.chkGridMatrix.AccessibleName = ""
        Me.chkGridMatrix.AutoCheck = False
        Me.chkGridMatrix.AutoSize = True
        Me.chkGridMatrix.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkGridMatrix.Location = New System.Drawing.Point(12, 192)
        Me.chkGridMatrix.Name = "chkGridMatrix"
        Me.chkGridMatrix.Size = New System.Drawing.Size(104, 24)
        Me.chkGridMatrix.TabIndex = 13
        Me.chkGridMatrix.Text = "Grid Matrix"
        Me.chkGridMatrix.UseVisualStyleBackColor = True
        '
        'chkVarRENRENIA
        '
        Me.chkVarRENRENIA.AccessibleName = ""
        Me.chkVarRENRENIA.AutoCheck = False
        Me.chkVarRENRENIA.AutoSize = True
        Me.chkVarRENRENIA.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkVarRENRENIA.Location = New System.Drawing.Point(218, 162)
        Me.chkVarRENRENIA.Name = "chkVarRENRENIA"
        Me.chkVarRENRENIA.Size = New System.Drawing.Size(82, 24)
        Me.chkVarRENRENIA.TabIndex = 14
        Me.chkVarRENRENIA.Text = "Var Renrenia"
        Me.chkVarRENRENIA.UseVisualStyleBackColor = True
        '
        'chkEncryptedInstruction
        '
        Me.chkEncryptedInstruction.AccessibleName = ""
        Me.chkEncryptedInstruction.AutoCheck = False
        Me.chkEncryptedInstruction.AutoSize = True
        Me.chkEncryptedInstruction.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkEncryptedInstruction.Location = New System.Drawing.Point(708, 83)
        Me.chkEncryptedInstruction.Name = "chkEncryptedInstruction"
        Me.chkEncryptedInstruction.Size = New System.Drawing.Size(177, 24)
        Me.chkEncryptedInstruction.TabIndex = 15
        Me.chkEncryptedInstruction.Text = "Encrypted instruction"
        Me.chkEncryptedInstruction.UseVisualStyleBackColor = True
        Me.chkEncryptedInstruction.Visible = False
        '
        'chkAdd
        '
        Me.chkAdd.AccessibleName = ""
        Me.chkAdd.AutoCheck = False
        Me.chkAdd.AutoSize = True
        Me.chkAdd.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAdd.Location = New System.Drawing.Point(12, 12)
        Me.chkAdd.Name = "chkAdd"
        Me.chkAdd.Size = New System.Drawing.Size(57, 24)
        Me.chkAdd.TabIndex = 16
        Me.chkAdd.Text = "Add"
        Me.chkAdd.UseVisualStyleBackColor = True
        '
        'chkVarCounter
        '
        Me.chkVarCounter.AccessibleName = ""
        Me.chkVarCounter.AutoCheck = False
        Me.chkVarCounter.AutoSize = True
        Me.chkVarCounter.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkVarCounter.Location = New System.Drawing.Point(218, 102)
        Me.chkVarCounter.Name = "chkVarCounter"
        Me.chkVarCounter.Size = New System.Drawing.Size(114, 24)
        Me.chkVarCounter.TabIndex = 17
        Me.chkVarCounter.Text = "Var Counter"
        Me.chkVarCounter.UseVisualStyleBackColor = True
        '
        'chkSpiralDMX
        '
        Me.chkSpiralDMX.AccessibleName = ""
        Me.chkSpiralDMX.AutoCheck = False
        Me.chkSpiralDMX.AutoSize = True
        Me.chkSpiralDMX.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSpiralDMX.Location = New System.Drawing.Point(218, 42)
        Me.chkSpiralDMX.Name = "chkSpiralDMX"
        Me.chkSpiralDMX.Size = New System.Drawing.Size(108, 24)
        Me.chkSpiralDMX.TabIndex = 18
        Me.chkSpiralDMX.Text = "Spiral DMX"
        Me.chkSpiralDMX.UseVisualStyleBackColor = True
        '
        'chkZAxisOverride
        '
        Me.chkZAxisOverride.AccessibleName = ""
        Me.chkZAxisOverride.AutoCheck = False
        Me.chkZAxisOverride.AutoSize = True
        Me.chkZAxisOverride.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkZAxisOverride.Location = New System.Drawing.Point(218, 222)
        Me.chkZAxisOverride.Name = "chkZAxisOverride"
        Me.chkZAxisOverride.Size = New System.Drawing.Size(129, 24)
        Me.chkZAxisOverride.TabIndex = 19
        Me.chkZAxisOverride.Text = "Z axis override"
        Me.chkZAxisOverride.UseVisualStyleBackColor = True
        '
        'UCOptions
        '
        Me.AutoScroll = True
        Me.Controls.Add(Me.chkZAxisOverride)
        Me.Controls.Add(Me.chkSpiralDMX)
        Me.Controls.Add(Me.chkVarCounter)
        Me.Controls.Add(Me.chkAdd)
        Me.Controls.Add(Me.chkEncryptedInstruction)
        Me.Controls.Add(Me.chkDatamatrix)
        Me.Controls.Add(Me.chkVarRENRENIA)
        Me.Controls.Add(Me.chkUID)
        Me.Controls.Add(Me.chkGridMatrix)
        Me.Controls.Add(Me.chkIO)
        Me.Controls.Add(Me.chkVarBranch)
        Me.Controls.Add(Me.chkEthernet)
        Me.Controls.Add(Me.chkFTP)
        Me.Controls.Add(Me.chkCommandInstruction)
        Me.Controls.Add(Me.chkQRCode)
        Me.Controls.Add(Me.chkCsvFile)
        Me.Controls.Add(Me.chkIfFunction)
        Me.Controls.Add(Me.chkVarOut)
        Me.Controls.Add(Me.chkWriteLine)
        Me.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "UCOptions"
        Me.Size = New System.Drawing.Size(1503, 855)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents chkFTP As System.Windows.Forms.CheckBox
    Friend WithEvents chkQRCode As System.Windows.Forms.CheckBox
    Friend WithEvents chkCsvFile As System.Windows.Forms.CheckBox
    Friend WithEvents chkVarOut As System.Windows.Forms.CheckBox
    Friend WithEvents chkWriteLine As System.Windows.Forms.CheckBox
    Friend WithEvents chkIfFunction As System.Windows.Forms.CheckBox
    Friend WithEvents chkCommandInstruction As System.Windows.Forms.CheckBox
    Friend WithEvents chkEthernet As System.Windows.Forms.CheckBox
    Friend WithEvents chkIO As System.Windows.Forms.CheckBox
    Friend WithEvents chkUID As System.Windows.Forms.CheckBox
    Friend WithEvents chkDatamatrix As System.Windows.Forms.CheckBox
    Friend WithEvents chkVarRENRENIA As System.Windows.Forms.CheckBox
    Friend WithEvents chkGridMatrix As System.Windows.Forms.CheckBox
    Friend WithEvents chkVarBranch As System.Windows.Forms.CheckBox
    Friend WithEvents chkEncryptedInstruction As System.Windows.Forms.CheckBox
    Friend WithEvents chkVarCounter As System.Windows.Forms.CheckBox
    Friend WithEvents chkSpiralDMX As System.Windows.Forms.CheckBox
    Friend WithEvents chkZAxisOverride As System.Windows.Forms.CheckBox
    Friend WithEvents chkAdd As System.Windows.Forms.CheckBox
End Class
