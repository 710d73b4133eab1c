<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CDMCOrigin
    Inherits System.Windows.Forms.UserControl

    'UserControl remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CDMCOrigin))
        Me.grbBefore = New System.Windows.Forms.GroupBox
        Me.cmbBeforeOriginType = New System.Windows.Forms.ComboBox
        Me.nupBatch = New System.Windows.Forms.NumericUpDown
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.cmbAfterOriginType = New System.Windows.Forms.ComboBox
        Me.DMCOriginToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.chkBeforeOrigin = New System.Windows.Forms.CheckBox
        Me.chkAfterOrigin = New System.Windows.Forms.CheckBox
        Me.PictureBox4 = New System.Windows.Forms.PictureBox
        Me.grbBefore.SuspendLayout()
        CType(Me.nupBatch, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grbBefore
        '
        Me.grbBefore.Controls.Add(Me.chkBeforeOrigin)
        Me.grbBefore.Controls.Add(Me.cmbBeforeOriginType)
        Me.grbBefore.Location = New System.Drawing.Point(4, 48)
        Me.grbBefore.Name = "grbBefore"
        Me.grbBefore.Size = New System.Drawing.Size(316, 100)
        Me.grbBefore.TabIndex = 14
        Me.grbBefore.TabStop = False
        '
        'cmbBeforeOriginType
        '
        Me.cmbBeforeOriginType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBeforeOriginType.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbBeforeOriginType.Location = New System.Drawing.Point(116, 46)
        Me.cmbBeforeOriginType.Name = "cmbBeforeOriginType"
        Me.cmbBeforeOriginType.Size = New System.Drawing.Size(196, 24)
        Me.cmbBeforeOriginType.TabIndex = 15
        '
        'nupBatch
        '
        Me.nupBatch.Location = New System.Drawing.Point(140, 12)
        Me.nupBatch.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.nupBatch.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nupBatch.Name = "nupBatch"
        Me.nupBatch.Size = New System.Drawing.Size(108, 20)
        Me.nupBatch.TabIndex = 13
        Me.nupBatch.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkAfterOrigin)
        Me.GroupBox1.Controls.Add(Me.cmbAfterOriginType)
        Me.GroupBox1.Location = New System.Drawing.Point(4, 156)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(316, 100)
        Me.GroupBox1.TabIndex = 15
        Me.GroupBox1.TabStop = False
        '
        'cmbAfterOriginType
        '
        Me.cmbAfterOriginType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAfterOriginType.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbAfterOriginType.Location = New System.Drawing.Point(116, 46)
        Me.cmbAfterOriginType.Name = "cmbAfterOriginType"
        Me.cmbAfterOriginType.Size = New System.Drawing.Size(196, 24)
        Me.cmbAfterOriginType.TabIndex = 17
        '
        'chkBeforeOrigin
        '
        Me.chkBeforeOrigin.Image = CType(resources.GetObject("chkBeforeOrigin.Image"), System.Drawing.Image)
        Me.chkBeforeOrigin.Location = New System.Drawing.Point(7, 32)
        Me.chkBeforeOrigin.Name = "chkBeforeOrigin"
        Me.chkBeforeOrigin.Size = New System.Drawing.Size(108, 65)
        Me.chkBeforeOrigin.TabIndex = 14
        '
        'chkAfterOrigin
        '
        Me.chkAfterOrigin.Image = CType(resources.GetObject("chkAfterOrigin.Image"), System.Drawing.Image)
        Me.chkAfterOrigin.Location = New System.Drawing.Point(8, 19)
        Me.chkAfterOrigin.Name = "chkAfterOrigin"
        Me.chkAfterOrigin.Size = New System.Drawing.Size(108, 65)
        Me.chkAfterOrigin.TabIndex = 16
        '
        'PictureBox4
        '
        Me.PictureBox4.Image = Images.batch
        Me.PictureBox4.Location = New System.Drawing.Point(102, 6)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox4.TabIndex = 12
        Me.PictureBox4.TabStop = False
        '
        'CDMCOrigin
        '
        Me.Controls.Add(Me.grbBefore)
        Me.Controls.Add(Me.nupBatch)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.PictureBox4)
        Me.Name = "CDMCOrigin"
        Me.Size = New System.Drawing.Size(324, 260)
        Me.grbBefore.ResumeLayout(False)
        CType(Me.nupBatch, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents grbBefore As System.Windows.Forms.GroupBox
    Friend WithEvents chkBeforeOrigin As System.Windows.Forms.CheckBox
    Friend WithEvents cmbBeforeOriginType As System.Windows.Forms.ComboBox
    Friend WithEvents nupBatch As System.Windows.Forms.NumericUpDown
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents chkAfterOrigin As System.Windows.Forms.CheckBox
    Friend WithEvents cmbAfterOriginType As System.Windows.Forms.ComboBox
    Friend WithEvents DMCOriginToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
End Class
