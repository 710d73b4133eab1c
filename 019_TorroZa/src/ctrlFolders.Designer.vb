<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrlFolders
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents tvwFolders As System.Windows.Forms.TreeView
    Friend WithEvents imglstFolder As System.Windows.Forms.ImageList

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(ctrlFolders))
        Me.tvwFolders = New System.Windows.Forms.TreeView()
        Me.imglstFolder = New System.Windows.Forms.ImageList(Me.components)
        Me.SuspendLayout()
        '
        'tvwFolders
        '
        Me.tvwFolders.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tvwFolders.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tvwFolders.FullRowSelect = True
        Me.tvwFolders.HideSelection = False
        Me.tvwFolders.ImageList = Me.imglstFolder
        Me.tvwFolders.Location = New System.Drawing.Point(0, 0)
        Me.tvwFolders.Name = "tvwFolders"
        Me.tvwFolders.SelectedImageIndex = 1
        Me.tvwFolders.Size = New System.Drawing.Size(104, 88)
        Me.tvwFolders.TabIndex = 0
        '
        'imglstFolder
        '
        Me.imglstFolder.ImageSize = New System.Drawing.Size(16, 16)
        Me.imglstFolder.ImageStream = CType(resources.GetObject("imglstFolder.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imglstFolder.TransparentColor = System.Drawing.Color.Transparent
        '
        'ctrlFolders
        '
        Me.Controls.Add(Me.tvwFolders)
        Me.Name = "ctrlFolders"
        Me.Size = New System.Drawing.Size(104, 88)
        Me.ResumeLayout(False)

    End Sub

End Class
