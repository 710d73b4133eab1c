' Edits the parameters of one 2D code block (the DataMatrix, QR, MQR, iQR or GridMatrix variant
' chosen by the type string passed to the constructor). LoadData copies values from m_BlockParams
' into the controls and takes their ranges from the machine characteristics. While it writes each
' control it detaches that control's change handler, so loading never reports a parameter change.
' After loading, user edits go through the handlers to RaisedParamChangedFromDerivedClass under
' the matching parameter key, and a double-click on the text opens EditBlockText. Height and cell
' size are linked through the number before "*" in the selected dimension entry, and
' ManageOperatorAccess runs last to decide which controls are editable.
Imports CommonStructure

Public Class DataMatrixBlockPreviewParameters


#Region "Declarations"

    ''' <summary>
    ''' Taken from m_UC on each LoadData; its X, Y and height characteristics give the spinners
    ''' their decimals, limits and steps, and its Units string picks the cell size bounds.
    ''' </summary>
    Private m_Machine As CommonStructure.Machine
    ''' <summary>
    ''' Set once in the constructor and compared with the BLOCKTYPE entries to pick the dimension
    ''' list and the GridMatrix and iQR special cases.
    ''' </summary>
    Private m_Code2DType As String

#End Region

    ''' <summary>
    ''' Initialize the panel
    ''' </summary>
    ''' <param name="Code2DType"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal Code2DType As String)
        MyBase.New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        m_Code2DType = Code2DType

    End Sub

    ''' <summary>
    ''' Format the panel
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub DataMatrixBlockPreviewParameters_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Filling the controls on Load means the panel shows the block's stored values as soon as
        ' it appears.
        LoadData()

    End Sub

    ''' <summary>
    ''' Load the preview
    ''' </summary>
    ''' <remarks></remarks>
    Public Overrides Sub LoadData()

        m_Machine = m_UC.m_Machine

        ' The handler is detached while the stored label is written so that loading does not
        ' report a LABEL change; the same detach, write, reattach pattern repeats for each control
        ' below.
        RemoveHandler txtLabel.TextChanged, AddressOf txtLabel_TextChanged
        txtLabel.Text = m_BlockParams("LABEL")
        AddHandler txtLabel.TextChanged, AddressOf txtLabel_TextChanged

        ' DataCollection is read 1-based, as the loop from 1 to Count shows, and each item is
        ' expected as a tag, vbLf, then text, like the FreeText item built in txtText_TextChanged.
        DataCollection = m_UC.BlockTextToDataCollection(m_BlockParams("TEXT"))
        ucComposed2DCodeText.SetCompo = DataCollection
        ucComposed2DCodeText.Width = txtText.Width
        ' Exactly one of the two text displays is visible: the plain box when NoCCUCodes is true,
        ' the composed control otherwise.
        Dim bNoCCUCodes As Boolean = NoCCUCodes()
        If bNoCCUCodes Then

            txtText.Visible = True

            ' update free text box
            RemoveHandler txtText.TextChanged, AddressOf txtText_TextChanged

            txtText.Text = ""
            For idx As Integer = 1 To DataCollection.Count
                ' Only the segment after the first vbLf is kept, so "FreeText" + vbLf + "ABC"
                ' contributes "ABC"; every item must contain a vbLf or index 1 does not exist.
                txtText.Text += DataCollection(idx).ToString.Split(vbLf)(1)
            Next

            AddHandler txtText.TextChanged, AddressOf txtText_TextChanged

        Else
            txtText.Visible = False
        End If

        ucComposed2DCodeText.Visible = Not bNoCCUCodes


        ' Any value other than "NO" hides the spinner and leaves the stored X unloaded.
        If m_BlockParams("XINTERPRETED") = "NO" Then
            RemoveHandler nudX.ValueChanged, AddressOf nudX_ValueChanged
            nudX.DecimalPlaces = m_Machine.XCharacteristics.iDecimalPlaces
            ' Minimum and Maximum are set before Value because NumericUpDown throws when Value
            ' lies outside its current range, so a stored X beyond the machine limits fails here.
            nudX.Minimum = m_Machine.XCharacteristics.decMinimum
            nudX.Maximum = m_Machine.XCharacteristics.decMaximum
            nudX.Increment = m_Machine.XCharacteristics.decIncrement
            nudX.Value = m_BlockParams("X")
            AddHandler nudX.ValueChanged, AddressOf nudX_ValueChanged
            nudX.Visible = True
        Else
            nudX.Visible = False
        End If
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

        RemoveHandler cmbDimensions.SelectedIndexChanged, AddressOf cmbDimensions_SelectedIndexChanged
        cmbDimensions.Items.Clear()
        cmbDimensions.BeginUpdate()
        Select Case m_Code2DType
            ' Only these five types fill the list; any other type string leaves it empty.
            Case BLOCKTYPE.DATAMATRIX(RENRENIAWritingMode.HumanReadable)
                cmbDimensions.Items.AddRange(m_UC.strDatamatrixDimensions)
            Case BLOCKTYPE.QRCODE(RENRENIAWritingMode.HumanReadable)
                cmbDimensions.Items.AddRange(m_UC.strQRCodeDimensions)
            Case BLOCKTYPE.MQRCODE(RENRENIAWritingMode.HumanReadable)
                cmbDimensions.Items.AddRange(m_UC.strMQRCodeDimensions)
            Case BLOCKTYPE.IQRCODE(RENRENIAWritingMode.HumanReadable)
                cmbDimensions.Items.AddRange(m_UC.striQRCodeDimensions)
            Case BLOCKTYPE.GRIDMATRIX(RENRENIAWritingMode.HumanReadable)
                cmbDimensions.Items.AddRange(m_UC.strGridMatrixCodeDimensions)
        End Select

        cmbDimensions.EndUpdate()
        ' The drop-down is sized to the item count so the whole list shows at once.
        cmbDimensions.MaxDropDownItems = cmbDimensions.Items.Count
        ' The stored index is a string converted to Int32, and it is set while the handler is
        ' detached, so cell size is not recomputed during load.
        cmbDimensions.SelectedIndex = Convert.ToInt32(m_BlockParams("DATAMATRIXDIMENSIONS"))
        AddHandler cmbDimensions.SelectedIndexChanged, AddressOf cmbDimensions_SelectedIndexChanged

        RemoveHandler nudHeight.ValueChanged, AddressOf nudHeight_ValueChanged
        nudHeight.DecimalPlaces = m_Machine.HeightCharacteristics.iDecimalPlaces
        nudHeight.Minimum = m_Machine.HeightCharacteristics.decMinimum
        nudHeight.Maximum = m_Machine.HeightCharacteristics.decMaximum
        nudHeight.Increment = m_Machine.HeightCharacteristics.decIncrement
        If m_Code2DType = BLOCKTYPE.GRIDMATRIX(RENRENIAWritingMode.HumanReadable) Then
            nudHeight.Visible = False
        Else
            nudHeight.Visible = True
            ' Dimension index 0 is handled without parsing its text: height is simply the stored
            ' cell size.
            If (cmbDimensions.SelectedIndex = 0) Then
                nudHeight.Value = CDec(m_BlockParams("CELLSIZE"))
            Else
                ' Height is CELLSIZE times the number before "*". This slice stops one character
                ' before "*", so "12 * 12" gives "12", and a cell size of 0.5 gives a height of 6.
                nudHeight.Value = m_BlockParams("CELLSIZE") * cmbDimensions.Text.Substring(0, cmbDimensions.Text.IndexOf("*") - 1)
            End If
        End If
        AddHandler nudHeight.ValueChanged, AddressOf nudHeight_ValueChanged

        If m_BlockParams("ANGLEINTERPRETED") = "NO" Then
            RemoveHandler nudAngle.ValueChanged, AddressOf nudAngle_ValueChanged
            nudAngle.Value = m_BlockParams("ANGLE")
            AddHandler nudAngle.ValueChanged, AddressOf nudAngle_ValueChanged
            nudAngle.Visible = True
        Else
            nudAngle.Visible = False
        End If

        RemoveHandler nudCellSize.ValueChanged, AddressOf nudCellSize_ValueChanged
        nudCellSize.DecimalPlaces = m_Machine.HeightCharacteristics.iDecimalPlaces
        ' In mm the cell size minimum and step are 0.01; in any other unit they are 0.001.
        nudCellSize.Minimum = IIf(m_Machine.Units = "mm", 0.01, 0.001)
        nudCellSize.Increment = IIf(m_Machine.Units = "mm", 0.01, 0.001)
        If (m_Code2DType = BLOCKTYPE.GRIDMATRIX(RENRENIAWritingMode.HumanReadable)) Then
            ' 0.1968503937007874 equals 5 divided by 25.4, the non-mm counterpart of the 5 cap.
            nudCellSize.Maximum = IIf(m_Machine.Units = "mm", 5, 0.1968503937007874)
            nudCellSize.Enabled = True
            nudCellSize.Value = CDec(m_BlockParams("GMCELLSIZE"))
        Else
            If (cmbDimensions.SelectedIndex = 0) Then
                ' With dimension index 0 the cell size mirrors the height, so its cap is raised to
                ' 999 and the field is disabled.
                nudCellSize.Maximum = 999
                nudCellSize.Enabled = False
            Else
                nudCellSize.Maximum = IIf(m_Machine.Units = "mm", 5, 0.1968503937007874)
                nudCellSize.Enabled = True
            End If
            nudCellSize.Value = CDec(m_BlockParams("CELLSIZE"))
            ' iQR blocks hide the cell size field; only they show the square/rectangle choice
            ' below.
            nudCellSize.Visible = (m_Code2DType <> BLOCKTYPE.IQRCODE(RENRENIAWritingMode.HumanReadable))
        End If
        AddHandler nudCellSize.ValueChanged, AddressOf nudCellSize_ValueChanged

        RemoveHandler cmbSquareRectangle.SelectedIndexChanged, AddressOf cmbSquareRectangle_SelectedIndexChanged
        cmbSquareRectangle.Items.Clear()
        cmbSquareRectangle.Items.Add(Globalizer.GetString("Square"))
        cmbSquareRectangle.Items.Add(Globalizer.GetString("Rectangle"))
        cmbSquareRectangle.Visible = (m_Code2DType = BLOCKTYPE.IQRCODE(RENRENIAWritingMode.HumanReadable))
        ' QRSHAPE is used directly as the index, 0 for Square and 1 for Rectangle, matching the
        ' order of the two items added above.
        cmbSquareRectangle.SelectedIndex = m_BlockParams("QRSHAPE")
        AddHandler cmbSquareRectangle.SelectedIndexChanged, AddressOf cmbSquareRectangle_SelectedIndexChanged

        ' Runs last so its Enabled settings override those made above for the cell size.
        ManageOperatorAccess()

    End Sub

    ''' <summary>
    ''' Manage operator access
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ManageOperatorAccess()

        txtLabel.Enabled = m_ApplicationParameters.AdminMode
        cmbDimensions.Enabled = m_ApplicationParameters.AdminMode
        ' Cell size stays locked for dimension index 0 unless the block is GridMatrix, matching
        ' the disabled state set in LoadData and cmbDimensions_SelectedIndexChanged.
        nudCellSize.Enabled = (m_ApplicationParameters.AdminMode AndAlso (cmbDimensions.SelectedIndex <> 0 OrElse m_Code2DType = BLOCKTYPE.GRIDMATRIX(RENRENIAWritingMode.HumanReadable)))
        cmbSquareRectangle.Enabled = m_ApplicationParameters.AdminMode

        If Not m_ApplicationParameters.AdminMode Then

            ' With ApplyOnFirstBlockOnly, operators get the granted fields only when iBlockIndex
            ' is 0; on any other block those six controls stay disabled.
            If m_ApplicationParameters.OperatorAccess.ApplyOnFirstBlockOnly Then
                txtText.Enabled = ((iBlockIndex = 0) AndAlso m_ApplicationParameters.OperatorAccess.Text)
                ucComposed2DCodeText.Enabled = ((iBlockIndex = 0) AndAlso m_ApplicationParameters.OperatorAccess.Text)
                nudX.Enabled = ((iBlockIndex = 0) AndAlso m_ApplicationParameters.OperatorAccess.X)
                nudY.Enabled = ((iBlockIndex = 0) AndAlso m_ApplicationParameters.OperatorAccess.Y)
                nudHeight.Enabled = ((iBlockIndex = 0) AndAlso m_ApplicationParameters.OperatorAccess.Height)
                nudAngle.Enabled = ((iBlockIndex = 0) AndAlso m_ApplicationParameters.OperatorAccess.Angle)
            Else
                txtText.Enabled = m_ApplicationParameters.OperatorAccess.Text
                ucComposed2DCodeText.Enabled = m_ApplicationParameters.OperatorAccess.Text
                nudX.Enabled = m_ApplicationParameters.OperatorAccess.X
                nudY.Enabled = m_ApplicationParameters.OperatorAccess.Y
                nudHeight.Enabled = m_ApplicationParameters.OperatorAccess.Height
                nudAngle.Enabled = m_ApplicationParameters.OperatorAccess.Angle
            End If

        Else
            ' Admin mode unlocks every field regardless of OperatorAccess.
            txtText.Enabled = True
            ucComposed2DCodeText.Enabled = True
            nudX.Enabled = True
            nudY.Enabled = True
            nudHeight.Enabled = True
            nudAngle.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Return the label
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub txtLabel_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)

        RaisedParamChangedFromDerivedClass("LABEL", txtLabel.Text)

    End Sub

    ''' <summary>
    ''' Free text edition
    ''' </summary>
    Private Sub txtText_DoubleClick(sender As System.Object, e As System.EventArgs) Handles txtText.DoubleClick, ucComposed2DCodeText.DoubleClick

        ' Both the text box and the composed control call the same editor, so either display can
        ' be double-clicked.
        EditBlockText(txtText, ucComposed2DCodeText)

    End Sub


    Private Sub txtText_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtText.TextChanged
        ' While bBlockTextEdition is set, typed changes are ignored here and DataCollection is
        ' left as it is.
        If Not bBlockTextEdition Then
            ' The free text always replaces all items, leaving one FreeText entry.
            DataCollection.Clear()
            DataCollection.Add("FreeText" + vbLf + txtText.Text)

            ' The TEXT value repeats the single item with Chr(12) appended; typing "AB" sends
            ' "FreeText", vbLf, "AB", Chr(12).
            RaisedParamChangedFromDerivedClass("TEXT", "FreeText" + vbLf + txtText.Text + Chr(12))
        End If
    End Sub
    ''' <summary>
    ''' Return the X coordinate
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub nudX_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudX.ValueChanged
        ' No extra check is made here; the spinner's range, set from the machine in LoadData,
        ' already limits X.
        RaisedParamChangedFromDerivedClass("X", nudX.Value)
    End Sub

    ''' <summary>
    ''' Return the Y coordinate
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub nudY_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudY.ValueChanged

        RaisedParamChangedFromDerivedClass("Y", nudY.Value)

    End Sub

    ''' <summary>
    ''' Return the height of the barcodes
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub nudHeight_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudHeight.ValueChanged

        ' The cell size handler is detached so writing nudCellSize does not set nudHeight again
        ' and loop.
        RemoveHandler nudCellSize.ValueChanged, AddressOf nudCellSize_ValueChanged
        If (cmbDimensions.SelectedIndex = 0) Then
            nudCellSize.Value = nudHeight.Value
        Else
            ' Cell size is height divided by the number before "*". Here the slice ends at "*", so
            ' "10 * 10" gives "10 ", which CDbl reads as 10, and a height of 5 gives 0.5.
            nudCellSize.Value = nudHeight.Value / CDbl(cmbDimensions.Text.Substring(0, cmbDimensions.Text.IndexOf("*")))
        End If
        ' Only HEIGHT is reported as a parameter here; the new cell size goes out through
        ' RaisedCellSizeChangedFromDerivedClass instead.
        RaisedCellSizeChangedFromDerivedClass(nudCellSize.Value)
        AddHandler nudCellSize.ValueChanged, AddressOf nudCellSize_ValueChanged

        RaisedParamChangedFromDerivedClass("HEIGHT", nudHeight.Value)

    End Sub

    ''' <summary>
    ''' Return the orientation angle
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub nudAngle_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudAngle.ValueChanged

        RaisedParamChangedFromDerivedClass("ANGLE", nudAngle.Value)

    End Sub

    ''' <summary>
    ''' Return the dimensions of the barcodes
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmbDimensions_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbDimensions.SelectedIndexChanged

        ' For GridMatrix a dimension change does nothing, not even report DATAMATRIXDIMENSIONS.
        If m_Code2DType <> BLOCKTYPE.GRIDMATRIX(RENRENIAWritingMode.HumanReadable) Then
            RemoveHandler nudCellSize.ValueChanged, AddressOf nudCellSize_ValueChanged
            If cmbDimensions.SelectedIndex = 0 Then
                ' Maximum is raised to 999 before Value so a height above the usual cap can be
                ' copied into the cell size without an exception.
                nudCellSize.Maximum = 999
                nudCellSize.Value = nudHeight.Value
                nudCellSize.Enabled = False
            Else
                nudCellSize.Maximum = IIf(m_Machine.Units = "mm", 5, 0.1968503937007874)
                ' The height is kept and the cell size recomputed; height 6 with "12 * 12" gives
                ' 0.5.
                nudCellSize.Value = nudHeight.Value / CDbl(cmbDimensions.Text.Substring(0, cmbDimensions.Text.IndexOf("*")))
                nudCellSize.Enabled = True
            End If
            RaisedCellSizeChangedFromDerivedClass(nudCellSize.Value)
            AddHandler nudCellSize.ValueChanged, AddressOf nudCellSize_ValueChanged
            RaisedParamChangedFromDerivedClass("DATAMATRIXDIMENSIONS", cmbDimensions.SelectedIndex)
        End If

    End Sub

    ''' <summary>
    ''' Return the cell size of the barcode
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub nudCellSize_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudCellSize.ValueChanged

        RemoveHandler nudHeight.ValueChanged, AddressOf nudHeight_ValueChanged
        ' GridMatrix has no height link, so only GMCELLSIZE is reported and nudHeight is left
        ' untouched.
        If (m_Code2DType = BLOCKTYPE.GRIDMATRIX(RENRENIAWritingMode.HumanReadable)) Then
            RaisedParamChangedFromDerivedClass("GMCELLSIZE", nudCellSize.Value)
        Else
            ' Height is the cell size times the dimension number, so 0.5 with "12 * 12" gives 6;
            ' the height handler is detached above so this does not recompute the cell size.
            nudHeight.Value = nudCellSize.Value * CDbl(cmbDimensions.Text.Substring(0, cmbDimensions.Text.IndexOf("*")))
            RaisedParamChangedFromDerivedClass("CELLSIZE", nudCellSize.Value)
        End If
        AddHandler nudHeight.ValueChanged, AddressOf nudHeight_ValueChanged

    End Sub

    ''' <summary>
    ''' Return the type of QRCodes
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmbSquareRectangle_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSquareRectangle.SelectedIndexChanged

        ' The index is sent as it is, 0 for Square and 1 for Rectangle.
        RaisedParamChangedFromDerivedClass("QRSHAPE", cmbSquareRectangle.SelectedIndex)

    End Sub

End Class
