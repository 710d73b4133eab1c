<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmReadingResults
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents gbDMX1 As System.Windows.Forms.GroupBox
    Friend WithEvents gbDMX2 As System.Windows.Forms.GroupBox
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents pbDMX1DotOSGrade As System.Windows.Forms.PictureBox
    Friend WithEvents pbDMX1DistortionGrade As System.Windows.Forms.PictureBox
    Friend WithEvents pbDMX1OverallGrade As System.Windows.Forms.PictureBox
    Friend WithEvents pbDMX1DotPositionGrade As System.Windows.Forms.PictureBox
    Friend WithEvents pbDMX1 As System.Windows.Forms.PictureBox
    Friend WithEvents btnSaveDMX1 As System.Windows.Forms.Button
    Friend WithEvents btnReadAgain As System.Windows.Forms.Button
    Friend WithEvents pbDMX2DotOSGrade As System.Windows.Forms.PictureBox
    Friend WithEvents pbDMX2DistortionGrade As System.Windows.Forms.PictureBox
    Friend WithEvents pbDMX2OverallGrade As System.Windows.Forms.PictureBox
    Friend WithEvents pbDMX2DotPositionGrade As System.Windows.Forms.PictureBox
    Friend WithEvents pbDMX2 As System.Windows.Forms.PictureBox
    Friend WithEvents btnSaveDMX2 As System.Windows.Forms.Button

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmReadingResults))
        Me.btnOk = New System.Windows.Forms.Button
        Me.Label7 = New System.Windows.Forms.Label
        Me.gbDMX1 = New System.Windows.Forms.GroupBox
        Me.pbDMX1DotOSGrade = New System.Windows.Forms.PictureBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.pbDMX1DistortionGrade = New System.Windows.Forms.PictureBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.pbDMX1OverallGrade = New System.Windows.Forms.PictureBox
        Me.pbDMX1DotPositionGrade = New System.Windows.Forms.PictureBox
        Me.pbDMX1 = New System.Windows.Forms.PictureBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.btnSaveDMX1 = New System.Windows.Forms.Button
        Me.btnReadAgain = New System.Windows.Forms.Button
        Me.gbDMX2 = New System.Windows.Forms.GroupBox
        Me.pbDMX2DotOSGrade = New System.Windows.Forms.PictureBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.pbDMX2DistortionGrade = New System.Windows.Forms.PictureBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.pbDMX2OverallGrade = New System.Windows.Forms.PictureBox
        Me.pbDMX2DotPositionGrade = New System.Windows.Forms.PictureBox
        Me.pbDMX2 = New System.Windows.Forms.PictureBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.btnSaveDMX2 = New System.Windows.Forms.Button
        Me.gbDMX1.SuspendLayout()
        Me.gbDMX2.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnOk
        '
        Me.btnOk.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.btnOk.Location = New System.Drawing.Point(0, 464)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(574, 40)
        Me.btnOk.TabIndex = 38
        Me.btnOk.Text = "OK"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label7.Location = New System.Drawing.Point(64, 41)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(113, 22)
        Me.Label7.TabIndex = 40
        Me.Label7.Text = "Overall Grade"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'gbDMX1
        '
        Me.gbDMX1.Controls.Add(Me.pbDMX1DotOSGrade)
        Me.gbDMX1.Controls.Add(Me.Label5)
        Me.gbDMX1.Controls.Add(Me.pbDMX1DistortionGrade)
        Me.gbDMX1.Controls.Add(Me.Label4)
        Me.gbDMX1.Controls.Add(Me.pbDMX1OverallGrade)
        Me.gbDMX1.Controls.Add(Me.pbDMX1DotPositionGrade)
        Me.gbDMX1.Controls.Add(Me.pbDMX1)
        Me.gbDMX1.Controls.Add(Me.Label1)
        Me.gbDMX1.Controls.Add(Me.Label7)
        Me.gbDMX1.Controls.Add(Me.btnSaveDMX1)
        Me.gbDMX1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.gbDMX1.Location = New System.Drawing.Point(8, 8)
        Me.gbDMX1.Name = "gbDMX1"
        Me.gbDMX1.Size = New System.Drawing.Size(560, 200)
        Me.gbDMX1.TabIndex = 42
        Me.gbDMX1.TabStop = False
        Me.gbDMX1.Text = "Datamatrix #1"
        '
        'pbDMX1DotOSGrade
        '
        Me.pbDMX1DotOSGrade.BackColor = System.Drawing.Color.Red
        Me.pbDMX1DotOSGrade.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbDMX1DotOSGrade.Location = New System.Drawing.Point(21, 120)
        Me.pbDMX1DotOSGrade.Name = "pbDMX1DotOSGrade"
        Me.pbDMX1DotOSGrade.Size = New System.Drawing.Size(30, 30)
        Me.pbDMX1DotOSGrade.TabIndex = 49
        Me.pbDMX1DotOSGrade.TabStop = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label5.Location = New System.Drawing.Point(64, 124)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(146, 22)
        Me.Label5.TabIndex = 48
        Me.Label5.Text = "Dot OS Fail Grade"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pbDMX1DistortionGrade
        '
        Me.pbDMX1DistortionGrade.BackColor = System.Drawing.Color.Red
        Me.pbDMX1DistortionGrade.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbDMX1DistortionGrade.Location = New System.Drawing.Point(21, 80)
        Me.pbDMX1DistortionGrade.Name = "pbDMX1DistortionGrade"
        Me.pbDMX1DistortionGrade.Size = New System.Drawing.Size(30, 30)
        Me.pbDMX1DistortionGrade.TabIndex = 47
        Me.pbDMX1DistortionGrade.TabStop = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label4.Location = New System.Drawing.Point(64, 84)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(183, 22)
        Me.Label4.TabIndex = 46
        Me.Label4.Text = "Distorsion Angle Grade"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pbDMX1OverallGrade
        '
        Me.pbDMX1OverallGrade.BackColor = System.Drawing.Color.Red
        Me.pbDMX1OverallGrade.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbDMX1OverallGrade.Location = New System.Drawing.Point(16, 32)
        Me.pbDMX1OverallGrade.Name = "pbDMX1OverallGrade"
        Me.pbDMX1OverallGrade.Size = New System.Drawing.Size(40, 40)
        Me.pbDMX1OverallGrade.TabIndex = 45
        Me.pbDMX1OverallGrade.TabStop = False
        '
        'pbDMX1DotPositionGrade
        '
        Me.pbDMX1DotPositionGrade.BackColor = System.Drawing.Color.Red
        Me.pbDMX1DotPositionGrade.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbDMX1DotPositionGrade.Location = New System.Drawing.Point(21, 160)
        Me.pbDMX1DotPositionGrade.Name = "pbDMX1DotPositionGrade"
        Me.pbDMX1DotPositionGrade.Size = New System.Drawing.Size(30, 30)
        Me.pbDMX1DotPositionGrade.TabIndex = 44
        Me.pbDMX1DotPositionGrade.TabStop = False
        '
        'pbDMX1
        '
        Me.pbDMX1.BackColor = System.Drawing.SystemColors.Window
        Me.pbDMX1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbDMX1.Location = New System.Drawing.Point(272, 32)
        Me.pbDMX1.Name = "pbDMX1"
        Me.pbDMX1.Size = New System.Drawing.Size(230, 160)
        Me.pbDMX1.TabIndex = 43
        Me.pbDMX1.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label1.Location = New System.Drawing.Point(64, 164)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(183, 22)
        Me.Label1.TabIndex = 42
        Me.Label1.Text = "Dot Position Fail Grade"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnSaveDMX1
        '
        Me.btnSaveDMX1.Image = CType(resources.GetObject("btnSaveDMX1.Image"), System.Drawing.Image)
        Me.btnSaveDMX1.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnSaveDMX1.Location = New System.Drawing.Point(504, 32)
        Me.btnSaveDMX1.Name = "btnSaveDMX1"
        Me.btnSaveDMX1.Size = New System.Drawing.Size(48, 160)
        Me.btnSaveDMX1.TabIndex = 45
        '
        'btnReadAgain
        '
        Me.btnReadAgain.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.btnReadAgain.Location = New System.Drawing.Point(0, 424)
        Me.btnReadAgain.Name = "btnReadAgain"
        Me.btnReadAgain.Size = New System.Drawing.Size(574, 40)
        Me.btnReadAgain.TabIndex = 44
        Me.btnReadAgain.Text = "READ AGAIN"
        '
        'gbDMX2
        '
        Me.gbDMX2.Controls.Add(Me.pbDMX2DotOSGrade)
        Me.gbDMX2.Controls.Add(Me.Label2)
        Me.gbDMX2.Controls.Add(Me.pbDMX2DistortionGrade)
        Me.gbDMX2.Controls.Add(Me.Label3)
        Me.gbDMX2.Controls.Add(Me.pbDMX2OverallGrade)
        Me.gbDMX2.Controls.Add(Me.pbDMX2DotPositionGrade)
        Me.gbDMX2.Controls.Add(Me.pbDMX2)
        Me.gbDMX2.Controls.Add(Me.Label6)
        Me.gbDMX2.Controls.Add(Me.Label8)
        Me.gbDMX2.Controls.Add(Me.btnSaveDMX2)
        Me.gbDMX2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.gbDMX2.Location = New System.Drawing.Point(7, 212)
        Me.gbDMX2.Name = "gbDMX2"
        Me.gbDMX2.Size = New System.Drawing.Size(560, 200)
        Me.gbDMX2.TabIndex = 45
        Me.gbDMX2.TabStop = False
        Me.gbDMX2.Text = "Datamatrix #2"
        '
        'pbDMX2DotOSGrade
        '
        Me.pbDMX2DotOSGrade.BackColor = System.Drawing.Color.Red
        Me.pbDMX2DotOSGrade.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbDMX2DotOSGrade.Location = New System.Drawing.Point(21, 120)
        Me.pbDMX2DotOSGrade.Name = "pbDMX2DotOSGrade"
        Me.pbDMX2DotOSGrade.Size = New System.Drawing.Size(30, 30)
        Me.pbDMX2DotOSGrade.TabIndex = 49
        Me.pbDMX2DotOSGrade.TabStop = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label2.Location = New System.Drawing.Point(64, 124)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(146, 22)
        Me.Label2.TabIndex = 48
        Me.Label2.Text = "Dot OS Fail Grade"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pbDMX2DistortionGrade
        '
        Me.pbDMX2DistortionGrade.BackColor = System.Drawing.Color.Red
        Me.pbDMX2DistortionGrade.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbDMX2DistortionGrade.Location = New System.Drawing.Point(21, 80)
        Me.pbDMX2DistortionGrade.Name = "pbDMX2DistortionGrade"
        Me.pbDMX2DistortionGrade.Size = New System.Drawing.Size(30, 30)
        Me.pbDMX2DistortionGrade.TabIndex = 47
        Me.pbDMX2DistortionGrade.TabStop = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label3.Location = New System.Drawing.Point(64, 84)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(183, 22)
        Me.Label3.TabIndex = 46
        Me.Label3.Text = "Distorsion Angle Grade"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pbDMX2OverallGrade
        '
        Me.pbDMX2OverallGrade.BackColor = System.Drawing.Color.Red
        Me.pbDMX2OverallGrade.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbDMX2OverallGrade.Location = New System.Drawing.Point(16, 32)
        Me.pbDMX2OverallGrade.Name = "pbDMX2OverallGrade"
        Me.pbDMX2OverallGrade.Size = New System.Drawing.Size(40, 40)
        Me.pbDMX2OverallGrade.TabIndex = 45
        Me.pbDMX2OverallGrade.TabStop = False
        '
        'pbDMX2DotPositionGrade
        '
        Me.pbDMX2DotPositionGrade.BackColor = System.Drawing.Color.Red
        Me.pbDMX2DotPositionGrade.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbDMX2DotPositionGrade.Location = New System.Drawing.Point(21, 160)
        Me.pbDMX2DotPositionGrade.Name = "pbDMX2DotPositionGrade"
        Me.pbDMX2DotPositionGrade.Size = New System.Drawing.Size(30, 30)
        Me.pbDMX2DotPositionGrade.TabIndex = 44
        Me.pbDMX2DotPositionGrade.TabStop = False
        '
        'pbDMX2
        '
        Me.pbDMX2.BackColor = System.Drawing.SystemColors.Window
        Me.pbDMX2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbDMX2.Location = New System.Drawing.Point(272, 32)
        Me.pbDMX2.Name = "pbDMX2"
        Me.pbDMX2.Size = New System.Drawing.Size(230, 160)
        Me.pbDMX2.TabIndex = 43
        Me.pbDMX2.TabStop = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label6.Location = New System.Drawing.Point(64, 164)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(183, 22)
        Me.Label6.TabIndex = 42
        Me.Label6.Text = "Dot Position Fail Grade"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label8.Location = New System.Drawing.Point(64, 41)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(113, 22)
        Me.Label8.TabIndex = 40
        Me.Label8.Text = "Overall Grade"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnSaveDMX2
        '
        Me.btnSaveDMX2.Image = CType(resources.GetObject("btnSaveDMX2.Image"), System.Drawing.Image)
        Me.btnSaveDMX2.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnSaveDMX2.Location = New System.Drawing.Point(504, 32)
        Me.btnSaveDMX2.Name = "btnSaveDMX2"
        Me.btnSaveDMX2.Size = New System.Drawing.Size(48, 160)
        Me.btnSaveDMX2.TabIndex = 45
        '
        'frmReadingResults
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(10, 22)
        Me.ClientSize = New System.Drawing.Size(574, 504)
        Me.ControlBox = False
        Me.Controls.Add(Me.gbDMX2)
        Me.Controls.Add(Me.btnReadAgain)
        Me.Controls.Add(Me.gbDMX1)
        Me.Controls.Add(Me.btnOk)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Name = "frmReadingResults"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Reading Results"
        Me.gbDMX1.ResumeLayout(False)
        Me.gbDMX2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
