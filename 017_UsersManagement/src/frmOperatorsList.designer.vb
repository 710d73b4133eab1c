Imports NorteDor

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOperatorsList
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents gbNewUser As System.Windows.Forms.GroupBox
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents txtPwd As System.Windows.Forms.TextBox
    Friend WithEvents lblPassword As System.Windows.Forms.Label
    Friend WithEvents btnAddUser As System.Windows.Forms.Button
    Friend WithEvents btnDeleteUser As System.Windows.Forms.Button
    Friend WithEvents dcgUsers As TorroZa.DataControlGrid
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.dcgUsers = New TorroZa.DataControlGrid
        Me.gbNewUser = New System.Windows.Forms.GroupBox
        Me.btnAddUser = New System.Windows.Forms.Button
        Me.txtPwd = New System.Windows.Forms.TextBox
        Me.lblPassword = New System.Windows.Forms.Label
        Me.txtName = New System.Windows.Forms.TextBox
        Me.lblName = New System.Windows.Forms.Label
        Me.btnDeleteUser = New System.Windows.Forms.Button
        Me.btnOk = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.gbNewUser.SuspendLayout()
        Me.SuspendLayout()
        '
        'dcgUsers
        '
        Me.dcgUsers.AdjustHeight = True
        Me.dcgUsers.AdjustWidth = False
        Me.dcgUsers.Dock = System.Windows.Forms.DockStyle.Left
        Me.dcgUsers.Location = New System.Drawing.Point(0, 0)
        Me.dcgUsers.MinCellWidth = CType(100.0!, Object)
        Me.dcgUsers.Name = "dcgUsers"
        Me.dcgUsers.SelectorWidth = CType(20, Object)
        Me.dcgUsers.ShowColumnsCaption = CType(True, Object)
        Me.dcgUsers.ShowRowSelector = True
        Me.dcgUsers.Size = New System.Drawing.Size(300, 420)
        Me.dcgUsers.TabIndex = 0
        '
        'gbNewUser
        '
        Me.gbNewUser.Controls.Add(Me.btnAddUser)
        Me.gbNewUser.Controls.Add(Me.txtPwd)
        Me.gbNewUser.Controls.Add(Me.lblPassword)
        Me.gbNewUser.Controls.Add(Me.txtName)
        Me.gbNewUser.Controls.Add(Me.lblName)
        Me.gbNewUser.Location = New System.Drawing.Point(312, 8)
        Me.gbNewUser.Name = "gbNewUser"
        Me.gbNewUser.Size = New System.Drawing.Size(264, 128)
        Me.gbNewUser.TabIndex = 1
        Me.gbNewUser.TabStop = False
        Me.gbNewUser.Text = "gbNewUser"
        '
        'btnAddUser
        '
        Me.btnAddUser.Location = New System.Drawing.Point(8, 96)
        Me.btnAddUser.Name = "btnAddUser"
        Me.btnAddUser.Size = New System.Drawing.Size(248, 23)
        Me.btnAddUser.TabIndex = 4
        Me.btnAddUser.Text = "btnAddUser"
        '
        'txtPwd
        '
        Me.txtPwd.Location = New System.Drawing.Point(96, 61)
        Me.txtPwd.Name = "txtPwd"
        Me.txtPwd.Size = New System.Drawing.Size(160, 20)
        Me.txtPwd.TabIndex = 3
        Me.txtPwd.Text = ""
        '
        'lblPassword
        '
        Me.lblPassword.Location = New System.Drawing.Point(8, 61)
        Me.lblPassword.Name = "lblPassword"
        Me.lblPassword.Size = New System.Drawing.Size(88, 23)
        Me.lblPassword.TabIndex = 2
        Me.lblPassword.Text = "lblPassword"
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(96, 24)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(160, 20)
        Me.txtName.TabIndex = 1
        Me.txtName.Text = ""
        '
        'lblName
        '
        Me.lblName.Location = New System.Drawing.Point(8, 24)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(88, 23)
        Me.lblName.TabIndex = 0
        Me.lblName.Text = "lblName"
        '
        'btnDeleteUser
        '
        Me.btnDeleteUser.Location = New System.Drawing.Point(320, 152)
        Me.btnDeleteUser.Name = "btnDeleteUser"
        Me.btnDeleteUser.Size = New System.Drawing.Size(248, 23)
        Me.btnDeleteUser.TabIndex = 5
        Me.btnDeleteUser.Text = "btnDeleteUser"
        '
        'btnOk
        '
        Me.btnOk.Location = New System.Drawing.Point(312, 392)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(128, 23)
        Me.btnOk.TabIndex = 6
        Me.btnOk.Text = "btnOk"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(448, 392)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(128, 23)
        Me.btnCancel.TabIndex = 7
        Me.btnCancel.Text = "btnCancel"
        '
        'frmOperatorsList
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(584, 420)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.gbNewUser)
        Me.Controls.Add(Me.btnDeleteUser)
        Me.Controls.Add(Me.dcgUsers)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmOperatorsList"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "frmOperatorsList"
        Me.gbNewUser.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
