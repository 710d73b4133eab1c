<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBroadcast
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifier pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lvMachines = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader7 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader8 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader9 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.btnSelect = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.lstvwNetworkInterfaces = New System.Windows.Forms.ListView()
        Me.colInterface = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colIP = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colMask = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.btnDetect = New System.Windows.Forms.Button()
        Me.colType = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.SuspendLayout()
        '
        'lvMachines
        '
        Me.lvMachines.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader7, Me.ColumnHeader8, Me.ColumnHeader9})
        Me.lvMachines.Dock = System.Windows.Forms.DockStyle.Top
        Me.lvMachines.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvMachines.FullRowSelect = True
        Me.lvMachines.GridLines = True
        Me.lvMachines.Location = New System.Drawing.Point(0, 178)
        Me.lvMachines.Margin = New System.Windows.Forms.Padding(2)
        Me.lvMachines.Name = "lvMachines"
        Me.lvMachines.Size = New System.Drawing.Size(995, 179)
        Me.lvMachines.TabIndex = 2
        Me.lvMachines.UseCompatibleStateImageBehavior = False
        Me.lvMachines.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "IP"
        Me.ColumnHeader1.Width = 175
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Port"
        Me.ColumnHeader2.Width = 80
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "SN"
        Me.ColumnHeader3.Width = 250
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.Text = "Firmware"
        Me.ColumnHeader7.Width = 150
        '
        'ColumnHeader8
        '
        Me.ColumnHeader8.Text = "MAC"
        Me.ColumnHeader8.Width = 225
        '
        'ColumnHeader9
        '
        Me.ColumnHeader9.Text = "DHCP"
        '
        'btnSelect
        '
        Me.btnSelect.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(212, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnSelect.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSelect.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSelect.Location = New System.Drawing.Point(801, 371)
        Me.btnSelect.Name = "btnSelect"
        Me.btnSelect.Size = New System.Drawing.Size(88, 28)
        Me.btnSelect.TabIndex = 3
        Me.btnSelect.Text = "SELECT"
        Me.btnSelect.UseVisualStyleBackColor = False
        Me.btnSelect.Visible = False
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(212, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(895, 371)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(88, 28)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "CANCEL"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'lstvwNetworkInterfaces
        '
        Me.lstvwNetworkInterfaces.BackColor = System.Drawing.Color.LightYellow
        Me.lstvwNetworkInterfaces.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colInterface, Me.colIP, Me.colMask, Me.colType})
        Me.lstvwNetworkInterfaces.Dock = System.Windows.Forms.DockStyle.Top
        Me.lstvwNetworkInterfaces.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstvwNetworkInterfaces.FullRowSelect = True
        Me.lstvwNetworkInterfaces.GridLines = True
        Me.lstvwNetworkInterfaces.Location = New System.Drawing.Point(0, 0)
        Me.lstvwNetworkInterfaces.Margin = New System.Windows.Forms.Padding(0)
        Me.lstvwNetworkInterfaces.MultiSelect = False
        Me.lstvwNetworkInterfaces.Name = "lstvwNetworkInterfaces"
        Me.lstvwNetworkInterfaces.Size = New System.Drawing.Size(995, 150)
        Me.lstvwNetworkInterfaces.TabIndex = 0
        Me.lstvwNetworkInterfaces.UseCompatibleStateImageBehavior = False
        Me.lstvwNetworkInterfaces.View = System.Windows.Forms.View.Details
        '
        'colInterface
        '
        Me.colInterface.Text = "Interface"
        Me.colInterface.Width = 400
        '
        'colIP
        '
        Me.colIP.Text = "IP"
        Me.colIP.Width = 200
        '
        'colMask
        '
        Me.colMask.Text = "Mask"
        Me.colMask.Width = 200
        '
        'btnDetect
        '
        Me.btnDetect.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(212, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnDetect.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnDetect.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDetect.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDetect.Location = New System.Drawing.Point(0, 150)
        Me.btnDetect.Name = "btnDetect"
        Me.btnDetect.Size = New System.Drawing.Size(995, 28)
        Me.btnDetect.TabIndex = 1
        Me.btnDetect.Text = "DETECT"
        Me.btnDetect.UseVisualStyleBackColor = False
        '
        'colType
        '
        Me.colType.Text = "Type"
        Me.colType.Width = 160
        '
        'frmBroadcast
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(995, 408)
        Me.ControlBox = False
        Me.Controls.Add(Me.lvMachines)
        Me.Controls.Add(Me.btnDetect)
        Me.Controls.Add(Me.lstvwNetworkInterfaces)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnSelect)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmBroadcast"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Broadcast"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lvMachines As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader8 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader9 As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnSelect As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents lstvwNetworkInterfaces As System.Windows.Forms.ListView
    Friend WithEvents colInterface As System.Windows.Forms.ColumnHeader
    Friend WithEvents colIP As System.Windows.Forms.ColumnHeader
    Friend WithEvents colMask As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnDetect As System.Windows.Forms.Button
    Friend WithEvents colType As System.Windows.Forms.ColumnHeader
End Class
