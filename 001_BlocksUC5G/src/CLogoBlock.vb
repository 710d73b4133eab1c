' A block control that shows and edits a single logo-marking block held in a DataRow. The
' constructor stores the row, the machine and the parameters, and the form's Load event calls
' LoadData. LoadData fills the controls from the row with change handlers detached, sets the X, Y
' and Height spinners from the machine's axis characteristics, and swaps in composed-variable
' controls where the row marks a coordinate as interpreted. User edits go back through
' PropertyValueChanged or straight into m_row. ManageAccess later restricts which controls the
' operator may change.
Imports CommonStructure
Public Class CLogoBlock
    Inherits GenBlock
    ''' <summary>
    ''' The row must hold a BLOCKPOSITION value convertible to Integer, since the constructor reads
    ''' it at once; dtFileCounters may be Nothing.
    ''' </summary>
    Public Sub New(ByVal oUC As UCTranslation.Uc, ByRef myrow As DataRow, ByVal iTotalNumberOfBlocks As Integer,
                   ByVal ApplicationParam As ApplicationParameters, Optional ByRef dtFileCounters As DataTable = Nothing)

        MyBase.New(oUC, ApplicationParam)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        m_UC = oUC
        m_Machine = m_UC.m_Machine
        m_ApplicationParameters = ApplicationParam
        m_row = myrow
        m_iTotalNumberOfBlocks = iTotalNumberOfBlocks
        ' BLOCKPOSITION is zero-based: position 0 of 5 blocks is shown as "1/5" by LoadData.
        m_iBlockPosition = CInt(m_row("BLOCKPOSITION"))
        m_bDisposing = False
        Me.Font = New Global.System.Drawing.Font("Arial", 8!)
        m_dtFileCounters = dtFileCounters

    End Sub

    Private Sub CLogoBlock_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' LoadData runs on Load, so it relies on m_Machine and m_row having been set by the
        ' constructor.
        LoadData()
    End Sub

    Public Overrides Sub LoadData()
        ' Define the basic characteristics of any block
        ' position, dimension, number, to label, select check box, etc.
        ' and disable event handlers

        RemoveHandler chkActive.CheckedChanged, AddressOf chkActive_CheckedChanged
        ' Handlers are detached so that filling the controls from the row is not handled as a user
        ' edit.
        RemoveHandler txtLabel.TextChanged, AddressOf txtLabel_TextChanged

        ' Only the exact value "ON" checks the box; any other STATE leaves it unchecked.
        chkActive.Checked = (m_row("STATE") = "ON")
        txtBlockPosition.BackColor = CType(IIf(chkActive.Checked, clrBlockActivated, clrBlockDeactivated), System.Drawing.Color)
        txtBlockPosition.Text = CStr(m_row("BLOCKPOSITION") + 1) & "/" & m_iTotalNumberOfBlocks.ToString
        txtLabel.Text = CStr(m_row("LABEL"))
        ' The pause icon shows only when the PAUSE column equals the human-readable pause text.
        pbPause.Visible = (m_row("PAUSE") = PAUSE.PAUSE(RENRENIAWritingMode.HumanReadable))

        AddHandler chkActive.CheckedChanged, AddressOf chkActive_CheckedChanged
        AddHandler txtLabel.TextChanged, AddressOf txtLabel_TextChanged

        LoadBlockType()

        ' Precision, range and step come from the machine's X axis and are set before GetValue
        ' loads the row value.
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


        ' XINTERPRETED "NO" means a plain number in the spinner; any other value parses XCOMPOSED
        ' into XDataCollection and shows the composed control in front of nupX.
        If m_row("XINTERPRETED") = "NO" Then
            UcComposedX.Visible = False
            GetValue(nupX)
        Else
            XDataCollection = m_UC.BlockTextToDataCollection(CStr(m_row("XCOMPOSED")))
            UcComposedX.SetCompo = XDataCollection
            UcComposedX.BringToFront()
            UcComposedX.Visible = True
        End If

        If m_row("YINTERPRETED") = "NO" Then
            UcComposedY.Visible = False
            GetValue(nupY)
        Else
            YDataCollection = m_UC.BlockTextToDataCollection(CStr(m_row("YCOMPOSED")))
            UcComposedY.SetCompo = YDataCollection
            UcComposedY.BringToFront()
            UcComposedY.Visible = True
        End If

        ' Height has no composed alternative and always loads as a plain number.
        GetValue(nupHeight)

        ' ValueChanged is attached only after the initial values are loaded, so loading does not
        ' raise nupValueChanged.
        AddHandler nupX.ValueChanged, AddressOf nupValueChanged
        AddHandler nupY.ValueChanged, AddressOf nupValueChanged
        AddHandler nupHeight.ValueChanged, AddressOf nupValueChanged

        Me.Width = nupHeight.Left + nupHeight.Width + 4

        Dim ctrl As Control

        ' Tooltips come from each control's AccessibleName, passed through Globalizer.
        For Each ctrl In Me.Controls
            If Not (ctrl.AccessibleName Is Nothing) Then
                HelpTips.SetToolTip(ctrl, Globalizer.GetString(ctrl.AccessibleName))
            End If
            ' if ComboBoxWithImage, Manage tips appropriatelly
            If ctrl.GetType.FullName = "BlocksUC5G.ComboBoxWithImage" Then
                CType(ctrl, ComboBoxWithImage).Tips = Globalizer.GetString(ctrl.AccessibleName)
            End If
        Next

        RemoveHandler cmbFigureType.SelectedIndexChanged, AddressOf cmbFigureType_SelectedIndexChanged

        ' The item order Logo, Circle, Line must match the indexes 0, 1, 2 in
        ' cmbFigureType_SelectedIndexChanged.
        cmbFigureType.Items.Add(Resources.GetString("Logo"))
        cmbFigureType.Items.Add(Resources.GetString("Circle"))
        cmbFigureType.Items.Add(Resources.GetString("Line"))

        cmbFigureType.SelectedIndex = 0

        LoadLogoParameters()

        AddHandler cmbFigureType.SelectedIndexChanged, AddressOf cmbFigureType_SelectedIndexChanged


        ' The figure combo is placed 15 pixels right of the block type combo, and the width is
        ' recomputed afterwards.
        cmbFigureType.Left = cmbBlockType.Left + cmbBlockType.Width + 15
        Me.Width = nupHeight.Left + nupHeight.Width + 4
        ' SmallHeight records the control height once layout is complete.
        SmallHeight = Me.Height
    End Sub

    ''' <summary>
    ''' Entries are built as "number:name" from the parallel arrays Logos.Number and Logos.Name, so
    ''' Name needs at least as many entries as Number.
    ''' </summary>
    Protected Sub LoadLogoParameters()
        ' Manage the Logo Number combox box.
        ' Selects the index of the Logo combo box that corresponds
        ' to the current block structure
        ' Selects 0 if Logo number not defined
        Dim strOneLogoNumber() As String, iLen, iMaxLen, iIndex, i As Integer
        ' The raw stored value is kept for the disconnected check at the end.
        Dim oStoredLogo As Object = m_row("LOGO")

        If Not (m_UC.m_Machine.Logos.Number Is Nothing) Then
            ReDim strOneLogoNumber(m_UC.m_Machine.Logos.Number.GetUpperBound(0))

            For i = 0 To m_UC.m_Machine.Logos.Number.GetUpperBound(0)
                strOneLogoNumber(i) = m_UC.m_Machine.Logos.Number(i).Trim & ":" & m_UC.m_Machine.Logos.Name(i).Trim
            Next

            ' MaxDropDownItems accepts only 1 to 100, so an empty Number counts as 1. Adding one
            ' more entry at the step below must not pass 100.
            cmbLogo.MaxDropDownItems = Math.Max(m_UC.m_Machine.Logos.Number.Length, 1)

            iMaxLen = 0
            For i = 0 To strOneLogoNumber.GetUpperBound(0)
                iLen = strOneLogoNumber(i).Length
                If iLen > iMaxLen Then iMaxLen = iLen
            Next

            cmbLogo.BeginUpdate()
            cmbLogo.Items.AddRange(strOneLogoNumber)
            cmbLogo.EndUpdate()

            ' A match selects that position; for example Number {"1","2","5"} with LOGO "5"
            ' selects index 2. A match at 0 and no match (-1) both end with index 0 selected.
            iIndex = Array.IndexOf(m_UC.m_Machine.Logos.Number, m_row("LOGO"))

            If iIndex > 0 Then
                cmbLogo.SelectedIndex = iIndex
            ElseIf cmbLogo.Items.Count > 0 Then
                cmbLogo.SelectedIndex = 0
            End If

        End If

        ' LOGONAMEOPENABLED "YES" colors the combo as operator-accessible.
        If m_row("LOGONAMEOPENABLED") = "YES" Then
            cmbLogo.BackColor = modCommon.clrAccessibleByOperator
        End If

        ' Not Connected and invalid logo
        If Not m_Machine.Connected Then
            ' While disconnected, a stored logo above 100 gets its own "number:" entry, which is
            ' then selected, and the drop-down grows by one so the entry stays visible.
            If CInt(oStoredLogo) > 100 Then
                ' Not found => add an empty name item in list to allow the user to show the invalid logo value
                cmbLogo.Items.Add(oStoredLogo & ":")
                cmbLogo.MaxDropDownItems += 1
                cmbLogo.SelectedIndex = cmbLogo.Items.Count - 1
            End If
        End If
    End Sub


    ''' <summary>
    ''' The logo number is the text before the colon, so "5:Star" sends "5". The Handles clause
    ''' stays attached, so the selections made in LoadLogoParameters also call PropertyValueChanged.
    ''' </summary>
    Private Sub cmbLogo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbLogo.SelectedIndexChanged
        Dim strTexts() As String
        strTexts = Convert.ToString(sender.text).Split(New Char() {CChar(":")})
        PropertyValueChanged("LOGO", strTexts(0))
    End Sub

    ''' <summary>
    ''' Maps the selected index to the uppercase figure name; any other index, such as -1, sends an
    ''' empty string.
    ''' </summary>
    Private Sub cmbFigureType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbFigureType.SelectedIndexChanged
        ' Save block Level parameters according to combo box texts
        Dim strFigureType As String = ""

        Select Case cmbFigureType.SelectedIndex
            Case 0
                strFigureType = "LOGO"
            Case 1
                strFigureType = "CIRCLE"
            Case 2
                strFigureType = "LINE"
        End Select

        PropertyValueChanged("FIGURETYPE", strFigureType)
        FigureTypeChanged()

    End Sub

    ''' <summary>
    ''' Clicking or entering any coordinate control first selects the block if it is not selected,
    ''' then focuses the sender and runs nupEnter.
    ''' </summary>
    Private Sub nupX_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles nupX.Click, nupX.Enter, nupY.Click, nupY.Enter, nupHeight.Click, nupHeight.Enter, UcComposedX.Click, UcComposedY.Click
        If Not Me.Selected Then
            GenBlock_Click(sender, e)
        End If
        sender.Focus()
        nupEnter(sender, e)
    End Sub

    Private Sub cmbFigureType_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbFigureType.Click
        If Not Me.Selected Then
            GenBlock_Click(sender, e)
        End If
    End Sub
    Private Sub cmbLogo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbLogo.Click
        If Not Me.Selected Then
            GenBlock_Click(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' In admin mode, Ctrl+Alt+O toggles XOPENABLED. Only "NO" becomes "YES"; any other value
    ''' becomes "NO", and the back color follows the new value.
    ''' </summary>
    Private Sub nupX_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles nupX.KeyDown
        If m_ApplicationParameters.AdminMode Then
            If e.Control AndAlso e.Alt AndAlso e.KeyCode = Keys.O Then
                If m_row("XOPENABLED") = "NO" Then
                    PropertyValueChanged("XOPENABLED", "YES")
                    nupX.BackColor = modCommon.clrAccessibleByOperator
                Else
                    PropertyValueChanged("XOPENABLED", "NO")
                    nupX.BackColor = Color.White
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' This is the same Ctrl+Alt+O toggle, applied to YOPENABLED and nupY.
    ''' </summary>
    Private Sub nupY_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles nupY.KeyDown
        If m_ApplicationParameters.AdminMode Then
            If e.Control AndAlso e.Alt AndAlso e.KeyCode = Keys.O Then
                If m_row("YOPENABLED") = "NO" Then
                    PropertyValueChanged("YOPENABLED", "YES")
                    nupY.BackColor = modCommon.clrAccessibleByOperator
                Else
                    PropertyValueChanged("YOPENABLED", "NO")
                    nupY.BackColor = Color.White
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Label, state, block type, logo and figure type are always disabled. The coordinate spinners
    ''' follow OperatorAccess, and when ApplyOnFirstBlockOnly is set that applies only to the block
    ''' at position 0. The back color changes only for spinners left enabled.
    ''' </summary>
    Public Overrides Sub ManageAccess(ByVal ApplicationParam As ApplicationParameters)
        chkActive.Enabled = False
        txtLabel.Enabled = False
        cmbBlockType.Enabled = False
        cmbLogo.Enabled = False
        cmbFigureType.Enabled = False

        If ApplicationParam.OperatorAccess.ApplyOnFirstBlockOnly Then
            If m_row("BLOCKPOSITION") = 0 Then
                nupX.Enabled = ApplicationParam.OperatorAccess.X
                nupY.Enabled = ApplicationParam.OperatorAccess.Y
                nupHeight.Enabled = ApplicationParam.OperatorAccess.Height

                If nupX.Enabled Then nupX.BackColor = modCommon.clrAccessibleByOperator
                If nupY.Enabled Then nupY.BackColor = modCommon.clrAccessibleByOperator
                If nupHeight.Enabled Then nupHeight.BackColor = modCommon.clrAccessibleByOperator
            Else
                nupX.Enabled = False
                nupY.Enabled = False
                nupHeight.Enabled = False
            End If
        Else
            nupX.Enabled = ApplicationParam.OperatorAccess.X
            nupY.Enabled = ApplicationParam.OperatorAccess.Y
            nupHeight.Enabled = ApplicationParam.OperatorAccess.Height

            If nupX.Enabled Then nupX.BackColor = modCommon.clrAccessibleByOperator
            If nupY.Enabled Then nupY.BackColor = modCommon.clrAccessibleByOperator
            If nupHeight.Enabled Then nupHeight.BackColor = modCommon.clrAccessibleByOperator
        End If

    End Sub

    ''' <summary>
    ''' While the composed control is hidden, a double-click in the rightmost 16 pixels of nupX is
    ''' ignored. The cast assumes the event carries mouse arguments.
    ''' </summary>
    Private Sub UcComposedX_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles UcComposedX.DoubleClick, nupX.DoubleClick

        If Not UcComposedX.Visible AndAlso CType(e, System.Windows.Forms.MouseEventArgs).Location.X > nupX.Width - 16 Then
            Return
        End If

        EditXYZAngleWithCCUVariable(nupX, UcComposedX, XDataCollection, "XCOMPOSED")

        If XDataCollection.Count > 0 Then
            ' The variable number is the second vbLf-separated field of the collection's first
            ' item; "A" & vbLf & "12" gives "12". An empty collection instead hides the composed
            ' control.
            m_row("XVARIABLENUMBER") = XDataCollection(1).split(vbLf)(1)
        Else
            UcComposedX.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' This is the same handling as for X, applied to the Y spinner, YDataCollection and
    ''' YVARIABLENUMBER.
    ''' </summary>
    Private Sub UcComposedY_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles UcComposedY.DoubleClick, nupY.DoubleClick

        If Not UcComposedY.Visible AndAlso CType(e, System.Windows.Forms.MouseEventArgs).Location.X > nupY.Width - 16 Then
            Return
        End If

        EditXYZAngleWithCCUVariable(nupY, UcComposedY, YDataCollection, "YCOMPOSED")

        If YDataCollection.Count > 0 Then
            m_row("YVARIABLENUMBER") = YDataCollection(1).split(vbLf)(1)
        Else
            UcComposedY.Visible = False
        End If

    End Sub

End Class
