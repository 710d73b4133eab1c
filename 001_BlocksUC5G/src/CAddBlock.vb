' Edits one "Add" block's settings held in a DataRow: the variable number and whether it is a file
' variable (ADDVARIABLE), and two parameters (ADDPARAMETERA and ADDPARAMETERB). On Load, LoadData
' copies the row into the controls. It detaches change handlers while filling them, and each
' handler afterwards writes edits back through PropertyValueChanged. Each parameter is kept as a
' Collection built by m_UC.BlockTextToDataCollection. When NoCCUCodes accepts it, a plain text box
' shows it; otherwise a composed-preview control is laid over the same spot. Clicks and focus on
' child controls first select the block through GenBlock_Click.
Imports CommonStructure
Imports UCTranslation
Imports NorteDor


Public Class CAddBlock
    Inherits GenBlock
    Dim ParameterA As String
    Dim ParameterB As String
    Dim DataColParameterA As Collection = New Collection
    Dim DataColParameterB As Collection = New Collection

    ''' <summary>
    ''' The base constructor runs first, then the fields are set from the arguments; dtFileCounters
    ''' is optional, so m_dtFileCounters can be Nothing.
    ''' </summary>
    Public Sub New(ByVal oUC As Uc, ByRef myrow As DataRow, ByVal iTotalNumberOfBlocks As Integer, ByVal ApplicationParam As ApplicationParameters, Optional ByRef dtFileCounters As DataTable = Nothing)

        MyBase.New(oUC, ApplicationParam)

        'General variables initialization (If you forget doing any Initialization in your new block, base initialization will be set instead)
        InitializeComponent()
        m_UC = oUC
        m_Machine = m_UC.m_Machine  'OK
        m_ApplicationParameters = ApplicationParam 'OK
        m_row = myrow 'OK
        m_iTotalNumberOfBlocks = iTotalNumberOfBlocks 'OK
        ' CInt needs BLOCKPOSITION to hold a value convertible to Integer, or construction throws.
        m_iBlockPosition = CInt(m_row.Item("BLOCKPOSITION")) 'OK
        m_bDisposing = False 'OK
        Me.Font = New Font("Arial", 8.0!)
        m_dtFileCounters = dtFileCounters
    End Sub


    Private Sub CAddBlock_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        LoadData()

    End Sub


    Public Overrides Sub LoadData()
        RemoveHandler chkActive.CheckedChanged, AddressOf chkActive_CheckedChanged
        RemoveHandler txtLabel.TextChanged, AddressOf txtLabel_TextChanged

        ' Only the exact text "ON" checks the box; any other STATE leaves the block shown as
        ' deactivated.
        chkActive.Checked = (m_row.Item("STATE") = "ON")
        txtBlockPosition.BackColor = IIf(chkActive.Checked, clrBlockActivated, clrBlockDeactivated)
        ' The position is shown one-based against the total, so BLOCKPOSITION 0 in a list of 5
        ' blocks reads "1/5".
        txtBlockPosition.Text = m_row.Item("BLOCKPOSITION") + 1 & "/" & m_iTotalNumberOfBlocks.ToString
        txtLabel.Text = m_row.Item("LABEL")
        pbPause.Visible = (m_row.Item("PAUSE") = PAUSE.PAUSE)

        ' The handlers are reattached only after the row values are in place, so loading does not
        ' write them back to the row.
        AddHandler chkActive.CheckedChanged, AddressOf chkActive_CheckedChanged
        AddHandler txtLabel.TextChanged, AddressOf txtLabel_TextChanged

        LoadBlockType()

        SetFunctionsListVisible = True
        SetFunctionName = "Add"
        nupVariable.Minimum = 0
        RemoveHandler chkUseFileVariables.CheckedChanged, AddressOf chkUseFileVariables_CheckedChanged
        ' An "f" prefix marks a file variable, so "f3" checks the box and "3" leaves it clear.
        chkUseFileVariables.Checked = m_row.Item("ADDVARIABLE").ToString.StartsWith("f")
        AddHandler chkUseFileVariables.CheckedChanged, AddressOf chkUseFileVariables_CheckedChanged
        ' The range is 0–4 for file variables and 0–9 otherwise. It is set before Value because a
        ' value above Maximum would throw. The ValueChanged handler stays attached, so a value
        ' that differs from the current one writes ADDVARIABLE again.
        nupVariable.Maximum = IIf(chkUseFileVariables.Checked, 4, 9)
        If chkUseFileVariables.Checked Then
            ' Substring(1) drops the "f", so "f3" gives 3.
            nupVariable.Value = CDbl(m_row.Item("ADDVARIABLE").ToString.Substring(1))
        Else
            nupVariable.Value = CDbl(m_row.Item("ADDVARIABLE"))
        End If

        ' The preview takes the text box's position and size, so whichever of the two is visible
        ' sits in the same place.
        DataColParameterA = m_UC.BlockTextToDataCollection(m_row("ADDPARAMETERA"))
        ucComposedParameterA.SetCompo = DataColParameterA
        ucComposedParameterA.Left = txtParameterA.Left
        ucComposedParameterA.Height = txtParameterA.Height
        ucComposedParameterA.Width = txtParameterA.Width

        ' Each item is expected to hold a Chr(10); the part after it is appended, so items
        ' "FreeText"+Chr(10)+"12" and "FreeText"+Chr(10)+"5" show "125".
        If NoCCUCodes(DataColParameterA) Then
            txtParameterA.Visible = True
            ' Detached while the box is rebuilt, so the handler does not collapse the collection
            ' into one FreeText item.
            RemoveHandler Me.txtParameterA.TextChanged, AddressOf txtParameterA_TextChanged
            txtParameterA.Text = ""
            For i As Integer = 1 To DataColParameterA.Count
                txtParameterA.Text &= DataColParameterA.Item(i).ToString.Split(Chr(10))(1)
            Next
            AddHandler Me.txtParameterA.TextChanged, AddressOf txtParameterA_TextChanged
        Else
            txtParameterA.Visible = False
        End If
        ' Exactly one of the text box and the preview is shown.
        ucComposedParameterA.Visible = Not txtParameterA.Visible

        DataColParameterB = m_UC.BlockTextToDataCollection(m_row("ADDPARAMETERB"))
        ucComposedParameterB.SetCompo = DataColParameterB
        ucComposedParameterB.Left = txtParameterB.Left
        ucComposedParameterB.Height = txtParameterB.Height
        ucComposedParameterB.Width = txtParameterB.Width

        If NoCCUCodes(DataColParameterB) Then
            txtParameterB.Visible = True
            RemoveHandler Me.txtParameterB.TextChanged, AddressOf txtParameterB_TextChanged
            txtParameterB.Text = ""
            For i As Integer = 1 To DataColParameterB.Count
                txtParameterB.Text &= DataColParameterB.Item(i).ToString.Split(Chr(10))(1)
            Next
            AddHandler Me.txtParameterB.TextChanged, AddressOf txtParameterB_TextChanged
        Else
            txtParameterB.Visible = False
        End If
        ucComposedParameterB.Visible = Not txtParameterB.Visible


        ' SmallHeight records the control's height once loading is done.
        SmallHeight = Me.Height

        ' Tooltip texts are looked up through Globalizer, keyed by each direct child's
        ' AccessibleName.
        For Each control As System.Windows.Forms.Control In Me.Controls
            If Not control.AccessibleName Is Nothing Then HelpTips.SetToolTip(control, Globalizer.GetString(control.AccessibleName))
        Next

        ' Only a connected machine that is not bUC8 and lacks the Add option marks the block
        ' unavailable; while disconnected, the block stays usable.
        If m_UC.m_Machine.Connected AndAlso Not m_UC.m_Machine.bUC8 AndAlso Not m_UC.m_Machine.AvailableOptions.Add Then
            Me.SetBlockNotAvalaible()
        End If
    End Sub


    ''' <summary>
    ''' The block is selected first if needed, then the clicked box is given focus.
    ''' </summary>
    Private Sub txtText_Click(sender As Object, e As EventArgs) Handles txtParameterA.Click, txtParameterB.Click
        If Not Selected Then Me.GenBlock_Click(sender, e)
        sender.Focus()
    End Sub

    Private Sub txtText_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles txtParameterA.MouseDown, txtParameterB.MouseDown
        If Not Selected Then Me.GenBlock_Click(sender, e)
        sender.Focus()
    End Sub

    ''' <summary>
    ''' The previews only select the block and take no focus.
    ''' </summary>
    Private Sub ucPreviewCCUCodes_GotFocus(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles ucComposedParameterA.Click, ucComposedParameterB.Click
        If Not Selected Then Me.GenBlock_Click(sender, e)
    End Sub

    ''' <summary>
    ''' A double-click on either the box or the preview opens the composed editor with this
    ''' parameter's collection and column name.
    ''' </summary>
    Private Sub ParameterA_DoubleClick(sender As Object, e As System.EventArgs) Handles txtParameterA.DoubleClick, ucComposedParameterA.DoubleClick
        EditTextWithCCUCodes(txtParameterA, ucComposedParameterA, DataColParameterA, "ADDPARAMETERA")
    End Sub
    Private Sub ParameterB_DoubleClick(sender As Object, e As System.EventArgs) Handles txtParameterB.DoubleClick, ucComposedParameterB.DoubleClick
        EditTextWithCCUCodes(txtParameterB, ucComposedParameterB, DataColParameterB, "ADDPARAMETERB")
    End Sub

    Private Sub txtParameterA_TextChanged(sender As Object, e As EventArgs) Handles txtParameterA.TextChanged
        If Not bTextWithCCUCodesEdition Then
            ' Free text keeps a single item by replacing all items. This is skipped while the
            ' composed editor writes the box, so composed content is not overwritten.
            DataColParameterA.Clear()
            DataColParameterA.Add("FreeText" & Chr(10) & txtParameterA.Text)
            ' The stored value ends with Chr(12), while the collection item does not; text "5" is
            ' stored as "FreeText"+Chr(10)+"5"+Chr(12).
            PropertyValueChanged("ADDPARAMETERA", "FreeText" & Chr(10) & txtParameterA.Text & Chr(12))
        End If
    End Sub
    ''' <summary>
    ''' Same as parameter A, for ADDPARAMETERB.
    ''' </summary>
    Private Sub txtParameterB_TextChanged(sender As Object, e As EventArgs) Handles txtParameterB.TextChanged
        If Not bTextWithCCUCodesEdition Then
            DataColParameterB.Clear()
            DataColParameterB.Add("FreeText" & Chr(10) & txtParameterB.Text)
            PropertyValueChanged("ADDPARAMETERB", "FreeText" & Chr(10) & txtParameterB.Text & Chr(12))
        End If
    End Sub


    Private Sub nupVariable_ValueChanged(sender As Object, e As EventArgs) Handles nupVariable.ValueChanged

        ' Written in the format LoadData reads: with the box checked, value 2 becomes "f2".
        PropertyValueChanged("ADDVARIABLE", IIf(chkUseFileVariables.Checked, "f" + nupVariable.Value.ToString, nupVariable.Value.ToString))
    End Sub
    Private Sub chkUseFileVariables_CheckedChanged(sender As Object, e As EventArgs) Handles chkUseFileVariables.CheckedChanged
        PropertyValueChanged("ADDVARIABLE", IIf(chkUseFileVariables.Checked, "f" + nupVariable.Value.ToString, nupVariable.Value.ToString))
        ' Maximum is lowered after the write. For example, if the value is 7 when the box is
        ' checked, "f7" is written first; then the new Maximum clamps Value to 4, and its
        ' ValueChanged writes "f4".
        nupVariable.Maximum = IIf(chkUseFileVariables.Checked, 4, 9)
    End Sub
    'OK
    Private Sub cmbFunctionType_GotFocus(sender As Object, e As EventArgs)
        If Not Selected Then Me.GenBlock_Click(sender, e)

    End Sub
    'OK
    Private Sub btnText1_GotFocus(sender As Object, e As EventArgs)
        If Not Selected Then Me.GenBlock_Click(sender, e)
    End Sub

    ''' <summary>
    ''' After selecting the block, focus is put back on the numeric box before nupEnter runs.
    ''' </summary>
    Private Sub nupVariable_GotFocus(sender As Object, e As EventArgs) Handles nupVariable.GotFocus
        If Not Selected Then
            Me.GenBlock_Click(sender, e)
            nupVariable.Focus()
        End If
        nupEnter(sender, e)
    End Sub
    Private Sub chkUseFileVariables_GotFocus(sender As Object, e As EventArgs) Handles chkUseFileVariables.GotFocus
        If Not Selected Then Me.GenBlock_Click(sender, e)
        chkUseFileVariables.Focus()
    End Sub

    Public Overrides Sub ManageAccess(ApplicationParam As ApplicationParameters)

        ' Each direct child is enabled only in admin mode; nested controls follow their
        ' container's Enabled state.
        For i As Integer = 0 To Me.Controls.Count - 1
            Me.Controls.Item(i).Enabled = m_ApplicationParameters.AdminMode
        Next i
    End Sub

End Class
