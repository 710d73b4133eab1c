Partial Class frmAdvancedVerificationParameters
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtPercDotPositionFail As System.Windows.Forms.TextBox
    Friend WithEvents txtDistortionAngle As System.Windows.Forms.TextBox
    Friend WithEvents txtDotCenter As System.Windows.Forms.TextBox
    Friend WithEvents txtSDevDotCenter As System.Windows.Forms.TextBox
    Friend WithEvents txtSDevDotDiameter As System.Windows.Forms.TextBox
    Friend WithEvents txtDotOvality As System.Windows.Forms.TextBox
    Friend WithEvents txtSDevDotOvality As System.Windows.Forms.TextBox
    Friend WithEvents txtPercDotOSFail As System.Windows.Forms.TextBox
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOk As System.Windows.Forms.Button
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOk = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtPercDotPositionFail = New System.Windows.Forms.TextBox
        Me.txtDistortionAngle = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtDotCenter = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtSDevDotCenter = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtSDevDotDiameter = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtDotOvality = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtSDevDotOvality = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtPercDotOSFail = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.btnCancel.Location = New System.Drawing.Point(0, 368)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(334, 40)
        Me.btnCancel.TabIndex = 38
        Me.btnCancel.Text = "Cancel"
        '
        'btnOk
        '
        Me.btnOk.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.btnOk.Location = New System.Drawing.Point(0, 328)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(334, 40)
        Me.btnOk.TabIndex = 39
        Me.btnOk.Text = "OK"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(8, 288)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(203, 25)
        Me.Label1.TabIndex = 40
        Me.Label1.Text = "Perc Dot Position Fail"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtPercDotPositionFail
        '
        Me.txtPercDotPositionFail.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPercDotPositionFail.Location = New System.Drawing.Point(224, 288)
        Me.txtPercDotPositionFail.Name = "txtPercDotPositionFail"
        Me.txtPercDotPositionFail.TabIndex = 41
        Me.txtPercDotPositionFail.Text = ""
        '
        'txtDistortionAngle
        '
        Me.txtDistortionAngle.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDistortionAngle.Location = New System.Drawing.Point(224, 8)
        Me.txtDistortionAngle.Name = "txtDistortionAngle"
        Me.txtDistortionAngle.TabIndex = 43
        Me.txtDistortionAngle.Text = ""
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(8, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(151, 25)
        Me.Label2.TabIndex = 42
        Me.Label2.Text = "Distortion Angle"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtDotCenter
        '
        Me.txtDotCenter.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDotCenter.Location = New System.Drawing.Point(224, 48)
        Me.txtDotCenter.Name = "txtDotCenter"
        Me.txtDotCenter.TabIndex = 45
        Me.txtDotCenter.Text = ""
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(8, 48)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(105, 25)
        Me.Label3.TabIndex = 44
        Me.Label3.Text = "Dot Center"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtSDevDotCenter
        '
        Me.txtSDevDotCenter.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSDevDotCenter.Location = New System.Drawing.Point(224, 88)
        Me.txtSDevDotCenter.Name = "txtSDevDotCenter"
        Me.txtSDevDotCenter.TabIndex = 47
        Me.txtSDevDotCenter.Text = ""
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(8, 88)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(160, 25)
        Me.Label4.TabIndex = 46
        Me.Label4.Text = "SDev Dot Center"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtSDevDotDiameter
        '
        Me.txtSDevDotDiameter.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSDevDotDiameter.Location = New System.Drawing.Point(224, 128)
        Me.txtSDevDotDiameter.Name = "txtSDevDotDiameter"
        Me.txtSDevDotDiameter.TabIndex = 49
        Me.txtSDevDotDiameter.Text = ""
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(8, 128)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(182, 25)
        Me.Label5.TabIndex = 48
        Me.Label5.Text = "SDev Dot Diameter"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtDotOvality
        '
        Me.txtDotOvality.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDotOvality.Location = New System.Drawing.Point(224, 168)
        Me.txtDotOvality.Name = "txtDotOvality"
        Me.txtDotOvality.TabIndex = 51
        Me.txtDotOvality.Text = ""
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(8, 168)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(107, 25)
        Me.Label6.TabIndex = 50
        Me.Label6.Text = "Dot Ovality"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtSDevDotOvality
        '
        Me.txtSDevDotOvality.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSDevDotOvality.Location = New System.Drawing.Point(224, 208)
        Me.txtSDevDotOvality.Name = "txtSDevDotOvality"
        Me.txtSDevDotOvality.TabIndex = 53
        Me.txtSDevDotOvality.Text = ""
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(8, 208)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(162, 25)
        Me.Label7.TabIndex = 52
        Me.Label7.Text = "SDev Dot Ovality"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtPercDotOSFail
        '
        Me.txtPercDotOSFail.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPercDotOSFail.Location = New System.Drawing.Point(224, 248)
        Me.txtPercDotOSFail.Name = "txtPercDotOSFail"
        Me.txtPercDotOSFail.TabIndex = 55
        Me.txtPercDotOSFail.Text = ""
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(8, 248)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(159, 25)
        Me.Label8.TabIndex = 54
        Me.Label8.Text = "Perc Dot OS Fail"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmAdvancedVerificationParameters
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(10, 22)
        Me.ClientSize = New System.Drawing.Size(334, 408)
        Me.ControlBox = False
        Me.Controls.Add(Me.txtPercDotOSFail)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.txtSDevDotOvality)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txtDotOvality)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txtSDevDotDiameter)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtSDevDotCenter)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtDotCenter)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtDistortionAngle)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtPercDotPositionFail)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.btnCancel)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Name = "frmAdvancedVerificationParameters"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Vefication Advanced"
        Me.ResumeLayout(False)

    End Sub

End Class
