<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAdminPassword
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	'Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	Friend WithEvents pctAdminPassword As System.Windows.Forms.PictureBox
	Friend WithEvents btnCancel As System.Windows.Forms.Button
	Friend WithEvents btnOk As System.Windows.Forms.Button
	Friend WithEvents lblNewPasswordConfirm As System.Windows.Forms.Label
	Friend WithEvents txtNewPasswordBis As System.Windows.Forms.TextBox
	Friend WithEvents txtNewPassword As System.Windows.Forms.TextBox
	Friend WithEvents lblNewPassword As System.Windows.Forms.Label
	Friend WithEvents txtCurrentPassword As System.Windows.Forms.TextBox
	Friend WithEvents lblCurrentPassword As System.Windows.Forms.Label
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
        Me.pctAdminPassword = New System.Windows.Forms.PictureBox
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOk = New System.Windows.Forms.Button
        Me.lblNewPasswordConfirm = New System.Windows.Forms.Label
        Me.txtNewPasswordBis = New System.Windows.Forms.TextBox
        Me.txtNewPassword = New System.Windows.Forms.TextBox
        Me.lblNewPassword = New System.Windows.Forms.Label
        Me.txtCurrentPassword = New System.Windows.Forms.TextBox
        Me.lblCurrentPassword = New System.Windows.Forms.Label
        CType(Me.pctAdminPassword, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pctAdminPassword
        '
        Me.pctAdminPassword.BackColor = System.Drawing.SystemColors.Control
        Me.pctAdminPassword.Dock = System.Windows.Forms.DockStyle.Left
        Me.pctAdminPassword.Image = CType(Images.admin_pwd, System.Drawing.Image)
        Me.pctAdminPassword.Location = New System.Drawing.Point(0, 0)
        Me.pctAdminPassword.Name = "pctAdminPassword"
        Me.pctAdminPassword.Size = New System.Drawing.Size(50, 186)
        Me.pctAdminPassword.TabIndex = 17
        Me.pctAdminPassword.TabStop = False
        '
        'btnCancel
        '
        Me.btnCancel.AccessibleName = ""
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(232, 153)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(100, 31)
        Me.btnCancel.TabIndex = 16
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnOk
        '
        Me.btnOk.AccessibleName = ""
        Me.btnOk.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOk.Location = New System.Drawing.Point(60, 153)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(100, 31)
        Me.btnOk.TabIndex = 15
        Me.btnOk.Text = "OK"
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'lblNewPasswordConfirm
        '
        Me.lblNewPasswordConfirm.AccessibleName = "ConfirmNewPassword"
        Me.lblNewPasswordConfirm.AutoSize = True
        Me.lblNewPasswordConfirm.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNewPasswordConfirm.Location = New System.Drawing.Point(57, 102)
        Me.lblNewPasswordConfirm.Name = "lblNewPasswordConfirm"
        Me.lblNewPasswordConfirm.Size = New System.Drawing.Size(169, 20)
        Me.lblNewPasswordConfirm.TabIndex = 14
        Me.lblNewPasswordConfirm.Text = "Confirm new password"
        '
        'txtNewPasswordBis
        '
        Me.txtNewPasswordBis.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNewPasswordBis.Location = New System.Drawing.Point(61, 125)
        Me.txtNewPasswordBis.Name = "txtNewPasswordBis"
        Me.txtNewPasswordBis.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtNewPasswordBis.Size = New System.Drawing.Size(271, 22)
        Me.txtNewPasswordBis.TabIndex = 13
        '
        'txtNewPassword
        '
        Me.txtNewPassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNewPassword.Location = New System.Drawing.Point(61, 77)
        Me.txtNewPassword.Name = "txtNewPassword"
        Me.txtNewPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtNewPassword.Size = New System.Drawing.Size(271, 22)
        Me.txtNewPassword.TabIndex = 12
        '
        'lblNewPassword
        '
        Me.lblNewPassword.AccessibleName = ""
        Me.lblNewPassword.AutoSize = True
        Me.lblNewPassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNewPassword.Location = New System.Drawing.Point(56, 54)
        Me.lblNewPassword.Name = "lblNewPassword"
        Me.lblNewPassword.Size = New System.Drawing.Size(112, 20)
        Me.lblNewPassword.TabIndex = 11
        Me.lblNewPassword.Text = "New password"
        '
        'txtCurrentPassword
        '
        Me.txtCurrentPassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCurrentPassword.Location = New System.Drawing.Point(60, 29)
        Me.txtCurrentPassword.Name = "txtCurrentPassword"
        Me.txtCurrentPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtCurrentPassword.Size = New System.Drawing.Size(272, 22)
        Me.txtCurrentPassword.TabIndex = 10
        '
        'lblCurrentPassword
        '
        Me.lblCurrentPassword.AccessibleName = "CurrentPassword"
        Me.lblCurrentPassword.AutoSize = True
        Me.lblCurrentPassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCurrentPassword.Location = New System.Drawing.Point(56, 6)
        Me.lblCurrentPassword.Name = "lblCurrentPassword"
        Me.lblCurrentPassword.Size = New System.Drawing.Size(134, 20)
        Me.lblCurrentPassword.TabIndex = 9
        Me.lblCurrentPassword.Text = "Current password"
        '
        'frmAdminPassword
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(344, 186)
        Me.ControlBox = False
        Me.Controls.Add(Me.pctAdminPassword)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.lblNewPasswordConfirm)
        Me.Controls.Add(Me.txtNewPasswordBis)
        Me.Controls.Add(Me.txtNewPassword)
        Me.Controls.Add(Me.lblNewPassword)
        Me.Controls.Add(Me.txtCurrentPassword)
        Me.Controls.Add(Me.lblCurrentPassword)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAdminPassword"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "frmAdminPassword"
        CType(Me.pctAdminPassword, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region
End Class
