' Shows and edits one circle block's parameters: label, X/Y position, X/Y radii and start/end
' angle. LoadData copies each value out of m_BlockParams into its control, taking numeric limits
' from the machine's axis characteristics. ManageOperatorAccess then decides which controls the
' user may edit. Each control's change handler reports its new value back under the same key it
' was loaded from. Handlers are detached while values are written in, so loading does not echo
' back as user edits.
Imports CommonStructure

Public Class CircleBlockPreviewParameters
    ''' <summary>
    ''' Refreshed from m_UC on every LoadData and used only for the per-axis DecimalPlaces, Minimum,
    ''' Maximum and Increment.
    ''' </summary>
    Private m_Machine As Machine

    ''' <summary>
    ''' Fills the controls once the control loads; LoadData is public so it can also be called again
    ''' later to refresh them.
    ''' </summary>
    Private Sub TextBlockPreviewParameters_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        LoadData()
    End Sub

    Public Overrides Sub LoadData()
        m_Machine = m_UC.m_Machine

        'prepare values
        'The order of setting parameters is important, first set X then Y
        RemoveHandler txtLabel.TextChanged, AddressOf txtLabel_TextChanged
        ' The label handler is detached around this assignment so that writing the stored text
        ' does not raise a LABEL change.
        txtLabel.Text = m_BlockParams("LABEL")
        AddHandler txtLabel.TextChanged, AddressOf txtLabel_TextChanged

        ' Only the exact value "NO" shows and fills the X box; otherwise it is hidden and keeps
        ' whatever limits and value it had before.
        If (m_BlockParams("XINTERPRETED") = "NO") Then

            RemoveHandler nudX.ValueChanged, AddressOf nudX_ValueChanged
            ' The limits are set before Value because NumericUpDown throws when Value falls
            ' outside Minimum..Maximum; a stored X of 250 against an older maximum of 100 would
            ' fail if Value came first.
            nudX.DecimalPlaces = m_Machine.XCharacteristics.iDecimalPlaces
            nudX.Minimum = m_Machine.XCharacteristics.decMinimum
            nudX.Maximum = m_Machine.XCharacteristics.decMaximum
            nudX.Increment = m_Machine.XCharacteristics.decIncrement
            nudX.Value = m_BlockParams("X")
            AddHandler nudX.ValueChanged, AddressOf nudX_ValueChanged

            nudX.Visible = True
        Else
            nudX.Visible = False
        End If


        If (m_BlockParams("YINTERPRETED") = "NO") Then

            RemoveHandler nudY.ValueChanged, AddressOf nudY_ValueChanged
            nudY.DecimalPlaces = m_Machine.YCharacteristics.iDecimalPlaces
            nudY.Minimum = m_Machine.YCharacteristics.decMinimum
            nudY.Maximum = m_Machine.YCharacteristics.decMaximum
            nudY.Increment = m_Machine.YCharacteristics.decIncrement
            nudY.Value = m_BlockParams("Y")
            AddHandler nudY.ValueChanged, AddressOf nudY_ValueChanged

            nudY.Visible = True
        Else
            nudY.Visible = False
        End If

        ' Both radius handlers stay detached until both boxes are filled, so neither radius
        ' assignment raises a change.
        RemoveHandler nudXRadius.ValueChanged, AddressOf nudXRadius_ValueChanged
        RemoveHandler nudYRadius.ValueChanged, AddressOf nudYRadius_ValueChanged

        nudXRadius.DecimalPlaces = m_Machine.XRadiusCharacteristics.iDecimalPlaces
        nudXRadius.Minimum = m_Machine.XRadiusCharacteristics.decMinimum
        nudXRadius.Maximum = m_Machine.XRadiusCharacteristics.decMaximum
        nudXRadius.Increment = m_Machine.XRadiusCharacteristics.decIncrement
        nudXRadius.Value = m_BlockParams("XRADIUS")

        nudYRadius.DecimalPlaces = m_Machine.YRadiusCharacteristics.iDecimalPlaces
        nudYRadius.Minimum = m_Machine.YRadiusCharacteristics.decMinimum
        nudYRadius.Maximum = m_Machine.YRadiusCharacteristics.decMaximum
        nudYRadius.Increment = m_Machine.YRadiusCharacteristics.decIncrement
        nudYRadius.Value = m_BlockParams("YRADIUS")

        AddHandler nudXRadius.ValueChanged, AddressOf nudXRadius_ValueChanged
        AddHandler nudYRadius.ValueChanged, AddressOf nudYRadius_ValueChanged

        RemoveHandler nudStartAngle.ValueChanged, AddressOf nudStartAngle_ValueChanged
        RemoveHandler nudEndAngle.ValueChanged, AddressOf nudEndAngle_ValueChanged

        ' The angles get no machine limits here, so the stored angles must fit the boxes' existing
        ' Minimum and Maximum.
        nudStartAngle.Value = m_BlockParams("CIRCLEBEGINANGLE")
        nudEndAngle.Value = m_BlockParams("CIRCLEENDANGLE")

        AddHandler nudStartAngle.ValueChanged, AddressOf nudStartAngle_ValueChanged
        AddHandler nudEndAngle.ValueChanged, AddressOf nudEndAngle_ValueChanged

        ' Access is applied last, after every control is filled, so enabled states follow the
        ' current admin mode and operator settings on each reload.
        ManageOperatorAccess()
    End Sub

    Private Sub ManageOperatorAccess()
        txtLabel.Enabled = m_ApplicationParameters.AdminMode
        nudXRadius.Enabled = m_ApplicationParameters.AdminMode
        nudYRadius.Enabled = m_ApplicationParameters.AdminMode
        nudStartAngle.Enabled = m_ApplicationParameters.AdminMode
        nudEndAngle.Enabled = m_ApplicationParameters.AdminMode

        ' In admin mode nudX and nudY are enabled.
        If (m_ApplicationParameters.AdminMode) Then
            ' Admin mode enables everything and returns early, which skips the operator access
            ' rules below.
            nudX.Enabled = True
            nudY.Enabled = True
            Return
        End If

        ' With ApplyOnFirstBlockOnly set, operator X/Y access applies only to block 0: for
        ' iBlockIndex 2 with OperatorAccess.X true, nudX is still disabled.
        If (m_ApplicationParameters.OperatorAccess.ApplyOnFirstBlockOnly) Then
            nudX.Enabled = (iBlockIndex = 0 AndAlso m_ApplicationParameters.OperatorAccess.X)
            nudY.Enabled = (iBlockIndex = 0 AndAlso m_ApplicationParameters.OperatorAccess.Y)
        Else
            nudX.Enabled = m_ApplicationParameters.OperatorAccess.X
            nudY.Enabled = m_ApplicationParameters.OperatorAccess.Y
        End If
    End Sub

    Private Sub txtLabel_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtLabel.TextChanged
        ' Each handler forwards its control's current value under the same key that LoadData read,
        ' so edits round-trip to m_BlockParams keys.
        RaisedParamChangedFromDerivedClass("LABEL", txtLabel.Text)
    End Sub

    Private Sub nudX_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudX.ValueChanged
        RaisedParamChangedFromDerivedClass("X", nudX.Value)
    End Sub

    Private Sub nudY_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudY.ValueChanged
        RaisedParamChangedFromDerivedClass("Y", nudY.Value)
    End Sub

    Private Sub nudXRadius_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudXRadius.ValueChanged
        RaisedParamChangedFromDerivedClass("XRADIUS", nudXRadius.Value)
    End Sub

    Private Sub nudYRadius_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudYRadius.ValueChanged
        RaisedParamChangedFromDerivedClass("YRADIUS", nudYRadius.Value)
    End Sub

    Private Sub nudStartAngle_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudStartAngle.ValueChanged
        ' The start angle is reported under CIRCLEBEGINANGLE, matching the key it was loaded from.
        RaisedParamChangedFromDerivedClass("CIRCLEBEGINANGLE", nudStartAngle.Value)
    End Sub

    Private Sub nudEndAngle_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudEndAngle.ValueChanged
        RaisedParamChangedFromDerivedClass("CIRCLEENDANGLE", nudEndAngle.Value)
    End Sub
End Class
