<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCognexParameters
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.chkActivateReading = New System.Windows.Forms.CheckBox
        Me.lblIP = New System.Windows.Forms.Label
        Me.txtIP = New System.Windows.Forms.TextBox
        Me.txtUser = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtXOffset = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtYOffset = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtPassword = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtPort = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtEncodedInfosCell = New System.Windows.Forms.TextBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.btnAdvanced = New System.Windows.Forms.Button
        Me.txtDotPosition = New System.Windows.Forms.TextBox
        Me.txtDotOS = New System.Windows.Forms.TextBox
        Me.txtDistorsion = New System.Windows.Forms.TextBox
        Me.txtIAQG = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtVerification = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtCellActivateVerif = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.chkSupervisorBadGrade = New System.Windows.Forms.CheckBox
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOk = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'chkActivateReading
        '
        Me.chkActivateReading.Checked = True
        Me.chkActivateReading.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkActivateReading.Location = New System.Drawing.Point(8, 8)
        Me.chkActivateReading.Name = "chkActivateReading"
        Me.chkActivateReading.Size = New System.Drawing.Size(624, 32)
        Me.chkActivateReading.TabIndex = 0
        Me.chkActivateReading.Text = "Activate Reading"
        '
        'lblIP
        '
        Me.lblIP.Location = New System.Drawing.Point(0, 56)
        Me.lblIP.Name = "lblIP"
        Me.lblIP.Size = New System.Drawing.Size(88, 23)
        Me.lblIP.TabIndex = 1
        Me.lblIP.Text = "IP"
        Me.lblIP.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtIP
        '
        Me.txtIP.Location = New System.Drawing.Point(96, 53)
        Me.txtIP.Name = "txtIP"
        Me.txtIP.Size = New System.Drawing.Size(175, 29)
        Me.txtIP.TabIndex = 4
        Me.txtIP.Text = ""
        '
        'txtUser
        '
        Me.txtUser.Location = New System.Drawing.Point(96, 85)
        Me.txtUser.Name = "txtUser"
        Me.txtUser.Size = New System.Drawing.Size(175, 29)
        Me.txtUser.TabIndex = 12
        Me.txtUser.Text = ""
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(0, 88)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(88, 23)
        Me.Label1.TabIndex = 11
        Me.Label1.Text = "User"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtXOffset
        '
        Me.txtXOffset.Location = New System.Drawing.Point(96, 117)
        Me.txtXOffset.Name = "txtXOffset"
        Me.txtXOffset.Size = New System.Drawing.Size(175, 29)
        Me.txtXOffset.TabIndex = 16
        Me.txtXOffset.Text = ""
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(0, 120)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(88, 23)
        Me.Label4.TabIndex = 15
        Me.Label4.Text = "X Offset"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtYOffset
        '
        Me.txtYOffset.Location = New System.Drawing.Point(392, 120)
        Me.txtYOffset.Name = "txtYOffset"
        Me.txtYOffset.Size = New System.Drawing.Size(175, 29)
        Me.txtYOffset.TabIndex = 22
        Me.txtYOffset.Text = ""
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(288, 120)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(96, 23)
        Me.Label2.TabIndex = 21
        Me.Label2.Text = "Y Offset"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtPassword
        '
        Me.txtPassword.Location = New System.Drawing.Point(392, 88)
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.Size = New System.Drawing.Size(175, 29)
        Me.txtPassword.TabIndex = 20
        Me.txtPassword.Text = ""
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(288, 88)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(96, 23)
        Me.Label3.TabIndex = 19
        Me.Label3.Text = "Password"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtPort
        '
        Me.txtPort.Location = New System.Drawing.Point(392, 56)
        Me.txtPort.Name = "txtPort"
        Me.txtPort.Size = New System.Drawing.Size(175, 29)
        Me.txtPort.TabIndex = 18
        Me.txtPort.Text = ""
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(288, 56)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(96, 23)
        Me.Label5.TabIndex = 17
        Me.Label5.Text = "Port"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(0, 184)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(246, 25)
        Me.Label6.TabIndex = 23
        Me.Label6.Text = "Encoded Informations Cell"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtEncodedInfosCell
        '
        Me.txtEncodedInfosCell.Location = New System.Drawing.Point(256, 181)
        Me.txtEncodedInfosCell.Name = "txtEncodedInfosCell"
        Me.txtEncodedInfosCell.TabIndex = 24
        Me.txtEncodedInfosCell.Text = ""
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btnAdvanced)
        Me.GroupBox1.Controls.Add(Me.txtDotPosition)
        Me.GroupBox1.Controls.Add(Me.txtDotOS)
        Me.GroupBox1.Controls.Add(Me.txtDistorsion)
        Me.GroupBox1.Controls.Add(Me.txtIAQG)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.txtVerification)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.txtCellActivateVerif)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 232)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(560, 360)
        Me.GroupBox1.TabIndex = 25
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Verification Parameters"
        '
        'btnAdvanced
        '
        Me.btnAdvanced.Location = New System.Drawing.Point(8, 312)
        Me.btnAdvanced.Name = "btnAdvanced"
        Me.btnAdvanced.Size = New System.Drawing.Size(544, 40)
        Me.btnAdvanced.TabIndex = 37
        Me.btnAdvanced.Text = "Advanced"
        '
        'txtDotPosition
        '
        Me.txtDotPosition.Location = New System.Drawing.Point(240, 262)
        Me.txtDotPosition.Name = "txtDotPosition"
        Me.txtDotPosition.TabIndex = 36
        Me.txtDotPosition.Text = ""
        '
        'txtDotOS
        '
        Me.txtDotOS.Location = New System.Drawing.Point(240, 222)
        Me.txtDotOS.Name = "txtDotOS"
        Me.txtDotOS.TabIndex = 35
        Me.txtDotOS.Text = ""
        '
        'txtDistorsion
        '
        Me.txtDistorsion.Location = New System.Drawing.Point(240, 182)
        Me.txtDistorsion.Name = "txtDistorsion"
        Me.txtDistorsion.TabIndex = 34
        Me.txtDistorsion.Text = ""
        '
        'txtIAQG
        '
        Me.txtIAQG.Location = New System.Drawing.Point(240, 142)
        Me.txtIAQG.Name = "txtIAQG"
        Me.txtIAQG.TabIndex = 33
        Me.txtIAQG.Text = ""
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(8, 264)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(218, 25)
        Me.Label13.TabIndex = 32
        Me.Label13.Text = "Dot Position Fail Grade"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(8, 224)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(174, 25)
        Me.Label12.TabIndex = 31
        Me.Label12.Text = "Dot OS Fail Grade"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(8, 184)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(213, 25)
        Me.Label11.TabIndex = 30
        Me.Label11.Text = "Distortion Angle Grade"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(8, 144)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(190, 25)
        Me.Label10.TabIndex = 29
        Me.Label10.Text = "IAQG Overall Grade"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(240, 88)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(85, 25)
        Me.Label9.TabIndex = 28
        Me.Label9.Text = "readings"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtVerification
        '
        Me.txtVerification.Location = New System.Drawing.Point(181, 86)
        Me.txtVerification.Name = "txtVerification"
        Me.txtVerification.Size = New System.Drawing.Size(50, 29)
        Me.txtVerification.TabIndex = 27
        Me.txtVerification.Text = ""
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(8, 88)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(164, 25)
        Me.Label8.TabIndex = 26
        Me.Label8.Text = "Verification every"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtCellActivateVerif
        '
        Me.txtCellActivateVerif.Location = New System.Drawing.Point(296, 38)
        Me.txtCellActivateVerif.Name = "txtCellActivateVerif"
        Me.txtCellActivateVerif.TabIndex = 25
        Me.txtCellActivateVerif.Text = ""
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(8, 40)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(275, 25)
        Me.Label7.TabIndex = 24
        Me.Label7.Text = "Cell to activate for verification"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkSupervisorBadGrade
        '
        Me.chkSupervisorBadGrade.Location = New System.Drawing.Point(8, 600)
        Me.chkSupervisorBadGrade.Name = "chkSupervisorBadGrade"
        Me.chkSupervisorBadGrade.Size = New System.Drawing.Size(560, 32)
        Me.chkSupervisorBadGrade.TabIndex = 26
        Me.chkSupervisorBadGrade.Text = "Call Supervisor in case of bad grade"
        '
        'btnCancel
        '
        Me.btnCancel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.btnCancel.Location = New System.Drawing.Point(0, 680)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(570, 40)
        Me.btnCancel.TabIndex = 38
        Me.btnCancel.Text = "Cancel"
        '
        'btnOk
        '
        Me.btnOk.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.btnOk.Location = New System.Drawing.Point(0, 640)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(570, 40)
        Me.btnOk.TabIndex = 39
        Me.btnOk.Text = "OK"
        '
        'frmCognexParameters
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(10, 22)
        Me.ClientSize = New System.Drawing.Size(570, 720)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.chkSupervisorBadGrade)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.txtEncodedInfosCell)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txtYOffset)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtPassword)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtPort)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtXOffset)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtUser)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtIP)
        Me.Controls.Add(Me.lblIP)
        Me.Controls.Add(Me.chkActivateReading)
        Me.Controls.Add(Me.btnCancel)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Name = "frmCognexParameters"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Cognex Parameters"
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents chkActivateReading As System.Windows.Forms.CheckBox
    Friend WithEvents lblIP As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtIP As System.Windows.Forms.TextBox
    Friend WithEvents txtUser As System.Windows.Forms.TextBox
    Friend WithEvents txtXOffset As System.Windows.Forms.TextBox
    Friend WithEvents txtYOffset As System.Windows.Forms.TextBox
    Friend WithEvents txtPassword As System.Windows.Forms.TextBox
    Friend WithEvents txtPort As System.Windows.Forms.TextBox
    Friend WithEvents txtEncodedInfosCell As System.Windows.Forms.TextBox
    Friend WithEvents btnAdvanced As System.Windows.Forms.Button
    Friend WithEvents txtDotPosition As System.Windows.Forms.TextBox
    Friend WithEvents txtDotOS As System.Windows.Forms.TextBox
    Friend WithEvents txtDistorsion As System.Windows.Forms.TextBox
    Friend WithEvents txtIAQG As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtVerification As System.Windows.Forms.TextBox
    Friend WithEvents txtCellActivateVerif As System.Windows.Forms.TextBox
    Friend WithEvents chkSupervisorBadGrade As System.Windows.Forms.CheckBox
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOk As System.Windows.Forms.Button
End Class
