Partial Public Class ctrlParametersConfiguration
    Inherits System.Windows.Forms.UserControl

    Friend WithEvents pnlInformations As System.Windows.Forms.Panel
    Friend WithEvents pnlParameters As System.Windows.Forms.Panel
    Friend WithEvents btnIO As System.Windows.Forms.Button
    Friend WithEvents btnMemory As System.Windows.Forms.Button
    Friend WithEvents btnTimeCodes As System.Windows.Forms.Button
    Friend WithEvents btnShifts As System.Windows.Forms.Button
    Friend WithEvents btnCounters As System.Windows.Forms.Button
    Friend WithEvents btnVariables As System.Windows.Forms.Button
    Friend WithEvents btnAbout As System.Windows.Forms.Button
    Friend WithEvents btnCCUDateHour As System.Windows.Forms.Button
    Friend WithEvents btnOptions As System.Windows.Forms.Button
    Private components As System.ComponentModel.IContainer

    'UserControl remplace la méthode Dispose pour nettoyer la liste des composants.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form. 
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.pnlInformations = New System.Windows.Forms.Panel
        Me.pnlParameters = New System.Windows.Forms.Panel
        Me.btnCCUDateHour = New System.Windows.Forms.Button
        Me.btnOptions = New System.Windows.Forms.Button
        Me.btnIO = New System.Windows.Forms.Button
        Me.btnMemory = New System.Windows.Forms.Button
        Me.btnTimeCodes = New System.Windows.Forms.Button
        Me.btnShifts = New System.Windows.Forms.Button
        Me.btnCounters = New System.Windows.Forms.Button
        Me.btnVariables = New System.Windows.Forms.Button
        Me.btnAbout = New System.Windows.Forms.Button
        Me.pnlParameters.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlInformations
        '
        Me.pnlInformations.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlInformations.Location = New System.Drawing.Point(200, 0)
        Me.pnlInformations.Name = "pnlInformations"
        Me.pnlInformations.Size = New System.Drawing.Size(1030, 722)
        Me.pnlInformations.TabIndex = 3
        '
        'pnlParameters
        '
        Me.pnlParameters.BackColor = System.Drawing.SystemColors.Control
        Me.pnlParameters.Controls.Add(Me.btnCCUDateHour)
        Me.pnlParameters.Controls.Add(Me.btnOptions)
        Me.pnlParameters.Controls.Add(Me.btnIO)
        Me.pnlParameters.Controls.Add(Me.btnMemory)
        Me.pnlParameters.Controls.Add(Me.btnTimeCodes)
        Me.pnlParameters.Controls.Add(Me.btnShifts)
        Me.pnlParameters.Controls.Add(Me.btnCounters)
        Me.pnlParameters.Controls.Add(Me.btnVariables)
        Me.pnlParameters.Controls.Add(Me.btnAbout)
        Me.pnlParameters.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlParameters.Location = New System.Drawing.Point(0, 0)
        Me.pnlParameters.Name = "pnlParameters"
        Me.pnlParameters.Size = New System.Drawing.Size(200, 722)
        Me.pnlParameters.TabIndex = 2
        '
        'btnCCUDateHour
        '
        Me.btnCCUDateHour.AccessibleName = "CCUDateHour"
        Me.btnCCUDateHour.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnCCUDateHour.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCCUDateHour.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnCCUDateHour.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCCUDateHour.Location = New System.Drawing.Point(0, 384)
        Me.btnCCUDateHour.Name = "btnCCUDateHour"
        Me.btnCCUDateHour.Size = New System.Drawing.Size(200, 48)
        Me.btnCCUDateHour.TabIndex = 11
        Me.btnCCUDateHour.Text = "CCU date / hour"
        Me.btnCCUDateHour.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCCUDateHour.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnCCUDateHour.UseVisualStyleBackColor = True
        '
        'btnOptions
        '
        Me.btnOptions.AccessibleName = "Options"
        Me.btnOptions.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnOptions.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOptions.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnOptions.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnOptions.Location = New System.Drawing.Point(0, 336)
        Me.btnOptions.Name = "btnOptions"
        Me.btnOptions.Size = New System.Drawing.Size(200, 48)
        Me.btnOptions.TabIndex = 8
        Me.btnOptions.Text = "Options"
        Me.btnOptions.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnOptions.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnOptions.UseVisualStyleBackColor = True
        '
        'btnIO
        '
        Me.btnIO.AccessibleName = "InputsOutputs"
        Me.btnIO.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnIO.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnIO.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnIO.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnIO.Location = New System.Drawing.Point(0, 288)
        Me.btnIO.Name = "btnIO"
        Me.btnIO.Size = New System.Drawing.Size(200, 48)
        Me.btnIO.TabIndex = 7
        Me.btnIO.Text = "Inputs / Outputs"
        Me.btnIO.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnIO.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnIO.UseVisualStyleBackColor = True
        '
        'btnMemory
        '
        Me.btnMemory.AccessibleName = "Memory"
        Me.btnMemory.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnMemory.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMemory.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnMemory.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnMemory.Location = New System.Drawing.Point(0, 240)
        Me.btnMemory.Name = "btnMemory"
        Me.btnMemory.Size = New System.Drawing.Size(200, 48)
        Me.btnMemory.TabIndex = 6
        Me.btnMemory.Text = "Memory"
        Me.btnMemory.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnMemory.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnMemory.UseVisualStyleBackColor = True
        '
        'btnTimeCodes
        '
        Me.btnTimeCodes.AccessibleName = "TimeCodes"
        Me.btnTimeCodes.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnTimeCodes.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTimeCodes.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnTimeCodes.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnTimeCodes.Location = New System.Drawing.Point(0, 192)
        Me.btnTimeCodes.Name = "btnTimeCodes"
        Me.btnTimeCodes.Size = New System.Drawing.Size(200, 48)
        Me.btnTimeCodes.TabIndex = 5
        Me.btnTimeCodes.Text = "Time codes"
        Me.btnTimeCodes.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnTimeCodes.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnTimeCodes.UseVisualStyleBackColor = True
        '
        'btnShifts
        '
        Me.btnShifts.AccessibleName = "Shifts"
        Me.btnShifts.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnShifts.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnShifts.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnShifts.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnShifts.Location = New System.Drawing.Point(0, 144)
        Me.btnShifts.Name = "btnShifts"
        Me.btnShifts.Size = New System.Drawing.Size(200, 48)
        Me.btnShifts.TabIndex = 3
        Me.btnShifts.Text = "Shifts"
        Me.btnShifts.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnShifts.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnShifts.UseVisualStyleBackColor = True
        '
        'btnCounters
        '
        Me.btnCounters.AccessibleName = "Counters"
        Me.btnCounters.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnCounters.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCounters.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnCounters.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCounters.Location = New System.Drawing.Point(0, 96)
        Me.btnCounters.Name = "btnCounters"
        Me.btnCounters.Size = New System.Drawing.Size(200, 48)
        Me.btnCounters.TabIndex = 2
        Me.btnCounters.Text = "Counters"
        Me.btnCounters.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCounters.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnCounters.UseVisualStyleBackColor = True
        '
        'btnVariables
        '
        Me.btnVariables.AccessibleName = "Variables"
        Me.btnVariables.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnVariables.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnVariables.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnVariables.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnVariables.Location = New System.Drawing.Point(0, 48)
        Me.btnVariables.Name = "btnVariables"
        Me.btnVariables.Size = New System.Drawing.Size(200, 48)
        Me.btnVariables.TabIndex = 1
        Me.btnVariables.Text = "Variables"
        Me.btnVariables.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnVariables.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnVariables.UseVisualStyleBackColor = True
        '
        'btnAbout
        '
        Me.btnAbout.AccessibleName = "About"
        Me.btnAbout.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnAbout.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAbout.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnAbout.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAbout.Location = New System.Drawing.Point(0, 0)
        Me.btnAbout.Name = "btnAbout"
        Me.btnAbout.Size = New System.Drawing.Size(200, 48)
        Me.btnAbout.TabIndex = 0
        Me.btnAbout.Text = "About"
        Me.btnAbout.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAbout.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnAbout.UseVisualStyleBackColor = True
        '
        'ctrlParametersConfiguration
        '
        Me.Controls.Add(Me.pnlInformations)
        Me.Controls.Add(Me.pnlParameters)
        Me.Name = "ctrlParametersConfiguration"
        Me.Size = New System.Drawing.Size(1230, 722)
        Me.pnlParameters.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
