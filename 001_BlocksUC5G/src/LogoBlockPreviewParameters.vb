' Edits the parameters of one logo block in a preview panel. It reads them from the inherited
' keyed collection m_BlockParams and reports each edit back through
' RaisedParamChangedFromDerivedClass under the same key. LoadData fills the controls from the
' block parameters, the machine's logo list and its axis limits, then calls ManageOperatorAccess
' to enable fields by admin mode and operator rights. The change handlers and menu clicks send
' values in the same forms LoadData reads, so a reload shows what was chosen. LoadData
' dereferences m_UC, m_BlockParams and m_ApplicationParameters, so all three must be set before
' the form loads.
Imports CommonStructure
Imports NorteDor
Imports System.Windows.Forms

Public Class LogoBlockPreviewParameters
    Inherits BlocksUC5G.GenericBlockPreviewParamaters
#Region " Declarations "
    ''' <summary>
    ''' Machine taken from m_UC at each LoadData; its axis and height characteristics supply the
    ''' ranges for the numeric fields.
    ''' </summary>
    Private m_Machine As Machine
#End Region

#Region " Constructors "
#End Region

#Region " Destructors "
#End Region

#Region " Methods "
#Region " Form related methods "

#End Region
#End Region

#Region " Properties "
#End Region

#Region " Events "
    ''' <summary>
    ''' Controls are filled before the context menus are globalized, so the menu texts are
    ''' translated after the data is in place.
    ''' </summary>
    Private Sub TextBlockPreviewParameters_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call LoadData()
        Globalizer.GlobalizeContextMenuStrip(cmEffects)
        Globalizer.GlobalizeContextMenuStrip(cmJusfification)
    End Sub

    Public Overrides Sub LoadData()

        Dim i As Integer

        ' Cached here because the numeric range setup below reads it repeatedly.
        m_Machine = m_UC.m_Machine
        ' txtLabel has no Handles clause, so detaching it here keeps loading the stored label from
        ' raising a LABEL change.
        RemoveHandler txtLabel.TextChanged, AddressOf txtLabel_TextChanged
        txtLabel.Text = CStr(m_BlockParams("LABEL"))
        AddHandler txtLabel.TextChanged, AddressOf txtLabel_TextChanged
        ' With no logo numbers the combo is left as it was and no logo is selected.
        If m_UC.m_Machine.Logos.Number Is Nothing = False Then
            RemoveHandler cmbLogo.SelectedIndexChanged, AddressOf cmbLogo_SelectedIndexChanged
            cmbLogo.Items.Clear()
            cmbLogo.BeginUpdate()
            ' VB array bounds are inclusive, so sizing by the upper bound gives one slot per logo;
            ' an empty Number array gives an empty list.
            Dim logoStrings As String() = New String(m_UC.m_Machine.Logos.Number.GetUpperBound(0)) {}
            For i = 0 To m_UC.m_Machine.Logos.Number.GetUpperBound(0)
                ' Each entry is "Number:Name" with both parts trimmed; the selection handler
                ' relies on the colon to recover the number.
                logoStrings(i) = m_UC.m_Machine.Logos.Number(i).Trim & ":" & m_UC.m_Machine.Logos.Name(i).Trim
            Next
            cmbLogo.Items.AddRange(logoStrings)
            cmbLogo.EndUpdate()
            ' Clamped to 1..100: zero logos still gives 1 visible row, 250 logos shows 100 at a
            ' time.
            cmbLogo.MaxDropDownItems = Math.Min(Math.Max(logoStrings.Length, 1), 100)

            Dim iLogoIndex As Integer
            ' IndexOf returns -1 when the stored logo number is not in the list.
            iLogoIndex = Array.IndexOf(m_UC.m_Machine.Logos.Number, m_BlockParams("LOGO"))
            ' A miss (-1) falls back to the first entry when the list is not empty; a match at 0
            ' also ends up selecting entry 0 through the second branch.
            If iLogoIndex > 0 Then
                cmbLogo.SelectedIndex = iLogoIndex
            ElseIf cmbLogo.Items.Count > 0 Then
                cmbLogo.SelectedIndex = 0
            End If
            AddHandler cmbLogo.SelectedIndexChanged, AddressOf cmbLogo_SelectedIndexChanged
        End If

        ' The X field is shown only when the block stores X as a plain number ("NO"); otherwise it
        ' is hidden and left untouched.
        If m_BlockParams("XINTERPRETED") = "NO" Then
            RemoveHandler nudX.ValueChanged, AddressOf nudX_ValueChanged
            ' Range and precision are set before Value because a NumericUpDown rejects a value
            ' outside Minimum..Maximum.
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
        ' Same rule as X, using the Y characteristics of the machine.
        If m_BlockParams("YINTERPRETED") = "NO" Then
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

        ' Height is always shown, with its range set from the machine before the stored value is
        ' assigned.
        RemoveHandler nudHeight.ValueChanged, AddressOf nudHeight_ValueChanged
        nudHeight.DecimalPlaces = m_Machine.HeightCharacteristics.iDecimalPlaces
        nudHeight.Minimum = m_Machine.HeightCharacteristics.decMinimum
        nudHeight.Maximum = m_Machine.HeightCharacteristics.decMaximum
        nudHeight.Increment = m_Machine.HeightCharacteristics.decIncrement
        nudHeight.Value = m_BlockParams("HEIGHT")

        AddHandler nudHeight.ValueChanged, AddressOf nudHeight_ValueChanged
        ' Angle keeps whatever range and precision the control already has; only its visibility
        ' depends on ANGLEINTERPRETED.
        If m_BlockParams("ANGLEINTERPRETED") = "NO" Then
            RemoveHandler nudAngle.ValueChanged, AddressOf nudAngle_ValueChanged
            nudAngle.Value = m_BlockParams("ANGLE")
            AddHandler nudAngle.ValueChanged, AddressOf nudAngle_ValueChanged
            nudAngle.Visible = True
        Else
            nudAngle.Visible = False
        End If

        RemoveHandler nudCompression.ValueChanged, AddressOf nudCompression_ValueChanged
        nudCompression.Value = m_BlockParams("COMPRESSION")
        AddHandler nudCompression.ValueChanged, AddressOf nudCompression_ValueChanged

        ' Matched against the human-readable effect text; a stored value that matches no case
        ' leaves the button image unchanged.
        Select Case CStr(m_BlockParams("EFFECT"))
            Case Effect.NORMAL(RENRENIAWritingMode.HumanReadable)
                cmbEffect.Image = mnuNormal.Image
            Case Effect.MIRRORED(RENRENIAWritingMode.HumanReadable)
                cmbEffect.Image = mnuMirrored.Image
            Case Effect.INVERTED(RENRENIAWritingMode.HumanReadable)
                cmbEffect.Image = mnuInverted.Image
            Case Effect.REFLECTED(RENRENIAWritingMode.HumanReadable)
                cmbEffect.Image = mnuReflected.Image
        End Select
        ' Justification is matched the same way, against the human-readable text also sent by the
        ' alignment menu clicks.
        Select Case CStr(m_BlockParams("JUSTIFICATION"))
            Case Justification.LEFT(RENRENIAWritingMode.HumanReadable)
                cmbAlignment.Image = mnuLeft.Image
            Case Justification.CENTER(RENRENIAWritingMode.HumanReadable)
                cmbAlignment.Image = mnuCentered.Image
            Case Justification.RIGHT(RENRENIAWritingMode.HumanReadable)
                cmbAlignment.Image = mnuRight.Image
        End Select
        ' Runs last so the enabled state applies to the fields as they were just configured.
        ManageOperatorAccess()
    End Sub

    Private Sub ManageOperatorAccess()
        txtLabel.Enabled = Me.m_ApplicationParameters.AdminMode
        cmbLogo.Enabled = Me.m_ApplicationParameters.AdminMode
        cmbEffect.Enabled = Me.m_ApplicationParameters.AdminMode
        cmbAlignment.Enabled = Me.m_ApplicationParameters.AdminMode


        ' The four fields above follow the admin mode. In admin mode the numeric fields are all
        ' enabled below.
        If Not Me.m_ApplicationParameters.AdminMode Then
            ' With ApplyOnFirstBlockOnly, operator rights apply only to the block at index 0; on
            ' any other block every numeric field is disabled whatever the flags say.
            If m_ApplicationParameters.OperatorAccess.ApplyOnFirstBlockOnly Then
                nudX.Enabled = iBlockIndex = 0 AndAlso m_ApplicationParameters.OperatorAccess.X
                nudY.Enabled = iBlockIndex = 0 AndAlso m_ApplicationParameters.OperatorAccess.Y
                nudHeight.Enabled = iBlockIndex = 0 AndAlso m_ApplicationParameters.OperatorAccess.Height
                nudAngle.Enabled = iBlockIndex = 0 AndAlso m_ApplicationParameters.OperatorAccess.Angle
                nudCompression.Enabled = iBlockIndex = 0 AndAlso m_ApplicationParameters.OperatorAccess.Compression
            Else
                ' Without that option each numeric field follows its own operator flag on every
                ' block.
                nudX.Enabled = m_ApplicationParameters.OperatorAccess.X
                nudY.Enabled = m_ApplicationParameters.OperatorAccess.Y
                nudHeight.Enabled = m_ApplicationParameters.OperatorAccess.Height
                nudAngle.Enabled = m_ApplicationParameters.OperatorAccess.Angle
                nudCompression.Enabled = m_ApplicationParameters.OperatorAccess.Compression
            End If

        Else
            nudX.Enabled = True
            nudY.Enabled = True
            nudHeight.Enabled = True
            nudAngle.Enabled = True
            nudCompression.Enabled = True
        End If
    End Sub



    Private Sub txtLabel_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        RaisedParamChangedFromDerivedClass("LABEL", txtLabel.Text)
    End Sub

    Private Sub cmbLogo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbLogo.SelectedIndexChanged
        ' Sends back only the logo number: for "12:Star" the text before the first colon gives
        ' "12".
        RaisedParamChangedFromDerivedClass("LOGO", cmbLogo.Text.Substring(0, cmbLogo.Text.IndexOf(":")))
    End Sub

    Private Sub nudX_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudX.ValueChanged
        ' The decimal value is passed as is; the same holds for Y, height, angle and compression
        ' below.
        RaisedParamChangedFromDerivedClass("X", nudX.Value)
    End Sub


    Private Sub nudY_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudY.ValueChanged
        RaisedParamChangedFromDerivedClass("Y", nudY.Value)
    End Sub

    Private Sub nudHeight_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudHeight.ValueChanged
        RaisedParamChangedFromDerivedClass("HEIGHT", nudHeight.Value)
    End Sub

    Private Sub nudAngle_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudAngle.ValueChanged
        RaisedParamChangedFromDerivedClass("ANGLE", nudAngle.Value)
    End Sub

    Private Sub nudCompression_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudCompression.ValueChanged
        RaisedParamChangedFromDerivedClass("COMPRESSION", nudCompression.Value)
    End Sub

    Private Sub mnuNormal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNormal.Click
        ' The button image is updated before the change is raised, so the panel shows the new
        ' effect even if a handler of the event fails.
        cmbEffect.Image = mnuNormal.Image
        ' The human-readable text sent here is the same text LoadData matches on, so the choice is
        ' recognized on reload.
        RaisedParamChangedFromDerivedClass("EFFECT", Effect.NORMAL(RENRENIAWritingMode.HumanReadable))
    End Sub

    Private Sub mnuMirrored_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMirrored.Click
        cmbEffect.Image = mnuMirrored.Image
        RaisedParamChangedFromDerivedClass("EFFECT", Effect.MIRRORED(RENRENIAWritingMode.HumanReadable))
    End Sub

    Private Sub mnuInverted_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuInverted.Click
        cmbEffect.Image = mnuInverted.Image
        RaisedParamChangedFromDerivedClass("EFFECT", Effect.INVERTED(RENRENIAWritingMode.HumanReadable))
    End Sub

    Private Sub mnuReflected_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuReflected.Click
        cmbEffect.Image = mnuReflected.Image
        RaisedParamChangedFromDerivedClass("EFFECT", Effect.REFLECTED(RENRENIAWritingMode.HumanReadable))
    End Sub

    Private Sub mnuLeft_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuLeft.Click
        ' The alignment items follow the same pattern as the effect items: update the image, then
        ' send the justification text that LoadData matches against.
        cmbAlignment.Image = mnuLeft.Image
        RaisedParamChangedFromDerivedClass("JUSTIFICATION", Justification.LEFT(RENRENIAWritingMode.HumanReadable))
    End Sub

    Private Sub mnuCentered_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCentered.Click
        cmbAlignment.Image = mnuCentered.Image
        RaisedParamChangedFromDerivedClass("JUSTIFICATION", Justification.CENTER(RENRENIAWritingMode.HumanReadable))
    End Sub

    Private Sub mnuRight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRight.Click
        cmbAlignment.Image = mnuRight.Image
        RaisedParamChangedFromDerivedClass("JUSTIFICATION", Justification.RIGHT(RENRENIAWritingMode.HumanReadable))
    End Sub

#End Region

End Class
