<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUsersManagement
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    Friend WithEvents clmnName As System.Windows.Forms.ColumnHeader
    Friend WithEvents lstvOperators As System.Windows.Forms.ListView
    Friend WithEvents clmnPwd As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnModify As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents chkPasswordForOperators As System.Windows.Forms.CheckBox
    Friend WithEvents pctOperators As System.Windows.Forms.PictureBox
    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.clmnName = New System.Windows.Forms.ColumnHeader
        Me.lstvOperators = New System.Windows.Forms.ListView
        Me.clmnPwd = New System.Windows.Forms.ColumnHeader
        Me.btnModify = New System.Windows.Forms.Button
        Me.btnDelete = New System.Windows.Forms.Button
        Me.btnAdd = New System.Windows.Forms.Button
        Me.pctOperators = New System.Windows.Forms.PictureBox
        Me.chkPasswordForOperators = New System.Windows.Forms.CheckBox
        CType(Me.pctOperators, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'clmnName
        '
        Me.clmnName.Tag = ""
        Me.clmnName.Text = "Name"
        Me.clmnName.Width = 100
        '
        'lstvOperators
        '
        Me.lstvOperators.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.clmnName, Me.clmnPwd})
        Me.lstvOperators.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstvOperators.FullRowSelect = True
        Me.lstvOperators.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lstvOperators.Location = New System.Drawing.Point(12, 91)
        Me.lstvOperators.MultiSelect = False
        Me.lstvOperators.Name = "lstvOperators"
        Me.lstvOperators.Size = New System.Drawing.Size(250, 300)
        Me.lstvOperators.TabIndex = 5
        Me.lstvOperators.UseCompatibleStateImageBehavior = False
        Me.lstvOperators.View = System.Windows.Forms.View.Details
        '
        'clmnPwd
        '
        Me.clmnPwd.Tag = ""
        Me.clmnPwd.Text = "Password"
        Me.clmnPwd.Width = 146
        '
        'btnModify
        '
        Me.btnModify.AccessibleName = ""
        Me.btnModify.BackColor = System.Drawing.Color.FromArgb(CType(CType(179, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(34, Byte), Integer))
        Me.btnModify.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnModify.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnModify.Location = New System.Drawing.Point(268, 127)
        Me.btnModify.Name = "btnModify"
        Me.btnModify.Size = New System.Drawing.Size(100, 30)
        Me.btnModify.TabIndex = 7
        Me.btnModify.Text = "Modify"
        Me.btnModify.UseVisualStyleBackColor = False
        '
        'btnDelete
        '
        Me.btnDelete.AccessibleName = ""
        Me.btnDelete.BackColor = System.Drawing.Color.FromArgb(CType(CType(179, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(34, Byte), Integer))
        Me.btnDelete.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDelete.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDelete.Location = New System.Drawing.Point(268, 163)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(100, 30)
        Me.btnDelete.TabIndex = 8
        Me.btnDelete.Text = "Delete"
        Me.btnDelete.UseVisualStyleBackColor = False
        '
        'btnAdd
        '
        Me.btnAdd.AccessibleName = ""
        Me.btnAdd.BackColor = System.Drawing.Color.FromArgb(CType(CType(179, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(34, Byte), Integer))
        Me.btnAdd.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAdd.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAdd.Location = New System.Drawing.Point(268, 91)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(100, 30)
        Me.btnAdd.TabIndex = 6
        Me.btnAdd.Text = "Add"
        Me.btnAdd.UseVisualStyleBackColor = False
        '
        'pctOperators
        '
        Me.pctOperators.BackColor = System.Drawing.Color.FromArgb(CType(CType(175, Byte), Integer), CType(CType(175, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.pctOperators.Dock = System.Windows.Forms.DockStyle.Top
        Me.pctOperators.Image = My.Resources.Images.operator_list
        Me.pctOperators.Location = New System.Drawing.Point(0, 0)
        Me.pctOperators.Name = "pctOperators"
        Me.pctOperators.Size = New System.Drawing.Size(379, 50)
        Me.pctOperators.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pctOperators.TabIndex = 10
        Me.pctOperators.TabStop = False
        '
        'chkPasswordForOperators
        '
        Me.chkPasswordForOperators.AutoSize = True
        Me.chkPasswordForOperators.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPasswordForOperators.Location = New System.Drawing.Point(12, 59)
        Me.chkPasswordForOperators.Name = "chkPasswordForOperators"
        Me.chkPasswordForOperators.Size = New System.Drawing.Size(250, 20)
        Me.chkPasswordForOperators.TabIndex = 11
        Me.chkPasswordForOperators.Text = "Password required for operators"
        Me.chkPasswordForOperators.UseVisualStyleBackColor = True
        '
        'frmUsersManagement
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(379, 396)
        Me.Controls.Add(Me.chkPasswordForOperators)
        Me.Controls.Add(Me.pctOperators)
        Me.Controls.Add(Me.lstvOperators)
        Me.Controls.Add(Me.btnModify)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.btnAdd)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmUsersManagement"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "frmUsersManagement"
        Me.TopMost = True
        CType(Me.pctOperators, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
