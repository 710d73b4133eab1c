<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmChoose2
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents cmbChoice As System.Windows.Forms.ComboBox
    Friend WithEvents chkSubstring As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbLeftBegin As System.Windows.Forms.ComboBox
    Friend WithEvents nupBegin As System.Windows.Forms.NumericUpDown
    Friend WithEvents cmbRightBegin As System.Windows.Forms.ComboBox
    Friend WithEvents cmbRightEnd As System.Windows.Forms.ComboBox
    Friend WithEvents nupEnd As System.Windows.Forms.NumericUpDown
    Friend WithEvents cmbLeftEnd As System.Windows.Forms.ComboBox
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents gbSubstring As System.Windows.Forms.GroupBox
    Friend WithEvents lblSoftManual As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.cmbChoice = New System.Windows.Forms.ComboBox
        Me.chkSubstring = New System.Windows.Forms.CheckBox
        Me.gbSubstring = New System.Windows.Forms.GroupBox
        Me.lblSoftManual = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmbRightEnd = New System.Windows.Forms.ComboBox
        Me.nupEnd = New System.Windows.Forms.NumericUpDown
        Me.cmbLeftEnd = New System.Windows.Forms.ComboBox
        Me.cmbRightBegin = New System.Windows.Forms.ComboBox
        Me.nupBegin = New System.Windows.Forms.NumericUpDown
        Me.cmbLeftBegin = New System.Windows.Forms.ComboBox
        Me.btnOk = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.gbSubstring.SuspendLayout()
        CType(Me.nupEnd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nupBegin, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmbChoice
        '
        Me.cmbChoice.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbChoice.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbChoice.Location = New System.Drawing.Point(8, 8)
        Me.cmbChoice.Name = "cmbChoice"
        Me.cmbChoice.Size = New System.Drawing.Size(432, 27)
        Me.cmbChoice.TabIndex = 0
        '
        'chkSubstring
        '
        Me.chkSubstring.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSubstring.Location = New System.Drawing.Point(8, 40)
        Me.chkSubstring.Name = "chkSubstring"
        Me.chkSubstring.TabIndex = 1
        Me.chkSubstring.Text = "chkSubstring"
        Me.chkSubstring.Visible = False
        '
        'gbSubstring
        '
        Me.gbSubstring.Controls.Add(Me.lblSoftManual)
        Me.gbSubstring.Controls.Add(Me.Label1)
        Me.gbSubstring.Controls.Add(Me.cmbRightEnd)
        Me.gbSubstring.Controls.Add(Me.nupEnd)
        Me.gbSubstring.Controls.Add(Me.cmbLeftEnd)
        Me.gbSubstring.Controls.Add(Me.cmbRightBegin)
        Me.gbSubstring.Controls.Add(Me.nupBegin)
        Me.gbSubstring.Controls.Add(Me.cmbLeftBegin)
        Me.gbSubstring.Location = New System.Drawing.Point(10, 64)
        Me.gbSubstring.Name = "gbSubstring"
        Me.gbSubstring.Size = New System.Drawing.Size(430, 80)
        Me.gbSubstring.TabIndex = 2
        Me.gbSubstring.TabStop = False
        Me.gbSubstring.Visible = False
        '
        'lblSoftManual
        '
        Me.lblSoftManual.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSoftManual.Location = New System.Drawing.Point(8, 48)
        Me.lblSoftManual.Name = "lblSoftManual"
        Me.lblSoftManual.Size = New System.Drawing.Size(416, 23)
        Me.lblSoftManual.TabIndex = 7
        Me.lblSoftManual.Text = "lblSoftManual"
        Me.lblSoftManual.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(195, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(40, 23)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = ";"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'cmbRightEnd
        '
        Me.cmbRightEnd.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRightEnd.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbRightEnd.Items.AddRange(New Object() {"", "!"})
        Me.cmbRightEnd.Location = New System.Drawing.Point(376, 16)
        Me.cmbRightEnd.Name = "cmbRightEnd"
        Me.cmbRightEnd.Size = New System.Drawing.Size(48, 23)
        Me.cmbRightEnd.TabIndex = 5
        '
        'nupEnd
        '
        Me.nupEnd.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nupEnd.Location = New System.Drawing.Point(304, 16)
        Me.nupEnd.Name = "nupEnd"
        Me.nupEnd.Size = New System.Drawing.Size(64, 21)
        Me.nupEnd.TabIndex = 4
        '
        'cmbLeftEnd
        '
        Me.cmbLeftEnd.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLeftEnd.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbLeftEnd.Items.AddRange(New Object() {"", "&", "#", "%", "*"})
        Me.cmbLeftEnd.Location = New System.Drawing.Point(248, 16)
        Me.cmbLeftEnd.Name = "cmbLeftEnd"
        Me.cmbLeftEnd.Size = New System.Drawing.Size(48, 23)
        Me.cmbLeftEnd.TabIndex = 3
        '
        'cmbRightBegin
        '
        Me.cmbRightBegin.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRightBegin.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbRightBegin.Items.AddRange(New Object() {"", "!"})
        Me.cmbRightBegin.Location = New System.Drawing.Point(136, 16)
        Me.cmbRightBegin.Name = "cmbRightBegin"
        Me.cmbRightBegin.Size = New System.Drawing.Size(48, 23)
        Me.cmbRightBegin.TabIndex = 2
        '
        'nupBegin
        '
        Me.nupBegin.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nupBegin.Location = New System.Drawing.Point(64, 16)
        Me.nupBegin.Name = "nupBegin"
        Me.nupBegin.Size = New System.Drawing.Size(64, 21)
        Me.nupBegin.TabIndex = 1
        Me.nupBegin.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'cmbLeftBegin
        '
        Me.cmbLeftBegin.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLeftBegin.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbLeftBegin.Items.AddRange(New Object() {"", "&", "#", "%", "*"})
        Me.cmbLeftBegin.Location = New System.Drawing.Point(8, 16)
        Me.cmbLeftBegin.Name = "cmbLeftBegin"
        Me.cmbLeftBegin.Size = New System.Drawing.Size(48, 23)
        Me.cmbLeftBegin.TabIndex = 0
        '
        'btnOk
        '
        Me.btnOk.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOk.Location = New System.Drawing.Point(8, 152)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(208, 23)
        Me.btnOk.TabIndex = 3
        Me.btnOk.Text = "btnOk"
        '
        'btnCancel
        '
        Me.btnCancel.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(232, 152)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(208, 23)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "btnCancel"
        '
        'frmChoose2
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(448, 182)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.gbSubstring)
        Me.Controls.Add(Me.chkSubstring)
        Me.Controls.Add(Me.cmbChoice)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmChoose2"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.gbSubstring.ResumeLayout(False)
        CType(Me.nupEnd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nupBegin, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
