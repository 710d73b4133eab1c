Partial Class PCVariablesConfiguration
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents dcgPCVariables As TorroZa.DataControlGrid
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnApply As System.Windows.Forms.Button
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.dcgPCVariables = New TorroZa.DataControlGrid
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnApply = New System.Windows.Forms.Button
        Me.btnAdd = New System.Windows.Forms.Button
        Me.btnDelete = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'dcgPCVariables
        '
        Me.dcgPCVariables.AdjustHeight = True
        Me.dcgPCVariables.AdjustWidth = False
        Me.dcgPCVariables.Location = New System.Drawing.Point(0, 0)
        Me.dcgPCVariables.MinCellWidth = 100.0!
        Me.dcgPCVariables.Name = "dcgPCVariables"
        Me.dcgPCVariables.SelectorWidth = 20
        Me.dcgPCVariables.ShowColumnsCaption = True
        Me.dcgPCVariables.ShowRowSelector = False
        Me.dcgPCVariables.Size = New System.Drawing.Size(336, 304)
        Me.dcgPCVariables.TabIndex = 0
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(264, 304)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(72, 24)
        Me.btnCancel.TabIndex = 7
        Me.btnCancel.Text = "btnCancel"
        '
        'btnApply
        '
        Me.btnApply.Location = New System.Drawing.Point(0, 304)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(72, 24)
        Me.btnApply.TabIndex = 6
        Me.btnApply.Text = "btnApply"
        '
        'btnAdd
        '
        Me.btnAdd.Location = New System.Drawing.Point(88, 304)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(72, 24)
        Me.btnAdd.TabIndex = 8
        Me.btnAdd.Text = "btnAdd"
        '
        'btnDelete
        '
        Me.btnDelete.Location = New System.Drawing.Point(176, 304)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(72, 24)
        Me.btnDelete.TabIndex = 9
        Me.btnDelete.Text = "btnDelete"
        '
        'PCVariablesConfiguration
        '
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnApply)
        Me.Controls.Add(Me.dcgPCVariables)
        Me.Name = "PCVariablesConfiguration"
        Me.Size = New System.Drawing.Size(344, 336)
        Me.ResumeLayout(False)

    End Sub

End Class
