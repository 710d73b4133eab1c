<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UCDateHourConfiguration
    Inherits System.Windows.Forms.UserControl

    'UserControl remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.TimerCCU = New System.Windows.Forms.Timer(Me.components)
        Me.TimerPC = New System.Windows.Forms.Timer(Me.components)
        Me.gbManual = New System.Windows.Forms.GroupBox
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.dtpManualHour = New System.Windows.Forms.DateTimePicker
        Me.dtpManualDate = New System.Windows.Forms.DateTimePicker
        Me.lblPCDateTime = New System.Windows.Forms.Label
        Me.lblCCUDateTime = New System.Windows.Forms.Label
        Me.dtpPC = New System.Windows.Forms.DateTimePicker
        Me.dtpCCU = New System.Windows.Forms.DateTimePicker
        Me.btnManual = New System.Windows.Forms.Button
        Me.btnSynchronizeDateTime = New System.Windows.Forms.Button
        Me.gbManual.SuspendLayout()
        Me.SuspendLayout()
        '
        'TimerCCU
        '
        Me.TimerCCU.Enabled = True
        Me.TimerCCU.Interval = 1000
        '
        'TimerPC
        '
        Me.TimerPC.Enabled = True
        Me.TimerPC.Interval = 1000
        '
        'gbManual
        '
        Me.gbManual.BackColor = System.Drawing.SystemColors.ControlDark
        Me.gbManual.Controls.Add(Me.btnCancel)
        Me.gbManual.Controls.Add(Me.btnOK)
        Me.gbManual.Controls.Add(Me.dtpManualHour)
        Me.gbManual.Controls.Add(Me.dtpManualDate)
        Me.gbManual.Location = New System.Drawing.Point(310, 12)
        Me.gbManual.Name = "gbManual"
        Me.gbManual.Size = New System.Drawing.Size(474, 80)
        Me.gbManual.TabIndex = 27
        Me.gbManual.TabStop = False
        Me.gbManual.Visible = False
        '
        'btnCancel
        '
        Me.btnCancel.AccessibleName = ""
        Me.btnCancel.Location = New System.Drawing.Point(354, 51)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(100, 23)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.AccessibleName = ""
        Me.btnOK.Location = New System.Drawing.Point(248, 51)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(100, 23)
        Me.btnOK.TabIndex = 2
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'dtpManualHour
        '
        Me.dtpManualHour.CustomFormat = "HH:mm:ss"
        Me.dtpManualHour.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpManualHour.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpManualHour.Location = New System.Drawing.Point(264, 19)
        Me.dtpManualHour.Name = "dtpManualHour"
        Me.dtpManualHour.ShowUpDown = True
        Me.dtpManualHour.Size = New System.Drawing.Size(190, 26)
        Me.dtpManualHour.TabIndex = 1
        '
        'dtpManualDate
        '
        Me.dtpManualDate.CustomFormat = "dd/MM/yyyy"
        Me.dtpManualDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpManualDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpManualDate.Location = New System.Drawing.Point(6, 19)
        Me.dtpManualDate.Name = "dtpManualDate"
        Me.dtpManualDate.ShowUpDown = True
        Me.dtpManualDate.Size = New System.Drawing.Size(230, 26)
        Me.dtpManualDate.TabIndex = 0
        '
        'lblPCDateTime
        '
        Me.lblPCDateTime.AccessibleName = ""
        Me.lblPCDateTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPCDateTime.Location = New System.Drawing.Point(3, 216)
        Me.lblPCDateTime.Name = "lblPCDateTime"
        Me.lblPCDateTime.Size = New System.Drawing.Size(300, 62)
        Me.lblPCDateTime.TabIndex = 25
        Me.lblPCDateTime.Text = "PC date / time"
        Me.lblPCDateTime.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblCCUDateTime
        '
        Me.lblCCUDateTime.AccessibleName = ""
        Me.lblCCUDateTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCCUDateTime.Location = New System.Drawing.Point(3, 98)
        Me.lblCCUDateTime.Name = "lblCCUDateTime"
        Me.lblCCUDateTime.Size = New System.Drawing.Size(300, 62)
        Me.lblCCUDateTime.TabIndex = 24
        Me.lblCCUDateTime.Text = "CCU date / time"
        Me.lblCCUDateTime.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'dtpPC
        '
        Me.dtpPC.CustomFormat = "dd/MM/yyyy HH:mm:ss"
        Me.dtpPC.Enabled = False
        Me.dtpPC.Font = New System.Drawing.Font("Microsoft Sans Serif", 36.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpPC.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpPC.Location = New System.Drawing.Point(310, 216)
        Me.dtpPC.Name = "dtpPC"
        Me.dtpPC.ShowUpDown = True
        Me.dtpPC.Size = New System.Drawing.Size(474, 62)
        Me.dtpPC.TabIndex = 22
        '
        'dtpCCU
        '
        Me.dtpCCU.CustomFormat = "dd/MM/yyyy HH:mm:ss"
        Me.dtpCCU.Enabled = False
        Me.dtpCCU.Font = New System.Drawing.Font("Microsoft Sans Serif", 36.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpCCU.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpCCU.Location = New System.Drawing.Point(310, 98)
        Me.dtpCCU.Name = "dtpCCU"
        Me.dtpCCU.ShowUpDown = True
        Me.dtpCCU.Size = New System.Drawing.Size(474, 62)
        Me.dtpCCU.TabIndex = 21
        '
        'btnManual
        '
        Me.btnManual.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnManual.Image = Images.manually
        Me.btnManual.Location = New System.Drawing.Point(790, 98)
        Me.btnManual.Name = "btnManual"
        Me.btnManual.Size = New System.Drawing.Size(62, 62)
        Me.btnManual.TabIndex = 26
        Me.btnManual.UseVisualStyleBackColor = True
        '
        'btnSynchronizeDateTime
        '
        Me.btnSynchronizeDateTime.AccessibleName = ""
        Me.btnSynchronizeDateTime.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSynchronizeDateTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSynchronizeDateTime.Image = Images.synchronize
        Me.btnSynchronizeDateTime.Location = New System.Drawing.Point(310, 166)
        Me.btnSynchronizeDateTime.Name = "btnSynchronizeDateTime"
        Me.btnSynchronizeDateTime.Size = New System.Drawing.Size(474, 44)
        Me.btnSynchronizeDateTime.TabIndex = 23
        Me.btnSynchronizeDateTime.Text = "Synchronize date / time"
        Me.btnSynchronizeDateTime.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnSynchronizeDateTime.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnSynchronizeDateTime.UseVisualStyleBackColor = True
        '
        'UCDateHourConfiguration
        '
        Me.Controls.Add(Me.gbManual)
        Me.Controls.Add(Me.btnManual)
        Me.Controls.Add(Me.lblPCDateTime)
        Me.Controls.Add(Me.lblCCUDateTime)
        Me.Controls.Add(Me.btnSynchronizeDateTime)
        Me.Controls.Add(Me.dtpPC)
        Me.Controls.Add(Me.dtpCCU)
        Me.Name = "UCDateHourConfiguration"
        Me.Size = New System.Drawing.Size(1043, 726)
        Me.gbManual.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TimerCCU As System.Windows.Forms.Timer
    Friend WithEvents TimerPC As System.Windows.Forms.Timer
    Friend WithEvents gbManual As System.Windows.Forms.GroupBox
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents dtpManualHour As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpManualDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents btnManual As System.Windows.Forms.Button
    Friend WithEvents lblPCDateTime As System.Windows.Forms.Label
    Friend WithEvents lblCCUDateTime As System.Windows.Forms.Label
    Friend WithEvents btnSynchronizeDateTime As System.Windows.Forms.Button
    Friend WithEvents dtpPC As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpCCU As System.Windows.Forms.DateTimePicker
End Class
