' A block control that shows one data row's label, text, X, Y and height and turns user edits into
' row changes through inherited helpers. The constructor only stores the row, machine, parameters
' and block count, and the Load event then runs LoadData to fill the controls from the row's
' columns. Change handlers are detached or not yet attached while LoadData fills the controls, so
' loading is not recorded as an edit. Text and X/Y are shown either in plain controls or, when the
' row holds composed content, in composed-text controls built with BlockTextToDataCollection.
' ManageAccess runs last to restrict fields outside admin mode.
Imports CommonStructure
Imports UCTranslation

Public Class CLinearBlock
    Inherits GenBlock

    '************************************************
    'CLinearBlock is user control derived by GenBlock 
    'it is general use control for Text, Push, Up 
    'movement
    '************************************************

#Region "Constructor, Load"
    ''' <summary>
    ''' The row must contain a BLOCKPOSITION column, read here and again in LoadData and
    ''' ManageAccess. dtFileCounters may be left as Nothing and is only stored.
    ''' </summary>
    Public Sub New(ByVal oUC As Uc, ByRef myrow As DataRow, ByVal iTotalNumberOfBlocks As Integer, ByVal ApplicationParam As ApplicationParameters, Optional ByRef dtFileCounters As DataTable = Nothing)

        MyBase.New(oUC, ApplicationParam)

        'Initialize the user control
        InitializeComponent()


        'Define the current line in DB
        'Set all the objects need to this aim
        m_UC = oUC
        m_Machine = m_UC.m_Machine
        m_ApplicationParameters = ApplicationParam
        m_row = myrow
        m_iTotalNumberOfBlocks = iTotalNumberOfBlocks
        ' BLOCKPOSITION is zero-based: LoadData shows it plus one, and ManageAccess treats 0 as
        ' the first block.
        m_iBlockPosition = m_row("BLOCKPOSITION")
        m_bDisposing = False
        Me.Font = New System.Drawing.Font("Arial", 8)
        m_dtFileCounters = dtFileCounters
    End Sub

    ''' <summary>
    ''' LoadData runs on Load rather than in the constructor, so the controls are filled once the
    ''' control loads.
    ''' </summary>
    Private Sub CLinearBlock_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Load the parameters to display text and values
        LoadData()
    End Sub

#End Region

    Public Overrides Sub LoadData()

        'Set general data
        RemoveHandler chkActive.CheckedChanged, AddressOf chkActive_CheckedChanged
        RemoveHandler txtLabel.TextChanged, AddressOf txtLabel_TextChanged
        ' Only the exact value "ON" counts as active, and any other STATE leaves the box
        ' unchecked.
        chkActive.Checked = (m_row("STATE") = "ON")
        Me.txtBlockPosition.BackColor = IIf(chkActive.Checked, clrBlockActivated, clrBlockDeactivated)
        ' + is evaluated before &, so a BLOCKPOSITION of 0 with 5 blocks shows "1/5".
        Me.txtBlockPosition.Text = m_row("BLOCKPOSITION") + 1 & "/" & m_iTotalNumberOfBlocks.ToString
        txtLabel.Text = m_row("LABEL")
        Me.pbPause.Visible = m_row("PAUSE") = Pause.PAUSE
        AddHandler chkActive.CheckedChanged, AddressOf chkActive_CheckedChanged
        AddHandler txtLabel.TextChanged, AddressOf txtLabel_TextChanged


        LoadBlockType()
        'Load the text 
        DataCollection = m_UC.BlockTextToDataCollection(m_row("TEXT"))
        ' With the older input mode, the plain textbox is used when NoCCUCodes reports no codes in
        ' the collection. Otherwise, and always in the new mode, the composed control is shown.
        If Not m_ApplicationParameters.NewBlockTextInput Then
            'Display the text inside a ucComposedText control
            ucComposedLinearText.SetCompo = DataCollection
            ucComposedLinearText.Left = txtText.Left
            ucComposedLinearText.Height = txtText.Height
            'If the block contains some multistring variable then display the text inside a ucComposed text that can display the variable text otherwise use a textbox
            If NoCCUCodes(DataCollection) Then
                'no block : one or more strings
                'display one textbox with all strings inside
                txtText.Visible = True
                ' Without this removal, the first append would fire txtText_TextChanged, which
                ' clears DataCollection while this loop is still reading it.
                RemoveHandler txtText.TextChanged, AddressOf txtText_TextChanged
                txtText.Text = ""
                For iFor = 1 To DataCollection.Count
                    ' Items are 1-based and each must contain a Chr(10); the part after it is
                    ' appended with no separator. For example, the items "FreeText"+Chr(10)+"AB"
                    ' and "FreeText"+Chr(10)+"C" give "ABC".
                    txtText.Text &= DataCollection(iFor).ToString.Split(Chr(10))(1)
                Next
                AddHandler txtText.TextChanged, AddressOf txtText_TextChanged

            Else 'blocks of strings 
                'display ucComposedText
                txtText.Visible = False
            End If
            ' Exactly one of the textbox and the composed control is visible in this mode.
            ucComposedLinearText.Visible = Not txtText.Visible
        Else
            txtText.Visible = False
            ucComposedLinearText.SetCompo = DataCollection
            ucComposedLinearText.Visible = True
        End If

        ''Coordinates
        'Define max length, decimal places, min & max values associated to X, Y, Z

        nupX.Tag = "X"
        ' Decimal places, range and step come from the machine's characteristics for each axis, so
        ' X, Y and height each follow their own limits.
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


        ''Display values associated to coordinates
        If m_row("XINTERPRETED") = "NO" Then
            UcComposedX.Visible = False
            GetValue(nupX)
        Else
            XDataCollection = m_UC.BlockTextToDataCollection(m_row("XCOMPOSED"))
            Me.UcComposedX.SetCompo = XDataCollection
            Me.UcComposedX.BringToFront()
            UcComposedX.Visible = True
        End If
        If m_row("YINTERPRETED") = "NO" Then
            UcComposedY.Visible = False
            GetValue(nupY)
        Else
            YDataCollection = m_UC.BlockTextToDataCollection(m_row("YCOMPOSED"))
            Me.UcComposedY.SetCompo = YDataCollection
            Me.UcComposedY.BringToFront()
            UcComposedY.Visible = True
        End If
        GetValue(nupHeight)

        'Detect modification of the values

        AddHandler nupX.ValueChanged, AddressOf nupValueChanged
        AddHandler nupY.ValueChanged, AddressOf nupValueChanged
        AddHandler nupHeight.ValueChanged, AddressOf nupValueChanged
        ' The control's width follows the right edge of nupHeight plus a 4-pixel margin, and the
        ' resulting height is kept in SmallHeight.
        Me.Width = nupHeight.Left + nupHeight.Width + 4
        SmallHeight = Me.Height
        'init tips associated to blockcontrol
        For Each c As Control In Me.Controls
            If (Not c.AccessibleName Is Nothing) Then
                HelpTips.SetToolTip(c, Globalizer.GetString(c.AccessibleName))
            End If
            If c.GetType.FullName = "BlocksUC5G.ComboBoxWithImage" Then
                DirectCast(c, ComboBoxWithImage).Tips = Globalizer.GetString(c.AccessibleName)
            End If
        Next
        ManageAccess(m_ApplicationParameters)
    End Sub



    Private Sub txtText_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtText.Click
        ' The block is selected first if needed, and focus is then set back on the textbox so
        ' input goes there.
        If Not Me.Selected Then GenBlock_Click(sender, e)
        txtText.Focus()
    End Sub


    Private Sub txtText_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtText.DoubleClick, ucComposedLinearText.DoubleClick
        ' A double-click on either the textbox or the composed control opens the same editor on
        ' DataCollection for the TEXT column.
        EditTextWithCCUCodes(txtText, ucComposedLinearText, DataCollection, "TEXT")

    End Sub

    Private Sub txtText_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtText.MouseDown
        If Not Me.Selected Then GenBlock_Click(sender, e)
        txtText.Focus()
    End Sub

    Private Sub txtText_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtText.TextChanged
        ' While bTextWithCCUCodesEdition is set, this handler is skipped. Otherwise typing "AB"
        ' leaves one item "FreeText"+Chr(10)+"AB" and sends the same text ending in Chr(12) for
        ' TEXT.
        If Not bTextWithCCUCodesEdition Then
            'remove previous value of free text
            ' The free text replaces all previous entries instead of being added to them.
            DataCollection.Clear()
            DataCollection.Add("FreeText" & Chr(10) & txtText.Text)
            PropertyValueChanged("TEXT", "FreeText" & Chr(10) & txtText.Text & Chr(12))
        End If
    End Sub
    Private Sub ucPreviewCCUCodes_GotFocus(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ucComposedLinearText.Click, UcComposedX.Click, UcComposedY.Click
        If Not Me.Selected Then GenBlock_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Clicking a numeric control selects the block, focuses the control and runs the same nupEnter
    ''' step as entering it by keyboard.
    ''' </summary>
    Private Sub nupX_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles nupX.Click
        If Not Me.Selected Then GenBlock_Click(sender, e)
        nupX.Focus()
        nupEnter(sender, e)
    End Sub

    Private Sub nupY_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles nupY.Click
        If Not Me.Selected Then GenBlock_Click(sender, e)
        nupY.Focus()
        nupEnter(sender, e)
    End Sub

    Private Sub nupHeight_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles nupHeight.Click
        If Not Me.Selected Then GenBlock_Click(sender, e)
        nupHeight.Focus()
        nupEnter(sender, e)
    End Sub

    Private Sub nup_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles nupX.Enter, nupY.Enter, nupHeight.Enter
        nupEnter(sender, e)
    End Sub

    ''' <summary>
    ''' Admin mode leaves every field as it is. This reads m_ApplicationParameters rather than the
    ''' ApplicationParam argument.
    ''' </summary>
    Public Overrides Sub ManageAccess(ByVal ApplicationParam As ApplicationParameters)
        If Not Me.m_ApplicationParameters.AdminMode Then
            'always disable some fields for operator
            Me.chkActive.Enabled = False
            Me.txtLabel.Enabled = False
            Me.cmbBlockType.Enabled = False
            ' With ApplyOnFirstBlockOnly, a field is enabled only on the block at position 0 and
            ' only if its OperatorAccess flag is set. For example, with Text allowed, the block at
            ' position 2 still has its text disabled.
            If Me.m_ApplicationParameters.OperatorAccess.ApplyOnFirstBlockOnly Then
                txtText.Enabled = Me.m_ApplicationParameters.OperatorAccess.Text AndAlso (Me.m_row("BLOCKPOSITION") = 0)
                ucComposedLinearText.Enabled = Me.m_ApplicationParameters.OperatorAccess.Text AndAlso (Me.m_row("BLOCKPOSITION") = 0)
                nupX.Enabled = Me.m_ApplicationParameters.OperatorAccess.X AndAlso (Me.m_row("BLOCKPOSITION") = 0)
                nupY.Enabled = Me.m_ApplicationParameters.OperatorAccess.Y AndAlso (Me.m_row("BLOCKPOSITION") = 0)
                nupHeight.Enabled = Me.m_ApplicationParameters.OperatorAccess.Height AndAlso (Me.m_row("BLOCKPOSITION") = 0)
            Else
                txtText.Enabled = m_ApplicationParameters.OperatorAccess.Text
                ucComposedLinearText.Enabled = m_ApplicationParameters.OperatorAccess.Text
                nupX.Enabled = m_ApplicationParameters.OperatorAccess.X
                nupY.Enabled = m_ApplicationParameters.OperatorAccess.Y
                nupHeight.Enabled = m_ApplicationParameters.OperatorAccess.Height
            End If
            ' Only the fields left enabled get the operator colour, which marks what an operator
            ' may change.
            If txtText.Enabled Then txtText.BackColor = clrAccessibleByOperator
            If ucComposedLinearText.Enabled Then ucComposedLinearText.BackColor = clrAccessibleByOperator
            If nupX.Enabled Then nupX.BackColor = clrAccessibleByOperator
            If nupY.Enabled Then nupY.BackColor = clrAccessibleByOperator
            If nupHeight.Enabled Then nupHeight.BackColor = clrAccessibleByOperator
        End If
    End Sub

    Private Sub CLinearBlock_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' The text fills the gap from 15 pixels past the block-type combo to 5 pixels before pctX,
        ' and the composed text takes the same width.
        txtText.Left = cmbBlockType.Left + cmbBlockType.Width + 15
        txtText.Width = pctX.Left - txtText.Left - 5
        ucComposedLinearText.Width = txtText.Width
    End Sub

    Private Sub UcComposedX_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UcComposedX.DoubleClick, nupX.DoubleClick
        ' While the numeric control is showing, double-clicks in its rightmost 16 pixels, where
        ' NumericUpDown draws its up/down buttons, are ignored.
        If Not UcComposedX.Visible AndAlso CType(e, MouseEventArgs).Location.X > nupX.Width - 16 Then Exit Sub
        EditXYZAngleWithCCUVariable(nupX, UcComposedX, XDataCollection, "XCOMPOSED")
        ' After editing, the first item's text after its first line feed is stored as the variable
        ' number; for example, an item "V"+vbLf+"7" stores "7". An emptied collection hides the
        ' composed control and leaves nupX showing.
        If XDataCollection.Count > 0 Then
            'Keep the interpreted variable number in database
            m_row("XVARIABLENUMBER") = XDataCollection(1).split(vbLf)(1)
        Else
            UcComposedX.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Same rule for Y: double-clicks on the spin buttons are ignored, YVARIABLENUMBER is taken
    ''' from the first item, and an empty collection hides UcComposedY.
    ''' </summary>
    Private Sub UcComposedY_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UcComposedY.DoubleClick, nupY.DoubleClick
        If Not UcComposedY.Visible AndAlso CType(e, MouseEventArgs).Location.X > nupY.Width - 16 Then Exit Sub
        EditXYZAngleWithCCUVariable(nupY, UcComposedY, YDataCollection, "YCOMPOSED")
        If YDataCollection.Count > 0 Then
            'Keep the interpreted variable number in database
            m_row("YVARIABLENUMBER") = YDataCollection(1).split(vbLf)(1)
        Else
            UcComposedY.Visible = False
        End If
    End Sub


End Class
