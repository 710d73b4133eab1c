' Builds a dialog where the user picks which marking blocks to change (all, the selected one, or a
' typed range) and, for each attribute, whether to change it and its new value. The constructor
' takes a Machine, sets localized captions, and binds each value control's Enabled state to its
' checkbox. It also fills the font list and sets numeric limits, steps and defaults from the
' machine's travel and axis settings. The caller shows the form, checks for DialogResult.OK, then
' reads each Modify flag with its paired value property. Those properties read the controls
' directly, so they must be read while the form's controls still exist.
Imports CommonStructure

Public Class frmBulkModifications
    Private Globalizer As New NorteDor.CGlobalize
    Public Enum ModificationsOnEnum
        All
        Selected
        Range
    End Enum
    ''' <summary>
    ''' Machine's EM flag, kept for tbStrength_ValueChanged to decide how the trackbar position maps
    ''' to the displayed strength.
    ''' </summary>
    Dim bEM As Boolean = False

#Region "Properties"

    Public ReadOnly Property ModificationsOn() As ModificationsOnEnum
        Get
            ' All is tested first, then Selected, and anything else falls back to Range, so the
            ' result is well defined even if no radio button is checked.
            Return CInt(IIf(rdbAllBlocks.Checked, ModificationsOnEnum.All, IIf(rdbSelectedBlock.Checked, ModificationsOnEnum.Selected, ModificationsOnEnum.Range)))
        End Get
    End Property

    Public ReadOnly Property ModifyFont() As Boolean
        Get
            Return chkFont.Checked
        End Get
    End Property

    Public ReadOnly Property Font() As Integer
        Get
            ' Parses the "Number : Name" item text built in the constructor. The IndexOf(":") - 1
            ' length drops the space before the colon, e.g. "12 : X" gives IndexOf 3, so
            ' Substring(0, 2) = "12".
            Return CInt(cmbFont.Text.Substring(0, cmbFont.Text.IndexOf(":") - 1))
        End Get
    End Property
    Public ReadOnly Property ModifyHeight() As Boolean
        Get
            Return chkHeight.Checked
        End Get
    End Property

    Public ReadOnly Property Height() As Double
        Get
            Return CDbl(nudHeight.Value)
        End Get
    End Property

    Public ReadOnly Property ModifyXPosition() As Boolean
        Get
            Return chkXPosition.Checked
        End Get
    End Property

    Public ReadOnly Property XPosition() As Double
        Get
            Return CDbl(nudXPosition.Value)
        End Get
    End Property

    Public ReadOnly Property ModifyYPosition() As Boolean
        Get
            Return chkYPosition.Checked
        End Get
    End Property

    Public ReadOnly Property YPosition() As Double
        Get
            Return CDbl(nudYPosition.Value)
        End Get
    End Property

    Public ReadOnly Property ModifyXOffset() As Boolean
        Get
            Return chkXOffset.Checked
        End Get
    End Property

    Public ReadOnly Property XOffset() As Double
        Get
            Return CDbl(nudXOffset.Value)
        End Get
    End Property

    Public ReadOnly Property ModifyYOffset() As Boolean
        Get
            Return chkYOffset.Checked
        End Get
    End Property
    Public ReadOnly Property YOffset() As Double
        Get
            Return CDbl(nudYOffset.Value)
        End Get
    End Property


    Public ReadOnly Property ModifyStrength() As Boolean
        Get
            Return chkStrength.Checked
        End Get
    End Property

    Public ReadOnly Property Strength() As Integer
        Get
            ' Read from the label rather than the trackbar, so it returns the scaled value: for a
            ' non-EM machine, trackbar position 3 yields 75.
            Return CInt(lblStrength.Text)
        End Get
    End Property

    Public ReadOnly Property ModifyZOffsetAbsolute() As Boolean
        Get
            Return chkZOffsetAbsolute.Checked
        End Get
    End Property

    Public ReadOnly Property ZOffsetAbsolute() As Double
        Get
            Return CDbl(nudZOffsetAbsolute.Value)
        End Get
    End Property

    Public ReadOnly Property ModifyZOffsetRelative() As Boolean
        Get
            Return chkZOffsetRelative.Checked
        End Get
    End Property

    Public ReadOnly Property ZOffsetRelative() As Double
        Get
            Return CDbl(nudZOffsetRelative.Value)
        End Get
    End Property

    Public ReadOnly Property Range() As String
        Get
            ' Raw text in the format shown in the txtRange tooltip, such as "1,2,5" or "1-4". No
            ' parsing or validation happens in this form.
            Return Me.txtRange.Text
        End Get
    End Property

#End Region

    Public Sub New(ByVal m_Machine As Machine)

        ' Cet appel est requis par le concepteur.
        InitializeComponent()


        Me.Text = Globalizer.GetString("mnuBulkModifications")
        Me.gbAppliedOn.Text = Globalizer.GetString("gbAppliedOn")
        Me.gbFont.Text = Globalizer.GetString("Font")
        Me.gbHeight.Text = Globalizer.GetString("Height")
        Me.gbXPosition.Text = Globalizer.GetString("XPosition")
        Me.gbXOffset.Text = Globalizer.GetString("XOffset")
        Me.gbYPosition.Text = Globalizer.GetString("YPosition")
        Me.gbYOffset.Text = Globalizer.GetString("YOffset")
        Me.gbStrength.Text = Globalizer.GetString("MarkingForce")
        Me.gbZOffset.Text = Globalizer.GetString("ZOffset")
        Me.chkZOffsetAbsolute.Text = Globalizer.GetString("Absolute")
        Me.chkZOffsetRelative.Text = Globalizer.GetString("Relative")
        rdbAllBlocks.Text = Globalizer.GetString("rdbAllBlocks")
        rdbSelectedBlock.Text = Globalizer.GetString("lblSelectedBlock")
        rdbBlockRange.Text = Globalizer.GetString("BlockRange")
        btnOk.Text = Globalizer.GetString("btnOk")
        btnCancel.Text = Globalizer.GetString("btnCancel")

        ' Each editor is enabled only while its checkbox (or the range radio button) is checked.
        ' The value properties still return the control's value when disabled, so callers must
        ' test the Modify flag first.
        txtRange.DataBindings.Add("Enabled", rdbBlockRange, "Checked")
        cmbFont.DataBindings.Add("Enabled", chkFont, "Checked")
        nudHeight.DataBindings.Add("Enabled", chkHeight, "Checked")
        nudXPosition.DataBindings.Add("Enabled", chkXPosition, "Checked")
        nudYPosition.DataBindings.Add("Enabled", chkYPosition, "Checked")
        nudXOffset.DataBindings.Add("Enabled", chkXOffset, "Checked")
        nudYOffset.DataBindings.Add("Enabled", chkYOffset, "Checked")
        tbStrength.DataBindings.Add("Enabled", chkStrength, "Checked")
        lblStrength.DataBindings.Add("Enabled", chkStrength, "Checked")
        nudZOffsetAbsolute.DataBindings.Add("Enabled", chkZOffsetAbsolute, "Checked")
        nudZOffsetRelative.DataBindings.Add("Enabled", chkZOffsetRelative, "Checked")

        cmbFont.BeginUpdate()
        cmbFont.DropDownStyle = ComboBoxStyle.DropDownList
        ' Number and Name are parallel arrays indexed together. The combo text keeps the font
        ' number first so the Font property can recover it.
        Dim tbString(m_Machine.Fonts.Number.GetUpperBound(0)) As String
        For i As Integer = 0 To m_Machine.Fonts.Number.GetUpperBound(0)
            tbString(i) = m_Machine.Fonts.Number(i) & " : " & m_Machine.Fonts.Name(i)
        Next
        cmbFont.Items.AddRange(tbString)
        cmbFont.EndUpdate()
        cmbFont.MaxDropDownItems = m_Machine.Fonts.Number.Length
        ' Pre-selects the first font so the Font property has an item to parse even if the user
        ' never opens the list.
        cmbFont.SelectedIndex = 0

        nudHeight.DecimalPlaces = m_Machine.HeightCharacteristics.iDecimalPlaces
        nudHeight.Minimum = 0
        ' Character height is capped by the Y travel, the same limit as the Y position.
        nudHeight.Maximum = CDec(m_Machine.CourseY)
        nudHeight.Increment = m_Machine.HeightCharacteristics.decIncrement
        ' Default height is 2.5 mm, or the same length in inches (2.5 / 25.4 ≈ 0.0984) when the
        ' machine does not use mm.
        nudHeight.Value = CDec(IIf(m_Machine.Units = "mm", 2.5, 0.0984251968503937))

        ' Absolute positions range from 0 to the axis travel. The offsets below are symmetric
        ' (-travel to +travel) so blocks can be shifted in either direction.
        nudXPosition.DecimalPlaces = m_Machine.XCharacteristics.iDecimalPlaces
        nudXPosition.Minimum = 0
        nudXPosition.Maximum = CDec(m_Machine.CourseX)
        nudXPosition.Increment = m_Machine.XCharacteristics.decIncrement
        nudYPosition.DecimalPlaces = m_Machine.YCharacteristics.iDecimalPlaces
        nudYPosition.Minimum = 0
        nudYPosition.Maximum = CDec(m_Machine.CourseY)
        nudYPosition.Increment = m_Machine.YCharacteristics.decIncrement
        nudXOffset.DecimalPlaces = m_Machine.XCharacteristics.iDecimalPlaces
        nudXOffset.Minimum = -CDec(m_Machine.CourseX)
        nudXOffset.Maximum = CDec(m_Machine.CourseX)
        nudXOffset.Increment = m_Machine.XCharacteristics.decIncrement
        nudYOffset.DecimalPlaces = m_Machine.YCharacteristics.iDecimalPlaces
        nudYOffset.Minimum = -CDec(m_Machine.CourseY)
        nudYOffset.Maximum = CDec(m_Machine.CourseY)
        nudYOffset.Increment = m_Machine.YCharacteristics.decIncrement
        ' Absolute and relative Z both accept ±AxeZCourse. The form lets both boxes be checked at
        ' once and leaves the choice between them to the caller.
        nudZOffsetAbsolute.DecimalPlaces = m_Machine.ZCharacteristics.iDecimalPlaces
        nudZOffsetAbsolute.Minimum = -CDec(m_Machine.AxeZCourse)
        nudZOffsetAbsolute.Maximum = CDec(m_Machine.AxeZCourse)
        nudZOffsetAbsolute.Increment = m_Machine.ZCharacteristics.decIncrement
        nudZOffsetRelative.DecimalPlaces = m_Machine.ZCharacteristics.iDecimalPlaces
        nudZOffsetRelative.Minimum = -CDec(m_Machine.AxeZCourse)
        nudZOffsetRelative.Maximum = CDec(m_Machine.AxeZCourse)
        nudZOffsetRelative.Increment = m_Machine.ZCharacteristics.decIncrement

        ' bEM must be set before tbStrength.Value changes below. That assignment raises
        ' ValueChanged, and the handler uses bEM to fill lblStrength.
        bEM = m_Machine.EM
        If m_Machine.EM Then
            ' With EM the trackbar is 0–100 and shown directly. Otherwise it has 5 positions (0–4)
            ' that the handler scales by 25 onto the same 0–100 range, so the defaults show 15 and
            ' 50.
            tbStrength.Maximum = 100
            tbStrength.TickFrequency = 25
            tbStrength.Value = 15
        Else
            tbStrength.Maximum = 4
            tbStrength.TickFrequency = 1
            tbStrength.Value = 2
        End If

        ToolTip1.ToolTipTitle = Me.rdbBlockRange.Text
        ToolTip1.SetToolTip(Me.txtRange, "1,2,5 => Blocks #1, #2 & #5" & ControlChars.Cr & "1-4 => Blocks #1, #2, #3 & #4")

    End Sub

    Private Sub btnOk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOk.Click
        ' Setting DialogResult before closing lets a ShowDialog caller tell OK from Cancel and
        ' then read the properties.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub tbStrength_ValueChanged(sender As Object, e As EventArgs) Handles tbStrength.ValueChanged
        ' Keeps the label in step with the trackbar, since the Strength property reads the label,
        ' e.g. non-EM position 2 → "50", EM position 15 → "15".
        lblStrength.Text = CStr(IIf(bEM, tbStrength.Value, tbStrength.Value * 25))
    End Sub
End Class
