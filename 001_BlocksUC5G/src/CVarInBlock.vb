''' <summary>
''' Edits a "Var In" block whose settings live in the row's READVAR column as a comma-separated
''' string: port, variable, batch, checksum/UVT code, timeout and goto. LoadData splits that string
''' into the six string fields and fills the controls from them, detaching change handlers while it
''' does so. Each change handler then updates its own field, rebuilds the whole six-part string from
''' all the fields and passes it to PropertyValueChanged under "READVAR", so the fields are the
''' shared state every handler writes back in full. The Load event runs LoadData, and click handlers
''' on child controls first select the block through GenBlock_Click when it is not yet Selected.
''' </summary>
Public Class CVarInBlock
    ''' <summary>
    ''' Holds the selected index of cmbPort as text; only "0" shows the checksum, UVT and timeout
    ''' controls.
    ''' </summary>
    Private strPort As String '0-RS232, 1-Keyboard
    ''' <summary>
    ''' Holds the variable number as text, prefixed with "f" when chkUseFileVariables is checked,
    ''' for example "f3" or "3".
    ''' </summary>
    Private strVar As String
    Private strBatch As String
    ''' <summary>
    ''' Written only by ChecksumUTV_CheckedChanged from the two checkboxes and decoded back into
    ''' them by LoadData.
    ''' </summary>
    Private strChecksumUVT As String '0 U V T, 1 Checksum U V T, 2 V, 3 Checksum V
    ''' <summary>
    ''' Holds the timeout in seconds as text; "0" or an empty string means no timeout.
    ''' </summary>
    Private strTimeout As String
    ''' <summary>
    ''' Holds the goto block number text from cmbGoTo; when READVAR has only four parts it stays
    ''' Nothing and concatenates as an empty field.
    ''' </summary>
    Private strGoto As String

    Public Sub New(ByVal oUC As UCTranslation.Uc, ByRef myrow As DataRow, ByVal iTotalNumberOfBlocks As Integer, ByVal ApplicationParam As CommonStructure.ApplicationParameters, Optional ByRef dtFileCounters As DataTable = Nothing)
        MyBase.New(oUC, ApplicationParam)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        m_UC = oUC
        m_Machine = m_UC.m_Machine
        m_ApplicationParameters = ApplicationParam
        m_row = myrow
        m_iTotalNumberOfBlocks = iTotalNumberOfBlocks
        ' BLOCKPOSITION is zero-based; LoadData shows it plus one and builds the goto list from
        ' it.
        m_iBlockPosition = m_row("BLOCKPOSITION")
        m_bDisposing = False
        Me.Font = New Font("Arial", 8)
        m_dtFileCounters = dtFileCounters

        'Numeric
        Me.nudTimeOut.DataBindings.Add("Visible", chkTimeOut, "Checked")
        ' Binding Visible to chkTimeOut.Checked makes the timeout value, seconds label, goto
        ' picture and goto combo appear only while a timeout is enabled.
        Me.lblSecond.DataBindings.Add("Visible", chkTimeOut, "Checked")
        Me.pctGoTo.DataBindings.Add("Visible", chkTimeOut, "Checked")
        Me.cmbGoTo.DataBindings.Add("Visible", chkTimeOut, "Checked")
    End Sub


    Public Overrides Sub LoadData()

        ' These handlers are detached so that filling the controls from the row does not run them
        ' while the controls are being filled.
        RemoveHandler chkActive.CheckedChanged, AddressOf chkActive_CheckedChanged
        RemoveHandler txtLabel.TextChanged, AddressOf txtLabel_TextChanged

        chkActive.Checked = (m_row("STATE") = "ON")
        txtBlockPosition.BackColor = IIf(chkActive.Checked, clrBlockActivated, clrBlockDeactivated)
        ' Shows a one-based position, for example BLOCKPOSITION 0 of 5 blocks shows "1/5".
        txtBlockPosition.Text = m_row("BLOCKPOSITION") + 1 & "/" & m_iTotalNumberOfBlocks.ToString
        txtLabel.Text = m_row("LABEL")
        Me.pbPause.Visible = (m_row.Item("PAUSE") = CommonStructure.PAUSE.PAUSE(CommonStructure.RENRENIAWritingMode.HumanReadable))

        AddHandler chkActive.CheckedChanged, AddressOf chkActive_CheckedChanged
        AddHandler txtLabel.TextChanged, AddressOf txtLabel_TextChanged

        LoadBlockType()
        'Show the Functions List
        SetFunctionsListVisible = True

        'Init the Function Name
        SetFunctionName = "Var In"

        ' READVAR must hold at least four fields, since indexes 0 to 3 are read without a check.
        Dim sParameters() As String = Convert.ToString(m_row("READVAR")).Split(",")

        strPort = sParameters(0)
        strVar = sParameters(1)
        strBatch = sParameters(2)
        strChecksumUVT = sParameters(3)

        ' A longer string carries timeout and goto at indexes 4 and 5; a four-part string sets the
        ' timeout to "0" and leaves strGoto unset.
        If sParameters.GetUpperBound(0) > 3 Then
            strTimeout = sParameters(4)
            strGoto = sParameters(5)
        Else
            strTimeout = "0"
        End If
        'Fill ComboBoxes
        Me.cmbPort.Items.Clear()
        Me.cmbPort.Items.Add("RS232")
        Me.cmbPort.Items.Add(Globalizer.GetString("Keyboard"))

        ' strPort must parse as an integer matching one of the two items, 0 for RS232 or 1 for
        ' keyboard.
        Me.cmbPort.SelectedIndex = CType(strPort, Integer)
        'Unbound handler
        RemoveHandler Me.chkUseFileVariables.CheckedChanged, AddressOf Me.chkUseFileVariables_CheckedChanged

        ' Setting Checked while the handler is detached keeps strVar from being rebuilt before
        ' nupVariable is filled.
        Me.chkUseFileVariables.Checked = strVar.StartsWith("f")

        'bound handler
        AddHandler Me.chkUseFileVariables.CheckedChanged, AddressOf Me.chkUseFileVariables_CheckedChanged

        Me.nupVariable.Minimum = 0
        ' File variables range 0 to 4, plain variables 0 to 9.
        Me.nupVariable.Maximum = IIf(Me.chkUseFileVariables.Checked, 4, 9)
        ' Trim("f") strips the prefix before conversion, for example "f3" becomes 3.
        Me.nupVariable.Value = Convert.ToDecimal(strVar.Trim("f"))

        Me.nupBatch.Minimum = 0
        Me.nupBatch.Maximum = 9999
        Me.nupBatch.Value = Convert.ToDecimal(strBatch)

        RemoveHandler Me.chkChecksum.CheckedChanged, AddressOf Me.ChecksumUTV_CheckedChanged
        RemoveHandler Me.chkUVT.CheckedChanged, AddressOf Me.ChecksumUTV_CheckedChanged

        ' Decodes the code, for example "3" gives checksum on and UVT off, "2" gives both off.
        Me.chkChecksum.Checked = (strChecksumUVT = "1") OrElse (strChecksumUVT = "3")
        Me.chkUVT.Checked = (strChecksumUVT = "0") OrElse (strChecksumUVT = "1")

        AddHandler Me.chkChecksum.CheckedChanged, AddressOf Me.ChecksumUTV_CheckedChanged
        AddHandler Me.chkUVT.CheckedChanged, AddressOf Me.ChecksumUTV_CheckedChanged

        RemoveHandler Me.cmbGoTo.SelectedIndexChanged, AddressOf Me.cmbGoTo_SelectedIndexChanged
        Me.cmbGoTo.Items.Clear()
        Me.cmbGoTo.Items.Add("0")

        ' Lists "0" then every one-based block number after this one; for example a block at
        ' position 1 of 5 offers 0, 3, 4 and 5.
        For iBlocks As Integer = m_iBlockPosition + 2 To m_iTotalNumberOfBlocks
            Me.cmbGoTo.Items.Add(iBlocks.ToString)
        Next
        ' Defaults the selection to the next block when any later block exists.
        If Me.cmbGoTo.Items.Count > 1 Then
            Me.cmbGoTo.SelectedIndex = 1
        End If
        AddHandler Me.cmbGoTo.SelectedIndexChanged, AddressOf Me.cmbGoTo_SelectedIndexChanged
        ' Detached so that setting Checked below does not overwrite nudTimeOut with 120 or 0;
        ' nudTimeOut's own ValueChanged handler stays attached.
        RemoveHandler Me.chkTimeOut.CheckedChanged, AddressOf Me.chkTimeOut_CheckedChanged

        'time out
        If strTimeout <> "0" AndAlso strTimeout <> "" Then
            chkTimeOut.Checked = True
            nudTimeOut.Value = CType(strTimeout, Double)
            cmbGoTo.Text = strGoto
        Else
            chkTimeOut.Checked = False
            nudTimeOut.Value = 0
            cmbGoTo.Text = "0"
        End If

        AddHandler Me.chkTimeOut.CheckedChanged, AddressOf Me.chkTimeOut_CheckedChanged

        ' Only port 0 (RS232) shows the checksum, UVT and timeout controls, the same rule
        ' cmbPort_SelectedIndexChanged applies.
        Me.chkChecksum.Visible = CType(strPort, Double) = 0
        Me.chkUVT.Visible = CType(strPort, Double) = 0
        Me.gbTimeOut.Visible = CType(strPort, Double) = 0

        'added to manage height
        SmallHeight = Me.Height

        'Tips
        Dim ctlItem As Control
        ' Tooltip text comes from each control's AccessibleName through Globalizer, looking one
        ' level into GroupBoxes and no deeper.
        For Each ctlItem In Me.Controls
            If Not ctlItem.AccessibleName Is Nothing Then
                HelpTips.SetToolTip(ctlItem, Globalizer.GetString(ctlItem.AccessibleName))
            End If
            If ctlItem.GetType.FullName = "System.Windows.Forms.GroupBox" Then
                'Tips
                Dim ctlSubItem As Control
                For Each ctlSubItem In ctlItem.Controls
                    If Not ctlSubItem.AccessibleName Is Nothing Then
                        HelpTips.SetToolTip(ctlSubItem, Globalizer.GetString(ctlSubItem.AccessibleName))
                    End If
                Next

            End If
        Next
    End Sub


    ''' <summary>
    ''' Rebuilds READVAR with the new port and then applies the same visibility rule as LoadData.
    ''' </summary>
    Private Sub cmbPort_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPort.SelectedIndexChanged
        strPort = Convert.ToString(cmbPort.SelectedIndex)
        Dim sPropValue As String

        ' The field order must match the order LoadData splits, or reloading reads values into the
        ' wrong controls.
        sPropValue = strPort & "," & strVar & "," & strBatch & "," & strChecksumUVT & "," & strTimeout & "," & strGoto
        Me.PropertyValueChanged("READVAR", sPropValue)

        Me.chkChecksum.Visible = CType(strPort, Double) = 0
        Me.chkUVT.Visible = CType(strPort, Double) = 0
        Me.gbTimeOut.Visible = CType(strPort, Double) = 0

    End Sub


    Private Sub nupVariable_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nupVariable.ValueChanged
        ' Re-adds the "f" prefix because the numeric control holds only the number.
        strVar = Convert.ToString(Me.nupVariable.Value)
        If Me.chkUseFileVariables.Checked Then
            strVar = "f" & strVar
        End If
        Dim sPropValue As String
        sPropValue = strPort & "," & strVar & "," & strBatch & "," & strChecksumUVT & "," & strTimeout & "," & strGoto
        Me.PropertyValueChanged("READVAR", sPropValue)
    End Sub

    Private Sub nupBatch_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nupBatch.ValueChanged
        strBatch = Convert.ToString(Me.nupBatch.Value)
        Dim sPropValue As String
        sPropValue = strPort & "," & strVar & "," & strBatch & "," & strChecksumUVT & "," & strTimeout & "," & strGoto
        Me.PropertyValueChanged("READVAR", sPropValue)
    End Sub

    Private Sub ChecksumUTV_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkChecksum.CheckedChanged, chkUVT.CheckedChanged
        ' Encodes both checkboxes into one code: both on gives "1", checksum only "3", UVT only
        ' "0", neither "2".
        If Me.chkChecksum.Checked Then
            If Me.chkUVT.Checked Then
                strChecksumUVT = "1"
            Else
                strChecksumUVT = "3"
            End If
        Else
            If Me.chkUVT.Checked Then
                strChecksumUVT = "0"
            Else
                strChecksumUVT = "2"
            End If
        End If
        Dim sPropValue As String
        sPropValue = strPort & "," & strVar & "," & strBatch & "," & strChecksumUVT & "," & strTimeout & "," & strGoto
        Me.PropertyValueChanged("READVAR", sPropValue)
    End Sub

    Private Sub CVarInBlock_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Filling the controls on Load means the control is populated before it is shown.
        Me.LoadData()
    End Sub

    Private Sub chkUseFileVariables_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkUseFileVariables.CheckedChanged
        ' Switching to file variables clamps the value to 4 before lowering Maximum; the clamp
        ' fires nupVariable_ValueChanged, which already sees the box checked and writes the
        ' f-prefixed value.
        If Me.chkUseFileVariables.Checked Then
            'only for machine parameters
            If Me.nupVariable.Value > 4 Then
                Me.nupVariable.Value = 4
            End If
            Me.nupVariable.Maximum = 4
            strVar = "f" & Me.nupVariable.Value.ToString
            Dim sPropValue As String
            sPropValue = strPort & "," & strVar & "," & strBatch & "," & strChecksumUVT & "," & strTimeout & "," & strGoto
            Me.PropertyValueChanged("READVAR", sPropValue)
        Else
            ' Raising Maximum back to 9 leaves the current value unchanged and drops the prefix.
            Me.nupVariable.Maximum = 9
            strVar = Me.nupVariable.Value.ToString
            Dim sPropValue As String
            sPropValue = strPort & "," & strVar & "," & strBatch & "," & strChecksumUVT & "," & strTimeout & "," & strGoto
            Me.PropertyValueChanged("READVAR", sPropValue)
        End If
    End Sub

    Private Sub chkTimeOut_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkTimeOut.CheckedChanged
        ' Checking sets a default of 120 seconds and unchecking sets 0; either change reaches
        ' READVAR through nudTimeOut_ValueChanged when the value actually changes.
        If Me.chkTimeOut.Checked Then
            Me.nudTimeOut.Value = 120 ' 2 minutes
        Else
            Me.nudTimeOut.Value = 0
        End If
    End Sub

    Private Sub cmbGoTo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbGoTo.SelectedIndexChanged
        ' Stores the selected item's text, either "0" or a later block number.
        strGoto = Me.cmbGoTo.Text
        Dim sPropValue As String
        sPropValue = strPort & "," & strVar & "," & strBatch & "," & strChecksumUVT & "," & strTimeout & "," & strGoto
        Me.PropertyValueChanged("READVAR", sPropValue)

    End Sub

    Private Sub nudTimeOut_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudTimeOut.ValueChanged
        ' The Decimal value is converted implicitly to text, for example 120 becomes "120".
        strTimeout = Me.nudTimeOut.Value
        Dim sPropValue As String
        sPropValue = strPort & "," & strVar & "," & strBatch & "," & strChecksumUVT & "," & strTimeout & "," & strGoto
        Me.PropertyValueChanged("READVAR", sPropValue)
    End Sub

    Private Sub cmbPort_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPort.Click
        ' Selects the block first when it is not yet Selected, then returns focus to the clicked
        ' control so the user's click still lands on it.
        If Not Selected Then
            Me.GenBlock_Click(sender, e)
            Me.cmbPort.Focus()
        End If
    End Sub

    Private Sub nupBatch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles nupBatch.Click
        If Not Selected Then
            Me.GenBlock_Click(sender, e)
            Me.nupBatch.Focus()
        End If
        nupEnter(sender, e)
    End Sub


    Private Sub nupVariable_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles nupVariable.Click
        If Not Selected Then
            Me.GenBlock_Click(sender, e)
            Me.nupVariable.Focus()
        End If
        nupEnter(sender, e)
    End Sub

    Private Sub chkChecksum_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkChecksum.Click
        If Not Selected Then
            Me.GenBlock_Click(sender, e)
            Me.chkChecksum.Focus()
        End If
    End Sub

    Private Sub chkTimeOut_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkTimeOut.Click
        If Not Selected Then
            Me.GenBlock_Click(sender, e)
            Me.chkTimeOut.Focus()
        End If
    End Sub

    Private Sub cmbGoTo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbGoTo.Click
        If Not Selected Then
            Me.GenBlock_Click(sender, e)
            Me.cmbGoTo.Focus()
        End If
    End Sub

    Private Sub gbTimeOut_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles gbTimeOut.Click
        If Not Selected Then
            Me.GenBlock_Click(sender, e)
            Me.gbTimeOut.Focus()
        End If
    End Sub

    Private Sub nudTimeOut_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudTimeOut.Click
        If Not Selected Then
            Me.GenBlock_Click(sender, e)
            Me.nudTimeOut.Focus()
        End If
        nupEnter(sender, e)
    End Sub

    Public Overrides Sub ManageAccess(ByVal ApplicationParam As CommonStructure.ApplicationParameters)
        ' Enables every direct child control only in admin mode, reading the stored
        ' m_ApplicationParameters rather than the argument.
        For k As Integer = 0 To Me.Controls.Count - 1
            Me.Controls(k).Enabled = m_ApplicationParameters.AdminMode
        Next
    End Sub
End Class
