<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPicture
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents lblHeight As System.Windows.Forms.Label
    Friend WithEvents nupHeight As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblWidth As System.Windows.Forms.Label
    Friend WithEvents nupWidth As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPicture))
    Me.lblHeight = New System.Windows.Forms.Label()
    Me.nupHeight = New System.Windows.Forms.NumericUpDown()
    Me.lblWidth = New System.Windows.Forms.Label()
    Me.nupWidth = New System.Windows.Forms.NumericUpDown()
    Me.btnOk = New System.Windows.Forms.Button()
    Me.btnCancel = New System.Windows.Forms.Button()
    Me.label6 = New System.Windows.Forms.Label()
    Me.label7 = New System.Windows.Forms.Label()
    Me.label8 = New System.Windows.Forms.Label()
    Me.label9 = New System.Windows.Forms.Label()
    Me.label10 = New System.Windows.Forms.Label()
    Me.label5 = New System.Windows.Forms.Label()
    Me.label4 = New System.Windows.Forms.Label()
    Me.label3 = New System.Windows.Forms.Label()
    Me.label2 = New System.Windows.Forms.Label()
    Me.label1 = New System.Windows.Forms.Label()
    Me.numericUpDown44 = New System.Windows.Forms.NumericUpDown()
    Me.numericUpDown43 = New System.Windows.Forms.NumericUpDown()
    Me.numericUpDown42 = New System.Windows.Forms.NumericUpDown()
    Me.numericUpDown41 = New System.Windows.Forms.NumericUpDown()
    Me.numericUpDown40 = New System.Windows.Forms.NumericUpDown()
    Me.numericUpDown34 = New System.Windows.Forms.NumericUpDown()
    Me.numericUpDown33 = New System.Windows.Forms.NumericUpDown()
    Me.numericUpDown32 = New System.Windows.Forms.NumericUpDown()
    Me.numericUpDown31 = New System.Windows.Forms.NumericUpDown()
    Me.numericUpDown30 = New System.Windows.Forms.NumericUpDown()
    Me.numericUpDown24 = New System.Windows.Forms.NumericUpDown()
    Me.numericUpDown23 = New System.Windows.Forms.NumericUpDown()
    Me.numericUpDown22 = New System.Windows.Forms.NumericUpDown()
    Me.numericUpDown21 = New System.Windows.Forms.NumericUpDown()
    Me.numericUpDown20 = New System.Windows.Forms.NumericUpDown()
    Me.numericUpDown14 = New System.Windows.Forms.NumericUpDown()
    Me.numericUpDown13 = New System.Windows.Forms.NumericUpDown()
    Me.numericUpDown12 = New System.Windows.Forms.NumericUpDown()
    Me.numericUpDown11 = New System.Windows.Forms.NumericUpDown()
    Me.numericUpDown10 = New System.Windows.Forms.NumericUpDown()
    Me.numericUpDown04 = New System.Windows.Forms.NumericUpDown()
    Me.numericUpDown03 = New System.Windows.Forms.NumericUpDown()
    Me.numericUpDown02 = New System.Windows.Forms.NumericUpDown()
    Me.numericUpDown01 = New System.Windows.Forms.NumericUpDown()
    Me.numericUpDown00 = New System.Windows.Forms.NumericUpDown()
    Me.nupY = New System.Windows.Forms.NumericUpDown()
    Me.nupX = New System.Windows.Forms.NumericUpDown()
    Me.lblX = New System.Windows.Forms.Label()
    Me.lblY = New System.Windows.Forms.Label()
    Me.pctOpacity = New System.Windows.Forms.PictureBox()
    Me.trckbarOpacity = New System.Windows.Forms.TrackBar()
    CType(Me.nupHeight, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.nupWidth, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.numericUpDown44, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.numericUpDown43, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.numericUpDown42, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.numericUpDown41, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.numericUpDown40, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.numericUpDown34, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.numericUpDown33, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.numericUpDown32, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.numericUpDown31, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.numericUpDown30, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.numericUpDown24, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.numericUpDown23, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.numericUpDown22, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.numericUpDown21, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.numericUpDown20, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.numericUpDown14, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.numericUpDown13, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.numericUpDown12, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.numericUpDown11, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.numericUpDown10, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.numericUpDown04, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.numericUpDown03, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.numericUpDown02, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.numericUpDown01, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.numericUpDown00, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.nupY, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.nupX, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.pctOpacity, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.trckbarOpacity, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SuspendLayout()
    '
    'lblHeight
    '
    Me.lblHeight.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.lblHeight.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblHeight.Location = New System.Drawing.Point(218, 9)
    Me.lblHeight.Name = "lblHeight"
    Me.lblHeight.Size = New System.Drawing.Size(56, 18)
    Me.lblHeight.TabIndex = 7
    Me.lblHeight.Text = "Height"
    Me.lblHeight.TextAlign = System.Drawing.ContentAlignment.TopCenter
    '
    'nupHeight
    '
    Me.nupHeight.Location = New System.Drawing.Point(219, 27)
    Me.nupHeight.Name = "nupHeight"
    Me.nupHeight.Size = New System.Drawing.Size(55, 20)
    Me.nupHeight.TabIndex = 6
    Me.nupHeight.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
    '
    'lblWidth
    '
    Me.lblWidth.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.lblWidth.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblWidth.Location = New System.Drawing.Point(149, 9)
    Me.lblWidth.Name = "lblWidth"
    Me.lblWidth.Size = New System.Drawing.Size(54, 18)
    Me.lblWidth.TabIndex = 5
    Me.lblWidth.Text = "Width"
    Me.lblWidth.TextAlign = System.Drawing.ContentAlignment.TopCenter
    '
    'nupWidth
    '
    Me.nupWidth.Location = New System.Drawing.Point(149, 27)
    Me.nupWidth.Name = "nupWidth"
    Me.nupWidth.Size = New System.Drawing.Size(55, 20)
    Me.nupWidth.TabIndex = 4
    Me.nupWidth.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
    '
    'btnOk
    '
    Me.btnOk.BackColor = System.Drawing.Color.FromArgb(CType(CType(179, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(34, Byte), Integer))
    Me.btnOk.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.btnOk.Location = New System.Drawing.Point(8, 113)
    Me.btnOk.Name = "btnOk"
    Me.btnOk.Size = New System.Drawing.Size(92, 24)
    Me.btnOk.TabIndex = 12
    Me.btnOk.Text = "&Ok"
    Me.btnOk.UseVisualStyleBackColor = False
    '
    'btnCancel
    '
    Me.btnCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(179, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(34, Byte), Integer))
    Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.btnCancel.Location = New System.Drawing.Point(182, 113)
    Me.btnCancel.Name = "btnCancel"
    Me.btnCancel.Size = New System.Drawing.Size(92, 24)
    Me.btnCancel.TabIndex = 14
    Me.btnCancel.Text = "&Cancel"
    Me.btnCancel.UseVisualStyleBackColor = False
    '
    'label6
    '
    Me.label6.Location = New System.Drawing.Point(560, 252)
    Me.label6.Name = "label6"
    Me.label6.Size = New System.Drawing.Size(16, 16)
    Me.label6.TabIndex = 72
    Me.label6.Text = "W"
    Me.label6.Visible = False
    '
    'label7
    '
    Me.label7.Location = New System.Drawing.Point(460, 252)
    Me.label7.Name = "label7"
    Me.label7.Size = New System.Drawing.Size(12, 16)
    Me.label7.TabIndex = 71
    Me.label7.Text = "B"
    Me.label7.Visible = False
    '
    'label8
    '
    Me.label8.Location = New System.Drawing.Point(408, 252)
    Me.label8.Name = "label8"
    Me.label8.Size = New System.Drawing.Size(12, 16)
    Me.label8.TabIndex = 70
    Me.label8.Text = "G"
    Me.label8.Visible = False
    '
    'label9
    '
    Me.label9.Location = New System.Drawing.Point(360, 252)
    Me.label9.Name = "label9"
    Me.label9.Size = New System.Drawing.Size(12, 16)
    Me.label9.TabIndex = 69
    Me.label9.Text = "R"
    Me.label9.Visible = False
    '
    'label10
    '
    Me.label10.Location = New System.Drawing.Point(508, 252)
    Me.label10.Name = "label10"
    Me.label10.Size = New System.Drawing.Size(12, 16)
    Me.label10.TabIndex = 68
    Me.label10.Text = "A"
    Me.label10.Visible = False
    '
    'label5
    '
    Me.label5.Location = New System.Drawing.Point(332, 356)
    Me.label5.Name = "label5"
    Me.label5.Size = New System.Drawing.Size(16, 16)
    Me.label5.TabIndex = 67
    Me.label5.Text = "W"
    Me.label5.Visible = False
    '
    'label4
    '
    Me.label4.Location = New System.Drawing.Point(332, 316)
    Me.label4.Name = "label4"
    Me.label4.Size = New System.Drawing.Size(12, 16)
    Me.label4.TabIndex = 66
    Me.label4.Text = "B"
    Me.label4.Visible = False
    '
    'label3
    '
    Me.label3.Location = New System.Drawing.Point(332, 296)
    Me.label3.Name = "label3"
    Me.label3.Size = New System.Drawing.Size(12, 16)
    Me.label3.TabIndex = 65
    Me.label3.Text = "G"
    Me.label3.Visible = False
    '
    'label2
    '
    Me.label2.Location = New System.Drawing.Point(332, 276)
    Me.label2.Name = "label2"
    Me.label2.Size = New System.Drawing.Size(12, 16)
    Me.label2.TabIndex = 64
    Me.label2.Text = "R"
    Me.label2.Visible = False
    '
    'label1
    '
    Me.label1.Location = New System.Drawing.Point(332, 336)
    Me.label1.Name = "label1"
    Me.label1.Size = New System.Drawing.Size(12, 16)
    Me.label1.TabIndex = 63
    Me.label1.Text = "A"
    Me.label1.Visible = False
    '
    'numericUpDown44
    '
    Me.numericUpDown44.DecimalPlaces = 2
    Me.numericUpDown44.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
    Me.numericUpDown44.Location = New System.Drawing.Point(544, 352)
    Me.numericUpDown44.Maximum = New Decimal(New Integer() {5, 0, 0, 0})
    Me.numericUpDown44.Minimum = New Decimal(New Integer() {5, 0, 0, -2147483648})
    Me.numericUpDown44.Name = "numericUpDown44"
    Me.numericUpDown44.Size = New System.Drawing.Size(48, 20)
    Me.numericUpDown44.TabIndex = 62
    Me.numericUpDown44.Value = New Decimal(New Integer() {1, 0, 0, 0})
    Me.numericUpDown44.Visible = False
    '
    'numericUpDown43
    '
    Me.numericUpDown43.DecimalPlaces = 2
    Me.numericUpDown43.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
    Me.numericUpDown43.Location = New System.Drawing.Point(544, 332)
    Me.numericUpDown43.Maximum = New Decimal(New Integer() {5, 0, 0, 0})
    Me.numericUpDown43.Minimum = New Decimal(New Integer() {5, 0, 0, -2147483648})
    Me.numericUpDown43.Name = "numericUpDown43"
    Me.numericUpDown43.Size = New System.Drawing.Size(48, 20)
    Me.numericUpDown43.TabIndex = 61
    Me.numericUpDown43.Visible = False
    '
    'numericUpDown42
    '
    Me.numericUpDown42.DecimalPlaces = 2
    Me.numericUpDown42.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
    Me.numericUpDown42.Location = New System.Drawing.Point(544, 312)
    Me.numericUpDown42.Maximum = New Decimal(New Integer() {5, 0, 0, 0})
    Me.numericUpDown42.Minimum = New Decimal(New Integer() {5, 0, 0, -2147483648})
    Me.numericUpDown42.Name = "numericUpDown42"
    Me.numericUpDown42.Size = New System.Drawing.Size(48, 20)
    Me.numericUpDown42.TabIndex = 60
    Me.numericUpDown42.Visible = False
    '
    'numericUpDown41
    '
    Me.numericUpDown41.DecimalPlaces = 2
    Me.numericUpDown41.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
    Me.numericUpDown41.Location = New System.Drawing.Point(544, 292)
    Me.numericUpDown41.Maximum = New Decimal(New Integer() {5, 0, 0, 0})
    Me.numericUpDown41.Minimum = New Decimal(New Integer() {5, 0, 0, -2147483648})
    Me.numericUpDown41.Name = "numericUpDown41"
    Me.numericUpDown41.Size = New System.Drawing.Size(48, 20)
    Me.numericUpDown41.TabIndex = 59
    Me.numericUpDown41.Visible = False
    '
    'numericUpDown40
    '
    Me.numericUpDown40.DecimalPlaces = 2
    Me.numericUpDown40.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
    Me.numericUpDown40.Location = New System.Drawing.Point(544, 272)
    Me.numericUpDown40.Maximum = New Decimal(New Integer() {5, 0, 0, 0})
    Me.numericUpDown40.Minimum = New Decimal(New Integer() {5, 0, 0, -2147483648})
    Me.numericUpDown40.Name = "numericUpDown40"
    Me.numericUpDown40.Size = New System.Drawing.Size(48, 20)
    Me.numericUpDown40.TabIndex = 58
    Me.numericUpDown40.Visible = False
    '
    'numericUpDown34
    '
    Me.numericUpDown34.DecimalPlaces = 2
    Me.numericUpDown34.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
    Me.numericUpDown34.Location = New System.Drawing.Point(496, 352)
    Me.numericUpDown34.Maximum = New Decimal(New Integer() {5, 0, 0, 0})
    Me.numericUpDown34.Minimum = New Decimal(New Integer() {5, 0, 0, -2147483648})
    Me.numericUpDown34.Name = "numericUpDown34"
    Me.numericUpDown34.Size = New System.Drawing.Size(48, 20)
    Me.numericUpDown34.TabIndex = 57
    Me.numericUpDown34.Visible = False
    '
    'numericUpDown33
    '
    Me.numericUpDown33.DecimalPlaces = 2
    Me.numericUpDown33.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
    Me.numericUpDown33.Location = New System.Drawing.Point(496, 332)
    Me.numericUpDown33.Maximum = New Decimal(New Integer() {5, 0, 0, 0})
    Me.numericUpDown33.Minimum = New Decimal(New Integer() {5, 0, 0, -2147483648})
    Me.numericUpDown33.Name = "numericUpDown33"
    Me.numericUpDown33.Size = New System.Drawing.Size(48, 20)
    Me.numericUpDown33.TabIndex = 56
    Me.numericUpDown33.Value = New Decimal(New Integer() {1, 0, 0, 0})
    Me.numericUpDown33.Visible = False
    '
    'numericUpDown32
    '
    Me.numericUpDown32.DecimalPlaces = 2
    Me.numericUpDown32.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
    Me.numericUpDown32.Location = New System.Drawing.Point(496, 312)
    Me.numericUpDown32.Maximum = New Decimal(New Integer() {5, 0, 0, 0})
    Me.numericUpDown32.Minimum = New Decimal(New Integer() {5, 0, 0, -2147483648})
    Me.numericUpDown32.Name = "numericUpDown32"
    Me.numericUpDown32.Size = New System.Drawing.Size(48, 20)
    Me.numericUpDown32.TabIndex = 55
    Me.numericUpDown32.Visible = False
    '
    'numericUpDown31
    '
    Me.numericUpDown31.DecimalPlaces = 2
    Me.numericUpDown31.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
    Me.numericUpDown31.Location = New System.Drawing.Point(496, 292)
    Me.numericUpDown31.Maximum = New Decimal(New Integer() {5, 0, 0, 0})
    Me.numericUpDown31.Minimum = New Decimal(New Integer() {5, 0, 0, -2147483648})
    Me.numericUpDown31.Name = "numericUpDown31"
    Me.numericUpDown31.Size = New System.Drawing.Size(48, 20)
    Me.numericUpDown31.TabIndex = 54
    Me.numericUpDown31.Visible = False
    '
    'numericUpDown30
    '
    Me.numericUpDown30.DecimalPlaces = 2
    Me.numericUpDown30.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
    Me.numericUpDown30.Location = New System.Drawing.Point(496, 272)
    Me.numericUpDown30.Maximum = New Decimal(New Integer() {5, 0, 0, 0})
    Me.numericUpDown30.Minimum = New Decimal(New Integer() {5, 0, 0, -2147483648})
    Me.numericUpDown30.Name = "numericUpDown30"
    Me.numericUpDown30.Size = New System.Drawing.Size(48, 20)
    Me.numericUpDown30.TabIndex = 53
    Me.numericUpDown30.Visible = False
    '
    'numericUpDown24
    '
    Me.numericUpDown24.DecimalPlaces = 2
    Me.numericUpDown24.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
    Me.numericUpDown24.Location = New System.Drawing.Point(448, 352)
    Me.numericUpDown24.Maximum = New Decimal(New Integer() {5, 0, 0, 0})
    Me.numericUpDown24.Minimum = New Decimal(New Integer() {5, 0, 0, -2147483648})
    Me.numericUpDown24.Name = "numericUpDown24"
    Me.numericUpDown24.Size = New System.Drawing.Size(48, 20)
    Me.numericUpDown24.TabIndex = 52
    Me.numericUpDown24.Visible = False
    '
    'numericUpDown23
    '
    Me.numericUpDown23.DecimalPlaces = 2
    Me.numericUpDown23.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
    Me.numericUpDown23.Location = New System.Drawing.Point(448, 332)
    Me.numericUpDown23.Maximum = New Decimal(New Integer() {5, 0, 0, 0})
    Me.numericUpDown23.Minimum = New Decimal(New Integer() {5, 0, 0, -2147483648})
    Me.numericUpDown23.Name = "numericUpDown23"
    Me.numericUpDown23.Size = New System.Drawing.Size(48, 20)
    Me.numericUpDown23.TabIndex = 51
    Me.numericUpDown23.Visible = False
    '
    'numericUpDown22
    '
    Me.numericUpDown22.DecimalPlaces = 2
    Me.numericUpDown22.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
    Me.numericUpDown22.Location = New System.Drawing.Point(448, 312)
    Me.numericUpDown22.Maximum = New Decimal(New Integer() {5, 0, 0, 0})
    Me.numericUpDown22.Minimum = New Decimal(New Integer() {5, 0, 0, -2147483648})
    Me.numericUpDown22.Name = "numericUpDown22"
    Me.numericUpDown22.Size = New System.Drawing.Size(48, 20)
    Me.numericUpDown22.TabIndex = 50
    Me.numericUpDown22.Value = New Decimal(New Integer() {1, 0, 0, 0})
    Me.numericUpDown22.Visible = False
    '
    'numericUpDown21
    '
    Me.numericUpDown21.DecimalPlaces = 2
    Me.numericUpDown21.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
    Me.numericUpDown21.Location = New System.Drawing.Point(448, 292)
    Me.numericUpDown21.Maximum = New Decimal(New Integer() {5, 0, 0, 0})
    Me.numericUpDown21.Minimum = New Decimal(New Integer() {5, 0, 0, -2147483648})
    Me.numericUpDown21.Name = "numericUpDown21"
    Me.numericUpDown21.Size = New System.Drawing.Size(48, 20)
    Me.numericUpDown21.TabIndex = 49
    Me.numericUpDown21.Visible = False
    '
    'numericUpDown20
    '
    Me.numericUpDown20.DecimalPlaces = 2
    Me.numericUpDown20.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
    Me.numericUpDown20.Location = New System.Drawing.Point(448, 272)
    Me.numericUpDown20.Maximum = New Decimal(New Integer() {5, 0, 0, 0})
    Me.numericUpDown20.Minimum = New Decimal(New Integer() {5, 0, 0, -2147483648})
    Me.numericUpDown20.Name = "numericUpDown20"
    Me.numericUpDown20.Size = New System.Drawing.Size(48, 20)
    Me.numericUpDown20.TabIndex = 48
    Me.numericUpDown20.Visible = False
    '
    'numericUpDown14
    '
    Me.numericUpDown14.DecimalPlaces = 2
    Me.numericUpDown14.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
    Me.numericUpDown14.Location = New System.Drawing.Point(400, 352)
    Me.numericUpDown14.Maximum = New Decimal(New Integer() {5, 0, 0, 0})
    Me.numericUpDown14.Minimum = New Decimal(New Integer() {5, 0, 0, -2147483648})
    Me.numericUpDown14.Name = "numericUpDown14"
    Me.numericUpDown14.Size = New System.Drawing.Size(48, 20)
    Me.numericUpDown14.TabIndex = 47
    Me.numericUpDown14.Visible = False
    '
    'numericUpDown13
    '
    Me.numericUpDown13.DecimalPlaces = 2
    Me.numericUpDown13.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
    Me.numericUpDown13.Location = New System.Drawing.Point(400, 332)
    Me.numericUpDown13.Maximum = New Decimal(New Integer() {5, 0, 0, 0})
    Me.numericUpDown13.Minimum = New Decimal(New Integer() {5, 0, 0, -2147483648})
    Me.numericUpDown13.Name = "numericUpDown13"
    Me.numericUpDown13.Size = New System.Drawing.Size(48, 20)
    Me.numericUpDown13.TabIndex = 46
    Me.numericUpDown13.Visible = False
    '
    'numericUpDown12
    '
    Me.numericUpDown12.DecimalPlaces = 2
    Me.numericUpDown12.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
    Me.numericUpDown12.Location = New System.Drawing.Point(400, 312)
    Me.numericUpDown12.Maximum = New Decimal(New Integer() {5, 0, 0, 0})
    Me.numericUpDown12.Minimum = New Decimal(New Integer() {5, 0, 0, -2147483648})
    Me.numericUpDown12.Name = "numericUpDown12"
    Me.numericUpDown12.Size = New System.Drawing.Size(48, 20)
    Me.numericUpDown12.TabIndex = 45
    Me.numericUpDown12.Visible = False
    '
    'numericUpDown11
    '
    Me.numericUpDown11.DecimalPlaces = 2
    Me.numericUpDown11.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
    Me.numericUpDown11.Location = New System.Drawing.Point(400, 292)
    Me.numericUpDown11.Maximum = New Decimal(New Integer() {5, 0, 0, 0})
    Me.numericUpDown11.Minimum = New Decimal(New Integer() {5, 0, 0, -2147483648})
    Me.numericUpDown11.Name = "numericUpDown11"
    Me.numericUpDown11.Size = New System.Drawing.Size(48, 20)
    Me.numericUpDown11.TabIndex = 44
    Me.numericUpDown11.Value = New Decimal(New Integer() {1, 0, 0, 0})
    Me.numericUpDown11.Visible = False
    '
    'numericUpDown10
    '
    Me.numericUpDown10.DecimalPlaces = 2
    Me.numericUpDown10.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
    Me.numericUpDown10.Location = New System.Drawing.Point(400, 272)
    Me.numericUpDown10.Maximum = New Decimal(New Integer() {5, 0, 0, 0})
    Me.numericUpDown10.Minimum = New Decimal(New Integer() {5, 0, 0, -2147483648})
    Me.numericUpDown10.Name = "numericUpDown10"
    Me.numericUpDown10.Size = New System.Drawing.Size(48, 20)
    Me.numericUpDown10.TabIndex = 43
    Me.numericUpDown10.Visible = False
    '
    'numericUpDown04
    '
    Me.numericUpDown04.DecimalPlaces = 2
    Me.numericUpDown04.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
    Me.numericUpDown04.Location = New System.Drawing.Point(352, 352)
    Me.numericUpDown04.Maximum = New Decimal(New Integer() {5, 0, 0, 0})
    Me.numericUpDown04.Minimum = New Decimal(New Integer() {5, 0, 0, -2147483648})
    Me.numericUpDown04.Name = "numericUpDown04"
    Me.numericUpDown04.Size = New System.Drawing.Size(48, 20)
    Me.numericUpDown04.TabIndex = 42
    Me.numericUpDown04.Visible = False
    '
    'numericUpDown03
    '
    Me.numericUpDown03.DecimalPlaces = 2
    Me.numericUpDown03.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
    Me.numericUpDown03.Location = New System.Drawing.Point(352, 332)
    Me.numericUpDown03.Maximum = New Decimal(New Integer() {5, 0, 0, 0})
    Me.numericUpDown03.Minimum = New Decimal(New Integer() {5, 0, 0, -2147483648})
    Me.numericUpDown03.Name = "numericUpDown03"
    Me.numericUpDown03.Size = New System.Drawing.Size(48, 20)
    Me.numericUpDown03.TabIndex = 41
    Me.numericUpDown03.Visible = False
    '
    'numericUpDown02
    '
    Me.numericUpDown02.DecimalPlaces = 2
    Me.numericUpDown02.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
    Me.numericUpDown02.Location = New System.Drawing.Point(352, 312)
    Me.numericUpDown02.Maximum = New Decimal(New Integer() {5, 0, 0, 0})
    Me.numericUpDown02.Minimum = New Decimal(New Integer() {5, 0, 0, -2147483648})
    Me.numericUpDown02.Name = "numericUpDown02"
    Me.numericUpDown02.Size = New System.Drawing.Size(48, 20)
    Me.numericUpDown02.TabIndex = 40
    Me.numericUpDown02.Visible = False
    '
    'numericUpDown01
    '
    Me.numericUpDown01.DecimalPlaces = 2
    Me.numericUpDown01.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
    Me.numericUpDown01.Location = New System.Drawing.Point(352, 292)
    Me.numericUpDown01.Maximum = New Decimal(New Integer() {5, 0, 0, 0})
    Me.numericUpDown01.Minimum = New Decimal(New Integer() {5, 0, 0, -2147483648})
    Me.numericUpDown01.Name = "numericUpDown01"
    Me.numericUpDown01.Size = New System.Drawing.Size(48, 20)
    Me.numericUpDown01.TabIndex = 39
    Me.numericUpDown01.Visible = False
    '
    'numericUpDown00
    '
    Me.numericUpDown00.DecimalPlaces = 2
    Me.numericUpDown00.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
    Me.numericUpDown00.Location = New System.Drawing.Point(352, 272)
    Me.numericUpDown00.Maximum = New Decimal(New Integer() {5, 0, 0, 0})
    Me.numericUpDown00.Minimum = New Decimal(New Integer() {5, 0, 0, -2147483648})
    Me.numericUpDown00.Name = "numericUpDown00"
    Me.numericUpDown00.Size = New System.Drawing.Size(48, 20)
    Me.numericUpDown00.TabIndex = 38
    Me.numericUpDown00.Value = New Decimal(New Integer() {1, 0, 0, 0})
    Me.numericUpDown00.Visible = False
    '
    'nupY
    '
    Me.nupY.Location = New System.Drawing.Point(78, 27)
    Me.nupY.Name = "nupY"
    Me.nupY.Size = New System.Drawing.Size(55, 20)
    Me.nupY.TabIndex = 2
    Me.nupY.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
    '
    'nupX
    '
    Me.nupX.Location = New System.Drawing.Point(8, 27)
    Me.nupX.Name = "nupX"
    Me.nupX.Size = New System.Drawing.Size(55, 20)
    Me.nupX.TabIndex = 0
    Me.nupX.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
    '
    'lblX
    '
    Me.lblX.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.lblX.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblX.Location = New System.Drawing.Point(28, 9)
    Me.lblX.Name = "lblX"
    Me.lblX.Size = New System.Drawing.Size(14, 18)
    Me.lblX.TabIndex = 1
    Me.lblX.Text = "X"
    Me.lblX.TextAlign = System.Drawing.ContentAlignment.TopCenter
    '
    'lblY
    '
    Me.lblY.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.lblY.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblY.Location = New System.Drawing.Point(98, 8)
    Me.lblY.Name = "lblY"
    Me.lblY.Size = New System.Drawing.Size(14, 18)
    Me.lblY.TabIndex = 3
    Me.lblY.Text = "Y"
    Me.lblY.TextAlign = System.Drawing.ContentAlignment.TopCenter
    '
    'pctOpacity
    '
    Me.pctOpacity.Image = CType(resources.GetObject("pctOpacity.Image"), System.Drawing.Image)
    Me.pctOpacity.Location = New System.Drawing.Point(8, 53)
    Me.pctOpacity.Name = "pctOpacity"
    Me.pctOpacity.Size = New System.Drawing.Size(266, 24)
    Me.pctOpacity.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
    Me.pctOpacity.TabIndex = 73
    Me.pctOpacity.TabStop = False
    '
    'trckbarOpacity
    '
    Me.trckbarOpacity.Location = New System.Drawing.Point(8, 67)
    Me.trckbarOpacity.Name = "trckbarOpacity"
    Me.trckbarOpacity.Size = New System.Drawing.Size(266, 45)
    Me.trckbarOpacity.TabIndex = 8
    Me.trckbarOpacity.TickStyle = System.Windows.Forms.TickStyle.TopLeft
    '
    'frmPicture
    '
    Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
    Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(175, Byte), Integer), CType(CType(175, Byte), Integer), CType(CType(175, Byte), Integer))
    Me.ClientSize = New System.Drawing.Size(289, 145)
    Me.ControlBox = False
    Me.Controls.Add(Me.trckbarOpacity)
    Me.Controls.Add(Me.pctOpacity)
    Me.Controls.Add(Me.label6)
    Me.Controls.Add(Me.label7)
    Me.Controls.Add(Me.label8)
    Me.Controls.Add(Me.label9)
    Me.Controls.Add(Me.label10)
    Me.Controls.Add(Me.label5)
    Me.Controls.Add(Me.label4)
    Me.Controls.Add(Me.label3)
    Me.Controls.Add(Me.label2)
    Me.Controls.Add(Me.label1)
    Me.Controls.Add(Me.numericUpDown44)
    Me.Controls.Add(Me.numericUpDown43)
    Me.Controls.Add(Me.numericUpDown42)
    Me.Controls.Add(Me.numericUpDown41)
    Me.Controls.Add(Me.numericUpDown40)
    Me.Controls.Add(Me.numericUpDown34)
    Me.Controls.Add(Me.numericUpDown33)
    Me.Controls.Add(Me.numericUpDown32)
    Me.Controls.Add(Me.numericUpDown31)
    Me.Controls.Add(Me.numericUpDown30)
    Me.Controls.Add(Me.numericUpDown24)
    Me.Controls.Add(Me.numericUpDown23)
    Me.Controls.Add(Me.numericUpDown22)
    Me.Controls.Add(Me.numericUpDown21)
    Me.Controls.Add(Me.numericUpDown20)
    Me.Controls.Add(Me.numericUpDown14)
    Me.Controls.Add(Me.numericUpDown13)
    Me.Controls.Add(Me.numericUpDown12)
    Me.Controls.Add(Me.numericUpDown11)
    Me.Controls.Add(Me.numericUpDown10)
    Me.Controls.Add(Me.numericUpDown04)
    Me.Controls.Add(Me.numericUpDown03)
    Me.Controls.Add(Me.numericUpDown02)
    Me.Controls.Add(Me.numericUpDown01)
    Me.Controls.Add(Me.numericUpDown00)
    Me.Controls.Add(Me.btnCancel)
    Me.Controls.Add(Me.btnOk)
    Me.Controls.Add(Me.lblHeight)
    Me.Controls.Add(Me.nupHeight)
    Me.Controls.Add(Me.lblWidth)
    Me.Controls.Add(Me.nupWidth)
    Me.Controls.Add(Me.nupY)
    Me.Controls.Add(Me.nupX)
    Me.Controls.Add(Me.lblX)
    Me.Controls.Add(Me.lblY)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
    Me.Name = "frmPicture"
    Me.ShowInTaskbar = False
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
    Me.Text = "frmPicture"
    Me.TopMost = True
    CType(Me.nupHeight, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.nupWidth, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.numericUpDown44, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.numericUpDown43, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.numericUpDown42, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.numericUpDown41, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.numericUpDown40, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.numericUpDown34, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.numericUpDown33, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.numericUpDown32, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.numericUpDown31, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.numericUpDown30, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.numericUpDown24, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.numericUpDown23, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.numericUpDown22, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.numericUpDown21, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.numericUpDown20, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.numericUpDown14, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.numericUpDown13, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.numericUpDown12, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.numericUpDown11, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.numericUpDown10, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.numericUpDown04, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.numericUpDown03, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.numericUpDown02, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.numericUpDown01, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.numericUpDown00, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.nupY, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.nupX, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.pctOpacity, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.trckbarOpacity, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub
  Friend WithEvents label6 As System.Windows.Forms.Label
  Friend WithEvents label7 As System.Windows.Forms.Label
  Friend WithEvents label8 As System.Windows.Forms.Label
  Friend WithEvents label9 As System.Windows.Forms.Label
  Friend WithEvents label10 As System.Windows.Forms.Label
  Friend WithEvents label5 As System.Windows.Forms.Label
  Friend WithEvents label4 As System.Windows.Forms.Label
  Friend WithEvents label3 As System.Windows.Forms.Label
  Friend WithEvents label2 As System.Windows.Forms.Label
  Friend WithEvents label1 As System.Windows.Forms.Label
  Friend WithEvents numericUpDown44 As System.Windows.Forms.NumericUpDown
  Friend WithEvents numericUpDown43 As System.Windows.Forms.NumericUpDown
  Friend WithEvents numericUpDown42 As System.Windows.Forms.NumericUpDown
  Friend WithEvents numericUpDown41 As System.Windows.Forms.NumericUpDown
  Friend WithEvents numericUpDown40 As System.Windows.Forms.NumericUpDown
  Friend WithEvents numericUpDown34 As System.Windows.Forms.NumericUpDown
  Friend WithEvents numericUpDown33 As System.Windows.Forms.NumericUpDown
  Friend WithEvents numericUpDown32 As System.Windows.Forms.NumericUpDown
  Friend WithEvents numericUpDown31 As System.Windows.Forms.NumericUpDown
  Friend WithEvents numericUpDown30 As System.Windows.Forms.NumericUpDown
  Friend WithEvents numericUpDown24 As System.Windows.Forms.NumericUpDown
  Friend WithEvents numericUpDown23 As System.Windows.Forms.NumericUpDown
  Friend WithEvents numericUpDown22 As System.Windows.Forms.NumericUpDown
  Friend WithEvents numericUpDown21 As System.Windows.Forms.NumericUpDown
  Friend WithEvents numericUpDown20 As System.Windows.Forms.NumericUpDown
  Friend WithEvents numericUpDown14 As System.Windows.Forms.NumericUpDown
  Friend WithEvents numericUpDown13 As System.Windows.Forms.NumericUpDown
  Friend WithEvents numericUpDown12 As System.Windows.Forms.NumericUpDown
  Friend WithEvents numericUpDown11 As System.Windows.Forms.NumericUpDown
  Friend WithEvents numericUpDown10 As System.Windows.Forms.NumericUpDown
  Friend WithEvents numericUpDown04 As System.Windows.Forms.NumericUpDown
  Friend WithEvents numericUpDown03 As System.Windows.Forms.NumericUpDown
  Friend WithEvents numericUpDown02 As System.Windows.Forms.NumericUpDown
  Friend WithEvents numericUpDown01 As System.Windows.Forms.NumericUpDown
  Friend WithEvents numericUpDown00 As System.Windows.Forms.NumericUpDown
  Friend WithEvents nupY As System.Windows.Forms.NumericUpDown
  Friend WithEvents nupX As System.Windows.Forms.NumericUpDown
  Friend WithEvents lblX As System.Windows.Forms.Label
  Friend WithEvents lblY As System.Windows.Forms.Label
  Friend WithEvents pctOpacity As System.Windows.Forms.PictureBox
  Friend WithEvents trckbarOpacity As System.Windows.Forms.TrackBar
End Class
