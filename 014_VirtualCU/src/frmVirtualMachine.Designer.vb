<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmVirtualMachine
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
        Dim lvgPn As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("Pneumatic", System.Windows.Forms.HorizontalAlignment.Center)
        Dim lvgEm As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("Magnetic", System.Windows.Forms.HorizontalAlignment.Center)
        Dim lvgSr As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("Scribing", System.Windows.Forms.HorizontalAlignment.Center)
        Me.btnOk = New System.Windows.Forms.Button
        Me.lvVirtualMachines = New System.Windows.Forms.ListView
        Me.Nom = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader
        Me.btnCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'btnOk
        '
        Me.btnOk.AccessibleName = "Ok"
        Me.btnOk.BackColor = System.Drawing.Color.FromArgb(CType(CType(215, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(190, Byte), Integer))
        Me.btnOk.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.btnOk.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnOk.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOk.Location = New System.Drawing.Point(0, 494)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(299, 36)
        Me.btnOk.TabIndex = 1
        Me.btnOk.Text = "OK"
        Me.btnOk.UseVisualStyleBackColor = False
        '
        'lvVirtualMachines
        '
        Me.lvVirtualMachines.BackColor = System.Drawing.Color.FromArgb(CType(CType(215, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(190, Byte), Integer))
        Me.lvVirtualMachines.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.Nom, Me.ColumnHeader2, Me.ColumnHeader3})
        Me.lvVirtualMachines.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvVirtualMachines.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvVirtualMachines.FullRowSelect = True
        Me.lvVirtualMachines.GridLines = True
        lvgPn.Header = "Pneumatic"
        lvgPn.HeaderAlignment = System.Windows.Forms.HorizontalAlignment.Center
        lvgPn.Name = "lvgPn"
        lvgPn.Tag = "Pn"
        lvgEm.Header = "Magnetic"
        lvgEm.HeaderAlignment = System.Windows.Forms.HorizontalAlignment.Center
        lvgEm.Name = "lvgEm"
        lvgEm.Tag = "Em"
        lvgSr.Header = "Scribing"
        lvgSr.HeaderAlignment = System.Windows.Forms.HorizontalAlignment.Center
        lvgSr.Name = "lvgSr"
        lvgSr.Tag = "Sr"
        Me.lvVirtualMachines.Groups.AddRange(New System.Windows.Forms.ListViewGroup() {lvgPn, lvgEm, lvgSr})
        Me.lvVirtualMachines.Location = New System.Drawing.Point(0, 0)
        Me.lvVirtualMachines.MultiSelect = False
        Me.lvVirtualMachines.Name = "lvVirtualMachines"
        Me.lvVirtualMachines.Size = New System.Drawing.Size(299, 494)
        Me.lvVirtualMachines.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.lvVirtualMachines.TabIndex = 0
        Me.lvVirtualMachines.UseCompatibleStateImageBehavior = False
        Me.lvVirtualMachines.View = System.Windows.Forms.View.Details
        '
        'Nom
        '
        Me.Nom.Text = "Nom"
        Me.Nom.Width = 150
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
        'btnCancel
        '
        Me.btnCancel.AccessibleName = "Cancel"
        Me.btnCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(215, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(190, Byte), Integer))
        Me.btnCancel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(0, 530)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(299, 36)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'frmVirtualMachine
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(175, Byte), Integer), CType(CType(175, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(299, 566)
        Me.ControlBox = False
        Me.Controls.Add(Me.lvVirtualMachines)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmVirtualMachine"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Virtual machine"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents lvVirtualMachines As System.Windows.Forms.ListView
    Friend WithEvents Nom As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
