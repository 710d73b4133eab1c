''' <summary>
''' Dialog that edits the JALDANIA48805 marking parameters, writing them both into the held
''' ApplicationParameters and into the registry.
''' </summary>
Public Class frmPriderioParameters

    ''' <summary>
    ''' Holds the parameters object passed to the constructor. LoadValues reads its JALDANIA48805
    ''' member, and btnOk_Click writes the edited values back into it. The caller reads the result
    ''' through ApplicationParams.
    ''' </summary>
    Private m_ApplicationParameters As CommonStructure.ApplicationParameters

    Public ReadOnly Property ApplicationParams() As CommonStructure.ApplicationParameters
        Get
            Return m_ApplicationParameters
        End Get
    End Property

    ''' <summary>
    ''' LoadValues must run after InitializeComponent, because the NumericUpDown, ComboBox and
    ''' TrackBar controls it fills are created there.
    ''' </summary>
    Public Sub New(ByVal pApplicationParams As CommonStructure.ApplicationParameters)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        m_ApplicationParameters = pApplicationParams
        LoadValues()
    End Sub

    ''' <summary>
    ''' Copies every stored value into its control; nothing is written anywhere here. A
    ''' NumericUpDown throws ArgumentOutOfRangeException when the value lies outside its Minimum and
    ''' Maximum. The combo box throws unless the index is -1 or a valid item index. So a stored
    ''' value out of range stops the dialog from being built.
    ''' </summary>
    Private Sub LoadValues()
        nudNOLUBESize.Value = CDec(m_ApplicationParameters.JALDANIA48805.sngNOLUBESize)
        nudNOLUBECompression.Value = CDec(m_ApplicationParameters.JALDANIA48805.iNOLUBECompression)
        nudPNSize.Value = CDec(m_ApplicationParameters.JALDANIA48805.sngPNSize)
        nudPNCompression.Value = CDec(m_ApplicationParameters.JALDANIA48805.iPNCompression)
        nudTYPECODESize.Value = CDec(m_ApplicationParameters.JALDANIA48805.sngTYPECODESize)
        nudTYPECODECompression.Value = CDec(m_ApplicationParameters.JALDANIA48805.iTYPECODECompression)
        nudSNSize.Value = CDec(m_ApplicationParameters.JALDANIA48805.sngSNSize)
        nudSNCompression.Value = CDec(m_ApplicationParameters.JALDANIA48805.iSNCompression)
        nudMANUFACTUREDINSize.Value = CDec(m_ApplicationParameters.JALDANIA48805.sngMANUFACTUREDINSize)
        nudMANUFACTUREDINCompression.Value = CDec(m_ApplicationParameters.JALDANIA48805.iMANUFACTUREDINCompression)
        nudTELEPHONESize.Value = CDec(m_ApplicationParameters.JALDANIA48805.sngTELEPHONESize)
        nudTELEPHONECompression.Value = CDec(m_ApplicationParameters.JALDANIA48805.iTELEPHONECompression)
        nud2DCODESize.Value = CDec(m_ApplicationParameters.JALDANIA48805.sng2DCODESize)
        ' The format is kept as a plain list position, so the order of the combo items must match
        ' the numbers saved in i2DCODEFormat.
        cmb2DCODEFormat.SelectedIndex = m_ApplicationParameters.JALDANIA48805.i2DCODEFormat

        nudTextsSpacing.Value = CDec(m_ApplicationParameters.JALDANIA48805.iTextsSpacing)
        nudTextsMarkingSpeed.Value = CDec(m_ApplicationParameters.JALDANIA48805.iTextsMarkingSpeed)
        nudTextsMovementSpeed.Value = CDec(m_ApplicationParameters.JALDANIA48805.iTextsMovementSpeed)
        nudTextsQuality.Value = CDec(m_ApplicationParameters.JALDANIA48805.iTextsQuality)
        ' The track bar works in steps of 25, so the stored stroke is divided by 25. CInt rounds
        ' half to even, so 110 becomes 4.4, then 4, and a later OK saves 100. Likewise 62.5 would
        ' become 2.
        tbTextsStroke.Value = CInt(m_ApplicationParameters.JALDANIA48805.iTextsStroke / 25)

        nud2DCodeMarkingSpeed.Value = CDec(m_ApplicationParameters.JALDANIA48805.i2DCodeMarkingSpeed)
        nud2DCodeMovementSpeed.Value = CDec(m_ApplicationParameters.JALDANIA48805.i2DCodeMovementSpeed)
        nud2DCodeQuality.Value = CDec(m_ApplicationParameters.JALDANIA48805.i2DCodeQuality)
        tb2DCodeStroke.Value = CInt(m_ApplicationParameters.JALDANIA48805.i2DCodeStroke / 25)
    End Sub

    ''' <summary>
    ''' Shows the real stroke value, using the same factor of 25 as loading and saving. Position 4
    ''' therefore reads 100. The label changes only when the track bar raises ValueChanged.
    ''' </summary>
    Private Sub tbTextsStroke_ValueChanged(sender As Object, e As EventArgs) Handles tbTextsStroke.ValueChanged
        lblTextsStroke.Text = CStr(tbTextsStroke.Value * 25)
    End Sub

    Private Sub tb2DCodeStroke_ValueChanged(sender As Object, e As EventArgs) Handles tb2DCodeStroke.ValueChanged
        lbl2DCodeStroke.Text = CStr(tb2DCodeStroke.Value * 25)
    End Sub


    ''' <summary>
    ''' Handles each group in the same order: update the in-memory field first, then write the
    ''' registry value. If a SetValue call throws, the fields updated before it stay changed and the
    ''' dialog stays open.
    ''' </summary>
    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        Dim JALDANIA48805Values As CommonStructure.RegEdit.JALDANIA48805Values

        JALDANIA48805Values = New CommonStructure.RegEdit.JALDANIA48805Values

        '*******************************************************
        '*
        '* Texts parameters
        '*
        '*******************************************************

        '
        'Heights
        '
        m_ApplicationParameters.JALDANIA48805.sngNOLUBESize = CSng(nudNOLUBESize.Value)
        ' CInt on a Decimal rounds half to even, so 2.5 becomes 2 and 3.5 becomes 4.
        m_ApplicationParameters.JALDANIA48805.iNOLUBECompression = CInt(nudNOLUBECompression.Value)
        ' SetValue with a Decimal argument stores a REG_SZ string made with the current culture,
        ' not a number. The Integer values written further down, the format index and strokes, are
        ' stored as REG_DWORD.
        CommonStructure.RegEdit.keyJALDANIA48805.SetValue("NOLUBESize", nudNOLUBESize.Value)
        CommonStructure.RegEdit.keyJALDANIA48805.SetValue("NOLUBECompression", nudNOLUBECompression.Value)

        m_ApplicationParameters.JALDANIA48805.sngPNSize = CSng(nudPNSize.Value)
        m_ApplicationParameters.JALDANIA48805.iPNCompression = CInt(nudPNCompression.Value)
        CommonStructure.RegEdit.keyJALDANIA48805.SetValue("PNSize", nudPNSize.Value)
        CommonStructure.RegEdit.keyJALDANIA48805.SetValue("PNCompression", nudPNCompression.Value)

        m_ApplicationParameters.JALDANIA48805.sngTYPECODESize = CSng(nudTYPECODESize.Value)
        m_ApplicationParameters.JALDANIA48805.iTYPECODECompression = CInt(nudTYPECODECompression.Value)
        CommonStructure.RegEdit.keyJALDANIA48805.SetValue("TYPECODESize", nudTYPECODESize.Value)
        CommonStructure.RegEdit.keyJALDANIA48805.SetValue("TYPECODECompression", nudTYPECODECompression.Value)

        m_ApplicationParameters.JALDANIA48805.sngSNSize = CSng(nudSNSize.Value)
        m_ApplicationParameters.JALDANIA48805.iSNCompression = CInt(nudSNCompression.Value)
        CommonStructure.RegEdit.keyJALDANIA48805.SetValue("SNSize", nudSNSize.Value)
        CommonStructure.RegEdit.keyJALDANIA48805.SetValue("SNCompression", nudSNCompression.Value)

        m_ApplicationParameters.JALDANIA48805.sngMANUFACTUREDINSize = CSng(nudMANUFACTUREDINSize.Value)
        m_ApplicationParameters.JALDANIA48805.iMANUFACTUREDINCompression = CInt(nudMANUFACTUREDINCompression.Value)
        CommonStructure.RegEdit.keyJALDANIA48805.SetValue("MANUFACTUREDINSize", nudMANUFACTUREDINSize.Value)
        CommonStructure.RegEdit.keyJALDANIA48805.SetValue("MANUFACTUREDINCompression", nudMANUFACTUREDINCompression.Value)

        m_ApplicationParameters.JALDANIA48805.sngTELEPHONESize = CSng(nudTELEPHONESize.Value)
        m_ApplicationParameters.JALDANIA48805.iTELEPHONECompression = CInt(nudTELEPHONECompression.Value)
        CommonStructure.RegEdit.keyJALDANIA48805.SetValue("TELEPHONESize", nudTELEPHONESize.Value)
        CommonStructure.RegEdit.keyJALDANIA48805.SetValue("TELEPHONECompression", nudTELEPHONECompression.Value)

        m_ApplicationParameters.JALDANIA48805.sng2DCODESize = CSng(nud2DCODESize.Value)
        m_ApplicationParameters.JALDANIA48805.i2DCODEFormat = cmb2DCODEFormat.SelectedIndex
        ' The registry names use the prefix CODE2D where the fields use 2DCODE. Any code that
        ' reads these keys must use the registry spelling.
        CommonStructure.RegEdit.keyJALDANIA48805.SetValue("CODE2DSize", nud2DCODESize.Value)
        CommonStructure.RegEdit.keyJALDANIA48805.SetValue("CODE2DFormat", cmb2DCODEFormat.SelectedIndex)

        'Speeds and quality
        m_ApplicationParameters.JALDANIA48805.iTextsSpacing = CInt(nudTextsSpacing.Value)
        m_ApplicationParameters.JALDANIA48805.iTextsMarkingSpeed = CInt(nudTextsMarkingSpeed.Value)
        m_ApplicationParameters.JALDANIA48805.iTextsMovementSpeed = CInt(nudTextsMovementSpeed.Value)
        m_ApplicationParameters.JALDANIA48805.iTextsQuality = CInt(nudTextsQuality.Value)
        ' Converts the track bar position back to the stroke value, so position 6 stores 150. The
        ' registry value gets the same product.
        m_ApplicationParameters.JALDANIA48805.iTextsStroke = tbTextsStroke.Value * 25
        CommonStructure.RegEdit.keyJALDANIA48805.SetValue("TextsSpacing", nudTextsSpacing.Value)
        CommonStructure.RegEdit.keyJALDANIA48805.SetValue("TextsMarkingSpeed", nudTextsMarkingSpeed.Value)
        CommonStructure.RegEdit.keyJALDANIA48805.SetValue("TextsMovementSpeed", nudTextsMovementSpeed.Value)
        CommonStructure.RegEdit.keyJALDANIA48805.SetValue("TextsQuality", nudTextsQuality.Value)
        CommonStructure.RegEdit.keyJALDANIA48805.SetValue("TextsStroke", tbTextsStroke.Value * 25)

        m_ApplicationParameters.JALDANIA48805.i2DCodeMarkingSpeed = CInt(nud2DCodeMarkingSpeed.Value)
        m_ApplicationParameters.JALDANIA48805.i2DCodeMovementSpeed = CInt(nud2DCodeMovementSpeed.Value)
        m_ApplicationParameters.JALDANIA48805.i2DCodeQuality = CInt(nud2DCodeQuality.Value)
        ' Uses the same factor of 25 as the text stroke, so both strokes are always saved as
        ' multiples of 25.
        m_ApplicationParameters.JALDANIA48805.i2DCodeStroke = tb2DCodeStroke.Value * 25
        CommonStructure.RegEdit.keyJALDANIA48805.SetValue("CODE2DMarkingSpeed", nud2DCodeMarkingSpeed.Value)
        CommonStructure.RegEdit.keyJALDANIA48805.SetValue("CODE2DMovementSpeed", nud2DCodeMovementSpeed.Value)
        CommonStructure.RegEdit.keyJALDANIA48805.SetValue("CODE2DQuality", nud2DCodeQuality.Value)
        CommonStructure.RegEdit.keyJALDANIA48805.SetValue("CODE2DStroke", tb2DCodeStroke.Value * 25)

        ' Gives ShowDialog its OK result, so the caller knows the held parameters and the registry
        ' now hold the new values.
        DialogResult = Windows.Forms.DialogResult.OK
        Close()
    End Sub

    ''' <summary>
    ''' Only LoadValues has read the parameters before this point, so cancelling leaves the held
    ''' parameters and the registry as they were.
    ''' </summary>
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Close()
    End Sub
End Class
