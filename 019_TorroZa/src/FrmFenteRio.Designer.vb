<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFenteRio
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents txtC1 As System.Windows.Forms.TextBox
    Friend WithEvents lblC1 As System.Windows.Forms.Label
    Friend WithEvents lblC2 As System.Windows.Forms.Label
    Friend WithEvents txtC2 As System.Windows.Forms.TextBox
    Friend WithEvents txtC3 As System.Windows.Forms.TextBox
    Friend WithEvents btnStop As System.Windows.Forms.Button
    Friend WithEvents btnRecycle As System.Windows.Forms.Button
    Friend WithEvents btnErase As System.Windows.Forms.Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmFenteRio))
        Me.btnOk = New System.Windows.Forms.Button()
        Me.txtC1 = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblC1 = New System.Windows.Forms.Label()
        Me.lblC2 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtC2 = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtC3 = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.btnStop = New System.Windows.Forms.Button()
        Me.btnRecycle = New System.Windows.Forms.Button()
        Me.btnErase = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'btnOk
        '
        Me.btnOk.Location = New System.Drawing.Point(8, 160)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(200, 40)
        Me.btnOk.TabIndex = 37
        Me.btnOk.Text = "OK"
        '
        'txtC1
        '
        Me.txtC1.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtC1.Location = New System.Drawing.Point(72, 6)
        Me.txtC1.Name = "txtC1"
        Me.txtC1.Size = New System.Drawing.Size(288, 38)
        Me.txtC1.TabIndex = 27
        Me.txtC1.Text = ""
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(8, 8)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(63, 34)
        Me.Label7.TabIndex = 26
        Me.Label7.Text = "C1="
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(360, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(20, 27)
        Me.Label1.TabIndex = 38
        Me.Label1.Text = "="
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblC1
        '
        Me.lblC1.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblC1.Location = New System.Drawing.Point(384, 8)
        Me.lblC1.Name = "lblC1"
        Me.lblC1.Size = New System.Drawing.Size(712, 34)
        Me.lblC1.TabIndex = 39
        Me.lblC1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblC2
        '
        Me.lblC2.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblC2.Location = New System.Drawing.Point(384, 58)
        Me.lblC2.Name = "lblC2"
        Me.lblC2.Size = New System.Drawing.Size(712, 34)
        Me.lblC2.TabIndex = 43
        Me.lblC2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(360, 62)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(20, 27)
        Me.Label4.TabIndex = 42
        Me.Label4.Text = "="
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtC2
        '
        Me.txtC2.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtC2.Location = New System.Drawing.Point(72, 56)
        Me.txtC2.Name = "txtC2"
        Me.txtC2.Size = New System.Drawing.Size(288, 38)
        Me.txtC2.TabIndex = 41
        Me.txtC2.Text = ""
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(8, 58)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(63, 34)
        Me.Label5.TabIndex = 40
        Me.Label5.Text = "C2="
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtC3
        '
        Me.txtC3.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtC3.Location = New System.Drawing.Point(72, 104)
        Me.txtC3.Name = "txtC3"
        Me.txtC3.Size = New System.Drawing.Size(75, 38)
        Me.txtC3.TabIndex = 45
        Me.txtC3.Text = ""
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(8, 106)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(63, 34)
        Me.Label6.TabIndex = 44
        Me.Label6.Text = "C3="
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnStop
        '
        Me.btnStop.Location = New System.Drawing.Point(216, 160)
        Me.btnStop.Name = "btnStop"
        Me.btnStop.Size = New System.Drawing.Size(200, 40)
        Me.btnStop.TabIndex = 46
        Me.btnStop.Text = "Stop"
        '
        'btnRecycle
        '
        Me.btnRecycle.Image = CType(resources.GetObject("btnRecycle.Image"), System.Drawing.Image)
        Me.btnRecycle.Location = New System.Drawing.Point(432, 156)
        Me.btnRecycle.Name = "btnRecycle"
        Me.btnRecycle.Size = New System.Drawing.Size(48, 48)
        Me.btnRecycle.TabIndex = 47
        '
        'btnErase
        '
        Me.btnErase.Location = New System.Drawing.Point(496, 160)
        Me.btnErase.Name = "btnErase"
        Me.btnErase.Size = New System.Drawing.Size(200, 40)
        Me.btnErase.TabIndex = 48
        Me.btnErase.Text = "Erase"
        '
        'frmFenteRio
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(10, 22)
        Me.ClientSize = New System.Drawing.Size(1102, 208)
        Me.Controls.Add(Me.btnErase)
        Me.Controls.Add(Me.btnRecycle)
        Me.Controls.Add(Me.btnStop)
        Me.Controls.Add(Me.txtC3)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.lblC2)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtC2)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.lblC1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtC1)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.btnOk)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFenteRio"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FenteRio"
        Me.ResumeLayout(False)

    End Sub

End Class
