Imports CommonStructure
''' <summary>
''' Editor panel for one linear text block. Each control shows one entry of m_BlockParams, and each
''' user edit reports the new value through RaisedParamChangedFromDerivedClass under the same key.
''' </summary>
Public Class LinearBlockPreviewParameters
    ''' <summary>
    ''' Machine taken from m_UC in LoadData; it supplies the numeric ranges for X, Y and height and
    ''' the font list.
    ''' </summary>
    Private m_Machine As Machine

    ''' <summary>
    ''' The controls are filled before the two context menus are globalized, so every load also
    ''' refreshes the menus' text.
    ''' </summary>
    Private Sub TextBlockPreviewParameters_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyClass.Load
        LoadData()
        Globalizer.GlobalizeContextMenuStrip(cmEffects)
        Globalizer.GlobalizeContextMenuStrip(cmJusfification)
    End Sub
    ''' <summary>
    ''' Copies the block parameters into the controls. Around each assignment the control's change
    ''' handler is detached and then reattached, so loading values does not report them back as user
    ''' edits. It ends by applying the access rights, which depend on the controls already being
    ''' set.
    ''' </summary>
    Public Overrides Sub LoadData()
        Dim i As Integer
        Dim iFontIndex As Integer
        Dim sFonts As String()

        ' This must run first, because the X, Y, height and font sections below read m_Machine.
        m_Machine = m_UC.m_Machine

        'Texte du bloc = label
        RemoveHandler txtLabel.TextChanged, AddressOf txtLabel_TextChanged
        ' The handler was removed just above so that loading the label raises no LABEL change.
        txtLabel.Text = m_BlockParams("LABEL")
        AddHandler txtLabel.TextChanged, AddressOf txtLabel_TextChanged

        ' TEXT is turned into a collection of entries, and the composed control gets that same
        ' collection, so both views start from one source.
        DataCollection = m_UC.BlockTextToDataCollection(m_BlockParams("TEXT"))
        ucComposedLinearText.SetCompo = DataCollection
        ucComposedLinearText.Width = txtText.Width
        Dim bNoCCUCodes As Boolean = Me.NoCCUCodes
        ' Only one of the two views is shown. The plain text box is used when the text has no CCU
        ' codes, and the composed control is used otherwise.
        If bNoCCUCodes Then
            txtText.Visible = True
            RemoveHandler txtText.TextChanged, AddressOf txtText_TextChanged
            txtText.Text = ""
            ' The loop runs from 1 to Count, so the collection is indexed from 1.
            For i = 1 To DataCollection.Count
                ' Each entry is a tag, a line feed, then the text, and index 1 of the split keeps
                ' only the part after the first line feed. For example, "FreeText" & vbLf & "ABC"
                ' adds "ABC". Entries are joined in order, and every entry must contain a line
                ' feed.
                txtText.Text &= DataCollection.Item(i).ToString.Split(New Char() {vbLf})(1)
            Next
            AddHandler txtText.TextChanged, AddressOf txtText_TextChanged
        Else
            txtText.Visible = False
        End If

        ucComposedLinearText.Visible = Not bNoCCUCodes

        'x
        If m_BlockParams("XINTERPRETED") = "NO" Then
            RemoveHandler nudX.ValueChanged, AddressOf nudX_ValueChanged
            ' Decimal places, minimum, maximum and increment come from the machine and are set
            ' before Value. A NumericUpDown rejects a Value outside Minimum..Maximum, so a stored
            ' X outside the machine range makes this load throw.
            nudX.DecimalPlaces = m_Machine.XCharacteristics.iDecimalPlaces
            nudX.Minimum = m_Machine.XCharacteristics.decMinimum
            nudX.Maximum = m_Machine.XCharacteristics.decMaximum
            nudX.Increment = m_Machine.XCharacteristics.decIncrement
            nudX.Value = CDec(m_BlockParams("X"))
            AddHandler nudX.ValueChanged, AddressOf nudX_ValueChanged
            ' X is editable only when XINTERPRETED is "NO". Otherwise the control stays hidden and
            ' its value is not loaded.
            nudX.Visible = True
        Else
            nudX.Visible = False
        End If


        'y
        If m_BlockParams("YINTERPRETED") = "NO" Then
            RemoveHandler nudY.ValueChanged, AddressOf nudY_ValueChanged
            nudY.DecimalPlaces = m_Machine.YCharacteristics.iDecimalPlaces
            nudY.Minimum = m_Machine.YCharacteristics.decMinimum
            nudY.Maximum = m_Machine.YCharacteristics.decMaximum
            nudY.Increment = m_Machine.YCharacteristics.decIncrement
            nudY.Value = CDec(m_BlockParams("Y"))
            AddHandler nudY.ValueChanged, AddressOf nudY_ValueChanged
            nudY.Visible = True
        Else
            nudY.Visible = False
        End If

        'hauteur
        RemoveHandler Me.nudHeight.ValueChanged, AddressOf nudHeight_ValueChanged
        ' Height is always shown; unlike X, Y and angle, it has no interpreted case.
        nudHeight.DecimalPlaces = m_Machine.HeightCharacteristics.iDecimalPlaces
        nudHeight.Minimum = m_Machine.HeightCharacteristics.decMinimum
        nudHeight.Maximum = m_Machine.HeightCharacteristics.decMaximum
        nudHeight.Increment = m_Machine.HeightCharacteristics.decIncrement
        nudHeight.Value = CDec(m_BlockParams("HEIGHT"))
        AddHandler Me.nudHeight.ValueChanged, AddressOf nudHeight_ValueChanged

        'angle
        If m_BlockParams("ANGLEINTERPRETED") = "NO" Then
            RemoveHandler nudAngle.ValueChanged, AddressOf nudAngle_ValueChanged
            ' Angle keeps the range set on the control itself, since nothing here reads machine
            ' limits for it.
            nudAngle.Value = CDec(m_BlockParams("ANGLE"))
            AddHandler nudAngle.ValueChanged, AddressOf nudAngle_ValueChanged
            nudAngle.Visible = True
        Else
            nudAngle.Visible = False
        End If

        ' Police

        RemoveHandler cmbFont.SelectedIndexChanged, AddressOf cmbFont_SelectedIndexChanged
        cmbFont.Items.Clear()
        cmbFont.BeginUpdate()
        ' Fonts.Number and Fonts.Name are read as parallel arrays by index, and Name must have at
        ' least as many elements as Number.
        ReDim sFonts(m_Machine.Fonts.Number.GetUpperBound(0))
        For i = 0 To m_Machine.Fonts.Number.GetUpperBound(0)
            ' Each item reads "number : name". cmbFont_SelectedIndexChanged relies on this exact
            ' format to recover the number.
            sFonts(i) = m_Machine.Fonts.Number(i) & " : " & m_Machine.Fonts.Name(i)
        Next i
        cmbFont.Items.AddRange(sFonts)
        cmbFont.EndUpdate()
        ' The drop-down is sized to the number of fonts.
        cmbFont.MaxDropDownItems = m_Machine.Fonts.Number.Length

        ' FONT must match a font number exactly. When it matches none, the first font is selected,
        ' and because the handler is still detached, no FONT change is reported for that fallback.
        iFontIndex = Array.IndexOf(m_Machine.Fonts.Number, m_BlockParams("FONT"))
        If iFontIndex < 0 Then
            cmbFont.SelectedIndex = 0
        Else
            cmbFont.SelectedIndex = iFontIndex
        End If
        AddHandler cmbFont.SelectedIndexChanged, AddressOf cmbFont_SelectedIndexChanged

        'compression
        RemoveHandler nudCompression.ValueChanged, AddressOf nudCompression_ValueChanged
        ' Compression, spacing and italic use the ranges set on the controls themselves, not
        ' machine values.
        nudCompression.Value = CDec(m_BlockParams("COMPRESSION"))
        AddHandler nudCompression.ValueChanged, AddressOf nudCompression_ValueChanged

        'Spacing
        RemoveHandler nudSpacing.ValueChanged, AddressOf nudSpacing_ValueChanged
        nudSpacing.Value = CDec(m_BlockParams("SPACING"))
        AddHandler nudSpacing.ValueChanged, AddressOf nudSpacing_ValueChanged

        'Italic

        RemoveHandler nudItalic.ValueChanged, AddressOf nudItalic_ValueChanged
        nudItalic.Value = CDec(m_BlockParams("ITALIC"))
        AddHandler nudItalic.ValueChanged, AddressOf nudItalic_ValueChanged

        'Effect
        Select Case CStr(m_BlockParams("EFFECT"))
            ' EFFECT is compared in its HumanReadable form, which is the form the menu handlers
            ' send. A value matching no case leaves the current image as it is.
            Case Effect.NORMAL(RENRENIAWritingMode.HumanReadable)
                cmbEffect.Image = mnuNormal.Image
            Case Effect.MIRRORED(RENRENIAWritingMode.HumanReadable)
                cmbEffect.Image = mnuMirrored.Image
            Case Effect.INVERTED(RENRENIAWritingMode.HumanReadable)
                cmbEffect.Image = mnuInverted.Image
            Case Effect.REFLECTED(RENRENIAWritingMode.HumanReadable)
                cmbEffect.Image = mnuReflected.Image
        End Select
        'Aligment       
        Select Case CStr(m_BlockParams("JUSTIFICATION"))
            ' Justification follows the same rule: HumanReadable form, and no image change when
            ' nothing matches.
            Case Justification.LEFT(RENRENIAWritingMode.HumanReadable)
                cmbAlignment.Image = mnuLeft.Image
            Case Justification.CENTER(RENRENIAWritingMode.HumanReadable)
                cmbAlignment.Image = mnuCentered.Image
            Case Justification.RIGHT(RENRENIAWritingMode.HumanReadable)
                cmbAlignment.Image = mnuRight.Image
        End Select

        ' Rights are applied last so they act on the visibility already decided above.
        ManageOperatorAccess()
    End Sub
    ''' <summary>
    ''' Active selon les droits champs en modif selon les droits
    '''     Param label active si MODE ADMIN
    '''     Le reste activé selon les droits
    ''' </summary>
    Private Sub ManageOperatorAccess()
        ' These five fields follow the admin mode. In admin mode the other fields are all enabled
        ' below.
        txtLabel.Enabled = m_ApplicationParameters.AdminMode
        cmbFont.Enabled = m_ApplicationParameters.AdminMode
        nudItalic.Enabled = m_ApplicationParameters.AdminMode
        cmbEffect.Enabled = m_ApplicationParameters.AdminMode
        cmbAlignment.Enabled = m_ApplicationParameters.AdminMode
        If Not m_ApplicationParameters.AdminMode Then
            ' With ApplyOnFirstBlockOnly, operator rights count only for the block whose
            ' iBlockIndex is 0, and every other block gets these fields disabled. For example,
            ' with OperatorAccess.X True, block 0 has nudX enabled and block 1 has it disabled.
            If m_ApplicationParameters.OperatorAccess.ApplyOnFirstBlockOnly Then
                txtText.Enabled = ((iBlockIndex = 0) AndAlso m_ApplicationParameters.OperatorAccess.Text)
                ucComposedLinearText.Enabled = ((iBlockIndex = 0) AndAlso m_ApplicationParameters.OperatorAccess.Text)
                nudX.Enabled = ((iBlockIndex = 0) AndAlso m_ApplicationParameters.OperatorAccess.X)
                nudY.Enabled = ((iBlockIndex = 0) AndAlso m_ApplicationParameters.OperatorAccess.Y)
                nudHeight.Enabled = ((iBlockIndex = 0) AndAlso m_ApplicationParameters.OperatorAccess.Height)
                nudAngle.Enabled = ((iBlockIndex = 0) AndAlso m_ApplicationParameters.OperatorAccess.Angle)
                nudCompression.Enabled = ((iBlockIndex = 0) AndAlso m_ApplicationParameters.OperatorAccess.Compression)
                nudSpacing.Enabled = ((iBlockIndex = 0) AndAlso m_ApplicationParameters.OperatorAccess.Spacing)
            Else
                ' Here each right applies the same way to every block. Text governs both text
                ' views together.
                txtText.Enabled = m_ApplicationParameters.OperatorAccess.Text
                ucComposedLinearText.Enabled = m_ApplicationParameters.OperatorAccess.Text

                nudX.Enabled = m_ApplicationParameters.OperatorAccess.X
                nudY.Enabled = m_ApplicationParameters.OperatorAccess.Y
                nudHeight.Enabled = m_ApplicationParameters.OperatorAccess.Height
                nudAngle.Enabled = m_ApplicationParameters.OperatorAccess.Angle
                nudCompression.Enabled = m_ApplicationParameters.OperatorAccess.Compression
                nudSpacing.Enabled = m_ApplicationParameters.OperatorAccess.Spacing
            End If
        Else
            ' Admin mode enables every field.
            txtText.Enabled = True
            ucComposedLinearText.Enabled = True
            nudX.Enabled = True
            nudY.Enabled = True
            nudHeight.Enabled = True
            nudAngle.Enabled = True
            nudCompression.Enabled = True
            nudSpacing.Enabled = True
        End If

    End Sub
    Private Sub txtLabel_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLabel.TextChanged
        RaisedParamChangedFromDerivedClass("LABEL", Me.txtLabel.Text)
    End Sub
    ''' <summary>
    ''' A double-click on either text view opens the same editor, which is given both controls.
    ''' </summary>
    Private Sub txtText_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtText.DoubleClick, ucComposedLinearText.DoubleClick
        EditBlockText(Me.txtText, Me.ucComposedLinearText)
    End Sub
    Private Sub txtText_TextChanged(sender As Object, e As EventArgs) Handles txtText.TextChanged
        ' While bBlockTextEdition is set, changes to txtText are not recorded or reported.
        If bBlockTextEdition Then Exit Sub
        ' All previous entries are replaced by the new one.
        DataCollection.Clear()
        DataCollection.Add("FreeText" & vbLf & txtText.Text)
        ' The reported TEXT ends with Chr(12), but the entry kept in DataCollection does not. For
        ' example, typing "AB" stores "FreeText" & vbLf & "AB" and reports that string followed by
        ' Chr(12).
        RaisedParamChangedFromDerivedClass("TEXT", "FreeText" & vbLf & Me.txtText.Text & Chr(12))
    End Sub
    Private Sub nudX_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudX.ValueChanged
        ' Numeric values are reported as the control's Decimal value, not as text.
        RaisedParamChangedFromDerivedClass("X", nudX.Value)
    End Sub
    Private Sub nudY_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudY.ValueChanged
        RaisedParamChangedFromDerivedClass("Y", nudY.Value)
    End Sub
    Private Sub nudHeight_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudHeight.ValueChanged
        RaisedParamChangedFromDerivedClass("HEIGHT", nudHeight.Value)
    End Sub
    Private Sub nudAngle_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudAngle.ValueChanged
        RaisedParamChangedFromDerivedClass("ANGLE", nudAngle.Value)
    End Sub
    Private Sub cmbFont_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbFont.SelectedIndexChanged
        ' La combo "police" contient une liste de strings ("numéro police" + " : " + "libellé police")
        ' on ne veut conserver QUE le numéro de police
        Dim sTmp As String

        ' The code cuts just before the colon and drops one more character, which is the space
        ' before it. For example, "12 : Arial" has its colon at index 3, and Substring(0, 2) gives
        ' "12". This relies on the item format built in LoadData, with the colon at index 1 or
        ' later.
        sTmp = cmbFont.Text.Substring(0, cmbFont.Text.IndexOf(":") - 1)
        Me.RaisedParamChangedFromDerivedClass("FONT", sTmp)

    End Sub
    Private Sub nudCompression_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudCompression.ValueChanged
        RaisedParamChangedFromDerivedClass("COMPRESSION", nudCompression.Value)
    End Sub
    Private Sub nudSpacing_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudSpacing.ValueChanged
        RaisedParamChangedFromDerivedClass("SPACING", nudSpacing.Value)
    End Sub
    Private Sub nudItalic_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudItalic.ValueChanged
        RaisedParamChangedFromDerivedClass("ITALIC", nudItalic.Value)
    End Sub

    Private Sub mnuNormal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNormal.Click
        ' Each effect item updates the button image and reports the HumanReadable value, the same
        ' form LoadData matches on.
        cmbEffect.Image = mnuNormal.Image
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
        ' Alignment items work like the effect items, with their value sent under JUSTIFICATION.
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

End Class
