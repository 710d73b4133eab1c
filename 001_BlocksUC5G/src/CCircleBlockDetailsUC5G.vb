' Edits one circle block of a marking program: marking force, begin and end angles and marking
' direction, plus embedded speed and EM parameter sub-controls. The constructor stores the machine
' and application settings, builds the sub-controls, and Create sets control limits, adds and
' places the sub-controls, then applies access rights. LoadData then fills every control from one
' DataRow, detaching value-changed handlers while it writes so that loading is not reported back
' as an edit. Each user edit, whether made here or relayed from a sub-control, leaves through the
' single ValueChanged event tagged with the current block position.
Imports System.Resources

Partial Public Class CCircleBlockDetailsUC5G

#Region "Attributes"
    Private m_Machine As CommonStructure.Machine
    Private m_ApplicationParameters As CommonStructure.ApplicationParameters
    ''' <summary>
    ''' Public and WithEvents so their ValueChanged, GetNextBlockControl and GetFileSpeeds events
    ''' reach the relay handlers below; both are created in the constructor before Create adds them
    ''' to Controls.
    ''' </summary>
    Public WithEvents cSpeeds As CSpeedsUC5GQualavik
    Public WithEvents cEMParameters As CEMParameters
    Private Images As New ResourceManager("MarkingFile.Images", System.Reflection.Assembly.GetExecutingAssembly())
    ''' <summary>
    ''' Translates AccessibleName keys into tooltips and the marking direction menu texts during
    ''' LoadData.
    ''' </summary>
    Private Globalizer As New NorteDor.CGlobalize
    Private m_iBlockPosition As Integer                         'Block position within the program
#End Region

#Region "Properties"
    ''' <summary>
    ''' Lets the parent renumber the block; LoadData also overwrites the value from the row's
    ''' BLOCKPOSITION column.
    ''' </summary>
    Public WriteOnly Property BlockPosition() As Integer
        Set(ByVal value As Integer)
            m_iBlockPosition = value
        End Set
    End Property
#End Region

#Region "Events"
    ''' <summary>
    ''' strProperty is the data column name (STRENGTH, CIRCLEBEGINANGLE, CIRCLEENDANGLE, L2R or a
    ''' name sent by a sub-control), and strValue is the new value as text.
    ''' </summary>
    Public Event ValueChanged(ByVal strProperty As String, ByVal strValue As String, ByVal iBlockPosition As Integer)
    Public Event FocusFirstControlOfBlock()
    Public Event GetFileSpeeds()
#End Region

#Region "Constructor"
    Public Sub New(ByVal oMachine As CommonStructure.Machine, _
                   ByVal oApplicationParameters As CommonStructure.ApplicationParameters)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        m_Machine = oMachine
        m_ApplicationParameters = oApplicationParameters

        Me.BackColor = m_ApplicationParameters.clrBlockColor

        ' The sub-controls must exist before Create, which adds them to Controls and positions
        ' them.
        Me.cSpeeds = New CSpeedsUC5GQualavik(m_Machine, m_ApplicationParameters, False)
        Me.cEMParameters = New CEMParameters(m_Machine, m_ApplicationParameters)

        Create()
    End Sub
#End Region

#Region "Methods"
    Private Sub Create()

        'It would be possible to be more precise since the limits could be attained by parts of the circle. Hence for the moment these checkings are not done

        'Marking force limitations
        If m_Machine.EM Then
            ' On EM machines the slider holds the stored strength directly, with a tick every 25.
            tbStrength.Maximum = 100
            tbStrength.TickFrequency = 25
        Else
            ' Otherwise each slider step is worth 25 in the stored strength, so slider value 3 is
            ' stored and shown as 75.
            tbStrength.Maximum = 4
            tbStrength.Value = tbStrength.Maximum ' else Mono keeps the designer's 50 and clamps it with a ValueChanged when the handle is made
            tbStrength.TickFrequency = 1
        End If

        'Angle limitations
        With nupBeginAngle
            ' Both angle boxes share the machine's range, precision and step; LoadData clamps
            ' stored angles into this same range.
            .Minimum = m_Machine.AngleCharacteristics.decMinimum
            .Maximum = m_Machine.AngleCharacteristics.decMaximum
            .DecimalPlaces = m_Machine.AngleCharacteristics.iDecimalPlaces
            .Increment = m_Machine.AngleCharacteristics.decIncrement
        End With
        With nupEndAngle
            .Minimum = m_Machine.AngleCharacteristics.decMinimum
            .Maximum = m_Machine.AngleCharacteristics.decMaximum
            .DecimalPlaces = m_Machine.AngleCharacteristics.iDecimalPlaces
            .Increment = m_Machine.AngleCharacteristics.decIncrement
        End With

        'Speeds
        Me.Controls.Add(cSpeeds)

        'EM Parameters
        Me.Controls.Add(cEMParameters)

        ' Layout needs the sub-controls already added. ManageAccess runs last so that disabling
        ' the whole control also covers them.
        RearrangeControls()

        ManageAccess()
    End Sub

    ''' <summary>
    ''' Centres both sub-controls vertically, e.g. Height 80 and cSpeeds.Height 60 give Top 10.
    ''' Speeds sit 15 px right of the direction combo and EM parameters 8 px further; the width
    ''' always ends at the EM right edge, even when that part is hidden.
    ''' </summary>
    Public Sub RearrangeControls()
        'Speeds
        cSpeeds.Top = CInt((Me.Height - cSpeeds.Height) / 2)
        cSpeeds.Left = cmbMarkingDirection.Left + cmbMarkingDirection.Width + 15

        'EM Parameters
        cEMParameters.Top = CInt((Me.Height - cEMParameters.Height) / 2)
        cEMParameters.Left = cSpeeds.Left + cSpeeds.Width + 8
        ' EM parameters appear only on UC8 machines that have EM or a 3DS stylus.
        cEMParameters.Visible = (m_Machine.bUC8 AndAlso (m_Machine.EM OrElse m_Machine.Stylus = "3DS"))

        'Set width of the user control
        Me.Width = cEMParameters.Left + cEMParameters.Width
    End Sub

    Public Sub LoadData(ByVal RowOfData As System.Data.DataRow)
        Dim ctl As Control

        ' Every later ValueChanged carries this position, so the parent can tell which block
        ' changed.
        m_iBlockPosition = RowOfData.Item("BLOCKPOSITION")

        'Marking Force
        RemoveHandler tbStrength.ValueChanged, AddressOf tbStrength_ValueChanged
        ' IIf evaluates both branches, so STRENGTH / 25 is computed even on EM machines. For a
        ' non-EM machine, a stored value of 75 puts the slider at 3, while the label keeps the raw
        ' 75.
        tbStrength.Value = IIf(m_Machine.EM, RowOfData.Item("STRENGTH"), RowOfData.Item("STRENGTH") / 25)
        lblStrength.Text = RowOfData.Item("STRENGTH")

        'Not usable by Sr and Impact P
        Dim bStrengthVisible As Boolean = Not (m_Machine.StylusType = "Sr") AndAlso Not (m_Machine.Tete = "Impact p")
        tbStrength.Visible = bStrengthVisible
        pctStrength.Visible = bStrengthVisible
        lblStrength.Visible = bStrengthVisible
        AddHandler tbStrength.ValueChanged, AddressOf tbStrength_ValueChanged

        RemoveHandler nupBeginAngle.ValueChanged, AddressOf nupBeginAngle_ValueChanged
        ' Clears any red left by an earlier load, so red marks only angles clamped in this load.
        nupBeginAngle.ResetBackColor()
        nupEndAngle.ResetBackColor()

        ' An out-of-range stored angle is written back into the row clamped, and its box turns red
        ' before Value is set, keeping Value inside the NumericUpDown limits. For example, with a
        ' minimum of 0, a stored -10 becomes 0. The change goes straight into the row and, with
        ' the handler detached, is not raised as ValueChanged.
        If RowOfData.Item("CIRCLEBEGINANGLE") < m_Machine.AngleCharacteristics.decMinimum Then
            RowOfData.Item("CIRCLEBEGINANGLE") = m_Machine.AngleCharacteristics.decMinimum
            nupBeginAngle.BackColor = Drawing.Color.Red
        ElseIf RowOfData.Item("CIRCLEBEGINANGLE") > m_Machine.AngleCharacteristics.decMaximum Then
            RowOfData.Item("CIRCLEBEGINANGLE") = m_Machine.AngleCharacteristics.decMaximum
            nupBeginAngle.BackColor = Drawing.Color.Red
        End If
        nupBeginAngle.Value = RowOfData.Item("CIRCLEBEGINANGLE")

        AddHandler nupBeginAngle.ValueChanged, AddressOf nupBeginAngle_ValueChanged

        RemoveHandler nupEndAngle.ValueChanged, AddressOf nupEndAngle_ValueChanged

        If RowOfData.Item("CIRCLEENDANGLE") < m_Machine.AngleCharacteristics.decMinimum Then
            RowOfData.Item("CIRCLEENDANGLE") = m_Machine.AngleCharacteristics.decMinimum
            nupEndAngle.BackColor = Drawing.Color.Red
        ElseIf RowOfData.Item("CIRCLEENDANGLE") > m_Machine.AngleCharacteristics.decMaximum Then
            RowOfData.Item("CIRCLEENDANGLE") = m_Machine.AngleCharacteristics.decMaximum
            nupEndAngle.BackColor = Drawing.Color.Red
        End If
        nupEndAngle.Value = RowOfData.Item("CIRCLEENDANGLE")

        AddHandler nupEndAngle.ValueChanged, AddressOf nupEndAngle_ValueChanged

        'Marking Direction
        Select Case CStr(RowOfData.Item("L2R"))
            Case "L2R"
                cmbMarkingDirection.Image = mnuL2R.Image
            Case "R2L"
                cmbMarkingDirection.Image = mnuR2L.Image
        End Select

        'Speeds
        cSpeeds.LoadData(RowOfData)
        ' Speeds are editable only in admin mode, whatever ManageAccess decides for the whole
        ' control.
        cSpeeds.Enabled = m_ApplicationParameters.AdminMode

        'EM Parameters
        cEMParameters.LoadData(RowOfData)

        'Translation of AccessibleName in ImportantTips for controls in Me and in Menu "cmMarkingDirection"
        For Each ctl In Me.Controls
            If ctl.AccessibleName IsNot Nothing Then
                HelpTips.SetToolTip(ctl, Globalizer.GetString(ctl.AccessibleName))
            End If
            If ctl.GetType().FullName = "BlocksUC5G.ComboBoxWithImage" Then
                CType(ctl, BlocksUC5G.ComboBoxWithImage).Tips = Globalizer.GetString(ctl.AccessibleName)
            End If
        Next
        Globalizer.GlobalizeContextMenuStrip(cmMarkingDirection)
    End Sub

    Private Sub tbStrength_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbStrength.ValueChanged
        ' Converts the slider back to the stored scale (non-EM 3 gives "75"), and the label text
        ' is what gets reported.
        lblStrength.Text = IIf(m_Machine.EM, tbStrength.Value.ToString, (tbStrength.Value * 25).ToString)
        RaiseEvent ValueChanged("STRENGTH", lblStrength.Text, m_iBlockPosition)
    End Sub

    Private Sub nupBeginAngle_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
        nupBeginAngle.Click, nupBeginAngle.Enter, nupEndAngle.Click, nupEndAngle.Enter
        ' Selects the whole text so that typing replaces the value; sender is used late-bound.
        sender.Select(0, sender.Text.Length)
    End Sub

    Private Sub nupBeginAngle_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nupBeginAngle.ValueChanged
        RaiseEvent ValueChanged("CIRCLEBEGINANGLE", nupBeginAngle.Value.ToString, m_iBlockPosition)
    End Sub

    Private Sub nupEndAngle_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nupEndAngle.ValueChanged
        RaiseEvent ValueChanged("CIRCLEENDANGLE", nupEndAngle.Value.ToString, m_iBlockPosition)
    End Sub

    'Manage cSpeeds "OnValueChanged" events
    Private Sub cSpeeds_ValueChanged(ByVal strProperty As String, ByVal strValue As String) Handles cSpeeds.ValueChanged
        'Relay the event to the caller
        RaiseEvent ValueChanged(strProperty, strValue, m_iBlockPosition)
    End Sub

    'Manage cEMParameters "OnValueChanged" events
    Private Sub cEMParameters_ValueChanged(ByVal strProperty As String, ByVal strValue As String) Handles cEMParameters.ValueChanged
        'Relay the event to the caller
        RaiseEvent ValueChanged(strProperty, strValue, m_iBlockPosition)
    End Sub

    Protected Sub nupEnter(ByVal sender As Object, ByVal e As System.EventArgs)
        sender.Select(0, sender.Text.Length)
    End Sub

    ''' <summary>
    ''' Return and Tab both move focus to the next control and are consumed. F1 leaves endKey False,
    ''' so it is not consumed here; every other key gets the default handling.
    ''' </summary>
    Protected Overrides Function ProcessDialogKey(ByVal keyData As System.Windows.Forms.Keys) As Boolean
        Dim endKey As Boolean

        'Inform the parent when the block is exited by using Tab key
        'Remark: used by CStartBlockDetailsUC5G to set the oCurrentBlock (who get the focus),
        'used by CBlockPanel to set Control.BlockPosition when a spécial letter key is pressed
        If keyData = Keys.Return Or keyData = Keys.Tab Then

            'Specific treatment for NumericUpDown
            If Me.ActiveControl.GetType.FullName.ToLower = "System.Windows.forms.NumericUpDown".ToLower Then
                ' A typed value can lie outside the box's limits until validation, so it is
                ' clamped before focus leaves.
                With CType(Me.ActiveControl, NumericUpDown)
                    'Verify and set bounds
                    Dim decMinimum As Decimal = .Minimum
                    Dim decMaximum As Decimal = .Maximum
                    Dim iDecimalPlaces As Integer = .DecimalPlaces
                    'Inc/Dec values has dynamic limits not treated yet

                    If .Value < decMinimum Then
                        .Value = decMinimum
                    ElseIf .Value > decMaximum Then
                        .Value = decMaximum
                    End If
                End With
            End If

            ' Wrap is on, so leaving the last control returns to the first one inside this block.
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
            endKey = True

        ElseIf keyData = Keys.F1 Then
            'F1 is not handled here
        Else
            endKey = MyBase.ProcessDialogKey(keyData)
        End If

        Return endKey
    End Function

    'Manage cSpeeds "GetNextBlockControl" events
    Private Sub cSpeeds_GetNextBlockControl() Handles cSpeeds.GetNextBlockControl
        ' Relays the speeds control's request so that the parent can move focus to the start of
        ' this block.
        RaiseEvent FocusFirstControlOfBlock()
    End Sub

    Public Sub CCircleBlockDetailsUC5G_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        ' Frames the left part up to just past the direction combo, at a fixed height of 70 px.
        e.Graphics.DrawRectangle(Pens.Black, New Rectangle(4, 5, cmbMarkingDirection.Left + cmbMarkingDirection.Width + 5, 70))
    End Sub

    Public Sub ManageAccess()
        ' The control is only ever disabled here, never re-enabled, so calling this again after
        ' leaving admin mode still keeps it disabled.
        If m_ApplicationParameters.AccessParameters.ManagementActivated And Not m_ApplicationParameters.AdminMode Then
            Me.Enabled = False
        End If
    End Sub

    Private Sub cSpeeds_GetFileSpeeds() Handles cSpeeds.GetFileSpeeds
        ' Relays the request for speeds from file to the parent, which owns that data.
        RaiseEvent GetFileSpeeds()
    End Sub

    Private Sub mnuL2R_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuL2R.Click
        cmbMarkingDirection.Image = mnuL2R.Image
        ' Both menu items report under the L2R column, using the same L2R and R2L values that
        ' LoadData matches on.
        RaiseEvent ValueChanged("L2R", "L2R", m_iBlockPosition)
    End Sub

    Private Sub mnuR2L_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuR2L.Click
        cmbMarkingDirection.Image = mnuR2L.Image
        RaiseEvent ValueChanged("L2R", "R2L", m_iBlockPosition)
    End Sub

#End Region

End Class
