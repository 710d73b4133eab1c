<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CEMParameters
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.nudDotmm = New System.Windows.Forms.NumericUpDown()
        Me.pbDotmm = New System.Windows.Forms.PictureBox()
        Me.pbImpactsDot = New System.Windows.Forms.PictureBox()
        Me.nudImpactsDot = New System.Windows.Forms.NumericUpDown()
        Me.HelpTips = New System.Windows.Forms.ToolTip(Me.components)
        CType(Me.nudDotmm, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbDotmm, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbImpactsDot, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudImpactsDot, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'nudDotmm
        '
        Me.nudDotmm.AccessibleName = "DotsPerMillimeter"
        Me.nudDotmm.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.nudDotmm.DecimalPlaces = 1
        Me.nudDotmm.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudDotmm.Location = New System.Drawing.Point(153, 17)
        Me.nudDotmm.Maximum = New Decimal(New Integer() {3, 0, 0, 0})
        Me.nudDotmm.Minimum = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.nudDotmm.Name = "nudDotmm"
        Me.nudDotmm.Size = New System.Drawing.Size(56, 20)
        Me.nudDotmm.TabIndex = 46
        Me.nudDotmm.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nudDotmm.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'pbDotmm
        '
        Me.pbDotmm.AccessibleName = "DotsPerMillimeter"
        Me.pbDotmm.Image = Images.dotmm
        Me.pbDotmm.Location = New System.Drawing.Point(118, 11)
        Me.pbDotmm.Name = "pbDotmm"
        Me.pbDotmm.Size = New System.Drawing.Size(32, 32)
        Me.pbDotmm.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pbDotmm.TabIndex = 47
        Me.pbDotmm.TabStop = False
        '
        'pbImpactsDot
        '
        Me.pbImpactsDot.AccessibleName = "ImpactsPerDot"
        Me.pbImpactsDot.Image = Images.impact_dot
        Me.pbImpactsDot.Location = New System.Drawing.Point(12, 11)
        Me.pbImpactsDot.Name = "pbImpactsDot"
        Me.pbImpactsDot.Size = New System.Drawing.Size(32, 32)
        Me.pbImpactsDot.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pbImpactsDot.TabIndex = 49
        Me.pbImpactsDot.TabStop = False
        '
        'nudImpactsDot
        '
        Me.nudImpactsDot.AccessibleName = "ImpactsPerDot"
        Me.nudImpactsDot.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.nudImpactsDot.Location = New System.Drawing.Point(47, 17)
        Me.nudImpactsDot.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.nudImpactsDot.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudImpactsDot.Name = "nudImpactsDot"
        Me.nudImpactsDot.Size = New System.Drawing.Size(56, 20)
        Me.nudImpactsDot.TabIndex = 48
        Me.nudImpactsDot.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nudImpactsDot.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'HelpTips
        '
        Me.HelpTips.IsBalloon = True
        '
        'CEMParameters
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Controls.Add(Me.pbImpactsDot)
        Me.Controls.Add(Me.nudImpactsDot)
        Me.Controls.Add(Me.pbDotmm)
        Me.Controls.Add(Me.nudDotmm)
        Me.Name = "CEMParameters"
        Me.Size = New System.Drawing.Size(220, 54)
        CType(Me.nudDotmm, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbDotmm, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbImpactsDot, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudImpactsDot, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pbDotmm As System.Windows.Forms.PictureBox
    Friend WithEvents nudDotmm As System.Windows.Forms.NumericUpDown
    Friend WithEvents pbImpactsDot As System.Windows.Forms.PictureBox
    Friend WithEvents nudImpactsDot As System.Windows.Forms.NumericUpDown
    Friend WithEvents HelpTips As System.Windows.Forms.ToolTip
End Class
