Partial Class COrigin
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents XYOriginToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents grbBefore As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents nupBatch As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkBeforeOriginFast As System.Windows.Forms.CheckBox
    Friend WithEvents chkBeforeOriginPrecise As System.Windows.Forms.CheckBox
    Friend WithEvents chkBeforeOrigin As System.Windows.Forms.CheckBox
    Friend WithEvents chkAfterOriginFast As System.Windows.Forms.CheckBox
    Friend WithEvents chkAfterOriginPrecise As System.Windows.Forms.CheckBox
    Friend WithEvents chkAfterOrigin As System.Windows.Forms.CheckBox
    Friend WithEvents cmbBeforeOriginType As System.Windows.Forms.ComboBox
    Friend WithEvents cmbAfterOriginType As System.Windows.Forms.ComboBox
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(COrigin))
        Me.nupBatch = New System.Windows.Forms.NumericUpDown
        Me.grbBefore = New System.Windows.Forms.GroupBox
        Me.chkBeforeOriginFast = New System.Windows.Forms.CheckBox
        Me.chkBeforeOriginPrecise = New System.Windows.Forms.CheckBox
        Me.chkBeforeOrigin = New System.Windows.Forms.CheckBox
        Me.cmbBeforeOriginType = New System.Windows.Forms.ComboBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.chkAfterOriginFast = New System.Windows.Forms.CheckBox
        Me.chkAfterOriginPrecise = New System.Windows.Forms.CheckBox
        Me.chkAfterOrigin = New System.Windows.Forms.CheckBox
        Me.cmbAfterOriginType = New System.Windows.Forms.ComboBox
        Me.XYOriginToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.PictureBox4 = New System.Windows.Forms.PictureBox
        CType(Me.nupBatch, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grbBefore.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'nupBatch
        '
        Me.nupBatch.Location = New System.Drawing.Point(200, 16)
        Me.nupBatch.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.nupBatch.Name = "nupBatch"
        Me.nupBatch.Size = New System.Drawing.Size(108, 20)
        Me.nupBatch.TabIndex = 7
        '
        'grbBefore
        '
        Me.grbBefore.Controls.Add(Me.chkBeforeOriginFast)
        Me.grbBefore.Controls.Add(Me.chkBeforeOriginPrecise)
        Me.grbBefore.Controls.Add(Me.chkBeforeOrigin)
        Me.grbBefore.Controls.Add(Me.cmbBeforeOriginType)
        Me.grbBefore.Location = New System.Drawing.Point(4, 52)
        Me.grbBefore.Name = "grbBefore"
        Me.grbBefore.Size = New System.Drawing.Size(440, 100)
        Me.grbBefore.TabIndex = 10
        Me.grbBefore.TabStop = False
        '
        'chkBeforeOriginFast
        '
        Me.chkBeforeOriginFast.Image = CType(Images.fast, System.Drawing.Image)
        Me.chkBeforeOriginFast.Location = New System.Drawing.Point(375, 64)
        Me.chkBeforeOriginFast.Name = "chkBeforeOriginFast"
        Me.chkBeforeOriginFast.Size = New System.Drawing.Size(60, 32)
        Me.chkBeforeOriginFast.TabIndex = 16
        '
        'chkBeforeOriginPrecise
        '
        Me.chkBeforeOriginPrecise.Image = CType(Images.precise, System.Drawing.Image)
        Me.chkBeforeOriginPrecise.Location = New System.Drawing.Point(375, 12)
        Me.chkBeforeOriginPrecise.Name = "chkBeforeOriginPrecise"
        Me.chkBeforeOriginPrecise.Size = New System.Drawing.Size(60, 52)
        Me.chkBeforeOriginPrecise.TabIndex = 15
        '
        'chkBeforeOrigin
        '
        Me.chkBeforeOrigin.Image = CType(resources.GetObject("chkBeforeOrigin.Image"), System.Drawing.Image)
        Me.chkBeforeOrigin.Location = New System.Drawing.Point(7, 32)
        Me.chkBeforeOrigin.Name = "chkBeforeOrigin"
        Me.chkBeforeOrigin.Size = New System.Drawing.Size(108, 65)
        Me.chkBeforeOrigin.TabIndex = 13
        '
        'cmbBeforeOriginType
        '
        Me.cmbBeforeOriginType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBeforeOriginType.Enabled = False
        Me.cmbBeforeOriginType.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbBeforeOriginType.Items.AddRange(New Object() {"X&Y", "X,Y", "Y,X"})
        Me.cmbBeforeOriginType.Location = New System.Drawing.Point(131, 46)
        Me.cmbBeforeOriginType.Name = "cmbBeforeOriginType"
        Me.cmbBeforeOriginType.Size = New System.Drawing.Size(227, 24)
        Me.cmbBeforeOriginType.TabIndex = 14
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkAfterOriginFast)
        Me.GroupBox1.Controls.Add(Me.chkAfterOriginPrecise)
        Me.GroupBox1.Controls.Add(Me.chkAfterOrigin)
        Me.GroupBox1.Controls.Add(Me.cmbAfterOriginType)
        Me.GroupBox1.Location = New System.Drawing.Point(4, 160)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(440, 100)
        Me.GroupBox1.TabIndex = 11
        Me.GroupBox1.TabStop = False
        '
        'chkAfterOriginFast
        '
        Me.chkAfterOriginFast.Image = CType(Images.fast, System.Drawing.Image)
        Me.chkAfterOriginFast.Location = New System.Drawing.Point(375, 64)
        Me.chkAfterOriginFast.Name = "chkAfterOriginFast"
        Me.chkAfterOriginFast.Size = New System.Drawing.Size(61, 32)
        Me.chkAfterOriginFast.TabIndex = 20
        '
        'chkAfterOriginPrecise
        '
        Me.chkAfterOriginPrecise.Image = CType(Images.precise, System.Drawing.Image)
        Me.chkAfterOriginPrecise.Location = New System.Drawing.Point(375, 11)
        Me.chkAfterOriginPrecise.Name = "chkAfterOriginPrecise"
        Me.chkAfterOriginPrecise.Size = New System.Drawing.Size(61, 56)
        Me.chkAfterOriginPrecise.TabIndex = 19
        '
        'chkAfterOrigin
        '
        Me.chkAfterOrigin.Image = CType(resources.GetObject("chkAfterOrigin.Image"), System.Drawing.Image)
        Me.chkAfterOrigin.Location = New System.Drawing.Point(8, 19)
        Me.chkAfterOrigin.Name = "chkAfterOrigin"
        Me.chkAfterOrigin.Size = New System.Drawing.Size(108, 65)
        Me.chkAfterOrigin.TabIndex = 17
        '
        'cmbAfterOriginType
        '
        Me.cmbAfterOriginType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAfterOriginType.Enabled = False
        Me.cmbAfterOriginType.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbAfterOriginType.Items.AddRange(New Object() {"X&Y", "X,Y", "Y,X"})
        Me.cmbAfterOriginType.Location = New System.Drawing.Point(132, 46)
        Me.cmbAfterOriginType.Name = "cmbAfterOriginType"
        Me.cmbAfterOriginType.Size = New System.Drawing.Size(226, 24)
        Me.cmbAfterOriginType.TabIndex = 18
        '
        'PictureBox4
        '
        Me.PictureBox4.Image = Images.batch
        Me.PictureBox4.Location = New System.Drawing.Point(162, 10)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox4.TabIndex = 3
        Me.PictureBox4.TabStop = False
        '
        'COrigin
        '
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.grbBefore)
        Me.Controls.Add(Me.nupBatch)
        Me.Controls.Add(Me.PictureBox4)
        Me.Name = "COrigin"
        Me.Size = New System.Drawing.Size(444, 264)
        CType(Me.nupBatch, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grbBefore.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
