' Edits one Z-axis block, backed by a single DataRow, inside a block list. LoadData copies columns
' such as STATE, LABEL, PAUSE, ZUSESENSOR, ZABSOLUTEMOVE and ZMOVE into the controls, and the
' control event handlers write edits back through PropertyValueChanged. The row flags pick one of
' three modes, scanning, absolute or relative, and each mode sets the numeric field's range and
' whether the up/down and distance pickers apply. Direction has no column of its own: it is the
' sign of ZMOVE, tracked in CurrentUpDown and applied when the value is written. LoadData detaches
' most handlers while it fills the controls and reattaches them afterwards.
Imports CommonStructure

Public Class CZAxisBlock
    Inherits GenBlock

#Region "Declarations"

    ''' <summary>
    ''' Scanning mode clamps nudMovement to this range (0 to 3), set both in CreateImgCombobox and
    ''' when the function combo switches to index 1.
    ''' </summary>
    Const MinScanningValue As Double = 0.0
    Const MaxScanningValue As Double = 3.0
    ''' <summary>
    ''' Holds the caption of the last clicked up/down menu item. nudMovement_ValueChanged compares
    ''' it with mnuUp.Text to decide whether to prefix "-". LoadData always sets it by clicking one
    ''' of the two items.
    ''' </summary>
    Private CurrentUpDown As String = ""

#End Region
#Region "Initialization"
    Public Sub New(ByVal oUC As UCTranslation.Uc, ByRef myrow As DataRow, ByVal iTotalNumberOfBlocks As Integer, ByVal ApplicationParam As ApplicationParameters, Optional ByRef dtFileCounters As DataTable = Nothing)
        MyBase.New(oUC, ApplicationParam)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        m_UC = oUC
        m_Machine = m_UC.m_Machine

        m_ApplicationParameters = ApplicationParam


        m_row = myrow
        m_iTotalNumberOfBlocks = iTotalNumberOfBlocks
        ' The row stores a zero-based position; LoadData shows it plus one, so position 0 of 5
        ' displays as "1/5".
        m_iBlockPosition = m_row("BLOCKPOSITION")
        m_bDisposing = False

        Me.Font = New Font("Arial", 8)
        m_dtFileCounters = dtFileCounters

    End Sub

#End Region

    Private Sub CZMovementBlock_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        LoadData()
    End Sub

    Public Overrides Sub LoadData()
        ' The handlers are detached so that copying row values into the controls does not fire
        ' writes back into the same row.
        RemoveHandler chkActive.CheckedChanged, AddressOf chkActive_CheckedChanged
        RemoveHandler txtLabel.TextChanged, AddressOf txtLabel_TextChanged

        chkActive.Checked = (m_row.Item("STATE") = "ON")
        txtBlockPosition.BackColor = IIf(chkActive.Checked, clrBlockActivated, clrBlockDeactivated)
        txtBlockPosition.Text = CStr(m_row.Item("BLOCKPOSITION") + 1) & "/" & m_iTotalNumberOfBlocks.ToString
        txtLabel.Text = m_row.Item("LABEL")
        pbPause.Visible = (m_row.Item("PAUSE") = PAUSE.PAUSE(CommonStructure.RENRENIAWritingMode.HumanReadable))

        AddHandler chkActive.CheckedChanged, AddressOf chkActive_CheckedChanged
        AddHandler txtLabel.TextChanged, AddressOf txtLabel_TextChanged

        LoadBlockType()

        'MUST BE DONE AFTER "LOAD BLOCK TYPE" !!!!!!!!!

        RemoveHandler cmbZFunction.SelectedIndexChanged, AddressOf cmbZFunction_SelectedIndexChanged
        RemoveHandler nudMovement.ValueChanged, AddressOf nudMovement_ValueChanged

        cmbZFunction.Items.Add(Globalizer.GetString("ZAxisMovement"))

        ' The scanning entry is only offered for the "Em" stylus, so on other machines the combo
        ' holds a single item.
        If m_UC.m_Machine.StylusType = "Em" Then
            cmbZFunction.Items.Add(Globalizer.GetString("ZAxisScanning"))
        End If

        If m_row.Item("ZUSESENSOR") = "Y" OrElse m_row.Item("ZUSESENSOR") = "YES" Then
            ' Math.Min guards the single-item case. A row flagged for the sensor on a machine
            ' without the scanning entry gets Count - 1 = 0, so it shows Movement instead of an
            ' out-of-range index.
            cmbZFunction.SelectedIndex = Math.Min(1, cmbZFunction.Items.Count - 1)
        Else
            cmbZFunction.SelectedIndex = 0
        End If

        ' The binding makes each label's visibility follow its trackbar, so the Visible
        ' assignments below also show or hide the labels.
        lblSensor.DataBindings.Add("Visible", tckbrSensor, "Visible")
        tckbrSensor.Visible = (m_ApplicationParameters.OldT500WVersion = 2.02 OrElse m_ApplicationParameters.OldT500WVersion = 2.03) AndAlso cmbZFunction.SelectedIndex = 1
        If tckbrSensor.Visible Then
            RemoveHandler tckbrSensor.ValueChanged, AddressOf tckbrSensor_ValueChanged
            tckbrSensor.Value = m_row.Item("ZSENSORVALUE")
            lblSensor.Text = tckbrSensor.Value
            AddHandler tckbrSensor.ValueChanged, AddressOf tckbrSensor_ValueChanged
        End If


        lblStylusOutIntensity.DataBindings.Add("Visible", tckbrStylusOutIntensity, "Visible")
        tckbrStylusOutIntensity.Visible = (m_ApplicationParameters.OldT500WVersion = 2.03) AndAlso cmbZFunction.SelectedIndex = 1
        If tckbrStylusOutIntensity.Visible Then
            RemoveHandler tckbrStylusOutIntensity.ValueChanged, AddressOf tckbrStylusOutIntensity_ValueChanged
            tckbrStylusOutIntensity.Value = m_row.Item("ZSTYLUSOUTINTENSITY")
            lblStylusOutIntensity.Text = tckbrStylusOutIntensity.Value
            AddHandler tckbrStylusOutIntensity.ValueChanged, AddressOf tckbrStylusOutIntensity_ValueChanged
        End If

        ' The range must be set before nudMovement.Value is assigned below, because NumericUpDown
        ' rejects a value outside Minimum..Maximum.
        CreateImgCombobox()


        ' Millimetre machines get 2 decimals stepping by 0.1; any other unit gets 3 decimals
        ' stepping by 0.02.
        nudMovement.DecimalPlaces = IIf(m_Machine.Units = "mm", 2, 3)
        nudMovement.Increment = IIf(m_Machine.Units = "mm", 0.1, 0.02)

        ' With a plain number, the field shows the move's magnitude only; direction is restored
        ' from the sign by the up/down click that follows. Otherwise the composed text view covers
        ' the field and the distance picker is locked.
        If m_row.Item("ZMOVEINTERPRETED") = "NO" Then
            UcComposedZ.Visible = False
            cmbDistance.Enabled = True
            If m_Machine.AxeZCourse <> 0 Then
                ' A magnitude beyond the axis course is shown as the field's maximum. For example,
                ' ZMOVE = -50 with AxeZCourse = 40 gives 50 > 40, so the field shows Maximum.
                If Math.Abs(CDbl(m_row.Item("ZMOVE"))) > m_Machine.AxeZCourse Then
                    nudMovement.Value = nudMovement.Maximum
                Else
                    nudMovement.Value = IIf(m_row.Item("ZMOVE") < 0, CDbl(m_row.Item("ZMOVE") * -1), CDbl(m_row.Item("ZMOVE")))
                End If
            Else
                nudMovement.Value = IIf(m_row.Item("ZMOVE") < 0, CDbl(m_row.Item("ZMOVE") * -1), CDbl(m_row.Item("ZMOVE")))
            End If
        Else
            ZDataCollection = m_UC.BlockTextToDataCollection(m_row.Item("ZMOVECOMPOSED"))
            UcComposedZ.SetCompo = ZDataCollection
            UcComposedZ.BringToFront()
            UcComposedZ.Visible = True
            cmbDistance.Enabled = False
        End If

        ' PerformClick runs MnuDown_Click or MnuUp_Click, which set CurrentUpDown and the icon. A
        ' positive ZMOVE means down; zero or negative means up.
        If m_row.Item("ZMOVE") > 0 Then
            mnuDown.PerformClick()
        Else
            mnuUp.PerformClick()
        End If


        ' The block's width ends 4 pixels past the numeric field, which sits at its right edge.
        Width = nudMovement.Left + nudMovement.Width + 4

        cmbZFunction.Left = cmbBlockType.Left + cmbBlockType.Width + 15

        AddHandler cmbZFunction.SelectedIndexChanged, AddressOf cmbZFunction_SelectedIndexChanged
        AddHandler nudMovement.ValueChanged, AddressOf nudMovement_ValueChanged

        Dim ctl As Control
        For Each ctl In Controls
            If Not (ctl.AccessibleName Is Nothing) Then
                HelpTips.SetToolTip(ctl, Globalizer.GetString(ctl.AccessibleName))
            End If
            ' Only ComboBoxWithImage controls also get their Tips text, taken from the same
            ' localized AccessibleName key.
            If ctl.GetType().FullName = "BlocksUC5G.ComboBoxWithImage" Then
                CType(ctl, ComboBoxWithImage).Tips = Globalizer.GetString(ctl.AccessibleName)
            End If
        Next

        ' When connected to a machine that reports no Z axis name, the block is shown as not
        ' available.
        If m_UC.m_Machine.Connected Then
            If m_UC.m_Machine.AxeZName = "" Then
                SetBlockNotAvalaible()
            End If
        End If

        ' The height is recorded only after every control has been laid out.
        SmallHeight = Height
        Globalizer.GlobalizeContextMenuStrip(cmDistance)
    End Sub

    Private Sub CreateImgCombobox()

        ' The checks run in order: the sensor flag wins over the absolute flag, and a row with
        ' neither is treated as relative. Relative is the only mode whose range is symmetric, for
        ' example -40..40 when AxeZCourse = 40, or -320..320 when AxeZCourse is 0.
        If m_row.Item("ZUSESENSOR") = "Y" OrElse m_row.Item("ZUSESENSOR") = "YES" Then 'Scanning
            nudMovement.Minimum = MinScanningValue
            nudMovement.Maximum = MaxScanningValue
            cmbDistance.Enabled = False
            cmbDistance.Image = mnuRelative.Image
            cmbUpDown.Visible = True
        ElseIf m_row.Item("ZABSOLUTEMOVE") = "Y" OrElse m_row.Item("ZABSOLUTEMOVE") = "YES" Then 'Absolute
            nudMovement.Minimum = 0
            If m_Machine.AxeZCourse <> 0 Then
                nudMovement.Maximum = m_Machine.AxeZCourse
            Else
                nudMovement.Maximum = 320
            End If
            cmbDistance.Image = mnuAbsolute.Image
            cmbUpDown.Visible = False
        Else 'Relative
            nudMovement.Minimum = IIf(m_Machine.AxeZCourse <> 0, m_Machine.AxeZCourse * -1, -320)
            If m_Machine.AxeZCourse <> 0 Then
                nudMovement.Maximum = m_Machine.AxeZCourse
            Else
                nudMovement.Maximum = 320
            End If
            cmbDistance.Image = mnuRelative.Image
            cmbUpDown.Visible = True
        End If

    End Sub


    Private Sub cmbZFunction_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbZFunction.SelectedIndexChanged
        cmbUpDown.Visible = (cmbZFunction.SelectedIndex = 1)
        ' The value is zeroed before the range changes because 0 lies in both the movement and
        ' scanning ranges. If the value actually changes, nudMovement_ValueChanged writes ZMOVE.
        nudMovement.Value = 0
        ' Index 0 (Movement) forces absolute mode without the sensor; index 1 (Scanning) forces
        ' relative mode, the downward direction and the sensor flag, with the trackbars shown only
        ' for the listed OldT500WVersion values.
        If cmbZFunction.SelectedIndex = 0 Then
            nudMovement.Minimum = 0
            If m_Machine.AxeZCourse <> 0 Then
                nudMovement.Maximum = m_Machine.AxeZCourse
            Else
                nudMovement.Maximum = 320
            End If
            cmbDistance.Enabled = True
            cmbDistance.Image = mnuAbsolute.Image
            tckbrSensor.Visible = False
            tckbrStylusOutIntensity.Visible = False
            PropertyValueChanged("ZABSOLUTEMOVE", "Y")
            PropertyValueChanged("ZUSESENSOR", "N")
        Else
            nudMovement.Minimum = MinScanningValue
            nudMovement.Maximum = MaxScanningValue
            cmbDistance.Enabled = False
            cmbDistance.Image = mnuRelative.Image
            mnuDown.PerformClick()
            tckbrSensor.Visible = (m_ApplicationParameters.OldT500WVersion = 2.02 OrElse m_ApplicationParameters.OldT500WVersion = 2.03)
            tckbrStylusOutIntensity.Visible = (m_ApplicationParameters.OldT500WVersion = 2.03)
            PropertyValueChanged("ZABSOLUTEMOVE", "N")
            PropertyValueChanged("ZUSESENSOR", "Y")
        End If
    End Sub

    Private Sub nudMovement_Click(ByVal sender As Object, ByVal e As EventArgs) Handles nudMovement.Click, nudMovement.Enter
        ' The whole text is selected on click or entry so that typing replaces the value; sender
        ' is late-bound.
        sender.Select(0, sender.Text.Length)
    End Sub

    Private Sub nudMovement_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles nudMovement.ValueChanged
        ' Absolute moves are written unsigned. Relative ones are negated when Up is chosen, so a
        ' value of 2.5 with Up becomes "-2.5".
        If m_row.Item("ZABSOLUTEMOVE") = "Y" OrElse m_row.Item("ZABSOLUTEMOVE") = "YES" Then
            PropertyValueChanged("ZMOVE", nudMovement.Value.ToString)
        Else
            PropertyValueChanged("ZMOVE", IIf(CurrentUpDown = mnuUp.Text, "-", "") & nudMovement.Value.ToString)
        End If
    End Sub

    Private Sub nudMovement_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles nudMovement.GotFocus
        ' An unselected block is selected first, and focus is then put back on the field so the
        ' user can keep typing.
        If Selected = False Then
            GenBlock_Click(sender, e)
            nudMovement.Focus()
        End If
        nupEnter(sender, e)
    End Sub


    Private Sub pbDistance_Click(ByVal sender As Object, ByVal e As EventArgs)
        If Selected = False Then GenBlock_Click(sender, e)
    End Sub


    Private Sub cmbZFunction_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles cmbZFunction.GotFocus
        If Selected = False Then GenBlock_Click(sender, e)
    End Sub


    Public Overrides Sub ManageAccess(ByVal ApplicationParam As ApplicationParameters)
        Dim i As Integer
        For i = 0 To Controls.Count - 1
            ' Every child control is enabled only in admin mode, based on the stored
            ' m_ApplicationParameters.
            Controls.Item(i).Enabled = m_ApplicationParameters.AdminMode
        Next
    End Sub

#Region "Distance ContextMenu"

    ''' <summary>
    ''' Absolute mode hides the direction picker because an absolute target has no sign.
    ''' </summary>
    Private Sub mnuAbsolute_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuAbsolute.Click
        cmbUpDown.Visible = False
        cmbDistance.Image = mnuAbsolute.Image
        nudMovement.Minimum = 0
        If m_Machine.AxeZCourse <> 0 Then
            nudMovement.Maximum = m_Machine.AxeZCourse
        Else
            nudMovement.Maximum = 320
        End If
        ' The range here runs from 0 up to AxeZCourse, or up to 320 when the course is 0.
        PropertyValueChanged("ZABSOLUTEMOVE", "Y")
    End Sub

    Private Sub mnuRelative_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuRelative.Click
        cmbUpDown.Visible = True
        cmbDistance.Image = mnuRelative.Image
        ' Choosing relative here sets a range from 0 upward; the sign comes from the up/down
        ' picker rather than from the field.
        nudMovement.Minimum = 0
        If m_Machine.AxeZCourse <> 0 Then
            nudMovement.Maximum = m_Machine.AxeZCourse
        Else
            nudMovement.Maximum = 320
        End If
        PropertyValueChanged("ZABSOLUTEMOVE", "N")
    End Sub

#End Region

    Private Sub tckbrSensor_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles tckbrSensor.ValueChanged
        lblSensor.Text = tckbrSensor.Value.ToString
        PropertyValueChanged("ZSENSORVALUE", tckbrSensor.Value.ToString)
    End Sub

    Private Sub tckbrStylusOutIntensity_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles tckbrStylusOutIntensity.ValueChanged
        lblStylusOutIntensity.Text = tckbrStylusOutIntensity.Value.ToString
        PropertyValueChanged("ZSTYLUSOUTINTENSITY", tckbrStylusOutIntensity.Value.ToString)
    End Sub

#Region "UpDown ContextMenu"

    Private Sub MnuDown_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuDown.Click
        cmbUpDown.Image = mnuDown.Image
        CurrentUpDown = mnuDown.Text
        ' Down writes the field's value as it is, so ZMOVE becomes non-negative.
        PropertyValueChanged("ZMOVE", nudMovement.Value)
    End Sub

    Private Sub MnuUp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuUp.Click
        cmbUpDown.Image = mnuUp.Image
        CurrentUpDown = mnuUp.Text
        ' The stored ZMOVE is rewritten only if it is currently positive. For example, ZMOVE = 5
        ' with the field at 5 becomes -5, while a zero or negative ZMOVE is left as it is.
        If m_row.Item("ZMOVE") > 0 Then
            PropertyValueChanged("ZMOVE", nudMovement.Value * -1)
        End If
    End Sub

#End Region

    Private Sub UcComposedZ_DoubleClick(sender As Object, e As EventArgs) Handles UcComposedZ.DoubleClick, nudMovement.DoubleClick
        'If the composed text is visible, double click opens the XYZ Text Wizard
        'Otherwise double click opens it, except on the up/down buttons of the numeric field

        If UcComposedZ.Visible OrElse CType(e, System.Windows.Forms.MouseEventArgs).Location.X <= (nudMovement.Width - 16) Then
            EditXYZAngleWithCCUVariable(nudMovement, UcComposedZ, ZDataCollection, "ZMOVECOMPOSED")

            ' After editing, the block is switched to Movement and absolute mode. Through the
            ' combo handler this also zeroes the field and clears the sensor flag.
            cmbZFunction.SelectedIndex = 0
            mnuAbsolute.PerformClick()

            If ZDataCollection.Count > 0 Then
                ' ZDataCollection is a one-based collection. The second line of its first item is
                ' stored as the variable number, so an item "a" & vbLf & "b" stores "b".
                m_row.Item("ZMOVEVARIABLENUMBER") = ZDataCollection.Item(1).split(vbLf)(1)
                cmbDistance.Enabled = False
            Else
                ' An empty result removes the composed view and gives the plain numeric field and
                ' distance picker back to the user.
                UcComposedZ.Visible = False
                cmbDistance.Enabled = True
            End If
        End If
    End Sub

End Class
