Imports System.ComponentModel
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSystemInformations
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
    Friend WithEvents tlpValues As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblScreenResolution As System.Windows.Forms.Label
    Friend WithEvents lblOS As System.Windows.Forms.Label
    Friend WithEvents lblComputerModel As System.Windows.Forms.Label
    Friend WithEvents lblComputerManufacturer As System.Windows.Forms.Label
    Friend WithEvents lblComputerName As System.Windows.Forms.Label
    Friend WithEvents tlpInfos As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ScreenResolution As System.Windows.Forms.Label
    Friend WithEvents OperatingSystem As System.Windows.Forms.Label
    Friend WithEvents ComputerModel As System.Windows.Forms.Label
    Friend WithEvents ComputerManufacturer As System.Windows.Forms.Label
    Friend WithEvents ComputerName As System.Windows.Forms.Label

    Friend WithEvents btnMore As System.Windows.Forms.Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.tlpValues = New System.Windows.Forms.TableLayoutPanel()
        Me.lblScreenResolution = New System.Windows.Forms.Label()
        Me.lblOS = New System.Windows.Forms.Label()
        Me.lblComputerModel = New System.Windows.Forms.Label()
        Me.lblComputerManufacturer = New System.Windows.Forms.Label()
        Me.lblComputerName = New System.Windows.Forms.Label()
        Me.tlpInfos = New System.Windows.Forms.TableLayoutPanel()
        Me.ScreenResolution = New System.Windows.Forms.Label()
        Me.OperatingSystem = New System.Windows.Forms.Label()
        Me.ComputerModel = New System.Windows.Forms.Label()
        Me.ComputerManufacturer = New System.Windows.Forms.Label()
        Me.ComputerName = New System.Windows.Forms.Label()
        Me.btnMore = New System.Windows.Forms.Button()
        Me.tlpValues.SuspendLayout()
        Me.tlpInfos.SuspendLayout()
        Me.SuspendLayout()
        '
        'tlpValues
        '
        Me.tlpValues.BackColor = System.Drawing.SystemColors.Info
        Me.tlpValues.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.tlpValues.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.Single
        Me.tlpValues.ColumnCount = 1
        Me.tlpValues.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpValues.Controls.Add(Me.lblScreenResolution, 0, 4)
        Me.tlpValues.Controls.Add(Me.lblOS, 0, 3)
        Me.tlpValues.Controls.Add(Me.lblComputerModel, 0, 2)
        Me.tlpValues.Controls.Add(Me.lblComputerManufacturer, 0, 1)
        Me.tlpValues.Controls.Add(Me.lblComputerName, 0, 0)
        Me.tlpValues.Location = New System.Drawing.Point(312, 12)
        Me.tlpValues.Name = "tlpValues"
        Me.tlpValues.RowCount = 5
        Me.tlpValues.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tlpValues.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tlpValues.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tlpValues.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tlpValues.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tlpValues.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpValues.Size = New System.Drawing.Size(400, 160)
        Me.tlpValues.TabIndex = 24
        '
        'lblScreenResolution
        '
        Me.lblScreenResolution.AccessibleName = ""
        Me.lblScreenResolution.AutoSize = True
        Me.lblScreenResolution.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblScreenResolution.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblScreenResolution.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblScreenResolution.Location = New System.Drawing.Point(4, 125)
        Me.lblScreenResolution.Name = "lblScreenResolution"
        Me.lblScreenResolution.Size = New System.Drawing.Size(392, 34)
        Me.lblScreenResolution.TabIndex = 19
        Me.lblScreenResolution.Text = "xxx"
        Me.lblScreenResolution.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblOS
        '
        Me.lblOS.AccessibleName = ""
        Me.lblOS.AutoSize = True
        Me.lblOS.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblOS.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOS.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblOS.Location = New System.Drawing.Point(4, 94)
        Me.lblOS.Name = "lblOS"
        Me.lblOS.Size = New System.Drawing.Size(392, 30)
        Me.lblOS.TabIndex = 16
        Me.lblOS.Text = "xxx"
        Me.lblOS.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblComputerModel
        '
        Me.lblComputerModel.AccessibleName = ""
        Me.lblComputerModel.AutoSize = True
        Me.lblComputerModel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblComputerModel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblComputerModel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblComputerModel.Location = New System.Drawing.Point(4, 63)
        Me.lblComputerModel.Name = "lblComputerModel"
        Me.lblComputerModel.Size = New System.Drawing.Size(392, 30)
        Me.lblComputerModel.TabIndex = 15
        Me.lblComputerModel.Text = "xxx"
        Me.lblComputerModel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblComputerManufacturer
        '
        Me.lblComputerManufacturer.AccessibleName = ""
        Me.lblComputerManufacturer.AutoSize = True
        Me.lblComputerManufacturer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblComputerManufacturer.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblComputerManufacturer.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblComputerManufacturer.Location = New System.Drawing.Point(4, 32)
        Me.lblComputerManufacturer.Name = "lblComputerManufacturer"
        Me.lblComputerManufacturer.Size = New System.Drawing.Size(392, 30)
        Me.lblComputerManufacturer.TabIndex = 14
        Me.lblComputerManufacturer.Text = "xxx"
        Me.lblComputerManufacturer.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblComputerName
        '
        Me.lblComputerName.AccessibleName = ""
        Me.lblComputerName.AutoSize = True
        Me.lblComputerName.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblComputerName.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblComputerName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblComputerName.Location = New System.Drawing.Point(4, 1)
        Me.lblComputerName.Name = "lblComputerName"
        Me.lblComputerName.Size = New System.Drawing.Size(392, 30)
        Me.lblComputerName.TabIndex = 1
        Me.lblComputerName.Text = "xxx"
        Me.lblComputerName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tlpInfos
        '
        Me.tlpInfos.BackColor = System.Drawing.SystemColors.Control
        Me.tlpInfos.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.tlpInfos.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.Single
        Me.tlpInfos.ColumnCount = 1
        Me.tlpInfos.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpInfos.Controls.Add(Me.ScreenResolution, 0, 4)
        Me.tlpInfos.Controls.Add(Me.OperatingSystem, 0, 3)
        Me.tlpInfos.Controls.Add(Me.ComputerModel, 0, 2)
        Me.tlpInfos.Controls.Add(Me.ComputerManufacturer, 0, 1)
        Me.tlpInfos.Controls.Add(Me.ComputerName, 0, 0)
        Me.tlpInfos.Location = New System.Drawing.Point(12, 12)
        Me.tlpInfos.Name = "tlpInfos"
        Me.tlpInfos.RowCount = 5
        Me.tlpInfos.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tlpInfos.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tlpInfos.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tlpInfos.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tlpInfos.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tlpInfos.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpInfos.Size = New System.Drawing.Size(300, 160)
        Me.tlpInfos.TabIndex = 23
        '
        'ScreenResolution
        '
        Me.ScreenResolution.AccessibleName = ""
        Me.ScreenResolution.AutoSize = True
        Me.ScreenResolution.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ScreenResolution.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.ScreenResolution.ForeColor = System.Drawing.Color.White
        Me.ScreenResolution.Location = New System.Drawing.Point(4, 125)
        Me.ScreenResolution.Name = "ScreenResolution"
        Me.ScreenResolution.Size = New System.Drawing.Size(292, 34)
        Me.ScreenResolution.TabIndex = 6
        Me.ScreenResolution.Text = "Screen resolution"
        Me.ScreenResolution.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'OperatingSystem
        '
        Me.OperatingSystem.AccessibleName = "OperatingSystemName"
        Me.OperatingSystem.AutoSize = True
        Me.OperatingSystem.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OperatingSystem.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.OperatingSystem.ForeColor = System.Drawing.Color.White
        Me.OperatingSystem.Location = New System.Drawing.Point(4, 94)
        Me.OperatingSystem.Name = "OperatingSystem"
        Me.OperatingSystem.Size = New System.Drawing.Size(292, 30)
        Me.OperatingSystem.TabIndex = 3
        Me.OperatingSystem.Text = "Operating system name"
        Me.OperatingSystem.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ComputerModel
        '
        Me.ComputerModel.AccessibleName = ""
        Me.ComputerModel.AutoSize = True
        Me.ComputerModel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ComputerModel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.ComputerModel.ForeColor = System.Drawing.Color.White
        Me.ComputerModel.Location = New System.Drawing.Point(4, 63)
        Me.ComputerModel.Name = "ComputerModel"
        Me.ComputerModel.Size = New System.Drawing.Size(292, 30)
        Me.ComputerModel.TabIndex = 2
        Me.ComputerModel.Text = "Computer model"
        Me.ComputerModel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ComputerManufacturer
        '
        Me.ComputerManufacturer.AccessibleName = ""
        Me.ComputerManufacturer.AutoSize = True
        Me.ComputerManufacturer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ComputerManufacturer.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.ComputerManufacturer.ForeColor = System.Drawing.Color.White
        Me.ComputerManufacturer.Location = New System.Drawing.Point(4, 32)
        Me.ComputerManufacturer.Name = "ComputerManufacturer"
        Me.ComputerManufacturer.Size = New System.Drawing.Size(292, 30)
        Me.ComputerManufacturer.TabIndex = 1
        Me.ComputerManufacturer.Text = "Computer manufacturer"
        Me.ComputerManufacturer.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ComputerName
        '
        Me.ComputerName.AccessibleName = ""
        Me.ComputerName.AutoSize = True
        Me.ComputerName.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ComputerName.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.ComputerName.ForeColor = System.Drawing.Color.White
        Me.ComputerName.Location = New System.Drawing.Point(4, 1)
        Me.ComputerName.Name = "ComputerName"
        Me.ComputerName.Size = New System.Drawing.Size(292, 30)
        Me.ComputerName.TabIndex = 0
        Me.ComputerName.Text = "Computer name"
        Me.ComputerName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnMore
        '
        Me.btnMore.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMore.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnMore.Location = New System.Drawing.Point(671, 178)
        Me.btnMore.Name = "btnMore"
        Me.btnMore.Size = New System.Drawing.Size(40, 40)
        Me.btnMore.TabIndex = 25
        Me.btnMore.Text = "+"
        Me.btnMore.UseVisualStyleBackColor = True
        '
        'frmSystemInformations
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(729, 226)
        Me.Controls.Add(Me.btnMore)
        Me.Controls.Add(Me.tlpValues)
        Me.Controls.Add(Me.tlpInfos)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSystemInformations"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "frmSystemInformations"
        Me.tlpValues.ResumeLayout(False)
        Me.tlpValues.PerformLayout()
        Me.tlpInfos.ResumeLayout(False)
        Me.tlpInfos.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
