<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrlExplorer
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents pnlUp As System.Windows.Forms.Panel
    Friend WithEvents pnlDown As System.Windows.Forms.Panel
    Public WithEvents LsvPCFiles As TorroZa.lsvPCFiles
    Public WithEvents cmbFileExtension As System.Windows.Forms.ComboBox
    Public WithEvents CtrlFolders As ctrlFolders
    Public WithEvents CtrlDrives As ctrlDrives

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.pnlUp = New System.Windows.Forms.Panel
        Me.cmbFileExtension = New System.Windows.Forms.ComboBox
        Me.CtrlDrives = New TorroZa.ctrlDrives
        Me.pnlDown = New System.Windows.Forms.Panel
        Me.LsvPCFiles = New TorroZa.lsvPCFiles
        Me.CtrlFolders = New TorroZa.ctrlFolders
        Me.pnlUp.SuspendLayout()
        Me.pnlDown.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlUp
        '
        Me.pnlUp.Controls.Add(Me.cmbFileExtension)
        Me.pnlUp.Controls.Add(Me.CtrlDrives)
        Me.pnlUp.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlUp.Location = New System.Drawing.Point(0, 0)
        Me.pnlUp.Name = "pnlUp"
        Me.pnlUp.Size = New System.Drawing.Size(308, 28)
        Me.pnlUp.TabIndex = 11
        '
        'cmbFileExtension
        '
        Me.cmbFileExtension.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFileExtension.Location = New System.Drawing.Point(178, 2)
        Me.cmbFileExtension.Name = "cmbFileExtension"
        Me.cmbFileExtension.Size = New System.Drawing.Size(110, 21)
        Me.cmbFileExtension.TabIndex = 11
        '
        'CtrlDrives
        '
        Me.CtrlDrives.Location = New System.Drawing.Point(0, 2)
        Me.CtrlDrives.Name = "CtrlDrives"
        Me.CtrlDrives.Size = New System.Drawing.Size(180, 24)
        Me.CtrlDrives.TabIndex = 1
        '
        'pnlDown
        '
        Me.pnlDown.Controls.Add(Me.LsvPCFiles)
        Me.pnlDown.Controls.Add(Me.CtrlFolders)
        Me.pnlDown.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlDown.Location = New System.Drawing.Point(0, 28)
        Me.pnlDown.Name = "pnlDown"
        Me.pnlDown.Size = New System.Drawing.Size(308, 236)
        Me.pnlDown.TabIndex = 12
        '
        'LsvPCFiles
        '
        Me.LsvPCFiles.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LsvPCFiles.FullRowSelect = True
        Me.LsvPCFiles.HideSelection = False
        Me.LsvPCFiles.Location = New System.Drawing.Point(164, 0)
        Me.LsvPCFiles.Name = "LsvPCFiles"
        Me.LsvPCFiles.Size = New System.Drawing.Size(128, 216)
        Me.LsvPCFiles.TabIndex = 7
        Me.LsvPCFiles.View = System.Windows.Forms.View.List
        '
        'CtrlFolders
        '
        Me.CtrlFolders.Location = New System.Drawing.Point(0, 0)
        Me.CtrlFolders.Name = "CtrlFolders"
        Me.CtrlFolders.Size = New System.Drawing.Size(160, 216)
        Me.CtrlFolders.TabIndex = 6
        '
        'ctrlExplorer
        '
        Me.Controls.Add(Me.pnlDown)
        Me.Controls.Add(Me.pnlUp)
        Me.Name = "ctrlExplorer"
        Me.Size = New System.Drawing.Size(308, 264)
        Me.pnlUp.ResumeLayout(False)
        Me.pnlDown.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
