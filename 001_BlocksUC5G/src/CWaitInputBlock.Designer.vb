Partial Class CWaitInputBlock
    Inherits GenBlock

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.gbTimeOut = New System.Windows.Forms.GroupBox()
        Me.cmbGoTo = New System.Windows.Forms.ComboBox()
        Me.pctGoTo = New System.Windows.Forms.PictureBox()
        Me.lblSecond = New System.Windows.Forms.Label()
        Me.nudTimeOut = New System.Windows.Forms.NumericUpDown()
        Me.chkTimeOut = New System.Windows.Forms.CheckBox()
        Me.ttInputs = New System.Windows.Forms.ToolTip(Me.components)
        Me.gbTimeOut.SuspendLayout()
        CType(Me.pctGoTo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudTimeOut, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'gbTimeOut
        '
        Me.gbTimeOut.Controls.Add(Me.cmbGoTo)
        Me.gbTimeOut.Controls.Add(Me.pctGoTo)
        Me.gbTimeOut.Controls.Add(Me.lblSecond)
        Me.gbTimeOut.Controls.Add(Me.nudTimeOut)
        Me.gbTimeOut.Controls.Add(Me.chkTimeOut)
        Me.gbTimeOut.Location = New System.Drawing.Point(475, -2)
        Me.gbTimeOut.Name = "gbTimeOut"
        Me.gbTimeOut.Size = New System.Drawing.Size(260, 48)
        Me.gbTimeOut.TabIndex = 5
        Me.gbTimeOut.TabStop = False
        '
        'cmbGoTo
        '
        Me.cmbGoTo.AccessibleName = "GoToBlockNumber"
        Me.cmbGoTo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbGoTo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbGoTo.Location = New System.Drawing.Point(179, 15)
        Me.cmbGoTo.Name = "cmbGoTo"
        Me.cmbGoTo.Size = New System.Drawing.Size(75, 24)
        Me.cmbGoTo.TabIndex = 4
        '
        'pctGoTo
        '
        Me.pctGoTo.Image = Global.BlocksUC5G.My.Resources.Images.gotoblock
        Me.pctGoTo.Location = New System.Drawing.Point(145, 12)
        Me.pctGoTo.Name = "pctGoTo"
        Me.pctGoTo.Size = New System.Drawing.Size(30, 30)
        Me.pctGoTo.TabIndex = 3
        Me.pctGoTo.TabStop = False
        '
        'lblSecond
        '
        Me.lblSecond.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSecond.Location = New System.Drawing.Point(115, 16)
        Me.lblSecond.Name = "lblSecond"
        Me.lblSecond.Size = New System.Drawing.Size(15, 23)
        Me.lblSecond.TabIndex = 2
        Me.lblSecond.Text = "s"
        '
        'nudTimeOut
        '
        Me.nudTimeOut.AccessibleName = "Delay"
        Me.nudTimeOut.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudTimeOut.Location = New System.Drawing.Point(55, 16)
        Me.nudTimeOut.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.nudTimeOut.Name = "nudTimeOut"
        Me.nudTimeOut.Size = New System.Drawing.Size(60, 22)
        Me.nudTimeOut.TabIndex = 1
        Me.nudTimeOut.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'chkTimeOut
        '
        Me.chkTimeOut.AccessibleName = "Timeout"
        Me.chkTimeOut.Image = Global.BlocksUC5G.My.Resources.Images.timer
        Me.chkTimeOut.Location = New System.Drawing.Point(8, 10)
        Me.chkTimeOut.Name = "chkTimeOut"
        Me.chkTimeOut.Size = New System.Drawing.Size(45, 34)
        Me.chkTimeOut.TabIndex = 0
        '
        'ttInputs
        '
        Me.ttInputs.AutomaticDelay = 250
        Me.ttInputs.IsBalloon = True
        '
        'CWaitInputBlock
        '
        Me.Controls.Add(Me.gbTimeOut)
        Me.Name = "CWaitInputBlock"
        Me.Size = New System.Drawing.Size(740, 53)
        Me.Controls.SetChildIndex(Me.gbTimeOut, 0)
        Me.gbTimeOut.ResumeLayout(False)
        CType(Me.pctGoTo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudTimeOut, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents ttInputs As System.Windows.Forms.ToolTip
    Friend WithEvents gbTimeOut As System.Windows.Forms.GroupBox
    Friend WithEvents chkTimeOut As System.Windows.Forms.CheckBox
    Friend WithEvents nudTimeOut As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblSecond As System.Windows.Forms.Label
    Friend WithEvents pctGoTo As System.Windows.Forms.PictureBox
    Friend WithEvents cmbGoTo As System.Windows.Forms.ComboBox
End Class
