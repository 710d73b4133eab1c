<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEvnerelMeasurementSystem
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtMax As System.Windows.Forms.TextBox
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnRead As System.Windows.Forms.Button
    Friend WithEvents btnMark As System.Windows.Forms.Button
    Friend WithEvents txtCastingSerialNumber As System.Windows.Forms.TextBox
    Friend WithEvents txtSet As System.Windows.Forms.TextBox
    Friend WithEvents txtMin As System.Windows.Forms.TextBox
    Friend WithEvents txtValueToBeMarked As System.Windows.Forms.TextBox
    Friend WithEvents txtMeasure As System.Windows.Forms.TextBox
    Friend WithEvents pbMessage As System.Windows.Forms.PictureBox
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmEvnerelMeasurementSystem))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.txtMax = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnRead = New System.Windows.Forms.Button
        Me.btnMark = New System.Windows.Forms.Button
        Me.txtCastingSerialNumber = New System.Windows.Forms.TextBox
        Me.txtSet = New System.Windows.Forms.TextBox
        Me.txtMin = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.txtValueToBeMarked = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtMeasure = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.pbMessage = New System.Windows.Forms.PictureBox
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtMax)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.btnCancel)
        Me.GroupBox1.Controls.Add(Me.btnRead)
        Me.GroupBox1.Controls.Add(Me.btnMark)
        Me.GroupBox1.Controls.Add(Me.txtCastingSerialNumber)
        Me.GroupBox1.Controls.Add(Me.txtSet)
        Me.GroupBox1.Controls.Add(Me.txtMin)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.txtValueToBeMarked)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.txtMeasure)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 88)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(592, 376)
        Me.GroupBox1.TabIndex = 25
        Me.GroupBox1.TabStop = False
        '
        'txtMax
        '
        Me.txtMax.Location = New System.Drawing.Point(480, 184)
        Me.txtMax.Name = "txtMax"
        Me.txtMax.TabIndex = 41
        Me.txtMax.Text = ""
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(424, 184)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(57, 25)
        Me.Label1.TabIndex = 40
        Me.Label1.Text = "Max="
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(8, 320)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(568, 40)
        Me.btnCancel.TabIndex = 39
        Me.btnCancel.Text = "Cancel"
        '
        'btnRead
        '
        Me.btnRead.Location = New System.Drawing.Point(504, 38)
        Me.btnRead.Name = "btnRead"
        Me.btnRead.Size = New System.Drawing.Size(80, 29)
        Me.btnRead.TabIndex = 38
        Me.btnRead.Text = "Read"
        '
        'btnMark
        '
        Me.btnMark.Location = New System.Drawing.Point(8, 272)
        Me.btnMark.Name = "btnMark"
        Me.btnMark.Size = New System.Drawing.Size(568, 40)
        Me.btnMark.TabIndex = 37
        Me.btnMark.Text = "Mark"
        '
        'txtCastingSerialNumber
        '
        Me.txtCastingSerialNumber.Location = New System.Drawing.Point(244, 224)
        Me.txtCastingSerialNumber.Name = "txtCastingSerialNumber"
        Me.txtCastingSerialNumber.Size = New System.Drawing.Size(336, 29)
        Me.txtCastingSerialNumber.TabIndex = 36
        Me.txtCastingSerialNumber.Text = ""
        '
        'txtSet
        '
        Me.txtSet.Location = New System.Drawing.Point(64, 184)
        Me.txtSet.Name = "txtSet"
        Me.txtSet.Size = New System.Drawing.Size(176, 29)
        Me.txtSet.TabIndex = 34
        Me.txtSet.Text = ""
        '
        'txtMin
        '
        Me.txtMin.Location = New System.Drawing.Point(312, 184)
        Me.txtMin.Name = "txtMin"
        Me.txtMin.TabIndex = 33
        Me.txtMin.Text = ""
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(8, 224)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(229, 25)
        Me.Label13.TabIndex = 32
        Me.Label13.Text = "Casting Serial Number ="
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(256, 184)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(51, 25)
        Me.Label12.TabIndex = 31
        Me.Label12.Text = "Min="
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(8, 184)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(49, 25)
        Me.Label11.TabIndex = 30
        Me.Label11.Text = "Set="
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(8, 144)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(238, 25)
        Me.Label10.TabIndex = 29
        Me.Label10.Text = "ZALNOLIA Internal Part Number"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtValueToBeMarked
        '
        Me.txtValueToBeMarked.Location = New System.Drawing.Point(208, 86)
        Me.txtValueToBeMarked.Name = "txtValueToBeMarked"
        Me.txtValueToBeMarked.Size = New System.Drawing.Size(288, 29)
        Me.txtValueToBeMarked.TabIndex = 27
        Me.txtValueToBeMarked.Text = ""
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(8, 88)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(183, 25)
        Me.Label8.TabIndex = 26
        Me.Label8.Text = "Value to be marked"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtMeasure
        '
        Me.txtMeasure.Location = New System.Drawing.Point(208, 38)
        Me.txtMeasure.Name = "txtMeasure"
        Me.txtMeasure.Size = New System.Drawing.Size(288, 29)
        Me.txtMeasure.TabIndex = 25
        Me.txtMeasure.Text = ""
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(8, 40)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(86, 25)
        Me.Label7.TabIndex = 24
        Me.Label7.Text = "Measure"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pbMessage
        '
        Me.pbMessage.Image = CType(resources.GetObject("pbMessage.Image"), System.Drawing.Image)
        Me.pbMessage.Location = New System.Drawing.Point(8, 8)
        Me.pbMessage.Name = "pbMessage"
        Me.pbMessage.Size = New System.Drawing.Size(592, 80)
        Me.pbMessage.TabIndex = 40
        Me.pbMessage.TabStop = False
        '
        'frmEvnerelMeasurementSystem
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(10, 22)
        Me.ClientSize = New System.Drawing.Size(606, 472)
        Me.ControlBox = False
        Me.Controls.Add(Me.pbMessage)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Name = "frmEvnerelMeasurementSystem"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Evnerel Measurement System"
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
