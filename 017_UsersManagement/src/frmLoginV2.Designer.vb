<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLoginV2
  Inherits System.Windows.Forms.Form

  'Form overrides dispose to clean up the component list.
  <System.Diagnostics.DebuggerNonUserCode()> _
  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    If disposing AndAlso components IsNot Nothing Then
      components.Dispose()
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
    Me.btnCancel = New System.Windows.Forms.Button
    Me.btnOk = New System.Windows.Forms.Button
    Me.txtPassword = New System.Windows.Forms.TextBox
    Me.lblPassword = New System.Windows.Forms.Label
    Me.cmbUsers = New System.Windows.Forms.ComboBox
    Me.User = New System.Windows.Forms.Label
    Me.pctIdentification = New System.Windows.Forms.PictureBox
    CType(Me.pctIdentification, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SuspendLayout()
    '
    'btnCancel
    '
    Me.btnCancel.AccessibleName = ""
    Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.None
    Me.btnCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(179, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(34, Byte), Integer))
    Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btnCancel.Location = New System.Drawing.Point(170, 114)
    Me.btnCancel.Name = "btnCancel"
    Me.btnCancel.Size = New System.Drawing.Size(90, 23)
    Me.btnCancel.TabIndex = 2
    Me.btnCancel.Text = "Cancel"
    Me.btnCancel.UseVisualStyleBackColor = False
    '
    'btnOk
    '
    Me.btnOk.AccessibleName = "OK"
    Me.btnOk.Anchor = System.Windows.Forms.AnchorStyles.None
    Me.btnOk.BackColor = System.Drawing.Color.FromArgb(CType(CType(179, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(34, Byte), Integer))
    Me.btnOk.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.btnOk.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btnOk.Location = New System.Drawing.Point(60, 114)
    Me.btnOk.Name = "btnOk"
    Me.btnOk.Size = New System.Drawing.Size(90, 23)
    Me.btnOk.TabIndex = 1
    Me.btnOk.Text = "OK"
    Me.btnOk.UseVisualStyleBackColor = False
    '
    'txtPassword
    '
    Me.txtPassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txtPassword.Location = New System.Drawing.Point(60, 75)
    Me.txtPassword.Name = "txtPassword"
    Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
    Me.txtPassword.Size = New System.Drawing.Size(200, 22)
    Me.txtPassword.TabIndex = 0
    '
    'lblPassword
    '
    Me.lblPassword.AccessibleName = "Password"
    Me.lblPassword.AutoSize = True
    Me.lblPassword.Location = New System.Drawing.Point(60, 58)
    Me.lblPassword.Name = "lblPassword"
    Me.lblPassword.Size = New System.Drawing.Size(63, 15)
    Me.lblPassword.TabIndex = 10
    Me.lblPassword.Text = "Password"
    '
    'cmbUsers
    '
    Me.cmbUsers.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.cmbUsers.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.cmbUsers.FormattingEnabled = True
    Me.cmbUsers.Location = New System.Drawing.Point(60, 25)
    Me.cmbUsers.Name = "cmbUsers"
    Me.cmbUsers.Size = New System.Drawing.Size(200, 24)
    Me.cmbUsers.TabIndex = 3
    '
    'User
    '
    Me.User.AccessibleName = ""
    Me.User.AutoSize = True
    Me.User.Location = New System.Drawing.Point(60, 9)
    Me.User.Name = "User"
    Me.User.Size = New System.Drawing.Size(34, 15)
    Me.User.TabIndex = 8
    Me.User.Text = "User"
    '
    'pctIdentification
    '
    Me.pctIdentification.BackColor = System.Drawing.Color.FromArgb(CType(CType(175, Byte), Integer), CType(CType(175, Byte), Integer), CType(CType(175, Byte), Integer))
    Me.pctIdentification.Dock = System.Windows.Forms.DockStyle.Left
    Me.pctIdentification.Image = Global.UsersManagement.My.Resources.Images.login
    Me.pctIdentification.Location = New System.Drawing.Point(0, 0)
    Me.pctIdentification.Name = "pctIdentification"
    Me.pctIdentification.Size = New System.Drawing.Size(57, 153)
    Me.pctIdentification.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
    Me.pctIdentification.TabIndex = 14
    Me.pctIdentification.TabStop = False
    '
    'frmLoginV2
    '
    Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
    Me.ClientSize = New System.Drawing.Size(264, 153)
    Me.Controls.Add(Me.pctIdentification)
    Me.Controls.Add(Me.btnCancel)
    Me.Controls.Add(Me.btnOk)
    Me.Controls.Add(Me.txtPassword)
    Me.Controls.Add(Me.lblPassword)
    Me.Controls.Add(Me.cmbUsers)
    Me.Controls.Add(Me.User)
    Me.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.Name = "frmLoginV2"
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
    Me.Text = "Login"
    Me.TopMost = True
    CType(Me.pctIdentification, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub
  Friend WithEvents pctIdentification As System.Windows.Forms.PictureBox
  Friend WithEvents btnCancel As System.Windows.Forms.Button
  Friend WithEvents btnOk As System.Windows.Forms.Button
  Friend WithEvents txtPassword As System.Windows.Forms.TextBox
  Friend WithEvents lblPassword As System.Windows.Forms.Label
  Friend WithEvents cmbUsers As System.Windows.Forms.ComboBox
  Friend WithEvents User As System.Windows.Forms.Label

End Class
