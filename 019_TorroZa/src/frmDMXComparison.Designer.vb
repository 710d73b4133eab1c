<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDMXComparison
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnCallSupervisor As System.Windows.Forms.Button
    Friend WithEvents txtDMX1OriginalData As System.Windows.Forms.TextBox
    Friend WithEvents gbDMX1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtDMX1ReadingData As System.Windows.Forms.TextBox
    Friend WithEvents txtDMX2ReadingData As System.Windows.Forms.TextBox
    Friend WithEvents txtDMX2OriginalData As System.Windows.Forms.TextBox
    Friend WithEvents gbDMX2 As System.Windows.Forms.GroupBox
    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnCallSupervisor = New System.Windows.Forms.Button
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtDMX1OriginalData = New System.Windows.Forms.TextBox
        Me.gbDMX1 = New System.Windows.Forms.GroupBox
        Me.txtDMX1ReadingData = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.gbDMX2 = New System.Windows.Forms.GroupBox
        Me.txtDMX2ReadingData = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtDMX2OriginalData = New System.Windows.Forms.TextBox
        Me.gbDMX1.SuspendLayout()
        Me.gbDMX2.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnCallSupervisor
        '
        Me.btnCallSupervisor.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.btnCallSupervisor.Location = New System.Drawing.Point(0, 264)
        Me.btnCallSupervisor.Name = "btnCallSupervisor"
        Me.btnCallSupervisor.Size = New System.Drawing.Size(686, 40)
        Me.btnCallSupervisor.TabIndex = 38
        Me.btnCallSupervisor.Text = "CALL SUPERVISOR"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label7.Location = New System.Drawing.Point(21, 32)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(126, 25)
        Me.Label7.TabIndex = 40
        Me.Label7.Text = "Original Data"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtDMX1OriginalData
        '
        Me.txtDMX1OriginalData.Location = New System.Drawing.Point(160, 30)
        Me.txtDMX1OriginalData.Name = "txtDMX1OriginalData"
        Me.txtDMX1OriginalData.ReadOnly = True
        Me.txtDMX1OriginalData.Size = New System.Drawing.Size(500, 29)
        Me.txtDMX1OriginalData.TabIndex = 41
        Me.txtDMX1OriginalData.Text = ""
        '
        'gbDMX1
        '
        Me.gbDMX1.Controls.Add(Me.txtDMX1ReadingData)
        Me.gbDMX1.Controls.Add(Me.Label1)
        Me.gbDMX1.Controls.Add(Me.Label7)
        Me.gbDMX1.Controls.Add(Me.txtDMX1OriginalData)
        Me.gbDMX1.ForeColor = System.Drawing.Color.Red
        Me.gbDMX1.Location = New System.Drawing.Point(8, 8)
        Me.gbDMX1.Name = "gbDMX1"
        Me.gbDMX1.Size = New System.Drawing.Size(672, 112)
        Me.gbDMX1.TabIndex = 42
        Me.gbDMX1.TabStop = False
        Me.gbDMX1.Text = "Datamatrix #1"
        '
        'txtDMX1ReadingData
        '
        Me.txtDMX1ReadingData.Location = New System.Drawing.Point(160, 70)
        Me.txtDMX1ReadingData.Name = "txtDMX1ReadingData"
        Me.txtDMX1ReadingData.ReadOnly = True
        Me.txtDMX1ReadingData.Size = New System.Drawing.Size(500, 29)
        Me.txtDMX1ReadingData.TabIndex = 43
        Me.txtDMX1ReadingData.Text = ""
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label1.Location = New System.Drawing.Point(16, 72)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(131, 25)
        Me.Label1.TabIndex = 42
        Me.Label1.Text = "Reading Data"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'gbDMX2
        '
        Me.gbDMX2.Controls.Add(Me.txtDMX2ReadingData)
        Me.gbDMX2.Controls.Add(Me.Label2)
        Me.gbDMX2.Controls.Add(Me.Label3)
        Me.gbDMX2.Controls.Add(Me.txtDMX2OriginalData)
        Me.gbDMX2.ForeColor = System.Drawing.Color.Red
        Me.gbDMX2.Location = New System.Drawing.Point(8, 136)
        Me.gbDMX2.Name = "gbDMX2"
        Me.gbDMX2.Size = New System.Drawing.Size(672, 112)
        Me.gbDMX2.TabIndex = 43
        Me.gbDMX2.TabStop = False
        Me.gbDMX2.Text = "Datamatrix #2"
        '
        'txtDMX2ReadingData
        '
        Me.txtDMX2ReadingData.Location = New System.Drawing.Point(160, 70)
        Me.txtDMX2ReadingData.Name = "txtDMX2ReadingData"
        Me.txtDMX2ReadingData.ReadOnly = True
        Me.txtDMX2ReadingData.Size = New System.Drawing.Size(500, 29)
        Me.txtDMX2ReadingData.TabIndex = 43
        Me.txtDMX2ReadingData.Text = ""
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label2.Location = New System.Drawing.Point(16, 72)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(131, 25)
        Me.Label2.TabIndex = 42
        Me.Label2.Text = "Reading Data"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label3.Location = New System.Drawing.Point(21, 32)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(126, 25)
        Me.Label3.TabIndex = 40
        Me.Label3.Text = "Original Data"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtDMX2OriginalData
        '
        Me.txtDMX2OriginalData.Location = New System.Drawing.Point(160, 30)
        Me.txtDMX2OriginalData.Name = "txtDMX2OriginalData"
        Me.txtDMX2OriginalData.ReadOnly = True
        Me.txtDMX2OriginalData.Size = New System.Drawing.Size(500, 29)
        Me.txtDMX2OriginalData.TabIndex = 41
        Me.txtDMX2OriginalData.Text = ""
        '
        'frmDMXComparison
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(10, 22)
        Me.ClientSize = New System.Drawing.Size(686, 304)
        Me.ControlBox = False
        Me.Controls.Add(Me.gbDMX2)
        Me.Controls.Add(Me.gbDMX1)
        Me.Controls.Add(Me.btnCallSupervisor)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Name = "frmDMXComparison"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "DMX Comparison"
        Me.gbDMX1.ResumeLayout(False)
        Me.gbDMX2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
