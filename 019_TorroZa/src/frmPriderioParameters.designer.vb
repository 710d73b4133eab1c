<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPriderioParameters
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.nudPNCompression = New System.Windows.Forms.NumericUpDown()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.nudNOLUBESize = New System.Windows.Forms.NumericUpDown()
        Me.nudNOLUBECompression = New System.Windows.Forms.NumericUpDown()
        Me.nudPNSize = New System.Windows.Forms.NumericUpDown()
        Me.nudTYPECODESize = New System.Windows.Forms.NumericUpDown()
        Me.nudSNSize = New System.Windows.Forms.NumericUpDown()
        Me.nudMANUFACTUREDINSize = New System.Windows.Forms.NumericUpDown()
        Me.nudTELEPHONESize = New System.Windows.Forms.NumericUpDown()
        Me.cmb2DCODEFormat = New System.Windows.Forms.ComboBox()
        Me.nud2DCODESize = New System.Windows.Forms.NumericUpDown()
        Me.nudTYPECODECompression = New System.Windows.Forms.NumericUpDown()
        Me.nudSNCompression = New System.Windows.Forms.NumericUpDown()
        Me.nudMANUFACTUREDINCompression = New System.Windows.Forms.NumericUpDown()
        Me.nudTELEPHONECompression = New System.Windows.Forms.NumericUpDown()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lblTextsStroke = New System.Windows.Forms.Label()
        Me.tbTextsStroke = New System.Windows.Forms.TrackBar()
        Me.nudTextsSpacing = New System.Windows.Forms.NumericUpDown()
        Me.nudTextsQuality = New System.Windows.Forms.NumericUpDown()
        Me.nudTextsMarkingSpeed = New System.Windows.Forms.NumericUpDown()
        Me.nudTextsMovementSpeed = New System.Windows.Forms.NumericUpDown()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.lbl2DCodeStroke = New System.Windows.Forms.Label()
        Me.tb2DCodeStroke = New System.Windows.Forms.TrackBar()
        Me.nud2DCodeQuality = New System.Windows.Forms.NumericUpDown()
        Me.nud2DCodeMarkingSpeed = New System.Windows.Forms.NumericUpDown()
        Me.nud2DCodeMovementSpeed = New System.Windows.Forms.NumericUpDown()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.nudPNCompression, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudNOLUBESize, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudNOLUBECompression, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudPNSize, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudTYPECODESize, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudSNSize, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudMANUFACTUREDINSize, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudTELEPHONESize, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nud2DCODESize, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudTYPECODECompression, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudSNCompression, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudMANUFACTUREDINCompression, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudTELEPHONECompression, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.tbTextsStroke, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudTextsSpacing, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudTextsQuality, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudTextsMarkingSpeed, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudTextsMovementSpeed, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.tb2DCodeStroke, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nud2DCodeQuality, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nud2DCodeMarkingSpeed, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nud2DCodeMovementSpeed, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnOk
        '
        Me.btnOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOk.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOk.Location = New System.Drawing.Point(276, 563)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(75, 23)
        Me.btnOk.TabIndex = 0
        Me.btnOk.Text = "OK"
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(357, 563)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 200.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 120.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.nudPNCompression, 2, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label7, 0, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label3, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Label4, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.Label5, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.Label6, 0, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.Label8, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label9, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.nudNOLUBESize, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.nudNOLUBECompression, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.nudPNSize, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.nudTYPECODESize, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.nudSNSize, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.nudMANUFACTUREDINSize, 1, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.nudTELEPHONESize, 1, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.cmb2DCODEFormat, 2, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.nud2DCODESize, 1, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.nudTYPECODECompression, 2, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.nudSNCompression, 2, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.nudMANUFACTUREDINCompression, 2, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.nudTELEPHONECompression, 2, 6)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(12, 12)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 8
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(420, 240)
        Me.TableLayoutPanel1.TabIndex = 4
        '
        'nudPNCompression
        '
        Me.nudPNCompression.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudPNCompression.Location = New System.Drawing.Point(303, 63)
        Me.nudPNCompression.Maximum = New Decimal(New Integer() {500, 0, 0, 0})
        Me.nudPNCompression.Minimum = New Decimal(New Integer() {25, 0, 0, 0})
        Me.nudPNCompression.Name = "nudPNCompression"
        Me.nudPNCompression.Size = New System.Drawing.Size(114, 22)
        Me.nudPNCompression.TabIndex = 3
        Me.nudPNCompression.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nudPNCompression.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'Label7
        '
        Me.Label7.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(3, 210)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(194, 30)
        Me.Label7.TabIndex = 6
        Me.Label7.Text = "2D CODE"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(3, 30)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(194, 30)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "NO LUBE"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(3, 60)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(194, 30)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "P/N"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(3, 90)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(194, 30)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "TYPE CODE"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(3, 120)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(194, 30)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "S/N"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label5
        '
        Me.Label5.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(3, 150)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(194, 30)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "MANUFACTURED IN"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(3, 180)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(194, 30)
        Me.Label6.TabIndex = 5
        Me.Label6.Text = "TELEPHONE"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label8
        '
        Me.Label8.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(203, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(94, 30)
        Me.Label8.TabIndex = 7
        Me.Label8.Text = "Size"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label9
        '
        Me.Label9.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(303, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(114, 30)
        Me.Label9.TabIndex = 8
        Me.Label9.Text = "Compression"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'nudNOLUBESize
        '
        Me.nudNOLUBESize.DecimalPlaces = 2
        Me.nudNOLUBESize.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudNOLUBESize.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudNOLUBESize.Location = New System.Drawing.Point(203, 33)
        Me.nudNOLUBESize.Name = "nudNOLUBESize"
        Me.nudNOLUBESize.Size = New System.Drawing.Size(94, 22)
        Me.nudNOLUBESize.TabIndex = 0
        Me.nudNOLUBESize.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nudNOLUBESize.Value = New Decimal(New Integer() {3, 0, 0, 0})
        '
        'nudNOLUBECompression
        '
        Me.nudNOLUBECompression.Dock = System.Windows.Forms.DockStyle.Fill
        Me.nudNOLUBECompression.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudNOLUBECompression.Location = New System.Drawing.Point(303, 33)
        Me.nudNOLUBECompression.Maximum = New Decimal(New Integer() {500, 0, 0, 0})
        Me.nudNOLUBECompression.Minimum = New Decimal(New Integer() {25, 0, 0, 0})
        Me.nudNOLUBECompression.Name = "nudNOLUBECompression"
        Me.nudNOLUBECompression.Size = New System.Drawing.Size(114, 22)
        Me.nudNOLUBECompression.TabIndex = 1
        Me.nudNOLUBECompression.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nudNOLUBECompression.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'nudPNSize
        '
        Me.nudPNSize.DecimalPlaces = 2
        Me.nudPNSize.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudPNSize.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudPNSize.Location = New System.Drawing.Point(203, 63)
        Me.nudPNSize.Name = "nudPNSize"
        Me.nudPNSize.Size = New System.Drawing.Size(94, 22)
        Me.nudPNSize.TabIndex = 2
        Me.nudPNSize.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nudPNSize.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'nudTYPECODESize
        '
        Me.nudTYPECODESize.DecimalPlaces = 2
        Me.nudTYPECODESize.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudTYPECODESize.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudTYPECODESize.Location = New System.Drawing.Point(203, 93)
        Me.nudTYPECODESize.Name = "nudTYPECODESize"
        Me.nudTYPECODESize.Size = New System.Drawing.Size(94, 22)
        Me.nudTYPECODESize.TabIndex = 4
        Me.nudTYPECODESize.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nudTYPECODESize.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'nudSNSize
        '
        Me.nudSNSize.DecimalPlaces = 2
        Me.nudSNSize.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudSNSize.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudSNSize.Location = New System.Drawing.Point(203, 123)
        Me.nudSNSize.Name = "nudSNSize"
        Me.nudSNSize.Size = New System.Drawing.Size(94, 22)
        Me.nudSNSize.TabIndex = 6
        Me.nudSNSize.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nudSNSize.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'nudMANUFACTUREDINSize
        '
        Me.nudMANUFACTUREDINSize.DecimalPlaces = 2
        Me.nudMANUFACTUREDINSize.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudMANUFACTUREDINSize.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudMANUFACTUREDINSize.Location = New System.Drawing.Point(203, 153)
        Me.nudMANUFACTUREDINSize.Name = "nudMANUFACTUREDINSize"
        Me.nudMANUFACTUREDINSize.Size = New System.Drawing.Size(94, 22)
        Me.nudMANUFACTUREDINSize.TabIndex = 8
        Me.nudMANUFACTUREDINSize.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nudMANUFACTUREDINSize.Value = New Decimal(New Integer() {15, 0, 0, 65536})
        '
        'nudTELEPHONESize
        '
        Me.nudTELEPHONESize.DecimalPlaces = 2
        Me.nudTELEPHONESize.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudTELEPHONESize.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudTELEPHONESize.Location = New System.Drawing.Point(203, 183)
        Me.nudTELEPHONESize.Name = "nudTELEPHONESize"
        Me.nudTELEPHONESize.Size = New System.Drawing.Size(94, 22)
        Me.nudTELEPHONESize.TabIndex = 10
        Me.nudTELEPHONESize.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nudTELEPHONESize.Value = New Decimal(New Integer() {15, 0, 0, 65536})
        '
        'cmb2DCODEFormat
        '
        Me.cmb2DCODEFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb2DCODEFormat.FormattingEnabled = True
        Me.cmb2DCODEFormat.Items.AddRange(New Object() {"Auto", "10 x 10", "12 x 12", "14 x 14", "16 x 16", "18 x 18", "20 x 20", "22 x 22", "24 x 24", "26 x 26", "32 x 32", "36 x 36", "40 x 40", "44 x 44", "48 x 48"})
        Me.cmb2DCODEFormat.Location = New System.Drawing.Point(303, 213)
        Me.cmb2DCODEFormat.Name = "cmb2DCODEFormat"
        Me.cmb2DCODEFormat.Size = New System.Drawing.Size(114, 21)
        Me.cmb2DCODEFormat.TabIndex = 13
        '
        'nud2DCODESize
        '
        Me.nud2DCODESize.DecimalPlaces = 2
        Me.nud2DCODESize.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nud2DCODESize.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nud2DCODESize.Location = New System.Drawing.Point(203, 213)
        Me.nud2DCODESize.Name = "nud2DCODESize"
        Me.nud2DCODESize.Size = New System.Drawing.Size(94, 22)
        Me.nud2DCODESize.TabIndex = 12
        Me.nud2DCODESize.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nud2DCODESize.Value = New Decimal(New Integer() {16, 0, 0, 0})
        '
        'nudTYPECODECompression
        '
        Me.nudTYPECODECompression.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudTYPECODECompression.Location = New System.Drawing.Point(303, 93)
        Me.nudTYPECODECompression.Maximum = New Decimal(New Integer() {500, 0, 0, 0})
        Me.nudTYPECODECompression.Minimum = New Decimal(New Integer() {25, 0, 0, 0})
        Me.nudTYPECODECompression.Name = "nudTYPECODECompression"
        Me.nudTYPECODECompression.Size = New System.Drawing.Size(114, 22)
        Me.nudTYPECODECompression.TabIndex = 5
        Me.nudTYPECODECompression.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nudTYPECODECompression.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'nudSNCompression
        '
        Me.nudSNCompression.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudSNCompression.Location = New System.Drawing.Point(303, 123)
        Me.nudSNCompression.Maximum = New Decimal(New Integer() {500, 0, 0, 0})
        Me.nudSNCompression.Minimum = New Decimal(New Integer() {25, 0, 0, 0})
        Me.nudSNCompression.Name = "nudSNCompression"
        Me.nudSNCompression.Size = New System.Drawing.Size(114, 22)
        Me.nudSNCompression.TabIndex = 7
        Me.nudSNCompression.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nudSNCompression.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'nudMANUFACTUREDINCompression
        '
        Me.nudMANUFACTUREDINCompression.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudMANUFACTUREDINCompression.Location = New System.Drawing.Point(303, 153)
        Me.nudMANUFACTUREDINCompression.Maximum = New Decimal(New Integer() {500, 0, 0, 0})
        Me.nudMANUFACTUREDINCompression.Minimum = New Decimal(New Integer() {25, 0, 0, 0})
        Me.nudMANUFACTUREDINCompression.Name = "nudMANUFACTUREDINCompression"
        Me.nudMANUFACTUREDINCompression.Size = New System.Drawing.Size(114, 22)
        Me.nudMANUFACTUREDINCompression.TabIndex = 9
        Me.nudMANUFACTUREDINCompression.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nudMANUFACTUREDINCompression.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'nudTELEPHONECompression
        '
        Me.nudTELEPHONECompression.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudTELEPHONECompression.Location = New System.Drawing.Point(303, 183)
        Me.nudTELEPHONECompression.Maximum = New Decimal(New Integer() {500, 0, 0, 0})
        Me.nudTELEPHONECompression.Minimum = New Decimal(New Integer() {25, 0, 0, 0})
        Me.nudTELEPHONECompression.Name = "nudTELEPHONECompression"
        Me.nudTELEPHONECompression.Size = New System.Drawing.Size(114, 22)
        Me.nudTELEPHONECompression.TabIndex = 11
        Me.nudTELEPHONECompression.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nudTELEPHONECompression.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblTextsStroke)
        Me.GroupBox1.Controls.Add(Me.tbTextsStroke)
        Me.GroupBox1.Controls.Add(Me.nudTextsSpacing)
        Me.GroupBox1.Controls.Add(Me.nudTextsQuality)
        Me.GroupBox1.Controls.Add(Me.nudTextsMarkingSpeed)
        Me.GroupBox1.Controls.Add(Me.nudTextsMovementSpeed)
        Me.GroupBox1.Controls.Add(Me.Label14)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(12, 267)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(417, 154)
        Me.GroupBox1.TabIndex = 5
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "ALL TEXTS"
        '
        'lblTextsStroke
        '
        Me.lblTextsStroke.AutoSize = True
        Me.lblTextsStroke.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTextsStroke.Location = New System.Drawing.Point(343, 129)
        Me.lblTextsStroke.Name = "lblTextsStroke"
        Me.lblTextsStroke.Size = New System.Drawing.Size(22, 16)
        Me.lblTextsStroke.TabIndex = 24
        Me.lblTextsStroke.Text = "25"
        '
        'tbTextsStroke
        '
        Me.tbTextsStroke.Location = New System.Drawing.Point(139, 129)
        Me.tbTextsStroke.Maximum = 4
        Me.tbTextsStroke.Name = "tbTextsStroke"
        Me.tbTextsStroke.Size = New System.Drawing.Size(201, 45)
        Me.tbTextsStroke.TabIndex = 4
        Me.tbTextsStroke.TickStyle = System.Windows.Forms.TickStyle.None
        Me.tbTextsStroke.Value = 1
        '
        'nudTextsSpacing
        '
        Me.nudTextsSpacing.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudTextsSpacing.Location = New System.Drawing.Point(139, 26)
        Me.nudTextsSpacing.Maximum = New Decimal(New Integer() {300, 0, 0, 0})
        Me.nudTextsSpacing.Minimum = New Decimal(New Integer() {25, 0, 0, 0})
        Me.nudTextsSpacing.Name = "nudTextsSpacing"
        Me.nudTextsSpacing.Size = New System.Drawing.Size(89, 22)
        Me.nudTextsSpacing.TabIndex = 0
        Me.nudTextsSpacing.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nudTextsSpacing.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'nudTextsQuality
        '
        Me.nudTextsQuality.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudTextsQuality.Location = New System.Drawing.Point(139, 101)
        Me.nudTextsQuality.Name = "nudTextsQuality"
        Me.nudTextsQuality.Size = New System.Drawing.Size(89, 22)
        Me.nudTextsQuality.TabIndex = 3
        Me.nudTextsQuality.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nudTextsQuality.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'nudTextsMarkingSpeed
        '
        Me.nudTextsMarkingSpeed.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudTextsMarkingSpeed.Location = New System.Drawing.Point(139, 51)
        Me.nudTextsMarkingSpeed.Name = "nudTextsMarkingSpeed"
        Me.nudTextsMarkingSpeed.Size = New System.Drawing.Size(89, 22)
        Me.nudTextsMarkingSpeed.TabIndex = 1
        Me.nudTextsMarkingSpeed.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nudTextsMarkingSpeed.Value = New Decimal(New Integer() {20, 0, 0, 0})
        '
        'nudTextsMovementSpeed
        '
        Me.nudTextsMovementSpeed.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudTextsMovementSpeed.Location = New System.Drawing.Point(139, 76)
        Me.nudTextsMovementSpeed.Name = "nudTextsMovementSpeed"
        Me.nudTextsMovementSpeed.Size = New System.Drawing.Size(89, 22)
        Me.nudTextsMovementSpeed.TabIndex = 2
        Me.nudTextsMovementSpeed.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nudTextsMovementSpeed.Value = New Decimal(New Integer() {20, 0, 0, 0})
        '
        'Label14
        '
        Me.Label14.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(6, 128)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(53, 16)
        Me.Label14.TabIndex = 11
        Me.Label14.Text = "Stroke"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label13
        '
        Me.Label13.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(6, 103)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(56, 16)
        Me.Label13.TabIndex = 10
        Me.Label13.Text = "Quality"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label12
        '
        Me.Label12.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(6, 78)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(127, 16)
        Me.Label12.TabIndex = 9
        Me.Label12.Text = "Movement speed"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label11
        '
        Me.Label11.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(6, 53)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(111, 16)
        Me.Label11.TabIndex = 8
        Me.Label11.Text = "Marking speed"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label10
        '
        Me.Label10.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(6, 28)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(65, 16)
        Me.Label10.TabIndex = 7
        Me.Label10.Text = "Spacing"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lbl2DCodeStroke)
        Me.GroupBox2.Controls.Add(Me.tb2DCodeStroke)
        Me.GroupBox2.Controls.Add(Me.nud2DCodeQuality)
        Me.GroupBox2.Controls.Add(Me.nud2DCodeMarkingSpeed)
        Me.GroupBox2.Controls.Add(Me.nud2DCodeMovementSpeed)
        Me.GroupBox2.Controls.Add(Me.Label17)
        Me.GroupBox2.Controls.Add(Me.Label18)
        Me.GroupBox2.Controls.Add(Me.Label19)
        Me.GroupBox2.Controls.Add(Me.Label20)
        Me.GroupBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(12, 427)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(417, 131)
        Me.GroupBox2.TabIndex = 6
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "2D CODE"
        '
        'lbl2DCodeStroke
        '
        Me.lbl2DCodeStroke.AutoSize = True
        Me.lbl2DCodeStroke.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl2DCodeStroke.Location = New System.Drawing.Point(343, 103)
        Me.lbl2DCodeStroke.Name = "lbl2DCodeStroke"
        Me.lbl2DCodeStroke.Size = New System.Drawing.Size(22, 16)
        Me.lbl2DCodeStroke.TabIndex = 24
        Me.lbl2DCodeStroke.Text = "25"
        '
        'tb2DCodeStroke
        '
        Me.tb2DCodeStroke.Location = New System.Drawing.Point(139, 103)
        Me.tb2DCodeStroke.Maximum = 4
        Me.tb2DCodeStroke.Name = "tb2DCodeStroke"
        Me.tb2DCodeStroke.Size = New System.Drawing.Size(201, 45)
        Me.tb2DCodeStroke.TabIndex = 3
        Me.tb2DCodeStroke.TickStyle = System.Windows.Forms.TickStyle.None
        Me.tb2DCodeStroke.Value = 1
        '
        'nud2DCodeQuality
        '
        Me.nud2DCodeQuality.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nud2DCodeQuality.Location = New System.Drawing.Point(139, 75)
        Me.nud2DCodeQuality.Name = "nud2DCodeQuality"
        Me.nud2DCodeQuality.Size = New System.Drawing.Size(89, 22)
        Me.nud2DCodeQuality.TabIndex = 2
        Me.nud2DCodeQuality.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nud2DCodeQuality.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'nud2DCodeMarkingSpeed
        '
        Me.nud2DCodeMarkingSpeed.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nud2DCodeMarkingSpeed.Location = New System.Drawing.Point(139, 25)
        Me.nud2DCodeMarkingSpeed.Name = "nud2DCodeMarkingSpeed"
        Me.nud2DCodeMarkingSpeed.Size = New System.Drawing.Size(89, 22)
        Me.nud2DCodeMarkingSpeed.TabIndex = 0
        Me.nud2DCodeMarkingSpeed.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nud2DCodeMarkingSpeed.Value = New Decimal(New Integer() {20, 0, 0, 0})
        '
        'nud2DCodeMovementSpeed
        '
        Me.nud2DCodeMovementSpeed.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nud2DCodeMovementSpeed.Location = New System.Drawing.Point(139, 50)
        Me.nud2DCodeMovementSpeed.Name = "nud2DCodeMovementSpeed"
        Me.nud2DCodeMovementSpeed.Size = New System.Drawing.Size(89, 22)
        Me.nud2DCodeMovementSpeed.TabIndex = 1
        Me.nud2DCodeMovementSpeed.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nud2DCodeMovementSpeed.Value = New Decimal(New Integer() {20, 0, 0, 0})
        '
        'Label17
        '
        Me.Label17.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(6, 102)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(53, 16)
        Me.Label17.TabIndex = 11
        Me.Label17.Text = "Stroke"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label18
        '
        Me.Label18.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(6, 77)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(56, 16)
        Me.Label18.TabIndex = 10
        Me.Label18.Text = "Quality"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label19
        '
        Me.Label19.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(6, 52)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(127, 16)
        Me.Label19.TabIndex = 9
        Me.Label19.Text = "Movement speed"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label20
        '
        Me.Label20.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(6, 27)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(111, 16)
        Me.Label20.TabIndex = 8
        Me.Label20.Text = "Marking speed"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmPriderioParameters
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(444, 597)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOk)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPriderioParameters"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Parameters"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        CType(Me.nudPNCompression, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudNOLUBESize, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudNOLUBECompression, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudPNSize, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudTYPECODESize, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudSNSize, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudMANUFACTUREDINSize, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudTELEPHONESize, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nud2DCODESize, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudTYPECODECompression, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudSNCompression, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudMANUFACTUREDINCompression, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudTELEPHONECompression, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.tbTextsStroke, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudTextsSpacing, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudTextsQuality, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudTextsMarkingSpeed, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudTextsMovementSpeed, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.tb2DCodeStroke, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nud2DCodeQuality, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nud2DCodeMarkingSpeed, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nud2DCodeMovementSpeed, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents btnCancel As Button
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents Label7 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents nudNOLUBESize As NumericUpDown
    Friend WithEvents nudNOLUBECompression As NumericUpDown
    Friend WithEvents cmb2DCODEFormat As ComboBox
    Friend WithEvents nudPNSize As NumericUpDown
    Friend WithEvents nudTYPECODESize As NumericUpDown
    Friend WithEvents nudSNSize As NumericUpDown
    Friend WithEvents nudMANUFACTUREDINSize As NumericUpDown
    Friend WithEvents nudTELEPHONESize As NumericUpDown
    Friend WithEvents nud2DCODESize As NumericUpDown
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents Label14 As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents lblTextsStroke As Label
    Friend WithEvents tbTextsStroke As TrackBar
    Friend WithEvents nudTextsSpacing As NumericUpDown
    Friend WithEvents nudTextsQuality As NumericUpDown
    Friend WithEvents nudTextsMarkingSpeed As NumericUpDown
    Friend WithEvents nudTextsMovementSpeed As NumericUpDown
    Friend WithEvents nudPNCompression As NumericUpDown
    Friend WithEvents nudTYPECODECompression As NumericUpDown
    Friend WithEvents nudSNCompression As NumericUpDown
    Friend WithEvents nudMANUFACTUREDINCompression As NumericUpDown
    Friend WithEvents nudTELEPHONECompression As NumericUpDown
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents lbl2DCodeStroke As Label
    Friend WithEvents tb2DCodeStroke As TrackBar
    Friend WithEvents nud2DCodeQuality As NumericUpDown
    Friend WithEvents nud2DCodeMarkingSpeed As NumericUpDown
    Friend WithEvents nud2DCodeMovementSpeed As NumericUpDown
    Friend WithEvents Label17 As Label
    Friend WithEvents Label18 As Label
    Friend WithEvents Label19 As Label
    Friend WithEvents Label20 As Label
End Class
