' Shows and edits the parameters of one radial text block. LoadData copies each value from
' m_BlockParams into its control, detaching that control's change handler first and reattaching it
' afterwards, so filling the form reports no changes. After that, each user edit goes through a
' handler that reports one named parameter (LABEL, TEXT, X, FONT, ...) with
' RaisedParamChangedFromDerivedClass. The menu items for effect, justification and marking sense
' set their drop-down button's image and report the matching string. ManageOperatorAccess runs
' last in LoadData and enables or disables the controls from admin mode and operator rights.
Imports CommonStructure
Imports TorroZa
Imports NorteDor

Public Class RadialBlockPreviewParameters
    Inherits GenericBlockPreviewParamaters

    ''' <summary>
    ''' Machine whose characteristics set the decimal places, limits and steps of the numeric inputs
    ''' and supply the font list. It is refreshed from m_UC.m_Machine at the start of every
    ''' LoadData.
    ''' </summary>
    Private m_Machine As Machine

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Fills the controls first, then translates the three context menus.
    ''' </summary>
    Private Sub TextBlockPreviewParameters_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        LoadData()

        'Globalize contextmenu strip
        Globalizer.GlobalizeContextMenuStrip(cmEffects)
        Globalizer.GlobalizeContextMenuStrip(cmJusfification)
        Globalizer.GlobalizeContextMenuStrip(cmMarkingSense)

    End Sub

    ''' <summary>
    ''' Must run before the form is used: it sets m_Machine, DataCollection and the label handler
    ''' that the other methods rely on. Calling it again is harmless for handlers, because each
    ''' RemoveHandler/AddHandler pair leaves exactly one subscription.
    ''' </summary>
    Public Overrides Sub LoadData()
        ' txtLabel_TextChanged has no Handles clause, so label edits are reported only once the
        ' AddHandler below has run.
        m_Machine = m_UC.m_Machine
        'LABEL
        RemoveHandler txtLabel.TextChanged, AddressOf Me.txtLabel_TextChanged
        txtLabel.Text = m_BlockParams("LABEL")
        AddHandler txtLabel.TextChanged, AddressOf Me.txtLabel_TextChanged

        'TEXT
        DataCollection = m_UC.BlockTextToDataCollection(m_BlockParams("TEXT"))
        ' The composed control gets the parsed TEXT collection and takes the text box's width, so
        ' whichever of the two is visible fills the same space.
        ucComposedRadialText.SetCompo = DataCollection
        ucComposedRadialText.Width = txtText.Width

        Dim bNoCCUCodes As Boolean = NoCCUCodes()
        If bNoCCUCodes Then
            txtText.Visible = True
            RemoveHandler txtText.TextChanged, AddressOf Me.txtText_TextChanged
            txtText.Text = ""
            ' DataCollection is 1-based. Each entry must contain a line feed, and only the part
            ' after the first one is kept, so "FreeText" & vbLf & "AB" adds "AB". The entries'
            ' texts are joined without separators.
            For i As Integer = 1 To DataCollection.Count
                txtText.Text &= DataCollection.Item(i).ToString.Split(ControlChars.Lf)(1)
            Next
            AddHandler txtText.TextChanged, AddressOf Me.txtText_TextChanged
        Else
            txtText.Visible = False
        End If

        ucComposedRadialText.Visible = Not bNoCCUCodes
        'X
        If m_BlockParams("XINTERPRETED") = "NO" Then
            RemoveHandler nudX.ValueChanged, AddressOf Me.nudX_ValueChanged
            ' Decimal places and limits are set before Value, so the stored X is checked against
            ' this machine's range. A NumericUpDown throws if the value falls outside
            ' Minimum..Maximum.
            nudX.DecimalPlaces = m_Machine.XCircularCharacteristics.iDecimalPlaces
            nudX.Minimum = m_Machine.XCircularCharacteristics.decMinimum
            nudX.Maximum = m_Machine.XCircularCharacteristics.decMaximum
            nudX.Increment = m_Machine.XCircularCharacteristics.decIncrement
            nudX.Value = m_BlockParams("X")
            AddHandler nudX.ValueChanged, AddressOf Me.nudX_ValueChanged
            nudX.Visible = True
        Else
            nudX.Visible = False
        End If

        'Y
        If m_BlockParams("YINTERPRETED") = "NO" Then
            ' Same pattern as X, using the machine's Y circular limits and the YINTERPRETED flag.
            RemoveHandler nudY.ValueChanged, AddressOf Me.nudY_ValueChanged
            nudY.DecimalPlaces = m_Machine.YCircularCharacteristics.iDecimalPlaces
            nudY.Minimum = m_Machine.YCircularCharacteristics.decMinimum
            nudY.Maximum = m_Machine.YCircularCharacteristics.decMaximum
            nudY.Increment = m_Machine.YCircularCharacteristics.decIncrement
            nudY.Value = m_BlockParams("Y")
            AddHandler nudY.ValueChanged, AddressOf Me.nudY_ValueChanged
            nudY.Visible = True
        Else
            nudY.Visible = False
        End If

        'HEIGHT
        RemoveHandler nudHeight.ValueChanged, AddressOf Me.nudHeight_ValueChanged
        ' Both handlers are detached before either value is set and are reattached together at the
        ' end. Neither height nor radius is reported while the other is being loaded.
        RemoveHandler nudRadius.ValueChanged, AddressOf Me.nudRadius_ValueChanged
        nudHeight.DecimalPlaces = m_Machine.HeightCharacteristics.iDecimalPlaces
        nudHeight.Minimum = m_Machine.HeightCharacteristics.decMinimum
        nudHeight.Maximum = m_Machine.HeightCharacteristics.decMaximum
        nudHeight.Increment = m_Machine.HeightCharacteristics.decIncrement

        nudHeight.Value = m_BlockParams("HEIGHT")
        ' The radius input takes its limits from the machine's DiameterCharacteristics.
        nudRadius.DecimalPlaces = m_Machine.DiameterCharacteristics.iDecimalPlaces
        nudRadius.Minimum = m_Machine.DiameterCharacteristics.decMinimum
        nudRadius.Maximum = m_Machine.DiameterCharacteristics.decMaximum
        nudRadius.Increment = m_Machine.DiameterCharacteristics.decIncrement

        nudRadius.Value = m_BlockParams("RADIUS")

        AddHandler nudHeight.ValueChanged, AddressOf Me.nudHeight_ValueChanged
        AddHandler nudRadius.ValueChanged, AddressOf Me.nudRadius_ValueChanged

        'ANGLE
        If m_BlockParams("ANGLEINTERPRETED") = "NO" Then
            ' Angle keeps the range set in the designer; only its value and visibility depend on
            ' the block.
            RemoveHandler nudAngle.ValueChanged, AddressOf Me.nudAngle_ValueChanged
            nudAngle.Value = m_BlockParams("ANGLE")
            AddHandler nudAngle.ValueChanged, AddressOf Me.nudAngle_ValueChanged
            nudAngle.Visible = True
        Else
            nudAngle.Visible = False
        End If

        'FONT
        RemoveHandler cmbFont.SelectedIndexChanged, AddressOf Me.cmbFont_SelectedIndexChanged
        ' Each item reads "number : name". For example, Number(0) = "1" and Name(0) = "Std" give
        ' "1 : Std". The array has one slot per font, and the drop-down is sized to show every
        ' font without scrolling.
        cmbFont.Items.Clear()
        cmbFont.BeginUpdate()
        Dim Items(m_Machine.Fonts.Number.GetUpperBound(0)) As String
        For i As Integer = 0 To m_Machine.Fonts.Number.GetUpperBound(0)
            Items(i) = m_Machine.Fonts.Number(i) & " : " & m_Machine.Fonts.Name(i)
        Next
        cmbFont.Items.AddRange(Items)
        cmbFont.EndUpdate()
        cmbFont.MaxDropDownItems = m_Machine.Fonts.Number.Length
        ' FONT is matched against the font numbers. If no number matches, the first font is shown,
        ' and since the handler is detached, FONT itself is not updated.
        Dim Index As Integer = Array.IndexOf(m_Machine.Fonts.Number, m_BlockParams("FONT"))
        If Index < 0 Then
            cmbFont.SelectedIndex = 0
        Else
            cmbFont.SelectedIndex = Index
        End If
        AddHandler cmbFont.SelectedIndexChanged, AddressOf Me.cmbFont_SelectedIndexChanged

        'COMPRESSION
        RemoveHandler nudCompression.ValueChanged, AddressOf Me.nudCompression_ValueChanged
        ' Compression, spacing and slant use the ranges set in the designer.
        nudCompression.Value = m_BlockParams("COMPRESSION")
        AddHandler nudCompression.ValueChanged, AddressOf Me.nudCompression_ValueChanged

        'SPACING
        RemoveHandler nudSpacing.ValueChanged, AddressOf Me.nudSpacing_ValueChanged
        nudSpacing.Value = m_BlockParams("SPACING")
        AddHandler nudSpacing.ValueChanged, AddressOf Me.nudSpacing_ValueChanged

        'ITALIC
        RemoveHandler nudItalic.ValueChanged, AddressOf Me.nudItalic_ValueChanged
        nudItalic.Value = m_BlockParams("ITALIC")
        AddHandler nudItalic.ValueChanged, AddressOf Me.nudItalic_ValueChanged

        'EFFECT
        Select Case CStr(m_BlockParams("EFFECT"))
            ' Effect and justification are compared in their HumanReadable form, and marking sense
            ' in its Compact form. The menu handlers report the same forms, so saved values match
            ' on reload. A value that matches no case leaves the button image as it was.
            Case Effect.NORMAL(RENRENIAWritingMode.HumanReadable)
                cmbEffect.Image = mnuNormal.Image
            Case Effect.MIRRORED(RENRENIAWritingMode.HumanReadable)
                cmbEffect.Image = mnuMirrored.Image
        End Select

        'JUSTIFICATION
        Select Case CStr(m_BlockParams("JUSTIFICATION"))
            Case Justification.LEFT(RENRENIAWritingMode.HumanReadable)
                cmbAlignment.Image = mnuLeft.Image
            Case Justification.CENTER(RENRENIAWritingMode.HumanReadable)
                cmbAlignment.Image = mnuCentered.Image
            Case Justification.RIGHT(RENRENIAWritingMode.HumanReadable)
                cmbAlignment.Image = mnuRight.Image
        End Select

        'MARKING SENSE 
        Select Case CStr(m_BlockParams("MARKINGSENSE"))
            Case Trigo.CLOCKWISE(RENRENIAWritingMode.Compact)
                cmbMarkingSense.Image = mnuClockwise.Image
            Case Trigo.COUNTERCLOCKWISE(RENRENIAWritingMode.Compact)
                cmbMarkingSense.Image = mnuCounterclockwise.Image
        End Select

        ' Rights are applied after the values are loaded, so controls shown by the visibility
        ' logic above also get their enabled state.
        ManageOperatorAccess()

    End Sub

    ''' <summary>
    ''' Label, font, slant, effect, alignment and marking sense are editable only in admin mode. The
    ''' other fields follow the operator rights, and are all enabled in admin mode.
    ''' </summary>
    Private Sub ManageOperatorAccess()
        txtLabel.Enabled = m_ApplicationParameters.AdminMode
        cmbFont.Enabled = m_ApplicationParameters.AdminMode
        nudItalic.Enabled = m_ApplicationParameters.AdminMode
        cmbEffect.Enabled = m_ApplicationParameters.AdminMode
        cmbAlignment.Enabled = m_ApplicationParameters.AdminMode
        cmbMarkingSense.Enabled = m_ApplicationParameters.AdminMode
        If Not m_ApplicationParameters.AdminMode Then

            ' With ApplyOnFirstBlockOnly, the operator rights apply only to the block whose
            ' iBlockIndex is 0. For every other block, all these fields are disabled for the
            ' operator.
            If m_ApplicationParameters.OperatorAccess.ApplyOnFirstBlockOnly Then
                txtText.Enabled = ((iBlockIndex = 0) AndAlso (m_ApplicationParameters.OperatorAccess.Text))
                ucComposedRadialText.Enabled = ((iBlockIndex = 0) AndAlso (m_ApplicationParameters.OperatorAccess.Text))
                nudX.Enabled = ((iBlockIndex = 0) AndAlso (m_ApplicationParameters.OperatorAccess.X))
                nudY.Enabled = ((iBlockIndex = 0) AndAlso (m_ApplicationParameters.OperatorAccess.Y))
                nudHeight.Enabled = ((iBlockIndex = 0) AndAlso (m_ApplicationParameters.OperatorAccess.Height))
                nudRadius.Enabled = ((iBlockIndex = 0) AndAlso (m_ApplicationParameters.OperatorAccess.Radius))
                nudAngle.Enabled = ((iBlockIndex = 0) AndAlso (m_ApplicationParameters.OperatorAccess.Angle))
                nudCompression.Enabled = ((iBlockIndex = 0) AndAlso (m_ApplicationParameters.OperatorAccess.Compression))
                nudSpacing.Enabled = ((iBlockIndex = 0) AndAlso (m_ApplicationParameters.OperatorAccess.Spacing))
            Else
                txtText.Enabled = (m_ApplicationParameters.OperatorAccess.Text)
                ucComposedRadialText.Enabled = (m_ApplicationParameters.OperatorAccess.Text)
                nudX.Enabled = (m_ApplicationParameters.OperatorAccess.X)
                nudY.Enabled = (m_ApplicationParameters.OperatorAccess.Y)
                nudHeight.Enabled = (m_ApplicationParameters.OperatorAccess.Height)
                nudRadius.Enabled = (m_ApplicationParameters.OperatorAccess.Radius)
                nudAngle.Enabled = (m_ApplicationParameters.OperatorAccess.Angle)
                nudCompression.Enabled = (m_ApplicationParameters.OperatorAccess.Compression)
                nudSpacing.Enabled = (m_ApplicationParameters.OperatorAccess.Spacing)
            End If
        Else
            txtText.Enabled = True
            ucComposedRadialText.Enabled = True
            nudX.Enabled = True
            nudY.Enabled = True
            nudHeight.Enabled = True
            nudRadius.Enabled = True
            nudAngle.Enabled = True
            nudCompression.Enabled = True
            nudSpacing.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Reports the raw label text on each keystroke.
    ''' </summary>
    Private Sub txtLabel_TextChanged(sender As Object, e As EventArgs)
        RaisedParamChangedFromDerivedClass("LABEL", txtLabel.Text)
    End Sub

    ''' <summary>
    ''' A double-click on either editor goes to the shared EditBlockText, which receives both
    ''' controls.
    ''' </summary>
    Private Sub txtText_DoubleClick(sender As Object, e As EventArgs) Handles txtText.DoubleClick, ucComposedRadialText.DoubleClick
        EditBlockText(txtText, ucComposedRadialText)
    End Sub

    Private Sub txtText_TextChanged(sender As Object, e As EventArgs) Handles txtText.TextChanged
        ' Changes are ignored while bBlockTextEdition is set, so text written into the box during
        ' block-text editing does not rebuild the collection.
        If Not bBlockTextEdition Then
            ' All entries are dropped and a new one is added, so the free-text entry is rebuilt
            ' from the box contents on every change.
            DataCollection.Clear()
            DataCollection.Add("FreeText" & vbLf & txtText.Text)
            ' The reported TEXT is the same single entry followed by character &HC. For example,
            ' typing "AB" reports "FreeText" & vbLf & "AB" & ChrW(&HC).
            RaisedParamChangedFromDerivedClass("TEXT", "FreeText" & vbLf & txtText.Text & ChrW(&HC))
        End If
    End Sub

    ''' <summary>
    ''' This handler is attached through Handles; the Remove/Add pair in LoadData only suspends it
    ''' while X is being filled. The value is passed as a Decimal.
    ''' </summary>
    Private Sub nudX_ValueChanged(sender As Object, e As EventArgs) Handles nudX.ValueChanged
        RaisedParamChangedFromDerivedClass("X", nudX.Value)
    End Sub

    Private Sub nudY_ValueChanged(sender As Object, e As EventArgs) Handles nudY.ValueChanged
        RaisedParamChangedFromDerivedClass("Y", nudY.Value)
    End Sub

    Private Sub nudHeight_ValueChanged(sender As Object, e As EventArgs) Handles nudHeight.ValueChanged
        ' Each keystroke or spin step reports the new height immediately; there is no batching.
        RaisedParamChangedFromDerivedClass("HEIGHT", nudHeight.Value)
    End Sub

    Private Sub nudRadius_ValueChanged(sender As Object, e As EventArgs) Handles nudRadius.ValueChanged
       ' The value is reported under RADIUS even though its limits come from the diameter
       ' characteristics.
       RaisedParamChangedFromDerivedClass("RADIUS", nudRadius.Value)
    End Sub

    Private Sub nudAngle_ValueChanged(sender As Object, e As EventArgs) Handles nudAngle.ValueChanged
        RaisedParamChangedFromDerivedClass("ANGLE", nudAngle.Value)
    End Sub

    Private Sub cmbFont_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbFont.SelectedIndexChanged
        ' Keeps the text before " : ". For "1 : Std", IndexOf(":") is 2, so Substring(0, 1) gives
        ' "1". This relies on the single space before the colon that LoadData writes.
        RaisedParamChangedFromDerivedClass("FONT", cmbFont.Text.Substring(0, cmbFont.Text.IndexOf(":") - 1))
    End Sub

    Private Sub nudCompression_ValueChanged(sender As Object, e As EventArgs) Handles nudCompression.ValueChanged
        ' Compression, spacing and slant each report their Decimal value under their own key.
        RaisedParamChangedFromDerivedClass("COMPRESSION", nudCompression.Value)
    End Sub

    Private Sub nudSpacing_ValueChanged(sender As Object, e As EventArgs) Handles nudSpacing.ValueChanged
        RaisedParamChangedFromDerivedClass("SPACING", nudSpacing.Value)
    End Sub

    Private Sub nudItalic_ValueChanged(sender As Object, e As EventArgs) Handles nudItalic.ValueChanged
        RaisedParamChangedFromDerivedClass("ITALIC", nudItalic.Value)
    End Sub

    Private Sub mnuNormal_Click(sender As Object, e As EventArgs) Handles mnuNormal.Click
        ' The image changes before the value is reported, so the button already shows the new
        ' effect when listeners receive EFFECT.
        cmbEffect.Image = mnuNormal.Image
        RaisedParamChangedFromDerivedClass("EFFECT", Effect.NORMAL(RENRENIAWritingMode.HumanReadable))
    End Sub

    Private Sub mnuMirrored_Click(sender As Object, e As EventArgs) Handles mnuMirrored.Click
        cmbEffect.Image = mnuMirrored.Image
        ' The mirrored effect is sent in HumanReadable form, the same form LoadData compares
        ' against.
        RaisedParamChangedFromDerivedClass("EFFECT", Effect.MIRRORED(RENRENIAWritingMode.HumanReadable))
    End Sub

    Private Sub mnuLeft_Click(sender As Object, e As EventArgs) Handles mnuLeft.Click
        ' Left, centered and right each report their Justification string in HumanReadable form.
        cmbAlignment.Image = mnuLeft.Image
        RaisedParamChangedFromDerivedClass("JUSTIFICATION", Justification.LEFT(RENRENIAWritingMode.HumanReadable))
    End Sub

    Private Sub mnuCentered_Click(sender As Object, e As EventArgs) Handles mnuCentered.Click
        cmbAlignment.Image = mnuCentered.Image
        RaisedParamChangedFromDerivedClass("JUSTIFICATION", Justification.CENTER(RENRENIAWritingMode.HumanReadable))
    End Sub

    Private Sub mnuRight_Click(sender As Object, e As EventArgs) Handles mnuRight.Click
        cmbAlignment.Image = mnuRight.Image
        RaisedParamChangedFromDerivedClass("JUSTIFICATION", Justification.RIGHT(RENRENIAWritingMode.HumanReadable))
    End Sub

    Private Sub mnuClockwise_Click(sender As Object, e As EventArgs) Handles mnuClockwise.Click
        cmbMarkingSense.Image = mnuClockwise.Image
        ' Marking sense is reported in Compact form, unlike effect and justification.
        RaisedParamChangedFromDerivedClass("MARKINGSENSE", Trigo.CLOCKWISE(RENRENIAWritingMode.Compact))
    End Sub

    Private Sub mnuCounterclockwise_Click(sender As Object, e As EventArgs) Handles mnuCounterclockwise.Click
        cmbMarkingSense.Image = mnuCounterclockwise.Image
        ' Counterclockwise mirrors the clockwise handler, with its own image and Compact string.
        RaisedParamChangedFromDerivedClass("MARKINGSENSE", Trigo.COUNTERCLOCKWISE(RENRENIAWritingMode.Compact))
    End Sub
End Class
