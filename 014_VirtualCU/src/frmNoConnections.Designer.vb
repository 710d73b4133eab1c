<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNoConnections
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
	'Ne la modifiez pas à l'aide de l'éditeur de code.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
        Dim ListViewGroup1 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("Pneumatic", System.Windows.Forms.HorizontalAlignment.Center)
        Dim ListViewGroup2 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("Magnetic", System.Windows.Forms.HorizontalAlignment.Center)
        Dim ListViewGroup3 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("Scribing", System.Windows.Forms.HorizontalAlignment.Center)
        Me.lblMessage = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.pbMachine = New System.Windows.Forms.PictureBox
        Me.lvVirtualMachines = New System.Windows.Forms.ListView
        Me.Nom = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader
        Me.rbRetry = New System.Windows.Forms.RadioButton
        Me.rbVirtualMachine = New System.Windows.Forms.RadioButton
        Me.rbConnectionsConfig = New System.Windows.Forms.RadioButton
        Me.btnOk = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        CType(Me.pbMachine, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblMessage
        '
        Me.lblMessage.BackColor = System.Drawing.SystemColors.Control
        Me.lblMessage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMessage.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblMessage.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMessage.ForeColor = System.Drawing.Color.White
        Me.lblMessage.Location = New System.Drawing.Point(0, 0)
        Me.lblMessage.Name = "lblMessage"
        Me.lblMessage.Size = New System.Drawing.Size(484, 40)
        Me.lblMessage.TabIndex = 0
        Me.lblMessage.Text = "Aucune connexion active"
        Me.lblMessage.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.pbMachine)
        Me.GroupBox1.Controls.Add(Me.lvVirtualMachines)
        Me.GroupBox1.Controls.Add(Me.rbRetry)
        Me.GroupBox1.Controls.Add(Me.rbVirtualMachine)
        Me.GroupBox1.Controls.Add(Me.rbConnectionsConfig)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 43)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(460, 470)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        '
        'pbMachine
        '
        Me.pbMachine.Location = New System.Drawing.Point(350, 103)
        Me.pbMachine.Name = "pbMachine"
        Me.pbMachine.Size = New System.Drawing.Size(81, 81)
        Me.pbMachine.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbMachine.TabIndex = 4
        Me.pbMachine.TabStop = False
        Me.pbMachine.Visible = False
        '
        'lvVirtualMachines
        '
        Me.lvVirtualMachines.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.Nom, Me.ColumnHeader2, Me.ColumnHeader3})
        Me.lvVirtualMachines.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvVirtualMachines.FullRowSelect = True
        ListViewGroup1.Header = "Pneumatic"
        ListViewGroup1.HeaderAlignment = System.Windows.Forms.HorizontalAlignment.Center
        ListViewGroup1.Name = "lvgPn"
        ListViewGroup1.Tag = "Pn"
        ListViewGroup2.Header = "Magnetic"
        ListViewGroup2.HeaderAlignment = System.Windows.Forms.HorizontalAlignment.Center
        ListViewGroup2.Name = "lvgEm"
        ListViewGroup2.Tag = "Em"
        ListViewGroup3.Header = "Scribing"
        ListViewGroup3.HeaderAlignment = System.Windows.Forms.HorizontalAlignment.Center
        ListViewGroup3.Name = "lvgSr"
        ListViewGroup3.Tag = "Sr"
        Me.lvVirtualMachines.Groups.AddRange(New System.Windows.Forms.ListViewGroup() {ListViewGroup1, ListViewGroup2, ListViewGroup3})
        Me.lvVirtualMachines.Location = New System.Drawing.Point(27, 47)
        Me.lvVirtualMachines.MultiSelect = False
        Me.lvVirtualMachines.Name = "lvVirtualMachines"
        Me.lvVirtualMachines.Size = New System.Drawing.Size(414, 361)
        Me.lvVirtualMachines.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.lvVirtualMachines.TabIndex = 1
        Me.lvVirtualMachines.UseCompatibleStateImageBehavior = False
        Me.lvVirtualMachines.View = System.Windows.Forms.View.Details
        '
        'Nom
        '
        Me.Nom.Text = "Nom"
        Me.Nom.Width = 270
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "X"
        Me.ColumnHeader2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Y"
        Me.ColumnHeader3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'rbRetry
        '
        Me.rbRetry.AccessibleName = ""
        Me.rbRetry.AutoSize = True
        Me.rbRetry.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbRetry.Location = New System.Drawing.Point(6, 442)
        Me.rbRetry.Name = "rbRetry"
        Me.rbRetry.Size = New System.Drawing.Size(235, 22)
        Me.rbRetry.TabIndex = 3
        Me.rbRetry.Text = "Tester de nouveau la connexion"
        Me.rbRetry.UseVisualStyleBackColor = True
        '
        'rbVirtualMachine
        '
        Me.rbVirtualMachine.AccessibleName = ""
        Me.rbVirtualMachine.AutoSize = True
        Me.rbVirtualMachine.Checked = True
        Me.rbVirtualMachine.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbVirtualMachine.Location = New System.Drawing.Point(6, 19)
        Me.rbVirtualMachine.Name = "rbVirtualMachine"
        Me.rbVirtualMachine.Size = New System.Drawing.Size(261, 22)
        Me.rbVirtualMachine.TabIndex = 0
        Me.rbVirtualMachine.TabStop = True
        Me.rbVirtualMachine.Text = "Travailler avec une machine virtuelle"
        Me.rbVirtualMachine.UseVisualStyleBackColor = True
        '
        'rbConnectionsConfig
        '
        Me.rbConnectionsConfig.AccessibleName = ""
        Me.rbConnectionsConfig.AutoSize = True
        Me.rbConnectionsConfig.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbConnectionsConfig.Location = New System.Drawing.Point(6, 414)
        Me.rbConnectionsConfig.Name = "rbConnectionsConfig"
        Me.rbConnectionsConfig.Size = New System.Drawing.Size(200, 22)
        Me.rbConnectionsConfig.TabIndex = 2
        Me.rbConnectionsConfig.Text = "Paramétrer une connexion"
        Me.rbConnectionsConfig.UseVisualStyleBackColor = True
        '
        'btnOk
        '
        Me.btnOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnOk.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOk.Location = New System.Drawing.Point(12, 519)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(460, 30)
        Me.btnOk.TabIndex = 0
        Me.btnOk.Text = "OK"
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'frmNoConnections
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(484, 561)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.lblMessage)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmNoConnections"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " "
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.pbMachine, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblMessage As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents rbRetry As System.Windows.Forms.RadioButton
    Friend WithEvents rbVirtualMachine As System.Windows.Forms.RadioButton
    Friend WithEvents rbConnectionsConfig As System.Windows.Forms.RadioButton
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents lvVirtualMachines As System.Windows.Forms.ListView
    Friend WithEvents Nom As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents pbMachine As System.Windows.Forms.PictureBox
End Class
