<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CZOrigin
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CZOrigin))
        Me.PictureBox4 = New System.Windows.Forms.PictureBox
        Me.nupBatch = New System.Windows.Forms.NumericUpDown
        Me.grbBefore = New System.Windows.Forms.GroupBox
        Me.gbBeforeOriginOption = New System.Windows.Forms.GroupBox
        Me.chkBeforeOriginFast = New System.Windows.Forms.CheckBox
        Me.chkBeforeOriginAccurate = New System.Windows.Forms.CheckBox
        Me.chkBeforeOrigin = New System.Windows.Forms.CheckBox
        Me.cmbBeforeOriginType = New System.Windows.Forms.ComboBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.gbAfterOriginOption = New System.Windows.Forms.GroupBox
        Me.chkAfterOriginFast = New System.Windows.Forms.CheckBox
        Me.chkAfterOriginAccurate = New System.Windows.Forms.CheckBox
        Me.chkAfterOrigin = New System.Windows.Forms.CheckBox
        Me.cmbAfterOriginType = New System.Windows.Forms.ComboBox
        Me.ZOriginToolTip = New System.Windows.Forms.ToolTip(Me.components)
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nupBatch, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grbBefore.SuspendLayout()
        Me.gbBeforeOriginOption.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.gbAfterOriginOption.SuspendLayout()
        Me.SuspendLayout()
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
        'nupBatch
        '
        Me.nupBatch.Location = New System.Drawing.Point(200, 16)
        Me.nupBatch.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.nupBatch.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nupBatch.Name = "nupBatch"
        Me.nupBatch.Size = New System.Drawing.Size(108, 20)
        Me.nupBatch.TabIndex = 7
        Me.nupBatch.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'grbBefore
        '
        Me.grbBefore.Controls.Add(Me.gbBeforeOriginOption)
        Me.grbBefore.Controls.Add(Me.chkBeforeOrigin)
        Me.grbBefore.Controls.Add(Me.cmbBeforeOriginType)
        Me.grbBefore.Location = New System.Drawing.Point(4, 52)
        Me.grbBefore.Name = "grbBefore"
        Me.grbBefore.Size = New System.Drawing.Size(425, 100)
        Me.grbBefore.TabIndex = 10
        Me.grbBefore.TabStop = False
        '
        'gbBeforeOriginOption
        '
        Me.gbBeforeOriginOption.Controls.Add(Me.chkBeforeOriginFast)
        Me.gbBeforeOriginOption.Controls.Add(Me.chkBeforeOriginAccurate)
        Me.gbBeforeOriginOption.Location = New System.Drawing.Point(335, 8)
        Me.gbBeforeOriginOption.Name = "gbBeforeOriginOption"
        Me.gbBeforeOriginOption.Size = New System.Drawing.Size(84, 88)
        Me.gbBeforeOriginOption.TabIndex = 15
        Me.gbBeforeOriginOption.TabStop = False
        '
        'chkBeforeOriginFast
        '
        Me.chkBeforeOriginFast.Image = Images.fast
        Me.chkBeforeOriginFast.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkBeforeOriginFast.Location = New System.Drawing.Point(14, 53)
        Me.chkBeforeOriginFast.Name = "chkBeforeOriginFast"
        Me.chkBeforeOriginFast.Size = New System.Drawing.Size(57, 32)
        Me.chkBeforeOriginFast.TabIndex = 1
        '
        'chkBeforeOriginAccurate
        '
        Me.chkBeforeOriginAccurate.Image = Images.precise
        Me.chkBeforeOriginAccurate.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkBeforeOriginAccurate.Location = New System.Drawing.Point(14, 11)
        Me.chkBeforeOriginAccurate.Name = "chkBeforeOriginAccurate"
        Me.chkBeforeOriginAccurate.Size = New System.Drawing.Size(58, 40)
        Me.chkBeforeOriginAccurate.TabIndex = 0
        '
        'chkBeforeOrigin
        '
        Me.chkBeforeOrigin.Image = CType(resources.GetObject("chkBeforeOrigin.Image"), System.Drawing.Image)
        Me.chkBeforeOrigin.Location = New System.Drawing.Point(7, 32)
        Me.chkBeforeOrigin.Name = "chkBeforeOrigin"
        Me.chkBeforeOrigin.Size = New System.Drawing.Size(108, 64)
        Me.chkBeforeOrigin.TabIndex = 13
        '
        'cmbBeforeOriginType
        '
        Me.cmbBeforeOriginType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBeforeOriginType.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbBeforeOriginType.Items.AddRange(New Object() {"HIGH", "LOW"})
        Me.cmbBeforeOriginType.Location = New System.Drawing.Point(131, 46)
        Me.cmbBeforeOriginType.Name = "cmbBeforeOriginType"
        Me.cmbBeforeOriginType.Size = New System.Drawing.Size(180, 24)
        Me.cmbBeforeOriginType.TabIndex = 14
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.gbAfterOriginOption)
        Me.GroupBox1.Controls.Add(Me.chkAfterOrigin)
        Me.GroupBox1.Controls.Add(Me.cmbAfterOriginType)
        Me.GroupBox1.Location = New System.Drawing.Point(4, 160)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(425, 100)
        Me.GroupBox1.TabIndex = 11
        Me.GroupBox1.TabStop = False
        '
        'gbAfterOriginOption
        '
        Me.gbAfterOriginOption.Controls.Add(Me.chkAfterOriginFast)
        Me.gbAfterOriginOption.Controls.Add(Me.chkAfterOriginAccurate)
        Me.gbAfterOriginOption.Location = New System.Drawing.Point(335, 8)
        Me.gbAfterOriginOption.Name = "gbAfterOriginOption"
        Me.gbAfterOriginOption.Size = New System.Drawing.Size(84, 88)
        Me.gbAfterOriginOption.TabIndex = 19
        Me.gbAfterOriginOption.TabStop = False
        '
        'chkAfterOriginFast
        '
        Me.chkAfterOriginFast.Image = Images.fast
        Me.chkAfterOriginFast.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkAfterOriginFast.Location = New System.Drawing.Point(13, 52)
        Me.chkAfterOriginFast.Name = "chkAfterOriginFast"
        Me.chkAfterOriginFast.Size = New System.Drawing.Size(58, 32)
        Me.chkAfterOriginFast.TabIndex = 3
        '
        'chkAfterOriginAccurate
        '
        Me.chkAfterOriginAccurate.Image = Images.precise
        Me.chkAfterOriginAccurate.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkAfterOriginAccurate.Location = New System.Drawing.Point(13, 12)
        Me.chkAfterOriginAccurate.Name = "chkAfterOriginAccurate"
        Me.chkAfterOriginAccurate.Size = New System.Drawing.Size(59, 40)
        Me.chkAfterOriginAccurate.TabIndex = 2
        '
        'chkAfterOrigin
        '
        Me.chkAfterOrigin.Image = CType(resources.GetObject("chkAfterOrigin.Image"), System.Drawing.Image)
        Me.chkAfterOrigin.Location = New System.Drawing.Point(8, 20)
        Me.chkAfterOrigin.Name = "chkAfterOrigin"
        Me.chkAfterOrigin.Size = New System.Drawing.Size(108, 64)
        Me.chkAfterOrigin.TabIndex = 17
        '
        'cmbAfterOriginType
        '
        Me.cmbAfterOriginType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAfterOriginType.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbAfterOriginType.Items.AddRange(New Object() {"HIGH", "LOW"})
        Me.cmbAfterOriginType.Location = New System.Drawing.Point(132, 46)
        Me.cmbAfterOriginType.Name = "cmbAfterOriginType"
        Me.cmbAfterOriginType.Size = New System.Drawing.Size(180, 24)
        Me.cmbAfterOriginType.TabIndex = 18
        '
        'CZOrigin
        '
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.grbBefore)
        Me.Controls.Add(Me.nupBatch)
        Me.Controls.Add(Me.PictureBox4)
        Me.Name = "CZOrigin"
        Me.Size = New System.Drawing.Size(435, 264)
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nupBatch, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grbBefore.ResumeLayout(False)
        Me.gbBeforeOriginOption.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.gbAfterOriginOption.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents grbBefore As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents nupBatch As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkBeforeOrigin As System.Windows.Forms.CheckBox
    Friend WithEvents chkAfterOrigin As System.Windows.Forms.CheckBox
    Friend WithEvents cmbBeforeOriginType As System.Windows.Forms.ComboBox
    Friend WithEvents cmbAfterOriginType As System.Windows.Forms.ComboBox
    Friend WithEvents gbBeforeOriginOption As System.Windows.Forms.GroupBox
    Friend WithEvents gbAfterOriginOption As System.Windows.Forms.GroupBox
    Friend WithEvents chkBeforeOriginFast As System.Windows.Forms.CheckBox
    Friend WithEvents chkBeforeOriginAccurate As System.Windows.Forms.CheckBox
    Friend WithEvents chkAfterOriginFast As System.Windows.Forms.CheckBox
    Friend WithEvents chkAfterOriginAccurate As System.Windows.Forms.CheckBox
    Friend WithEvents ZOriginToolTip As System.Windows.Forms.ToolTip
End Class
