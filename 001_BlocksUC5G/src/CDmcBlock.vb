' A Windows Forms block control edits one DataTable row (state, label, pause, text, X, Y and
' height) and inherits its selection and change reporting from GenBlock. The constructor stores
' the row, machine and parameters, and the Load event then calls LoadData to fill the controls.
' LoadData detaches each change handler while it writes row values, then reattaches it, so only
' user edits reach PropertyValueChanged. The text is shown either in a plain text box or in
' ucComposedDMCText, depending on NewBlockTextInput and on whether the data holds CCU codes.
' ManageAccess restricts which fields an operator may edit.
Imports CommonStructure
Imports UCTranslation
Imports NorteDor
Public Class CDmcBlock
    Inherits GenBlock

    ''' <summary>
    ''' The row must hold a BLOCKPOSITION column, since its value is read once here and cached in
    ''' m_iBlockPosition; dtFileCounters is only stored.
    ''' </summary>
    Public Sub New(ByVal oUC As Uc, ByRef myrow As DataRow, ByVal iTotalNumberOfBlocks As Integer, ByVal ApplicationParam As ApplicationParameters, Optional ByRef dtFileCounters As DataTable = Nothing)
        MyBase.New(oUC, ApplicationParam)
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        m_UC = oUC
        m_Machine = m_UC.m_Machine
        m_ApplicationParameters = ApplicationParam
        m_row = myrow
        m_iTotalNumberOfBlocks = iTotalNumberOfBlocks
        m_iBlockPosition = m_row.Item("BLOCKPOSITION")
        m_bDisposing = False
        Me.Font = New System.Drawing.Font("Arial", 8)
        m_dtFileCounters = dtFileCounters
    End Sub

    Private Sub CDmcBlock_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        LoadData()
    End Sub
    Public Overrides Sub LoadData()
        Dim iCount As Integer
        Dim i As Integer


        RemoveHandler chkActive.CheckedChanged, AddressOf chkActive_CheckedChanged
        RemoveHandler txtLabel.TextChanged, AddressOf txtLabel_TextChanged
        ' Handlers are detached first, so setting Checked and Text from the row does not run the
        ' edit handlers as though the user had changed them.
        chkActive.Checked = m_row.Item("STATE") = "ON"
        txtBlockPosition.BackColor = IIf(chkActive.Checked, clrBlockActivated, clrBlockDeactivated)
        ' BLOCKPOSITION is zero-based; for example, position 0 of 3 blocks is shown as "1/3".
        txtBlockPosition.Text = CStr(m_row.Item("BLOCKPOSITION") + 1) & "/" & m_iTotalNumberOfBlocks.ToString
        txtLabel.Text = m_row.Item("LABEL")
        pbPause.Visible = m_row.Item("PAUSE") = PAUSE.PAUSE(RENRENIAWritingMode.HumanReadable)
        AddHandler chkActive.CheckedChanged, AddressOf chkActive_CheckedChanged
        AddHandler txtLabel.TextChanged, AddressOf txtLabel_TextChanged

        LoadBlockType()
        DataCollection = m_UC.BlockTextToDataCollection(m_row.Item("TEXT"))


        ' With the older input mode, the plain text box is used only when the collection has no
        ' CCU codes; the newer mode always uses the composed editor.
        If Not m_ApplicationParameters.NewBlockTextInput Then
            ucComposedDMCText.SetCompo = DataCollection
            ucComposedDMCText.Left = txtText.Left
            ucComposedDMCText.Height = txtText.Height
            If NoCCUCodes(DataCollection) Then
                txtText.Visible = True
                ' The handler is removed because txtText_TextChanged clears DataCollection, and it
                ' would do so in the middle of this loop.
                RemoveHandler txtText.TextChanged, AddressOf txtText_TextChanged
                txtText.Text = ""
                iCount = DataCollection.Count
                For i = 1 To iCount
                    ' Each item must contain a line feed: the text after it is appended, so the
                    ' items "FreeText" & vbLf & "AB" and "FreeText" & vbLf & "C" give "ABC".
                    txtText.Text &= DataCollection.Item(i).ToString.Split(vbLf)(1)
                Next
                AddHandler txtText.TextChanged, AddressOf txtText_TextChanged
            Else
                txtText.Visible = False
            End If
            ucComposedDMCText.Visible = Not txtText.Visible
        Else
            txtText.Visible = False
            ucComposedDMCText.SetCompo = DataCollection
            ucComposedDMCText.Visible = True
        End If

        'X,Y,H
        nupX.Tag = "X"
        ' Ranges are set before the values, because NumericUpDown rejects a Value outside
        ' Minimum..Maximum, so the row's X, Y and HEIGHT must lie within the machine's limits;
        ' each Tag matches its row column name.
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

        nupX.Value = Convert.ToDecimal(m_row.Item("X"))
        nupY.Value = Convert.ToDecimal(m_row.Item("Y"))
        nupHeight.Value = Convert.ToDecimal(m_row.Item("HEIGHT"))

        ' ValueChanged handlers are attached only after the initial values are assigned, so
        ' loading the row reports no changes.
        AddHandler nupX.ValueChanged, AddressOf nupValueChanged
        AddHandler nupY.ValueChanged, AddressOf nupValueChanged
        AddHandler nupHeight.ValueChanged, AddressOf nupValueChanged

        ' The block is sized to end 4 pixels past the height box, and SmallHeight records the
        ' height that results.
        Me.Width = nupHeight.Left + nupHeight.Width + 4
        txtText.Width = pctX.Left - txtText.Left - 5
        SmallHeight = Height

        Dim ctl As Control
        ' A control's tooltip is the localized string keyed by its AccessibleName;
        ' ComboBoxWithImage, matched by its full type name, also receives that string as its Tips.
        For Each ctl In Controls
            If ctl.AccessibleName IsNot Nothing Then
                HelpTips.SetToolTip(ctl, Globalizer.GetString(ctl.AccessibleName))
            End If
            If ctl.GetType.FullName = "BlocksUC5G.ComboBoxWithImage" Then
                CType(ctl, ComboBoxWithImage).Tips = Globalizer.GetString(ctl.AccessibleName)
            End If
        Next

        ' On a connected machine with an empty DMCName, the block is marked not available.
        If m_UC.m_Machine.Connected Then
            If m_UC.m_Machine.DMCName = "" Then SetBlockNotAvalaible()
        End If
    End Sub
    Public Overrides Sub ManageAccess(ByVal ApplicationParam As ApplicationParameters)
        ' Active state, label and block type are never operator-editable; with
        ' ApplyOnFirstBlockOnly, the other fields can be enabled only on the block at position 0.
        chkActive.Enabled = False
        txtLabel.Enabled = False
        cmbBlockType.Enabled = False

        If m_ApplicationParameters.OperatorAccess.ApplyOnFirstBlockOnly Then
            txtText.Enabled = ((m_ApplicationParameters.OperatorAccess.Text) AndAlso (m_row.Item("BLOCKPOSITION") = 0))
            ucComposedDMCText.Enabled = ((m_ApplicationParameters.OperatorAccess.Text) AndAlso (m_row.Item("BLOCKPOSITION") = 0))
            nupX.Enabled = ((m_ApplicationParameters.OperatorAccess.X) AndAlso (m_row.Item("BLOCKPOSITION") = 0))
            nupY.Enabled = ((m_ApplicationParameters.OperatorAccess.Y) AndAlso (m_row.Item("BLOCKPOSITION") = 0))
            nupHeight.Enabled = ((m_ApplicationParameters.OperatorAccess.Height) AndAlso (m_row.Item("BLOCKPOSITION") = 0))
        Else
            txtText.Enabled = m_ApplicationParameters.OperatorAccess.Text
            ucComposedDMCText.Enabled = m_ApplicationParameters.OperatorAccess.Text
            nupX.Enabled = m_ApplicationParameters.OperatorAccess.X
            nupY.Enabled = m_ApplicationParameters.OperatorAccess.Y
            nupHeight.Enabled = m_ApplicationParameters.OperatorAccess.Height
        End If

        ' Only enabled fields are recoloured, and disabled ones keep their current colour.
        If txtText.Enabled = True Then txtText.BackColor = clrAccessibleByOperator
        If ucComposedDMCText.Enabled = True Then ucComposedDMCText.BackColor = clrAccessibleByOperator
        If nupX.Enabled = True Then nupX.BackColor = clrAccessibleByOperator
        If nupY.Enabled = True Then nupY.BackColor = clrAccessibleByOperator
        If nupHeight.Enabled = True Then nupHeight.BackColor = clrAccessibleByOperator

    End Sub

    Private Sub txtText_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtText.Click
        ' The first click on an unselected block selects it through GenBlock_Click, and focus is
        ' then put back in the text box.
        If Selected = False Then
            GenBlock_Click(sender, e)
        End If
        txtText.Focus()
    End Sub

    Private Sub txtText_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles txtText.DoubleClick, ucComposedDMCText.DoubleClick
        ' Double-clicking either text editor opens coded-text editing for the TEXT property.
        EditTextWithCCUCodes(txtText, ucComposedDMCText, DataCollection, "TEXT")
    End Sub

    Private Sub txtText_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtText.MouseDown
        If Selected = False Then
            GenBlock_Click(sender, e)
        End If
        txtText.Focus()
    End Sub

    Private Sub txtText_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtText.TextChanged
        ' While bTextWithCCUCodesEdition is set, changes come from coded editing and are not
        ' turned into free text; for example, typing "AB" otherwise leaves the single item
        ' "FreeText" & vbLf & "AB".
        If Not bTextWithCCUCodesEdition Then
            ' Free text replaces all items, and the job receives it as "FreeText" & vbLf &
            ' text, ended by Chr(12).
            DataCollection.Clear()
            DataCollection.Add("FreeText" & vbLf & txtText.Text)
            PropertyValueChanged("TEXT", "FreeText" & vbLf & txtText.Text & Chr(12))
        End If
    End Sub

    Private Sub ucPreviewCCUCodes_GotFocus(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ucComposedDMCText.Click
        If Selected = False Then
            GenBlock_Click(sender, e)
        End If
    End Sub

    Private Sub nup_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles nupHeight.Enter, nupX.Enter, nupY.Enter
        ' Entering any of the three numeric boxes goes through the shared nupEnter.
        nupEnter(sender, e)
    End Sub

    Private Sub nupX_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles nupX.Click
        ' A click selects the block if needed, then focuses the box and repeats nupEnter so the
        ' entry handling also runs on click.
        If Selected = False Then
            GenBlock_Click(sender, e)
        End If
        nupX.Focus()
        nupEnter(sender, e)
    End Sub
    Private Sub nupY_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles nupY.Click
        If Selected = False Then
            GenBlock_Click(sender, e)
        End If
        nupY.Focus()
        nupEnter(sender, e)
    End Sub
    Private Sub nupHeight_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles nupHeight.Click
        If Selected = False Then
            GenBlock_Click(sender, e)
        End If
        nupHeight.Focus()
        nupEnter(sender, e)
    End Sub
    Private Sub btnText_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ' This handler only selects the block and does not move focus.
        If Selected = False Then
            GenBlock_Click(sender, e)
        End If
    End Sub
    Private Sub CDmcBlock_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' The text box keeps a 5-pixel gap before pctX, and the composed editor follows the text
        ' box width so both occupy the same area.
        txtText.Width = pctX.Left - txtText.Left - 5
        ucComposedDMCText.Width = txtText.Width
    End Sub

End Class
