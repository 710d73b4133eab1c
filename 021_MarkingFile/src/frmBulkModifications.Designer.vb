<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBulkModifications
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
        Me.components = New System.ComponentModel.Container()
        Me.gbAppliedOn = New System.Windows.Forms.GroupBox()
        Me.txtRange = New System.Windows.Forms.TextBox()
        Me.rdbBlockRange = New System.Windows.Forms.RadioButton()
        Me.rdbSelectedBlock = New System.Windows.Forms.RadioButton()
        Me.rdbAllBlocks = New System.Windows.Forms.RadioButton()
        Me.gbFont = New System.Windows.Forms.GroupBox()
        Me.cmbFont = New System.Windows.Forms.ComboBox()
        Me.chkFont = New System.Windows.Forms.CheckBox()
        Me.gbXPosition = New System.Windows.Forms.GroupBox()
        Me.nudXPosition = New System.Windows.Forms.NumericUpDown()
        Me.chkXPosition = New System.Windows.Forms.CheckBox()
        Me.gbYPosition = New System.Windows.Forms.GroupBox()
        Me.nudYPosition = New System.Windows.Forms.NumericUpDown()
        Me.chkYPosition = New System.Windows.Forms.CheckBox()
        Me.gbYOffset = New System.Windows.Forms.GroupBox()
        Me.nudYOffset = New System.Windows.Forms.NumericUpDown()
        Me.chkYOffset = New System.Windows.Forms.CheckBox()
        Me.gbXOffset = New System.Windows.Forms.GroupBox()
        Me.nudXOffset = New System.Windows.Forms.NumericUpDown()
        Me.chkXOffset = New System.Windows.Forms.CheckBox()
        Me.gbHeight = New System.Windows.Forms.GroupBox()
        Me.nudHeight = New System.Windows.Forms.NumericUpDown()
        Me.chkHeight = New System.Windows.Forms.CheckBox()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.gbStrength = New System.Windows.Forms.GroupBox()
        Me.lblStrength = New System.Windows.Forms.Label()
        Me.tbStrength = New System.Windows.Forms.TrackBar()
        Me.chkStrength = New System.Windows.Forms.CheckBox()
        Me.gbZOffset = New System.Windows.Forms.GroupBox()
        Me.nudZOffsetRelative = New System.Windows.Forms.NumericUpDown()
        Me.chkZOffsetRelative = New System.Windows.Forms.CheckBox()
        Me.nudZOffsetAbsolute = New System.Windows.Forms.NumericUpDown()
        Me.chkZOffsetAbsolute = New System.Windows.Forms.CheckBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.gbAppliedOn.SuspendLayout()
        Me.gbFont.SuspendLayout()
        Me.gbXPosition.SuspendLayout()
        CType(Me.nudXPosition, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbYPosition.SuspendLayout()
        CType(Me.nudYPosition, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbYOffset.SuspendLayout()
        CType(Me.nudYOffset, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbXOffset.SuspendLayout()
        CType(Me.nudXOffset, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbHeight.SuspendLayout()
        CType(Me.nudHeight, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbStrength.SuspendLayout()
        CType(Me.tbStrength, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbZOffset.SuspendLayout()
        CType(Me.nudZOffsetRelative, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudZOffsetAbsolute, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'gbAppliedOn
        '
        Me.gbAppliedOn.Controls.Add(Me.txtRange)
        Me.gbAppliedOn.Controls.Add(Me.rdbBlockRange)
        Me.gbAppliedOn.Controls.Add(Me.rdbSelectedBlock)
        Me.gbAppliedOn.Controls.Add(Me.rdbAllBlocks)
        Me.gbAppliedOn.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbAppliedOn.Location = New System.Drawing.Point(12, 12)
        Me.gbAppliedOn.Name = "gbAppliedOn"
        Me.gbAppliedOn.Size = New System.Drawing.Size(250, 213)
        Me.gbAppliedOn.TabIndex = 0
        Me.gbAppliedOn.TabStop = False
        Me.gbAppliedOn.Text = "Appliquer sur ..."
        '
        'txtRange
        '
        Me.txtRange.Location = New System.Drawing.Point(6, 181)
        Me.txtRange.Name = "txtRange"
        Me.txtRange.Size = New System.Drawing.Size(100, 26)
        Me.txtRange.TabIndex = 1
        '
        'rdbBlockRange
        '
        Me.rdbBlockRange.AutoSize = True
        Me.rdbBlockRange.Location = New System.Drawing.Point(6, 152)
        Me.rdbBlockRange.Name = "rdbBlockRange"
        Me.rdbBlockRange.Size = New System.Drawing.Size(109, 24)
        Me.rdbBlockRange.TabIndex = 2
        Me.rdbBlockRange.Text = "block range"
        Me.rdbBlockRange.UseVisualStyleBackColor = True
        '
        'rdbSelectedBlock
        '
        Me.rdbSelectedBlock.AutoSize = True
        Me.rdbSelectedBlock.Location = New System.Drawing.Point(6, 93)
        Me.rdbSelectedBlock.Name = "rdbSelectedBlock"
        Me.rdbSelectedBlock.Size = New System.Drawing.Size(155, 24)
        Me.rdbSelectedBlock.TabIndex = 1
        Me.rdbSelectedBlock.Text = "the selected block"
        Me.rdbSelectedBlock.UseVisualStyleBackColor = True
        '
        'rdbAllBlocks
        '
        Me.rdbAllBlocks.AutoSize = True
        Me.rdbAllBlocks.Checked = True
        Me.rdbAllBlocks.Location = New System.Drawing.Point(6, 34)
        Me.rdbAllBlocks.Name = "rdbAllBlocks"
        Me.rdbAllBlocks.Size = New System.Drawing.Size(118, 24)
        Me.rdbAllBlocks.TabIndex = 0
        Me.rdbAllBlocks.TabStop = True
        Me.rdbAllBlocks.Text = "all the blocks"
        Me.rdbAllBlocks.UseVisualStyleBackColor = True
        '
        'gbFont
        '
        Me.gbFont.Controls.Add(Me.cmbFont)
        Me.gbFont.Controls.Add(Me.chkFont)
        Me.gbFont.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbFont.Location = New System.Drawing.Point(268, 12)
        Me.gbFont.Name = "gbFont"
        Me.gbFont.Size = New System.Drawing.Size(328, 58)
        Me.gbFont.TabIndex = 1
        Me.gbFont.TabStop = False
        Me.gbFont.Text = "Font"
        '
        'cmbFont
        '
        Me.cmbFont.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFont.FormattingEnabled = True
        Me.cmbFont.Location = New System.Drawing.Point(27, 18)
        Me.cmbFont.Name = "cmbFont"
        Me.cmbFont.Size = New System.Drawing.Size(295, 28)
        Me.cmbFont.TabIndex = 0
        '
        'chkFont
        '
        Me.chkFont.AutoSize = True
        Me.chkFont.Location = New System.Drawing.Point(6, 25)
        Me.chkFont.Name = "chkFont"
        Me.chkFont.Size = New System.Drawing.Size(15, 14)
        Me.chkFont.TabIndex = 0
        Me.chkFont.UseVisualStyleBackColor = True
        '
        'gbXPosition
        '
        Me.gbXPosition.Controls.Add(Me.nudXPosition)
        Me.gbXPosition.Controls.Add(Me.chkXPosition)
        Me.gbXPosition.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbXPosition.Location = New System.Drawing.Point(268, 76)
        Me.gbXPosition.Name = "gbXPosition"
        Me.gbXPosition.Size = New System.Drawing.Size(115, 58)
        Me.gbXPosition.TabIndex = 2
        Me.gbXPosition.TabStop = False
        Me.gbXPosition.Text = "X position"
        '
        'nudXPosition
        '
        Me.nudXPosition.AccessibleName = ""
        Me.nudXPosition.DecimalPlaces = 2
        Me.nudXPosition.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudXPosition.Location = New System.Drawing.Point(27, 22)
        Me.nudXPosition.Name = "nudXPosition"
        Me.nudXPosition.Size = New System.Drawing.Size(80, 26)
        Me.nudXPosition.TabIndex = 0
        Me.nudXPosition.Tag = ""
        Me.nudXPosition.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'chkXPosition
        '
        Me.chkXPosition.AutoSize = True
        Me.chkXPosition.Location = New System.Drawing.Point(6, 25)
        Me.chkXPosition.Name = "chkXPosition"
        Me.chkXPosition.Size = New System.Drawing.Size(15, 14)
        Me.chkXPosition.TabIndex = 0
        Me.chkXPosition.UseVisualStyleBackColor = True
        '
        'gbYPosition
        '
        Me.gbYPosition.Controls.Add(Me.nudYPosition)
        Me.gbYPosition.Controls.Add(Me.chkYPosition)
        Me.gbYPosition.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbYPosition.Location = New System.Drawing.Point(389, 76)
        Me.gbYPosition.Name = "gbYPosition"
        Me.gbYPosition.Size = New System.Drawing.Size(115, 58)
        Me.gbYPosition.TabIndex = 3
        Me.gbYPosition.TabStop = False
        Me.gbYPosition.Text = "Y position"
        '
        'nudYPosition
        '
        Me.nudYPosition.AccessibleName = ""
        Me.nudYPosition.DecimalPlaces = 2
        Me.nudYPosition.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudYPosition.Location = New System.Drawing.Point(27, 22)
        Me.nudYPosition.Name = "nudYPosition"
        Me.nudYPosition.Size = New System.Drawing.Size(80, 26)
        Me.nudYPosition.TabIndex = 0
        Me.nudYPosition.Tag = ""
        Me.nudYPosition.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'chkYPosition
        '
        Me.chkYPosition.AutoSize = True
        Me.chkYPosition.Location = New System.Drawing.Point(6, 25)
        Me.chkYPosition.Name = "chkYPosition"
        Me.chkYPosition.Size = New System.Drawing.Size(15, 14)
        Me.chkYPosition.TabIndex = 0
        Me.chkYPosition.UseVisualStyleBackColor = True
        '
        'gbYOffset
        '
        Me.gbYOffset.Controls.Add(Me.nudYOffset)
        Me.gbYOffset.Controls.Add(Me.chkYOffset)
        Me.gbYOffset.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbYOffset.Location = New System.Drawing.Point(691, 76)
        Me.gbYOffset.Name = "gbYOffset"
        Me.gbYOffset.Size = New System.Drawing.Size(175, 58)
        Me.gbYOffset.TabIndex = 5
        Me.gbYOffset.TabStop = False
        Me.gbYOffset.Text = "Y offset"
        '
        'nudYOffset
        '
        Me.nudYOffset.AccessibleName = ""
        Me.nudYOffset.DecimalPlaces = 2
        Me.nudYOffset.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudYOffset.Location = New System.Drawing.Point(27, 22)
        Me.nudYOffset.Name = "nudYOffset"
        Me.nudYOffset.Size = New System.Drawing.Size(80, 26)
        Me.nudYOffset.TabIndex = 0
        Me.nudYOffset.Tag = ""
        Me.nudYOffset.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'chkYOffset
        '
        Me.chkYOffset.AutoSize = True
        Me.chkYOffset.Location = New System.Drawing.Point(6, 25)
        Me.chkYOffset.Name = "chkYOffset"
        Me.chkYOffset.Size = New System.Drawing.Size(15, 14)
        Me.chkYOffset.TabIndex = 0
        Me.chkYOffset.UseVisualStyleBackColor = True
        '
        'gbXOffset
        '
        Me.gbXOffset.Controls.Add(Me.nudXOffset)
        Me.gbXOffset.Controls.Add(Me.chkXOffset)
        Me.gbXOffset.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbXOffset.Location = New System.Drawing.Point(510, 76)
        Me.gbXOffset.Name = "gbXOffset"
        Me.gbXOffset.Size = New System.Drawing.Size(175, 58)
        Me.gbXOffset.TabIndex = 4
        Me.gbXOffset.TabStop = False
        Me.gbXOffset.Text = "X offset"
        '
        'nudXOffset
        '
        Me.nudXOffset.AccessibleName = ""
        Me.nudXOffset.DecimalPlaces = 2
        Me.nudXOffset.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudXOffset.Location = New System.Drawing.Point(27, 22)
        Me.nudXOffset.Name = "nudXOffset"
        Me.nudXOffset.Size = New System.Drawing.Size(80, 26)
        Me.nudXOffset.TabIndex = 0
        Me.nudXOffset.Tag = ""
        Me.nudXOffset.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'chkXOffset
        '
        Me.chkXOffset.AutoSize = True
        Me.chkXOffset.Location = New System.Drawing.Point(6, 25)
        Me.chkXOffset.Name = "chkXOffset"
        Me.chkXOffset.Size = New System.Drawing.Size(15, 14)
        Me.chkXOffset.TabIndex = 0
        Me.chkXOffset.UseVisualStyleBackColor = True
        '
        'gbHeight
        '
        Me.gbHeight.Controls.Add(Me.nudHeight)
        Me.gbHeight.Controls.Add(Me.chkHeight)
        Me.gbHeight.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbHeight.Location = New System.Drawing.Point(602, 12)
        Me.gbHeight.Name = "gbHeight"
        Me.gbHeight.Size = New System.Drawing.Size(115, 58)
        Me.gbHeight.TabIndex = 3
        Me.gbHeight.TabStop = False
        Me.gbHeight.Text = "Height"
        '
        'nudHeight
        '
        Me.nudHeight.AccessibleName = "XCoordinate"
        Me.nudHeight.DecimalPlaces = 2
        Me.nudHeight.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudHeight.Location = New System.Drawing.Point(27, 22)
        Me.nudHeight.Name = "nudHeight"
        Me.nudHeight.Size = New System.Drawing.Size(80, 26)
        Me.nudHeight.TabIndex = 0
        Me.nudHeight.Tag = ""
        Me.nudHeight.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nudHeight.Value = New Decimal(New Integer() {25, 0, 0, 65536})
        '
        'chkHeight
        '
        Me.chkHeight.AutoSize = True
        Me.chkHeight.Location = New System.Drawing.Point(6, 25)
        Me.chkHeight.Name = "chkHeight"
        Me.chkHeight.Size = New System.Drawing.Size(15, 14)
        Me.chkHeight.TabIndex = 0
        Me.chkHeight.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(9, Byte), Integer), CType(CType(173, Byte), Integer), CType(CType(20, Byte), Integer))
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(716, 231)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(150, 31)
        Me.btnCancel.TabIndex = 7
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'btnOk
        '
        Me.btnOk.BackColor = System.Drawing.Color.FromArgb(CType(CType(9, Byte), Integer), CType(CType(173, Byte), Integer), CType(CType(20, Byte), Integer))
        Me.btnOk.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnOk.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOk.Location = New System.Drawing.Point(560, 231)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(150, 31)
        Me.btnOk.TabIndex = 6
        Me.btnOk.Text = "OK"
        Me.btnOk.UseVisualStyleBackColor = False
        '
        'gbStrength
        '
        Me.gbStrength.Controls.Add(Me.lblStrength)
        Me.gbStrength.Controls.Add(Me.tbStrength)
        Me.gbStrength.Controls.Add(Me.chkStrength)
        Me.gbStrength.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbStrength.Location = New System.Drawing.Point(268, 140)
        Me.gbStrength.Name = "gbStrength"
        Me.gbStrength.Size = New System.Drawing.Size(236, 85)
        Me.gbStrength.TabIndex = 8
        Me.gbStrength.TabStop = False
        Me.gbStrength.Text = "Strength"
        '
        'lblStrength
        '
        Me.lblStrength.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStrength.Location = New System.Drawing.Point(28, 56)
        Me.lblStrength.Name = "lblStrength"
        Me.lblStrength.Size = New System.Drawing.Size(200, 14)
        Me.lblStrength.TabIndex = 122
        Me.lblStrength.Text = "50"
        Me.lblStrength.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'tbStrength
        '
        Me.tbStrength.AccessibleName = "MarkingForce"
        Me.tbStrength.AutoSize = False
        Me.tbStrength.Location = New System.Drawing.Point(27, 20)
        Me.tbStrength.Maximum = 100
        Me.tbStrength.Name = "tbStrength"
        Me.tbStrength.Size = New System.Drawing.Size(201, 32)
        Me.tbStrength.TabIndex = 0
        Me.tbStrength.TickFrequency = 25
        Me.tbStrength.TickStyle = System.Windows.Forms.TickStyle.TopLeft
        Me.tbStrength.Value = 50
        '
        'chkStrength
        '
        Me.chkStrength.AutoSize = True
        Me.chkStrength.Location = New System.Drawing.Point(6, 25)
        Me.chkStrength.Name = "chkStrength"
        Me.chkStrength.Size = New System.Drawing.Size(15, 14)
        Me.chkStrength.TabIndex = 0
        Me.chkStrength.UseVisualStyleBackColor = True
        '
        'gbZOffset
        '
        Me.gbZOffset.Controls.Add(Me.nudZOffsetRelative)
        Me.gbZOffset.Controls.Add(Me.chkZOffsetRelative)
        Me.gbZOffset.Controls.Add(Me.nudZOffsetAbsolute)
        Me.gbZOffset.Controls.Add(Me.chkZOffsetAbsolute)
        Me.gbZOffset.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbZOffset.Location = New System.Drawing.Point(510, 140)
        Me.gbZOffset.Name = "gbZOffset"
        Me.gbZOffset.Size = New System.Drawing.Size(236, 85)
        Me.gbZOffset.TabIndex = 10
        Me.gbZOffset.TabStop = False
        Me.gbZOffset.Text = "Offset Z"
        '
        'nudZOffsetRelative
        '
        Me.nudZOffsetRelative.AccessibleName = ""
        Me.nudZOffsetRelative.DecimalPlaces = 2
        Me.nudZOffsetRelative.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudZOffsetRelative.Location = New System.Drawing.Point(127, 53)
        Me.nudZOffsetRelative.Name = "nudZOffsetRelative"
        Me.nudZOffsetRelative.Size = New System.Drawing.Size(80, 26)
        Me.nudZOffsetRelative.TabIndex = 1
        Me.nudZOffsetRelative.Tag = ""
        Me.nudZOffsetRelative.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'chkZOffsetRelative
        '
        Me.chkZOffsetRelative.AutoSize = True
        Me.chkZOffsetRelative.Location = New System.Drawing.Point(3, 55)
        Me.chkZOffsetRelative.Name = "chkZOffsetRelative"
        Me.chkZOffsetRelative.Size = New System.Drawing.Size(85, 24)
        Me.chkZOffsetRelative.TabIndex = 3
        Me.chkZOffsetRelative.Text = "Relative"
        Me.chkZOffsetRelative.UseVisualStyleBackColor = True
        '
        'nudZOffsetAbsolute
        '
        Me.nudZOffsetAbsolute.AccessibleName = ""
        Me.nudZOffsetAbsolute.DecimalPlaces = 2
        Me.nudZOffsetAbsolute.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudZOffsetAbsolute.Location = New System.Drawing.Point(127, 23)
        Me.nudZOffsetAbsolute.Name = "nudZOffsetAbsolute"
        Me.nudZOffsetAbsolute.Size = New System.Drawing.Size(80, 26)
        Me.nudZOffsetAbsolute.TabIndex = 0
        Me.nudZOffsetAbsolute.Tag = ""
        Me.nudZOffsetAbsolute.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'chkZOffsetAbsolute
        '
        Me.chkZOffsetAbsolute.AutoSize = True
        Me.chkZOffsetAbsolute.Location = New System.Drawing.Point(3, 25)
        Me.chkZOffsetAbsolute.Name = "chkZOffsetAbsolute"
        Me.chkZOffsetAbsolute.Size = New System.Drawing.Size(91, 24)
        Me.chkZOffsetAbsolute.TabIndex = 0
        Me.chkZOffsetAbsolute.Text = "Absolute"
        Me.chkZOffsetAbsolute.UseVisualStyleBackColor = True
        '
        'ToolTip1
        '
        Me.ToolTip1.IsBalloon = True
        Me.ToolTip1.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        '
        'frmBulkModifications
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(175, Byte), Integer), CType(CType(175, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(877, 272)
        Me.ControlBox = False
        Me.Controls.Add(Me.gbZOffset)
        Me.Controls.Add(Me.gbStrength)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.gbHeight)
        Me.Controls.Add(Me.gbYOffset)
        Me.Controls.Add(Me.gbYPosition)
        Me.Controls.Add(Me.gbXOffset)
        Me.Controls.Add(Me.gbXPosition)
        Me.Controls.Add(Me.gbFont)
        Me.Controls.Add(Me.gbAppliedOn)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmBulkModifications"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Bulk modifications"
        Me.gbAppliedOn.ResumeLayout(False)
        Me.gbAppliedOn.PerformLayout()
        Me.gbFont.ResumeLayout(False)
        Me.gbFont.PerformLayout()
        Me.gbXPosition.ResumeLayout(False)
        Me.gbXPosition.PerformLayout()
        CType(Me.nudXPosition, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbYPosition.ResumeLayout(False)
        Me.gbYPosition.PerformLayout()
        CType(Me.nudYPosition, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbYOffset.ResumeLayout(False)
        Me.gbYOffset.PerformLayout()
        CType(Me.nudYOffset, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbXOffset.ResumeLayout(False)
        Me.gbXOffset.PerformLayout()
        CType(Me.nudXOffset, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbHeight.ResumeLayout(False)
        Me.gbHeight.PerformLayout()
        CType(Me.nudHeight, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbStrength.ResumeLayout(False)
        Me.gbStrength.PerformLayout()
        CType(Me.tbStrength, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbZOffset.ResumeLayout(False)
        Me.gbZOffset.PerformLayout()
        CType(Me.nudZOffsetRelative, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudZOffsetAbsolute, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gbAppliedOn As System.Windows.Forms.GroupBox
    Friend WithEvents txtRange As System.Windows.Forms.TextBox
    Friend WithEvents rdbBlockRange As System.Windows.Forms.RadioButton
    Friend WithEvents rdbSelectedBlock As System.Windows.Forms.RadioButton
    Friend WithEvents rdbAllBlocks As System.Windows.Forms.RadioButton
    Friend WithEvents gbFont As System.Windows.Forms.GroupBox
    Friend WithEvents cmbFont As System.Windows.Forms.ComboBox
    Friend WithEvents chkFont As System.Windows.Forms.CheckBox
    Friend WithEvents gbXPosition As System.Windows.Forms.GroupBox
    Friend WithEvents chkXPosition As System.Windows.Forms.CheckBox
    Friend WithEvents nudXPosition As System.Windows.Forms.NumericUpDown
    Friend WithEvents gbYPosition As System.Windows.Forms.GroupBox
    Friend WithEvents nudYPosition As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkYPosition As System.Windows.Forms.CheckBox
    Friend WithEvents gbYOffset As System.Windows.Forms.GroupBox
    Friend WithEvents nudYOffset As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkYOffset As System.Windows.Forms.CheckBox
    Friend WithEvents gbXOffset As System.Windows.Forms.GroupBox
    Friend WithEvents nudXOffset As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkXOffset As System.Windows.Forms.CheckBox
    Friend WithEvents gbHeight As System.Windows.Forms.GroupBox
    Friend WithEvents nudHeight As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkHeight As System.Windows.Forms.CheckBox
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents gbStrength As System.Windows.Forms.GroupBox
    Friend WithEvents chkStrength As System.Windows.Forms.CheckBox
    Friend WithEvents lblStrength As System.Windows.Forms.Label
    Friend WithEvents tbStrength As System.Windows.Forms.TrackBar
    Friend WithEvents gbZOffset As System.Windows.Forms.GroupBox
    Friend WithEvents nudZOffsetAbsolute As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkZOffsetAbsolute As System.Windows.Forms.CheckBox
    Friend WithEvents nudZOffsetRelative As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkZOffsetRelative As System.Windows.Forms.CheckBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
End Class
