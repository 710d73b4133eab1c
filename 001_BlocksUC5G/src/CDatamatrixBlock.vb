' Shows and edits one 2D-code marking block, which may be Datamatrix, QR, micro QR, Grid Matrix or
' iQR, and is backed by a single DataRow. The constructor only stores the row, the machine and the
' parameters. The Load event calls LoadData, which detaches the change handlers, copies the row
' into the controls, fills the dimension list for the current code type and then reattaches the
' handlers. After that, user edits flow back through PropertyValueChanged, and the menu handlers
' switch the code type and refill the dimension list. Machine connection and options decide
' whether the block is marked available, and ManageAccess runs last to lock fields for non-admin
' users.
Option Explicit On
Option Infer Off
Imports CommonStructure


Public Class CDatamatrixBlock
    Inherits GenBlock

#Region "Fields"
    Private Enum Code2DType
        DATAMATRIX
        QRCODE
        MICROQRCODE
        GRIDMATRIX
        IQRCODE
    End Enum
#End Region

#Region "Methods"

    ''' <summary>
    ''' Only stores state here; every control is filled later by LoadData from the Load event.
    ''' Height is read after InitializeComponent, so SmallHeight holds the designer height.
    ''' </summary>
    Public Sub New(ByVal oUC As UCTranslation.Uc, ByRef myrow As DataRow, ByVal iTotalNumberOfBlocks As Integer, ByVal ApplicationParam As CommonStructure.ApplicationParameters, Optional ByRef dtFileCounters As DataTable = Nothing)
        MyBase.New(oUC, ApplicationParam)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        m_UC = oUC
        m_Machine = m_UC.m_Machine

        m_ApplicationParameters = ApplicationParam
        m_row = myrow

        m_iTotalNumberOfBlocks = iTotalNumberOfBlocks
        ' BLOCKPOSITION is zero-based, and ManageAccess compares it with 0 to find the first
        ' block.
        m_iBlockPosition = CType(m_row("BLOCKPOSITION"), Integer)
        m_bDisposing = False
        Font = New Font("Arial", 8)

        SmallHeight = Height
        m_dtFileCounters = dtFileCounters

    End Sub


    ''' <summary>
    ''' Load the data of the block
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub CDatamatrixBlock_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Every control value comes from m_row, so the row must be set before the control is
        ' shown.
        LoadData()


    End Sub

    Public Overrides Sub LoadData()
        ' These handlers are detached while the controls are filled, so loading does not push
        ' values back into the row. Removing them first also keeps a later call, such as the one
        ' from the UID wizard, from subscribing them twice.
        RemoveHandler nupX.ValueChanged, AddressOf nupValueChanged
        RemoveHandler nupY.ValueChanged, AddressOf nupValueChanged
        RemoveHandler nupHeight.ValueChanged, AddressOf nupValueChanged
        RemoveHandler chkActive.CheckedChanged, AddressOf chkActive_CheckedChanged
        RemoveHandler txtLabel.TextChanged, AddressOf txtLabel_TextChanged

        ' STATE is compared as text, and any value other than "ON" leaves the block unchecked.
        chkActive.Checked = (m_row("STATE") = "ON")
        txtBlockPosition.BackColor = CType(IIf(chkActive.Checked, clrBlockActivated, clrBlockDeactivated), System.Drawing.Color)
        ' Shown one-based over the total, so position 2 of 5 blocks reads "3/5".
        txtBlockPosition.Text = CStr(m_row("BLOCKPOSITION") + 1) & "/" & m_iTotalNumberOfBlocks.ToString
        txtLabel.Text = CStr(m_row("LABEL"))
        pbPause.Visible = (m_row("PAUSE") = PAUSE.PAUSE)

        AddHandler chkActive.CheckedChanged, AddressOf chkActive_CheckedChanged
        AddHandler txtLabel.TextChanged, AddressOf txtLabel_TextChanged

        LoadBlockType()

        ' Datamatrix Dimensions combobox 
        cmbDatamatrixDimensions.Items.Clear()
        cmbDatamatrixDimensions.BeginUpdate()
        ' Each code type gets its own dimension list. Grid Matrix and iQR get only "Auto", which
        ' is why index 0 is forced for them below.
        Select Case RowOfData("CODETYPE")
            Case CODETYPE.DATAMATRIX
                cmbCodeType.Image = mnuDatamatrix.Image
                cmbDatamatrixDimensions.Items.AddRange(m_UC.strDatamatrixDimensions)
            Case CODETYPE.QRCODE
                cmbCodeType.Image = mnuQRCode.Image
                cmbDatamatrixDimensions.Items.AddRange(m_UC.strQRCodeDimensions)
            Case CODETYPE.MQRCODE
                cmbCodeType.Image = mnuMicroQRCode.Image
                cmbDatamatrixDimensions.Items.AddRange(m_UC.strMQRCodeDimensions)
            Case CODETYPE.GRIDMATRIX
                cmbCodeType.Image = mnuGridMatrix.Image
                cmbDatamatrixDimensions.Items.Add("Auto")
            Case CODETYPE.IQRCODE
                cmbCodeType.Image = mnuiQRCode.Image
                cmbDatamatrixDimensions.Items.Add("Auto")
        End Select
        cmbDatamatrixDimensions.EndUpdate()

        ' Sizing the drop-down to the item count lets it open without a scroll bar.
        cmbDatamatrixDimensions.MaxDropDownItems = cmbDatamatrixDimensions.Items.Count

        ' Runs after the list is filled, so availability reflects the stored code type.
        Type2DCodeAvailable()

        ' Text box
        DataCollection = m_UC.BlockTextToDataCollection(CType(m_row("TEXT"), String))
        ' In the older input mode, the plain text box is used only when the collection holds no
        ' CCU codes, and the composed control is used otherwise. The newer mode always uses the
        ' composed control.
        If Not m_ApplicationParameters.NewBlockTextInput Then
            ucComposed2DCodeText.SetCompo = DataCollection
            ucComposed2DCodeText.Left = txtText.Left
            ucComposed2DCodeText.Height = txtText.Height
            If NoCCUCodes(DataCollection) Then
                txtText.Visible = True
                RemoveHandler txtText.TextChanged, AddressOf txtText_TextChanged
                txtText.Text = ""
                For i As Integer = 1 To DataCollection.Count
                    ' Each entry keeps its text after the first line feed, so an entry "FreeText"
                    ' & Chr(10) & "ABC" adds "ABC".
                    txtText.Text += DataCollection(i).ToString.Split(Chr(10))(1)
                Next
                AddHandler txtText.TextChanged, AddressOf txtText_TextChanged
            Else
                txtText.Visible = False
            End If
            ucComposed2DCodeText.Visible = Not txtText.Visible
        Else
            txtText.Visible = False
            ucComposed2DCodeText.SetCompo = DataCollection
            ucComposed2DCodeText.Visible = True
        End If

        ' Datamatrix dimensions
        RemoveHandler cmbDatamatrixDimensions.SelectedIndexChanged, AddressOf cmbDatamatrixDimensions_SelectedIndexChanged
        ' The stored index is used only for types with a real list. The others always select
        ' "Auto" at index 0.
        If Not RowOfData("CODETYPE") = CODETYPE.GRIDMATRIX AndAlso Not RowOfData("CODETYPE") = CODETYPE.IQRCODE Then
            ' DATAMATRIXDIMENSIONS holds the list index as text, as written by
            ' cmbDatamatrixDimensions_SelectedIndexChanged, and not the dimension string.
            cmbDatamatrixDimensions.SelectedIndex = Convert.ToInt32(m_row("DATAMATRIXDIMENSIONS"))
        Else
            cmbDatamatrixDimensions.SelectedIndex = 0
        End If

        AddHandler cmbDatamatrixDimensions.SelectedIndexChanged, AddressOf cmbDatamatrixDimensions_SelectedIndexChanged

        nupX.Tag = "X"
        nupX.DecimalPlaces = m_Machine.XCharacteristics.iDecimalPlaces
        nupX.Minimum = m_Machine.XCharacteristics.decMinimum
        nupX.Maximum = m_Machine.XCharacteristics.decMaximum
        nupX.Increment = m_Machine.XCharacteristics.decIncrement

        nupY.Tag = "Y"
        nupY.DecimalPlaces = m_Machine.YCharacteristics.iDecimalPlaces
        nupY.Minimum = m_Machine.YCharacteristics.decMinimum
        nupY.Maximum = m_Machine.YCharacteristics.decMaximum
        nupY.Increment = m_Machine.YCharacteristics.decIncrement

        nupHeight.Tag = "HEIGHT"
        nupHeight.DecimalPlaces = m_Machine.HeightCharacteristics.iDecimalPlaces
        nupHeight.Minimum = m_Machine.HeightCharacteristics.decMinimum
        nupHeight.Maximum = m_Machine.HeightCharacteristics.decMaximum
        nupHeight.Increment = m_Machine.HeightCharacteristics.decIncrement
        ' Grid Matrix has no height or cell-size field.
        nupHeight.Visible = Not RowOfData("CODETYPE") = CODETYPE.GRIDMATRIX

        ' When X is not interpreted, the number box shows the row value. Otherwise the composed
        ' control, which is built from XCOMPOSED, covers it.
        If m_row("XINTERPRETED") = "NO" Then
            UcComposedX.Visible = False
            GetValue(nupX)
        Else
            XDataCollection = m_UC.BlockTextToDataCollection(CType(m_row("XCOMPOSED"), String))
            UcComposedX.SetCompo = XDataCollection
            UcComposedX.BringToFront()
            UcComposedX.Visible = True
        End If


        If m_row("YINTERPRETED") = "NO" Then
            UcComposedY.Visible = False
            GetValue(nupY)
        Else
            YDataCollection = m_UC.BlockTextToDataCollection(CType(m_row("YCOMPOSED"), String))
            UcComposedY.SetCompo = YDataCollection
            UcComposedY.BringToFront()
            UcComposedY.Visible = True
        End If

        ' CELLSIZE is kept per cell, while nupHeight shows a total height. For a fixed dimension,
        ' the height is the cell size times the module count read from the dimension text.
        If Not IsDBNull(m_row("CELLSIZE")) Then
            If cmbDatamatrixDimensions.SelectedIndex <> 0 Then 'Fixed
                ' The module count is the text before "*". For example, CELLSIZE 0.5 with "24*24"
                ' gives 12, and the minimum is shown instead if 12 is below it. This branch leaves
                ' the row unchanged.
                If Convert.ToDecimal(m_row("CELLSIZE") * CInt(cmbDatamatrixDimensions.Text.Substring(0, cmbDatamatrixDimensions.Text.IndexOf("*")))) < m_Machine.HeightCharacteristics.decMinimum Then
                    nupHeight.Value = m_Machine.HeightCharacteristics.decMinimum
                Else
                    If Convert.ToDecimal(m_row("CELLSIZE") * CInt(cmbDatamatrixDimensions.Text.Substring(0, cmbDatamatrixDimensions.Text.IndexOf("*")))) > nupHeight.Maximum Then
                        ' When cell size times module count exceeds the height maximum, the stored
                        ' CELLSIZE is recomputed from the height maximum, so loading can
                        ' change the row itself.
                        m_row("CELLSIZE") = nupHeight.Maximum / CInt(cmbDatamatrixDimensions.Text.Substring(0, cmbDatamatrixDimensions.Text.IndexOf("*")))
                    End If
                    ' After any recomputation above, the product equals the maximum. Math.Min
                    ' still keeps the value inside the control's range.
                    nupHeight.Value = Math.Min(Convert.ToDecimal(m_row("CELLSIZE") * CInt(cmbDatamatrixDimensions.Text.Substring(0, cmbDatamatrixDimensions.Text.IndexOf("*")))), nupHeight.Maximum)
                End If
            Else
                ' With "Auto", CELLSIZE is shown directly as the height. Grid Matrix, whose height
                ' box is hidden, gets its minimum.
                If Not RowOfData("CODETYPE") = CODETYPE.GRIDMATRIX Then
                    nupHeight.Value = Convert.ToDecimal(m_row("CELLSIZE")) 'Auto
                Else
                    nupHeight.Value = nupHeight.Minimum
                End If
            End If
        Else  'Set default cell size
            ' The default is 2.5 mm, and in other units it is the same length divided by 25.4.
            nupHeight.Value = IIf(m_Machine.Units = "mm", 2.5, 0.0984251968503937)
        End If

        ' The value handlers are attached only after all the values are set, so none of the
        ' assignments above reach PropertyValueChanged.
        AddHandler nupX.ValueChanged, AddressOf nupValueChanged
        AddHandler nupY.ValueChanged, AddressOf nupValueChanged
        AddHandler nupHeight.ValueChanged, AddressOf nupValueChanged
        ' The block ends 4 pixels past the height box.
        Width = nupHeight.Left + nupHeight.Width + 4
        cmbCodeType.Left = cmbBlockType.Left + cmbBlockType.Width + 15

        btnUID.Width = 50
        ' The UID button sits over the right 50 pixels of the text box, at the same top and
        ' height.
        btnUID.Left = txtText.Left + txtText.Width - btnUID.Width
        btnUID.Top = txtText.Top
        btnUID.Height = txtText.Height
        btnUID.Image = Nothing
        btnUID.Text = "UID"
        btnUID.BackColor = m_ApplicationParameters.SecondaryColor
        btnUID.ForeColor = Color.Black
        btnUID.Font = New Font("Arial", 12)
        btnUID.BringToFront()
        btnUID.AccessibleName = "UIDWizard"
        ' The UID wizard is offered only for Datamatrix.
        btnUID.Visible = (RowOfData("CODETYPE") = CODETYPE.DATAMATRIX)

        Dim MyControl As Control
        ' Each control with an AccessibleName gets a localized tooltip. Image combo boxes also get
        ' the same text through their own Tips property.
        For Each MyControl In Controls
            If Not IsNothing(MyControl.AccessibleName) Then
                HelpTips.SetToolTip(MyControl, Globalizer.GetString(MyControl.AccessibleName))
            End If
            If MyControl.GetType.FullName = "BlocksUC5G.ComboBoxWithImage" Then
                DirectCast(MyControl, ComboBoxWithImage).Tips = Globalizer.GetString(MyControl.AccessibleName)
            End If
        Next
        ' When a machine is connected but is not bUC8, each code family needs its matching option.
        ' Otherwise the block is marked unavailable.
        If m_UC.m_Machine.Connected Then
            Select Case RowOfData("CODETYPE")
                Case BLOCKTYPE.DATAMATRIX(RENRENIAWritingMode.Compact), BLOCKTYPE.DATAMATRIX
                    If Not m_UC.m_Machine.bUC8 AndAlso Not m_UC.m_Machine.AvailableOptions.Datamatrix Then
                        SetBlockNotAvalaible()
                    End If
                Case BLOCKTYPE.QRCODE(RENRENIAWritingMode.Compact), BLOCKTYPE.QRCODE, BLOCKTYPE.MQRCODE, BLOCKTYPE.MQRCODE(RENRENIAWritingMode.Compact)
                    If Not m_UC.m_Machine.bUC8 AndAlso Not m_UC.m_Machine.AvailableOptions.QRCode Then
                        SetBlockNotAvalaible()
                    End If
                Case BLOCKTYPE.GRIDMATRIX, BLOCKTYPE.GRIDMATRIX(RENRENIAWritingMode.Compact)
                    If Not m_UC.m_Machine.bUC8 AndAlso Not m_UC.m_Machine.AvailableOptions.GridMatrix Then
                        SetBlockNotAvalaible()
                    End If
            End Select
        End If
        ' Called last so the access rules override the enabled states set while loading.
        ManageAccess(m_ApplicationParameters)
    End Sub

    ''' <summary>
    ''' Admins keep every field. For other users, the structural fields are always locked, and the
    ''' text, X, Y and height follow the OperatorAccess flags.
    ''' </summary>
    Public Overrides Sub ManageAccess(ByVal ApplicationParam As CommonStructure.ApplicationParameters)
        If Not m_ApplicationParameters.AdminMode Then
            chkActive.Enabled = False
            txtLabel.Enabled = False
            cmbBlockType.Enabled = False
            cmbDatamatrixDimensions.Enabled = False
            btnUID.Enabled = False
            ' With ApplyOnFirstBlockOnly, operator fields open only on the block at position 0,
            ' and they stay disabled on every other block.
            If m_ApplicationParameters.OperatorAccess.ApplyOnFirstBlockOnly Then
                txtText.Enabled = (m_ApplicationParameters.OperatorAccess.Text AndAlso (m_row("BLOCKPOSITION") = 0))
                ucComposed2DCodeText.Enabled = (m_ApplicationParameters.OperatorAccess.Text AndAlso (m_row("BLOCKPOSITION") = 0))
                nupX.Enabled = (m_ApplicationParameters.OperatorAccess.X AndAlso (m_row("BLOCKPOSITION") = 0))
                nupY.Enabled = (m_ApplicationParameters.OperatorAccess.Y AndAlso (m_row("BLOCKPOSITION") = 0))
                nupHeight.Enabled = (m_ApplicationParameters.OperatorAccess.Height AndAlso (m_row("BLOCKPOSITION") = 0))
            Else
                txtText.Enabled = m_ApplicationParameters.OperatorAccess.Text
                ucComposed2DCodeText.Enabled = m_ApplicationParameters.OperatorAccess.Text
                nupX.Enabled = m_ApplicationParameters.OperatorAccess.X
                nupY.Enabled = m_ApplicationParameters.OperatorAccess.Y
                nupHeight.Enabled = m_ApplicationParameters.OperatorAccess.Height
            End If
            ' Only the fields left enabled get the operator colour, which marks what the operator
            ' may change.
            If txtText.Enabled Then txtText.BackColor = clrAccessibleByOperator
            If ucComposed2DCodeText.Enabled Then ucComposed2DCodeText.BackColor = clrAccessibleByOperator
            If nupX.Enabled Then nupX.BackColor = clrAccessibleByOperator
            If nupY.Enabled Then nupY.BackColor = clrAccessibleByOperator
            If nupHeight.Enabled Then nupHeight.BackColor = clrAccessibleByOperator
        End If
    End Sub


    Private Sub txtText_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtText.Click
        ' The first click selects the block through GenBlock_Click, and focus then returns to the
        ' text box.
        If Not Selected Then GenBlock_Click(sender, e)
        txtText.Focus()
    End Sub

    Private Sub txtText_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtText.DoubleClick, ucComposed2DCodeText.DoubleClick
        ' The plain box and the composed control share one editor, which writes to the TEXT column
        ' and to DataCollection.
        EditTextWithCCUCodes(txtText, ucComposed2DCodeText, DataCollection, "TEXT")
    End Sub

    Private Sub txtText_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtText.MouseDown
        If Not Selected Then GenBlock_Click(sender, e)
        txtText.Focus()
    End Sub

    Private Sub txtText_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtText.TextChanged
        If Not bTextWithCCUCodesEdition Then
            DataCollection.Clear()
            ' All entries are replaced by a single FreeText entry. The stored TEXT ends with
            ' Chr(12), while the collection entry does not. Nothing is pushed while
            ' bTextWithCCUCodesEdition is set.
            DataCollection.Add("FreeText" & Chr(10) & txtText.Text)
            PropertyValueChanged("TEXT", "FreeText" & Chr(10) & txtText.Text & Chr(12))
        End If
    End Sub

    Private Sub ucPreviewCCUCodes_GotFocus(ByVal sender As Object, ByVal e As MouseEventArgs) Handles ucComposed2DCodeText.Click, UcComposedX.Click, UcComposedY.Click
        If Not Selected Then GenBlock_Click(sender, e)
    End Sub

    ''' <summary>
    ''' nupEnter runs both on entry and on click, because a click on a field that already has focus
    ''' raises no Enter.
    ''' </summary>
    Private Sub nup_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles nupY.Enter, nupHeight.Enter, nupX.Enter
        nupEnter(sender, e)
    End Sub
    Private Sub nupX_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles nupX.Click, nupY.Click, nupHeight.Click
        If Not Selected Then GenBlock_Click(sender, e)
        ' sender is typed Object, so Focus is resolved at run time on the clicked number box.
        sender.Focus()
        nupEnter(sender, e)
    End Sub

    Private Sub cmb2DCodeType_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        If Not Selected Then GenBlock_Click(sender, e)
    End Sub

    Private Sub btnText_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If Not Selected Then GenBlock_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Image size selection
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmbDatamatrixDimensions_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cmbDatamatrixDimensions.MouseDown
        If Not Selected Then GenBlock_Click(sender, e)
    End Sub

    Private Sub cmbDatamatrixDimensions_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbDatamatrixDimensions.SelectedIndexChanged
        ' Fires when the list is refilled by Fill2DCodeDimensions or by the UID handler, so those
        ' paths also store the index.
        PropertyValueChanged("DATAMATRIXDIMENSIONS", cmbDatamatrixDimensions.SelectedIndex.ToString)
    End Sub


    Private Sub btnUID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUID.Click
        Dim frm As New Wizards.frmUIDWizard(m_UC, m_ApplicationParameters)
        ' After OK, TEXT is replaced by the wizard's string and the whole block is reloaded from
        ' the row.
        If frm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            m_row("TEXT") = frm.UIDString
            LoadData()
            ' LoadData has reattached the dimension handler by now, so forcing index 0 also stores
            ' "0" as DATAMATRIXDIMENSIONS.
            cmbDatamatrixDimensions.SelectedIndex = 0
        End If
        ' The parameters come back from the wizard whether it was confirmed or cancelled.
        m_ApplicationParameters = frm.ApplicationParams
        frm.Dispose()
    End Sub

    Private Sub mnuDatamatrix_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDatamatrix.Click
        cmbCodeType.Image = mnuDatamatrix.Image
        ' CODETYPE is stored before the list is refilled. Selecting index 1 then stores
        ' DATAMATRIXDIMENSIONS as "1" through the selection handler.
        PropertyValueChanged("CODETYPE", CODETYPE.DATAMATRIX) 'All datamatrix
        Fill2DCodeDimensions(m_UC.strDatamatrixDimensions, 1)
        btnUID.Visible = True
        nupHeight.Visible = True
        Type2DCodeAvailable()
    End Sub

    Private Sub mnuQRCode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuQRCode.Click
        cmbCodeType.Image = mnuQRCode.Image
        PropertyValueChanged("CODETYPE", CODETYPE.QRCODE)
        Fill2DCodeDimensions(m_UC.strQRCodeDimensions, 1)
        btnUID.Visible = False
        nupHeight.Visible = True
        Type2DCodeAvailable()
    End Sub
    Private Sub mnuMicroQRCode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMicroQRCode.Click
        cmbCodeType.Image = mnuMicroQRCode.Image
        PropertyValueChanged("CODETYPE", CODETYPE.MQRCODE)
        ' Micro QR starts at index 0 of its own list, while Datamatrix and QR start at index 1.
        Fill2DCodeDimensions(m_UC.strMQRCodeDimensions, 0)
        btnUID.Visible = False
        nupHeight.Visible = True
        Type2DCodeAvailable()
    End Sub

    Private Sub mnuiQRCode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuiQRCode.Click
        cmbCodeType.Image = mnuiQRCode.Image
        PropertyValueChanged("CODETYPE", CODETYPE.IQRCODE)
        ' iQR and Grid Matrix get a one-item "Auto" list, so index 0 is the only valid choice.
        Fill2DCodeDimensions({"Auto"}, 0)
        btnUID.Visible = False
        nupHeight.Visible = True
        Type2DCodeAvailable()
    End Sub
    Private Sub mnuGridMatrix_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuGridMatrix.Click
        cmbCodeType.Image = mnuGridMatrix.Image
        PropertyValueChanged("CODETYPE", CODETYPE.GRIDMATRIX)
        Fill2DCodeDimensions({"Auto"}, 0)
        btnUID.Visible = False
        ' Grid Matrix hides the height box, as in LoadData.
        nupHeight.Visible = False
        Type2DCodeAvailable()
    End Sub

    Private Sub Type2DCodeAvailable()
        ' Acts only on a connected bUC8 machine, where iQR and Grid Matrix are marked unavailable
        ' and every other type is marked available. When the machine is not connected or is not
        ' bUC8, the availability is left as it was.
        If m_UC.m_Machine.Connected AndAlso m_UC.m_Machine.bUC8 Then

            If RowOfData("CODETYPE") = CODETYPE.IQRCODE OrElse RowOfData("CODETYPE") = CODETYPE.GRIDMATRIX Then
                SetBlockNotAvalaible()
            Else
                SetBlockAvalaible()
            End If

        End If
    End Sub

    ''' <summary>
    ''' iSelectedIndex must lie inside strDimensions. It is set inside the update block, and the
    ''' selection handler stores it.
    ''' </summary>
    Private Sub Fill2DCodeDimensions(ByVal strDimensions As String(), ByVal iSelectedIndex As Integer)
        cmbDatamatrixDimensions.Items.Clear()
        cmbDatamatrixDimensions.BeginUpdate()
        cmbDatamatrixDimensions.Items.AddRange(strDimensions)
        cmbDatamatrixDimensions.SelectedIndex = iSelectedIndex
        cmbDatamatrixDimensions.EndUpdate()
        cmbDatamatrixDimensions.MaxDropDownItems = cmbDatamatrixDimensions.Items.Count
    End Sub
    ''' <summary>
    ''' The text area fills the gap between the code type combo and pctX, leaving 15 pixels on the
    ''' left and 5 on the right. The composed control follows the text box, so the two always
    ''' overlap exactly.
    ''' </summary>
    Private Sub CDatamatrixBlock_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize
        txtText.Left = cmbCodeType.Left + cmbCodeType.Width + 15
        txtText.Width = pctX.Left - txtText.Left - 5
        ucComposed2DCodeText.Left = txtText.Left
        ucComposed2DCodeText.Width = txtText.Width
    End Sub

    Private Sub UcComposedX_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UcComposedX.DoubleClick, nupX.DoubleClick
        ' A double-click on the number box opens the variable editor only when it lands left of
        ' the last 16 pixels, so the up and down arrows still work. When the composed control is
        ' visible, the test stops before the cast.
        If UcComposedX.Visible OrElse DirectCast(e, MouseEventArgs).Location.X <= nupX.Width - 16 Then
            EditXYZAngleWithCCUVariable(nupX, UcComposedX, XDataCollection, "XCOMPOSED")
            If XDataCollection.Count > 0 Then
                ' The first entry's text after its first line feed is stored as the X variable
                ' number. An empty collection hides the composed control and shows the number box
                ' again.
                m_row("XVARIABLENUMBER") = XDataCollection.Item(1).split(vbLf)(1)
            Else
                UcComposedX.Visible = False
            End If
        End If
    End Sub

    Private Sub UcComposedY_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UcComposedY.DoubleClick, nupY.DoubleClick
        If UcComposedY.Visible OrElse DirectCast(e, MouseEventArgs).Location.X <= nupY.Width - 16 Then
            EditXYZAngleWithCCUVariable(nupY, UcComposedY, YDataCollection, "YCOMPOSED")
            If YDataCollection.Count > 0 Then
                ' Mirrors the X handler: YVARIABLENUMBER takes the text after the first line feed
                ' of the first entry, and an empty collection shows the Y number box again.
                m_row("YVARIABLENUMBER") = YDataCollection.Item(1).split(vbLf)(1)
            Else
                UcComposedY.Visible = False
            End If
        End If
    End Sub

#End Region


End Class
