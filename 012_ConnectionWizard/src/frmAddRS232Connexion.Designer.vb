<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAddRS232Connexion
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblMachineName = New System.Windows.Forms.Label
        Me.txtMachineName = New System.Windows.Forms.TextBox
        Me.chkActive = New System.Windows.Forms.CheckBox
        Me.gbParameters = New System.Windows.Forms.GroupBox
        Me.lblCommPort = New System.Windows.Forms.Label
        Me.cboCommPort = New System.Windows.Forms.ComboBox
        Me.lblBaudRate = New System.Windows.Forms.Label
        Me.cboBaudRate = New System.Windows.Forms.ComboBox
        Me.lblParity = New System.Windows.Forms.Label
        Me.cboParity = New System.Windows.Forms.ComboBox
        Me.lblDataBits = New System.Windows.Forms.Label
        Me.cboDataBits = New System.Windows.Forms.ComboBox
        Me.lblStopBits = New System.Windows.Forms.Label
        Me.cboStopBits = New System.Windows.Forms.ComboBox
        Me.btnOk = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.gbParameters.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblMachineName
        '
        Me.lblMachineName.Location = New System.Drawing.Point(12, 15)
        Me.lblMachineName.Name = "lblMachineName"
        Me.lblMachineName.Size = New System.Drawing.Size(110, 20)
        Me.lblMachineName.Text = "Machine name"
        '
        'txtMachineName
        '
        Me.txtMachineName.Location = New System.Drawing.Point(128, 12)
        Me.txtMachineName.Name = "txtMachineName"
        Me.txtMachineName.Size = New System.Drawing.Size(150, 21)
        Me.txtMachineName.TabIndex = 0
        '
        'chkActive
        '
        Me.chkActive.Checked = True
        Me.chkActive.Location = New System.Drawing.Point(128, 40)
        Me.chkActive.Name = "chkActive"
        Me.chkActive.Size = New System.Drawing.Size(150, 20)
        Me.chkActive.TabIndex = 1
        Me.chkActive.Text = "Active"
        '
        'gbParameters
        '
        Me.gbParameters.Controls.Add(Me.lblCommPort)
        Me.gbParameters.Controls.Add(Me.cboCommPort)
        Me.gbParameters.Controls.Add(Me.lblBaudRate)
        Me.gbParameters.Controls.Add(Me.cboBaudRate)
        Me.gbParameters.Controls.Add(Me.lblParity)
        Me.gbParameters.Controls.Add(Me.cboParity)
        Me.gbParameters.Controls.Add(Me.lblDataBits)
        Me.gbParameters.Controls.Add(Me.cboDataBits)
        Me.gbParameters.Controls.Add(Me.lblStopBits)
        Me.gbParameters.Controls.Add(Me.cboStopBits)
        Me.gbParameters.Location = New System.Drawing.Point(12, 68)
        Me.gbParameters.Name = "gbParameters"
        Me.gbParameters.Size = New System.Drawing.Size(266, 160)
        Me.gbParameters.TabIndex = 2
        Me.gbParameters.Text = "Parameters"
        '
        'lblCommPort
        '
        Me.lblCommPort.Location = New System.Drawing.Point(8, 23)
        Me.lblCommPort.Name = "lblCommPort"
        Me.lblCommPort.Size = New System.Drawing.Size(100, 20)
        Me.lblCommPort.Text = "COM port"
        '
        'cboCommPort
        '
        Me.cboCommPort.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10"})
        Me.cboCommPort.Location = New System.Drawing.Point(116, 20)
        Me.cboCommPort.Name = "cboCommPort"
        Me.cboCommPort.Size = New System.Drawing.Size(140, 21)
        Me.cboCommPort.TabIndex = 0
        Me.cboCommPort.Text = "1"
        '
        'lblBaudRate
        '
        Me.lblBaudRate.Location = New System.Drawing.Point(8, 50)
        Me.lblBaudRate.Name = "lblBaudRate"
        Me.lblBaudRate.Size = New System.Drawing.Size(100, 20)
        Me.lblBaudRate.Text = "Baud rate"
        '
        'cboBaudRate
        '
        Me.cboBaudRate.Items.AddRange(New Object() {"115200", "57600", "38400", "19200", "9600", "4800", "2400", "1200"})
        Me.cboBaudRate.Location = New System.Drawing.Point(116, 47)
        Me.cboBaudRate.Name = "cboBaudRate"
        Me.cboBaudRate.Size = New System.Drawing.Size(140, 21)
        Me.cboBaudRate.TabIndex = 1
        Me.cboBaudRate.Text = "9600"
        '
        'lblParity
        '
        Me.lblParity.Location = New System.Drawing.Point(8, 77)
        Me.lblParity.Name = "lblParity"
        Me.lblParity.Size = New System.Drawing.Size(100, 20)
        Me.lblParity.Text = "Parity"
        '
        'cboParity
        '
        Me.cboParity.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboParity.Location = New System.Drawing.Point(116, 74)
        Me.cboParity.Name = "cboParity"
        Me.cboParity.Size = New System.Drawing.Size(140, 21)
        Me.cboParity.TabIndex = 2
        '
        'lblDataBits
        '
        Me.lblDataBits.Location = New System.Drawing.Point(8, 104)
        Me.lblDataBits.Name = "lblDataBits"
        Me.lblDataBits.Size = New System.Drawing.Size(100, 20)
        Me.lblDataBits.Text = "Data bits"
        '
        'cboDataBits
        '
        Me.cboDataBits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDataBits.Items.AddRange(New Object() {"8", "7"})
        Me.cboDataBits.Location = New System.Drawing.Point(116, 101)
        Me.cboDataBits.Name = "cboDataBits"
        Me.cboDataBits.Size = New System.Drawing.Size(140, 21)
        Me.cboDataBits.TabIndex = 3
        '
        'lblStopBits
        '
        Me.lblStopBits.Location = New System.Drawing.Point(8, 131)
        Me.lblStopBits.Name = "lblStopBits"
        Me.lblStopBits.Size = New System.Drawing.Size(100, 20)
        Me.lblStopBits.Text = "Stop bits"
        '
        'cboStopBits
        '
        Me.cboStopBits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStopBits.Items.AddRange(New Object() {"1", "2"})
        Me.cboStopBits.Location = New System.Drawing.Point(116, 128)
        Me.cboStopBits.Name = "cboStopBits"
        Me.cboStopBits.Size = New System.Drawing.Size(140, 21)
        Me.cboStopBits.TabIndex = 4
        '
        'btnOk
        '
        Me.btnOk.Location = New System.Drawing.Point(112, 240)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(80, 26)
        Me.btnOk.TabIndex = 3
        Me.btnOk.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(198, 240)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(80, 26)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "Cancel"
        '
        'frmAddRS232Connexion
        '
        Me.AcceptButton = Me.btnOk
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(290, 278)
        Me.Controls.Add(Me.lblMachineName)
        Me.Controls.Add(Me.txtMachineName)
        Me.Controls.Add(Me.chkActive)
        Me.Controls.Add(Me.gbParameters)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.btnCancel)
        Me.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAddRS232Connexion"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "RS232 connection"
        Me.gbParameters.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblMachineName As System.Windows.Forms.Label
    Friend WithEvents txtMachineName As System.Windows.Forms.TextBox
    Friend WithEvents chkActive As System.Windows.Forms.CheckBox
    Friend WithEvents gbParameters As System.Windows.Forms.GroupBox
    Friend WithEvents lblCommPort As System.Windows.Forms.Label
    Friend WithEvents cboCommPort As System.Windows.Forms.ComboBox
    Friend WithEvents lblBaudRate As System.Windows.Forms.Label
    Friend WithEvents cboBaudRate As System.Windows.Forms.ComboBox
    Friend WithEvents lblParity As System.Windows.Forms.Label
    Friend WithEvents cboParity As System.Windows.Forms.ComboBox
    Friend WithEvents lblDataBits As System.Windows.Forms.Label
    Friend WithEvents cboDataBits As System.Windows.Forms.ComboBox
    Friend WithEvents lblStopBits As System.Windows.Forms.Label
    Friend WithEvents cboStopBits As System.Windows.Forms.ComboBox
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
