<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConnectionWizard
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.tcConnections = New System.Windows.Forms.TabControl
        Me.tabEthernet = New System.Windows.Forms.TabPage
        Me.pnlAutodetectEthernet = New System.Windows.Forms.Panel
        Me.lblAutodectectEthernetParams = New System.Windows.Forms.Label
        Me.pgbEthernet = New System.Windows.Forms.ProgressBar
        Me.pnlActionsEthernet = New System.Windows.Forms.Panel
        Me.pbEthernet = New System.Windows.Forms.PictureBox
        Me.btnAutodetectEthernet = New System.Windows.Forms.Button
        Me.btnModifyEthernet = New System.Windows.Forms.Button
        Me.btnAddEthernet = New System.Windows.Forms.Button
        Me.btnDeleteEthernet = New System.Windows.Forms.Button
        Me.tvwEthernet = New System.Windows.Forms.TreeView
        Me.tabRS232 = New System.Windows.Forms.TabPage
        Me.pnlAutodetectRS232 = New System.Windows.Forms.Panel
        Me.btnCancelAutodectect = New System.Windows.Forms.Button
        Me.lblAutodectectRS232Params = New System.Windows.Forms.Label
        Me.pgbRS232 = New System.Windows.Forms.ProgressBar
        Me.pnlActionsRS232 = New System.Windows.Forms.Panel
        Me.pbRS232 = New System.Windows.Forms.PictureBox
        Me.btnModifyRS232 = New System.Windows.Forms.Button
        Me.btnAutodetectRS232 = New System.Windows.Forms.Button
        Me.btnAddRS232 = New System.Windows.Forms.Button
        Me.btnDeleteRS232 = New System.Windows.Forms.Button
        Me.tvwRS232 = New System.Windows.Forms.TreeView
        Me.pctConnectionsConfig = New System.Windows.Forms.PictureBox
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.tcConnections.SuspendLayout()
        Me.tabEthernet.SuspendLayout()
        Me.pnlAutodetectEthernet.SuspendLayout()
        Me.pnlActionsEthernet.SuspendLayout()
        CType(Me.pbEthernet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabRS232.SuspendLayout()
        Me.pnlAutodetectRS232.SuspendLayout()
        Me.pnlActionsRS232.SuspendLayout()
        CType(Me.pbRS232, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctConnectionsConfig, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tcConnections
        '
        Me.tcConnections.Controls.Add(Me.tabEthernet)
        Me.tcConnections.Controls.Add(Me.tabRS232)
        Me.tcConnections.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tcConnections.Location = New System.Drawing.Point(12, 56)
        Me.tcConnections.Name = "tcConnections"
        Me.tcConnections.SelectedIndex = 0
        Me.tcConnections.Size = New System.Drawing.Size(570, 346)
        Me.tcConnections.TabIndex = 6
        '
        'tabEthernet
        '
        Me.tabEthernet.Controls.Add(Me.pnlAutodetectEthernet)
        Me.tabEthernet.Controls.Add(Me.pnlActionsEthernet)
        Me.tabEthernet.Controls.Add(Me.tvwEthernet)
        Me.tabEthernet.Location = New System.Drawing.Point(4, 25)
        Me.tabEthernet.Name = "tabEthernet"
        Me.tabEthernet.Padding = New System.Windows.Forms.Padding(3)
        Me.tabEthernet.Size = New System.Drawing.Size(562, 317)
        Me.tabEthernet.TabIndex = 1
        Me.tabEthernet.Text = "TCP/IP"
        Me.tabEthernet.UseVisualStyleBackColor = True
        '
        'pnlAutodetectEthernet
        '
        Me.pnlAutodetectEthernet.Controls.Add(Me.lblAutodectectEthernetParams)
        Me.pnlAutodetectEthernet.Controls.Add(Me.pgbEthernet)
        Me.pnlAutodetectEthernet.Location = New System.Drawing.Point(7, 264)
        Me.pnlAutodetectEthernet.Name = "pnlAutodetectEthernet"
        Me.pnlAutodetectEthernet.Size = New System.Drawing.Size(413, 49)
        Me.pnlAutodetectEthernet.TabIndex = 8
        '
        'lblAutodectectEthernetParams
        '
        Me.lblAutodectectEthernetParams.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblAutodectectEthernetParams.Location = New System.Drawing.Point(0, 0)
        Me.lblAutodectectEthernetParams.Name = "lblAutodectectEthernetParams"
        Me.lblAutodectectEthernetParams.Size = New System.Drawing.Size(413, 17)
        Me.lblAutodectectEthernetParams.TabIndex = 7
        Me.lblAutodectectEthernetParams.Text = "IP : 192.168.1.0 / Port : 55555"
        Me.lblAutodectectEthernetParams.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pgbEthernet
        '
        Me.pgbEthernet.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pgbEthernet.Location = New System.Drawing.Point(0, 19)
        Me.pgbEthernet.Name = "pgbEthernet"
        Me.pgbEthernet.Size = New System.Drawing.Size(413, 30)
        Me.pgbEthernet.TabIndex = 6
        '
        'pnlActionsEthernet
        '
        Me.pnlActionsEthernet.BackColor = System.Drawing.Color.FromArgb(CType(CType(175, Byte), Integer), CType(CType(175, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.pnlActionsEthernet.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlActionsEthernet.Controls.Add(Me.pbEthernet)
        Me.pnlActionsEthernet.Controls.Add(Me.btnAutodetectEthernet)
        Me.pnlActionsEthernet.Controls.Add(Me.btnModifyEthernet)
        Me.pnlActionsEthernet.Controls.Add(Me.btnAddEthernet)
        Me.pnlActionsEthernet.Controls.Add(Me.btnDeleteEthernet)
        Me.pnlActionsEthernet.Location = New System.Drawing.Point(425, 6)
        Me.pnlActionsEthernet.Name = "pnlActionsEthernet"
        Me.pnlActionsEthernet.Size = New System.Drawing.Size(131, 308)
        Me.pnlActionsEthernet.TabIndex = 6
        '
        'pbEthernet
        '
        Me.pbEthernet.BackColor = System.Drawing.Color.FromArgb(CType(CType(179, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(34, Byte), Integer))
        Me.pbEthernet.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pbEthernet.Image = My.Resources.Images.ethernet
        Me.pbEthernet.Location = New System.Drawing.Point(38, 130)
        Me.pbEthernet.Name = "pbEthernet"
        Me.pbEthernet.Size = New System.Drawing.Size(54, 54)
        Me.pbEthernet.TabIndex = 9
        Me.pbEthernet.TabStop = False
        '
        'btnAutodetectEthernet
        '
        Me.btnAutodetectEthernet.AccessibleName = "Autodetect"
        Me.btnAutodetectEthernet.BackColor = System.Drawing.Color.FromArgb(CType(CType(179, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(34, Byte), Integer))
        Me.btnAutodetectEthernet.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAutodetectEthernet.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAutodetectEthernet.Location = New System.Drawing.Point(3, 273)
        Me.btnAutodetectEthernet.Name = "btnAutodetectEthernet"
        Me.btnAutodetectEthernet.Size = New System.Drawing.Size(125, 30)
        Me.btnAutodetectEthernet.TabIndex = 3
        Me.btnAutodetectEthernet.Text = "Autodetect"
        Me.btnAutodetectEthernet.UseVisualStyleBackColor = False
        Me.btnAutodetectEthernet.Visible = False
        '
        'btnModifyEthernet
        '
        Me.btnModifyEthernet.AccessibleName = "Modify"
        Me.btnModifyEthernet.BackColor = System.Drawing.Color.FromArgb(CType(CType(179, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(34, Byte), Integer))
        Me.btnModifyEthernet.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnModifyEthernet.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnModifyEthernet.Location = New System.Drawing.Point(3, 39)
        Me.btnModifyEthernet.Name = "btnModifyEthernet"
        Me.btnModifyEthernet.Size = New System.Drawing.Size(125, 30)
        Me.btnModifyEthernet.TabIndex = 1
        Me.btnModifyEthernet.Text = "Modify"
        Me.btnModifyEthernet.UseVisualStyleBackColor = False
        '
        'btnAddEthernet
        '
        Me.btnAddEthernet.AccessibleName = "Add"
        Me.btnAddEthernet.BackColor = System.Drawing.Color.FromArgb(CType(CType(179, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(34, Byte), Integer))
        Me.btnAddEthernet.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAddEthernet.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAddEthernet.Location = New System.Drawing.Point(3, 3)
        Me.btnAddEthernet.Name = "btnAddEthernet"
        Me.btnAddEthernet.Size = New System.Drawing.Size(125, 30)
        Me.btnAddEthernet.TabIndex = 0
        Me.btnAddEthernet.Text = "Add"
        Me.btnAddEthernet.UseVisualStyleBackColor = False
        '
        'btnDeleteEthernet
        '
        Me.btnDeleteEthernet.AccessibleName = "Delete"
        Me.btnDeleteEthernet.BackColor = System.Drawing.Color.FromArgb(CType(CType(179, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(34, Byte), Integer))
        Me.btnDeleteEthernet.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDeleteEthernet.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDeleteEthernet.Location = New System.Drawing.Point(3, 75)
        Me.btnDeleteEthernet.Name = "btnDeleteEthernet"
        Me.btnDeleteEthernet.Size = New System.Drawing.Size(125, 30)
        Me.btnDeleteEthernet.TabIndex = 2
        Me.btnDeleteEthernet.Text = "Delete"
        Me.btnDeleteEthernet.UseVisualStyleBackColor = False
        '
        'tvwEthernet
        '
        Me.tvwEthernet.BackColor = System.Drawing.Color.White
        Me.tvwEthernet.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tvwEthernet.Location = New System.Drawing.Point(6, 6)
        Me.tvwEthernet.Name = "tvwEthernet"
        Me.tvwEthernet.Size = New System.Drawing.Size(415, 308)
        Me.tvwEthernet.TabIndex = 0
        '
        'tabRS232
        '
        Me.tabRS232.AccessibleName = "SerialPort"
        Me.tabRS232.Controls.Add(Me.pnlAutodetectRS232)
        Me.tabRS232.Controls.Add(Me.pnlActionsRS232)
        Me.tabRS232.Controls.Add(Me.tvwRS232)
        Me.tabRS232.Location = New System.Drawing.Point(4, 25)
        Me.tabRS232.Name = "tabRS232"
        Me.tabRS232.Padding = New System.Windows.Forms.Padding(3)
        Me.tabRS232.Size = New System.Drawing.Size(562, 317)
        Me.tabRS232.TabIndex = 0
        Me.tabRS232.Text = "RS232"
        Me.tabRS232.UseVisualStyleBackColor = True
        '
        'pnlAutodetectRS232
        '
        Me.pnlAutodetectRS232.Controls.Add(Me.btnCancelAutodectect)
        Me.pnlAutodetectRS232.Controls.Add(Me.lblAutodectectRS232Params)
        Me.pnlAutodetectRS232.Controls.Add(Me.pgbRS232)
        Me.pnlAutodetectRS232.Location = New System.Drawing.Point(7, 264)
        Me.pnlAutodetectRS232.Name = "pnlAutodetectRS232"
        Me.pnlAutodetectRS232.Size = New System.Drawing.Size(413, 49)
        Me.pnlAutodetectRS232.TabIndex = 7
        '
        'btnCancelAutodectect
        '
        Me.btnCancelAutodectect.AccessibleName = ""
        Me.btnCancelAutodectect.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancelAutodectect.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancelAutodectect.ForeColor = System.Drawing.Color.Red
        Me.btnCancelAutodectect.Location = New System.Drawing.Point(380, 18)
        Me.btnCancelAutodectect.Name = "btnCancelAutodectect"
        Me.btnCancelAutodectect.Size = New System.Drawing.Size(33, 30)
        Me.btnCancelAutodectect.TabIndex = 6
        Me.btnCancelAutodectect.Text = "X"
        Me.btnCancelAutodectect.UseVisualStyleBackColor = True
        Me.btnCancelAutodectect.Visible = False
        '
        'lblAutodectectRS232Params
        '
        Me.lblAutodectectRS232Params.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblAutodectectRS232Params.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAutodectectRS232Params.Location = New System.Drawing.Point(0, 0)
        Me.lblAutodectectRS232Params.Name = "lblAutodectectRS232Params"
        Me.lblAutodectectRS232Params.Size = New System.Drawing.Size(413, 17)
        Me.lblAutodectectRS232Params.TabIndex = 7
        Me.lblAutodectectRS232Params.Text = "COM1, 115200, Aucune, 8, 1"
        Me.lblAutodectectRS232Params.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pgbRS232
        '
        Me.pgbRS232.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pgbRS232.Location = New System.Drawing.Point(0, 19)
        Me.pgbRS232.Name = "pgbRS232"
        Me.pgbRS232.Size = New System.Drawing.Size(413, 30)
        Me.pgbRS232.TabIndex = 6
        '
        'pnlActionsRS232
        '
        Me.pnlActionsRS232.BackColor = System.Drawing.Color.FromArgb(CType(CType(175, Byte), Integer), CType(CType(175, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.pnlActionsRS232.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlActionsRS232.Controls.Add(Me.pbRS232)
        Me.pnlActionsRS232.Controls.Add(Me.btnModifyRS232)
        Me.pnlActionsRS232.Controls.Add(Me.btnAutodetectRS232)
        Me.pnlActionsRS232.Controls.Add(Me.btnAddRS232)
        Me.pnlActionsRS232.Controls.Add(Me.btnDeleteRS232)
        Me.pnlActionsRS232.Location = New System.Drawing.Point(425, 6)
        Me.pnlActionsRS232.Name = "pnlActionsRS232"
        Me.pnlActionsRS232.Size = New System.Drawing.Size(131, 308)
        Me.pnlActionsRS232.TabIndex = 5
        '
        'pbRS232
        '
        Me.pbRS232.BackColor = System.Drawing.Color.FromArgb(CType(CType(179, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(34, Byte), Integer))
        Me.pbRS232.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pbRS232.Image = My.Resources.Images.serialport
        Me.pbRS232.Location = New System.Drawing.Point(38, 130)
        Me.pbRS232.Name = "pbRS232"
        Me.pbRS232.Size = New System.Drawing.Size(54, 54)
        Me.pbRS232.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pbRS232.TabIndex = 5
        Me.pbRS232.TabStop = False
        '
        'btnModifyRS232
        '
        Me.btnModifyRS232.AccessibleName = "Modify"
        Me.btnModifyRS232.BackColor = System.Drawing.Color.FromArgb(CType(CType(179, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(34, Byte), Integer))
        Me.btnModifyRS232.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnModifyRS232.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnModifyRS232.Location = New System.Drawing.Point(3, 39)
        Me.btnModifyRS232.Name = "btnModifyRS232"
        Me.btnModifyRS232.Size = New System.Drawing.Size(125, 30)
        Me.btnModifyRS232.TabIndex = 1
        Me.btnModifyRS232.Text = "Modify"
        Me.btnModifyRS232.UseVisualStyleBackColor = False
        '
        'btnAutodetectRS232
        '
        Me.btnAutodetectRS232.AccessibleName = "Autodetect"
        Me.btnAutodetectRS232.BackColor = System.Drawing.Color.FromArgb(CType(CType(179, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(34, Byte), Integer))
        Me.btnAutodetectRS232.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAutodetectRS232.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAutodetectRS232.Location = New System.Drawing.Point(3, 273)
        Me.btnAutodetectRS232.Name = "btnAutodetectRS232"
        Me.btnAutodetectRS232.Size = New System.Drawing.Size(125, 30)
        Me.btnAutodetectRS232.TabIndex = 3
        Me.btnAutodetectRS232.Text = "Autodetect"
        Me.btnAutodetectRS232.UseVisualStyleBackColor = False
        '
        'btnAddRS232
        '
        Me.btnAddRS232.AccessibleName = "Add"
        Me.btnAddRS232.BackColor = System.Drawing.Color.FromArgb(CType(CType(179, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(34, Byte), Integer))
        Me.btnAddRS232.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAddRS232.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAddRS232.Location = New System.Drawing.Point(3, 3)
        Me.btnAddRS232.Name = "btnAddRS232"
        Me.btnAddRS232.Size = New System.Drawing.Size(125, 30)
        Me.btnAddRS232.TabIndex = 0
        Me.btnAddRS232.Text = "Add"
        Me.btnAddRS232.UseVisualStyleBackColor = False
        '
        'btnDeleteRS232
        '
        Me.btnDeleteRS232.AccessibleName = "Delete"
        Me.btnDeleteRS232.BackColor = System.Drawing.Color.FromArgb(CType(CType(179, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(34, Byte), Integer))
        Me.btnDeleteRS232.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDeleteRS232.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDeleteRS232.Location = New System.Drawing.Point(3, 75)
        Me.btnDeleteRS232.Name = "btnDeleteRS232"
        Me.btnDeleteRS232.Size = New System.Drawing.Size(125, 30)
        Me.btnDeleteRS232.TabIndex = 2
        Me.btnDeleteRS232.Text = "Delete"
        Me.btnDeleteRS232.UseVisualStyleBackColor = False
        '
        'tvwRS232
        '
        Me.tvwRS232.BackColor = System.Drawing.Color.White
        Me.tvwRS232.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tvwRS232.Location = New System.Drawing.Point(6, 6)
        Me.tvwRS232.Name = "tvwRS232"
        Me.tvwRS232.Size = New System.Drawing.Size(415, 308)
        Me.tvwRS232.TabIndex = 0
        '
        'pctConnectionsConfig
        '
        Me.pctConnectionsConfig.BackColor = System.Drawing.Color.FromArgb(CType(CType(175, Byte), Integer), CType(CType(175, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.pctConnectionsConfig.Dock = System.Windows.Forms.DockStyle.Top
        Me.pctConnectionsConfig.Image = My.Resources.Images.connection_config
        Me.pctConnectionsConfig.Location = New System.Drawing.Point(0, 0)
        Me.pctConnectionsConfig.Name = "pctConnectionsConfig"
        Me.pctConnectionsConfig.Size = New System.Drawing.Size(589, 50)
        Me.pctConnectionsConfig.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pctConnectionsConfig.TabIndex = 5
        Me.pctConnectionsConfig.TabStop = False
        '
        'btnOK
        '
        Me.btnOK.AccessibleName = "OK"
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.BackColor = System.Drawing.Color.FromArgb(CType(CType(179, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(34, Byte), Integer))
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnOK.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOK.Location = New System.Drawing.Point(457, 408)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(125, 30)
        Me.btnOK.TabIndex = 10
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = False
        '
        'btnCancel
        '
        Me.btnCancel.AccessibleName = "Cancel"
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(179, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(34, Byte), Integer))
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(12, 408)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(125, 30)
        Me.btnCancel.TabIndex = 11
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = False
        Me.btnCancel.Visible = False
        '
        'frmConnectionWizard
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(175, Byte), Integer), CType(CType(175, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(589, 447)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.tcConnections)
        Me.Controls.Add(Me.pctConnectionsConfig)
        Me.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmConnectionWizard"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Connection Wizard"
        Me.tcConnections.ResumeLayout(False)
        Me.tabEthernet.ResumeLayout(False)
        Me.pnlAutodetectEthernet.ResumeLayout(False)
        Me.pnlActionsEthernet.ResumeLayout(False)
        CType(Me.pbEthernet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabRS232.ResumeLayout(False)
        Me.pnlAutodetectRS232.ResumeLayout(False)
        Me.pnlActionsRS232.ResumeLayout(False)
        CType(Me.pbRS232, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctConnectionsConfig, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents pctConnectionsConfig As System.Windows.Forms.PictureBox
    Friend WithEvents tcConnections As System.Windows.Forms.TabControl
    Friend WithEvents tabRS232 As System.Windows.Forms.TabPage
    Friend WithEvents pnlAutodetectRS232 As System.Windows.Forms.Panel
    Friend WithEvents lblAutodectectRS232Params As System.Windows.Forms.Label
    Friend WithEvents pgbRS232 As System.Windows.Forms.ProgressBar
    Friend WithEvents pnlActionsRS232 As System.Windows.Forms.Panel
    Friend WithEvents pbRS232 As System.Windows.Forms.PictureBox
    Friend WithEvents btnModifyRS232 As System.Windows.Forms.Button
    Friend WithEvents btnAutodetectRS232 As System.Windows.Forms.Button
    Friend WithEvents btnAddRS232 As System.Windows.Forms.Button
    Friend WithEvents btnDeleteRS232 As System.Windows.Forms.Button
    Friend WithEvents tvwRS232 As System.Windows.Forms.TreeView
    Friend WithEvents tabEthernet As System.Windows.Forms.TabPage
    Friend WithEvents pnlAutodetectEthernet As System.Windows.Forms.Panel
    Friend WithEvents lblAutodectectEthernetParams As System.Windows.Forms.Label
    Friend WithEvents pgbEthernet As System.Windows.Forms.ProgressBar
    Friend WithEvents pnlActionsEthernet As System.Windows.Forms.Panel
    Friend WithEvents pbEthernet As System.Windows.Forms.PictureBox
    Friend WithEvents btnAutodetectEthernet As System.Windows.Forms.Button
    Friend WithEvents btnModifyEthernet As System.Windows.Forms.Button
    Friend WithEvents btnAddEthernet As System.Windows.Forms.Button
    Friend WithEvents btnDeleteEthernet As System.Windows.Forms.Button
    Friend WithEvents btnCancelAutodectect As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents tvwEthernet As System.Windows.Forms.TreeView
End Class
