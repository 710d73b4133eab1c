Partial Public Class frmKeyValue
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents txtValue As System.Windows.Forms.TextBox
    Friend WithEvents btnDisplayLastKeysUsed As System.Windows.Forms.Button
    Friend WithEvents ImageList As System.Windows.Forms.ImageList
    Friend WithEvents lblFillInValue As System.Windows.Forms.Label
    Friend WithEvents lblLastValueUsed As System.Windows.Forms.Label
    Friend WithEvents lbKeysUsed As System.Windows.Forms.ListBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmKeyValue))
        Me.txtValue = New System.Windows.Forms.TextBox()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnDisplayLastKeysUsed = New System.Windows.Forms.Button()
        Me.ImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.lblFillInValue = New System.Windows.Forms.Label()
        Me.lblLastValueUsed = New System.Windows.Forms.Label()
        Me.lbKeysUsed = New System.Windows.Forms.ListBox()
        Me.SuspendLayout()
        '
        'txtValue
        '
        Me.txtValue.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtValue.Location = New System.Drawing.Point(0, 188)
        Me.txtValue.Name = "txtValue"
        Me.txtValue.Size = New System.Drawing.Size(680, 26)
        Me.txtValue.TabIndex = 0
        '
        'btnOk
        '
        Me.btnOk.BackColor = System.Drawing.Color.FromArgb(CType(CType(179, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(34, Byte), Integer))
        Me.btnOk.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnOk.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOk.Location = New System.Drawing.Point(0, 216)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(216, 34)
        Me.btnOk.TabIndex = 1
        Me.btnOk.Text = "btnOk"
        Me.btnOk.UseVisualStyleBackColor = False
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(179, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(34, Byte), Integer))
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(464, 216)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(216, 34)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "btnCancel"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'btnDisplayLastKeysUsed
        '
        Me.btnDisplayLastKeysUsed.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDisplayLastKeysUsed.ImageIndex = 0
        Me.btnDisplayLastKeysUsed.ImageList = Me.ImageList
        Me.btnDisplayLastKeysUsed.Location = New System.Drawing.Point(656, 0)
        Me.btnDisplayLastKeysUsed.Name = "btnDisplayLastKeysUsed"
        Me.btnDisplayLastKeysUsed.Size = New System.Drawing.Size(24, 20)
        Me.btnDisplayLastKeysUsed.TabIndex = 4
        Me.btnDisplayLastKeysUsed.Visible = False
        '
        'ImageList
        '
        Me.ImageList.ImageStream = CType(resources.GetObject("ImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList.Images.SetKeyName(0, "")
        Me.ImageList.Images.SetKeyName(1, "")
        '
        'lblFillInValue
        '
        Me.lblFillInValue.AutoSize = True
        Me.lblFillInValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFillInValue.Location = New System.Drawing.Point(4, 166)
        Me.lblFillInValue.Name = "lblFillInValue"
        Me.lblFillInValue.Size = New System.Drawing.Size(84, 16)
        Me.lblFillInValue.TabIndex = 6
        Me.lblFillInValue.Text = "lblFillInValue"
        Me.lblFillInValue.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblLastValueUsed
        '
        Me.lblLastValueUsed.AutoSize = True
        Me.lblLastValueUsed.Location = New System.Drawing.Point(4, 4)
        Me.lblLastValueUsed.Name = "lblLastValueUsed"
        Me.lblLastValueUsed.Size = New System.Drawing.Size(89, 13)
        Me.lblLastValueUsed.TabIndex = 8
        Me.lblLastValueUsed.Text = "lblLastValueUsed"
        Me.lblLastValueUsed.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblLastValueUsed.Visible = False
        '
        'lbKeysUsed
        '
        Me.lbKeysUsed.Dock = System.Windows.Forms.DockStyle.Top
        Me.lbKeysUsed.Enabled = False
        Me.lbKeysUsed.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbKeysUsed.ItemHeight = 16
        Me.lbKeysUsed.Location = New System.Drawing.Point(0, 0)
        Me.lbKeysUsed.Name = "lbKeysUsed"
        Me.lbKeysUsed.Size = New System.Drawing.Size(681, 164)
        Me.lbKeysUsed.TabIndex = 9
        '
        'frmKeyValue
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(175, Byte), Integer), CType(CType(175, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(681, 253)
        Me.ControlBox = False
        Me.Controls.Add(Me.lbKeysUsed)
        Me.Controls.Add(Me.lblLastValueUsed)
        Me.Controls.Add(Me.lblFillInValue)
        Me.Controls.Add(Me.txtValue)
        Me.Controls.Add(Me.btnDisplayLastKeysUsed)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOk)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmKeyValue"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "frmKeyValue"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
