Partial Class UCIOConfiguration
    Inherits System.Windows.Forms.UserControl

#Region "Constructor - Dispose - Finalize"

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requise par le Concepteur Windows Form 
    Private components As System.ComponentModel.IContainer

#End Region

#Region "InitializeComponent"

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container()
        Me.TimerInputsRead = New System.Windows.Forms.Timer(components)
        Me.gbInputs = New System.Windows.Forms.GroupBox()
        Me.lblInputsValue = New System.Windows.Forms.Label()
        Me.gbOutputs = New System.Windows.Forms.GroupBox()
        Me.lblOutputsValue = New System.Windows.Forms.Label()
        Me.gbInputs.SuspendLayout()
        Me.gbOutputs.SuspendLayout()
        Me.SuspendLayout()
        '
        'TimerInputsRead
        '
        Me.TimerInputsRead.Interval = 1000
        '
        'gbInputs
        '
        Me.gbInputs.AccessibleName = "Inputs"
        Me.gbInputs.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbInputs.Controls.Add(Me.lblInputsValue)
        Me.gbInputs.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbInputs.Location = New System.Drawing.Point(12, 128)
        Me.gbInputs.Name = "gbInputs"
        Me.gbInputs.Size = New System.Drawing.Size(700, 110)
        Me.gbInputs.TabIndex = 3
        Me.gbInputs.TabStop = False
        Me.gbInputs.Text = "Inputs"
        '
        'lblInputsValue
        '
        Me.lblInputsValue.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblInputsValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 36.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInputsValue.Location = New System.Drawing.Point(587, 28)
        Me.lblInputsValue.Name = "lblInputsValue"
        Me.lblInputsValue.Size = New System.Drawing.Size(107, 55)
        Me.lblInputsValue.TabIndex = 0
        Me.lblInputsValue.Text = "0"
        Me.lblInputsValue.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'gbOutputs
        '
        Me.gbOutputs.AccessibleName = "Outputs"
        Me.gbOutputs.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbOutputs.Controls.Add(Me.lblOutputsValue)
        Me.gbOutputs.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbOutputs.Location = New System.Drawing.Point(12, 12)
        Me.gbOutputs.Name = "gbOutputs"
        Me.gbOutputs.Size = New System.Drawing.Size(700, 110)
        Me.gbOutputs.TabIndex = 2
        Me.gbOutputs.TabStop = False
        Me.gbOutputs.Text = "Outputs"
        '
        'lblOutputsValue
        '
        Me.lblOutputsValue.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblOutputsValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 36.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOutputsValue.Location = New System.Drawing.Point(599, 28)
        Me.lblOutputsValue.Name = "lblOutputsValue"
        Me.lblOutputsValue.Size = New System.Drawing.Size(95, 55)
        Me.lblOutputsValue.TabIndex = 0
        Me.lblOutputsValue.Text = "0"
        Me.lblOutputsValue.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'UCIOConfiguration
        '
        Me.Controls.Add(Me.gbInputs)
        Me.Controls.Add(Me.gbOutputs)
        Me.Name = "UCIOConfiguration"
        Me.Size = New System.Drawing.Size(1349, 779)
        Me.gbInputs.ResumeLayout(False)
        Me.gbOutputs.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TimerInputsRead As System.Windows.Forms.Timer
    Friend WithEvents gbInputs As System.Windows.Forms.GroupBox
    Friend WithEvents lblInputsValue As System.Windows.Forms.Label
    Friend WithEvents gbOutputs As System.Windows.Forms.GroupBox
    Friend WithEvents lblOutputsValue As System.Windows.Forms.Label

#End Region

End Class
