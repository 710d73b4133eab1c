' Edits one block's OFFSET column, stored in a DataRow as seven comma-separated parts: type,
' batch, applied-on, Xr, Yr, X and Y. The constructor only stores references, and the Load event
' then calls LoadData to split the string into the string fields and fill the controls. LoadData
' detaches the change handlers while it fills the controls and reattaches them afterwards. Each
' handler updates one cached field, rebuilds the whole seven-part string and passes it to
' PropertyValueChanged, so all seven fields must stay current. The GotFocus handlers select the
' block before editing, and ManageAccess enables or disables its controls.
Imports System.Globalization

Public Class COffsetBlock
    Inherits GenBlock

    'Defines Type, Batch, Applied on, Xr, Yr, X and Y of the block
    Dim strType As String
    Dim strBatch As String
    Dim strAppliedOn As String
    Dim strXr As String
    Dim strYr As String
    Dim strX As String
    Dim strY As String


    'Manage Offset block
    Public Sub New(ByVal oUC As UCTranslation.Uc, ByRef myrow As DataRow, ByVal iTotalNumberOfBlocks As Integer, _
                    ByVal ApplicationParam As CommonStructure.ApplicationParameters, Optional ByRef dtFileCounters As DataTable = Nothing)
        ' The base constructor runs first; the row is not read into controls here, apart from
        ' BLOCKPOSITION, because the Load event triggers LoadData later.
        MyBase.New(oUC, ApplicationParam)
        Me.InitializeComponent()

        m_UC = oUC
        m_Machine = m_UC.m_Machine
        m_ApplicationParameters = ApplicationParam
        m_row = myrow
        m_iTotalNumberOfBlocks = iTotalNumberOfBlocks
        m_iBlockPosition = m_row("BLOCKPOSITION")
        m_bDisposing = False

        ' El tipo de letra
        Me.Font = New Font("Arial", 8)

        'Load the new counters table
        m_dtFileCounters = dtFileCounters
    End Sub

    ''' <summary>
    ''' Handlers are detached while controls are filled, so that assigning values from the row does
    ''' not fire PropertyValueChanged and write the same data back.
    ''' </summary>
    Public Overrides Sub LoadData()
        'Load the data model that has been changed
        RemoveHandler chkActive.CheckedChanged, AddressOf chkActive_CheckedChanged
        RemoveHandler txtLabel.TextChanged, AddressOf txtLabel_TextChanged

        ' The block counts as active only when STATE is exactly "ON"; any other value shows it as
        ' deactivated.
        chkActive.Checked = (m_row("STATE") = "ON")
        txtBlockPosition.BackColor = IIf(chkActive.Checked = True, clrBlockActivated, clrBlockDeactivated)
        ' BLOCKPOSITION is zero-based and shown one-based, e.g. position 2 in a list of 5 blocks
        ' displays "3/5".
        txtBlockPosition.Text = m_row("BLOCKPOSITION") + 1 & "/" & m_iTotalNumberOfBlocks.ToString
        txtLabel.Text = m_row("LABEL")
        ' The pause icon shows only when PAUSE equals the human-readable pause text from
        ' CommonStructure.
        pbPause.Visible = (m_row("PAUSE") = CommonStructure.PAUSE.PAUSE(CommonStructure.RENRENIAWritingMode.HumanReadable))

        AddHandler chkActive.CheckedChanged, AddressOf chkActive_CheckedChanged
        AddHandler txtLabel.TextChanged, AddressOf txtLabel_TextChanged

        'First Load the kind of block
        LoadBlockType()

        'SetBlock function name

        SetFunctionsListVisible = True
        SetFunctionName = "Offset"

        'Set The interface language
        SetInterfaceLanguage()

        'We load the specific data about the macro block
        'the offset can be A for adjustment, I input or F fixed

        lblX.Visible = False
        ' X and Y stay hidden unless the type below turns out to be F.
        lblY.Visible = False
        nudX.Visible = False
        nudY.Visible = False

        ' Expects at least seven parts, e.g. "F,1,3,0.5,0,10,20" gives type F, batch 1, applied on
        ' 3, Xr 0.5, Yr 0, X 10, Y 20; fewer parts make the indexing below throw.
        Dim sTemp() As String = Convert.ToString(m_row("OFFSET")).Split(",")
        strType = sTemp(0)
        strBatch = sTemp(1)
        strAppliedOn = sTemp(2)
        strXr = sTemp(3)
        strYr = sTemp(4)
        strX = sTemp(5)
        strY = sTemp(6)

        '
        ' Stop all the selected changed event methods
        '
        RemoveHandler cmbTypeOffset.SelectedIndexChanged, AddressOf cmbTypeOffset_SelectedIndexChanged
        ' Removed so that each assignment to a control below does not trigger a save of a
        ' half-updated OFFSET string.
        RemoveHandler nudBatch.ValueChanged, AddressOf nudBatch_ValueChanged
        RemoveHandler nudAppliedOn.ValueChanged, AddressOf nudAppliedOn_ValueChanged
        RemoveHandler nudXr.ValueChanged, AddressOf nudXr_ValueChanged
        RemoveHandler nudYr.ValueChanged, AddressOf nudYr_ValueChanged
        RemoveHandler nudX.ValueChanged, AddressOf nudX_ValueChanged
        RemoveHandler nudY.ValueChanged, AddressOf nudY_ValueChanged

        Select Case strType.ToUpper
            Case "A"
                cmbTypeOffset.SelectedIndex = 0
            Case "I"
                cmbTypeOffset.SelectedIndex = 1
            Case "F"
                cmbTypeOffset.SelectedIndex = 2
                lblX.Visible = True
                lblY.Visible = True
                nudX.Visible = True
                nudY.Visible = True
        End Select
        ' Each value must lie within the control's Minimum and Maximum, or the assignment throws;
        ' the decimal parts are parsed with the invariant culture so "0.5" reads the same on any
        ' locale.
        nudBatch.Value = CInt(strBatch)
        ' Maximum is set before Value so that an applied-on number up to the total block count is
        ' accepted.
        nudAppliedOn.Maximum = m_iTotalNumberOfBlocks
        nudAppliedOn.Value = CInt(strAppliedOn)
        nudXr.Value = Decimal.Parse(strXr, CultureInfo.InvariantCulture)
        nudYr.Value = Decimal.Parse(strYr, CultureInfo.InvariantCulture)
        nudX.Value = Decimal.Parse(strX, CultureInfo.InvariantCulture)
        nudY.Value = Decimal.Parse(strY, CultureInfo.InvariantCulture)



        ' Restart all the selected changed event methods
        '
        AddHandler cmbTypeOffset.SelectedIndexChanged, AddressOf cmbTypeOffset_SelectedIndexChanged
        ' Reattached only after every control holds the row's values, so later user edits save
        ' again.
        AddHandler nudBatch.ValueChanged, AddressOf nudBatch_ValueChanged
        AddHandler nudAppliedOn.ValueChanged, AddressOf nudAppliedOn_ValueChanged
        AddHandler nudXr.ValueChanged, AddressOf nudXr_ValueChanged
        AddHandler nudYr.ValueChanged, AddressOf nudYr_ValueChanged
        AddHandler nudX.ValueChanged, AddressOf nudX_ValueChanged
        AddHandler nudY.ValueChanged, AddressOf nudY_ValueChanged


        'Calculate the smallheight
        SmallHeight = Me.Height

        'If this block has controls with accessibles names we add a tooltip with the value obtained
        'of the globalization/language selected
        Dim cControl As Control
        ' Only direct child controls get tooltips, with text looked up from each AccessibleName.
        For Each cControl In Me.Controls
            If cControl.AccessibleName IsNot Nothing Then
                HelpTips.SetToolTip(cControl, Globalizer.GetString(cControl.AccessibleName))
            End If
        Next

    End Sub

    ''' <summary>
    ''' Loading on the Load event means the data appears once the control is created and shown.
    ''' </summary>
    Private Sub COffsetBlock_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.LoadData()
    End Sub

    Private Sub SetInterfaceLanguage()
        Globalizer.Globalize(Me)
    End Sub

    Private Sub cmbTypeOffset_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbTypeOffset.SelectedIndexChanged

        'the offset can be A for adjustment, I input or F fixed
        Select Case cmbTypeOffset.SelectedIndex
            Case 0 ' ADJUSTMENT
                lblX.Visible = False
                lblY.Visible = False
                nudX.Visible = False
                nudY.Visible = False
                strType = "A"
                strX = "0"
                strY = "0"
            Case 1 'INPUT
                lblX.Visible = False
                lblY.Visible = False
                nudX.Visible = False
                nudY.Visible = False
                strType = "I"
                strX = "0"
                strY = "0"
            Case 2 'FIXED
                lblX.Visible = True
                lblY.Visible = True
                nudX.Visible = True
                nudY.Visible = True
                strType = "F"
                strX = nudX.Value.ToString(CultureInfo.InvariantCulture)
                strY = nudY.Value.ToString(CultureInfo.InvariantCulture)
        End Select

        'Save data
        PropertyValueChanged("OFFSET", strType & "," & strBatch & "," & strAppliedOn & "," & strXr & "," & strYr & "," & strX & "," & strY)
    End Sub

    Private Sub nudAppliedOn_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudAppliedOn.ValueChanged
        ' The decimal is turned into text by implicit conversion, not invariant formatting as for
        ' X, Y, Xr and Yr.
        strAppliedOn = nudAppliedOn.Value
        PropertyValueChanged("OFFSET", strType & "," & strBatch & "," & strAppliedOn & "," & strXr & "," & strYr & "," & strX & "," & strY)
    End Sub

    Private Sub nudX_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudX.ValueChanged
        ' Invariant formatting keeps "." as the decimal separator, so a locale comma cannot be
        ' confused with the field separator.
        strX = nudX.Value.ToString(CultureInfo.InvariantCulture)
        PropertyValueChanged("OFFSET", strType & "," & strBatch & "," & strAppliedOn & "," & strXr & "," & strYr & "," & strX & "," & strY)
    End Sub

    Private Sub nudXr_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudXr.ValueChanged
        strXr = nudXr.Value.ToString(CultureInfo.InvariantCulture)
        PropertyValueChanged("OFFSET", strType & "," & strBatch & "," & strAppliedOn & "," & strXr & "," & strYr & "," & strX & "," & strY)
    End Sub

    Private Sub nudY_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudY.ValueChanged
        strY = nudY.Value.ToString(CultureInfo.InvariantCulture)
        PropertyValueChanged("OFFSET", strType & "," & strBatch & "," & strAppliedOn & "," & strXr & "," & strYr & "," & strX & "," & strY)
    End Sub

    Private Sub nudYr_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudYr.ValueChanged
        strYr = nudYr.Value.ToString(CultureInfo.InvariantCulture)
        PropertyValueChanged("OFFSET", strType & "," & strBatch & "," & strAppliedOn & "," & strXr & "," & strYr & "," & strX & "," & strY)
    End Sub

    Private Sub nudBatch_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudBatch.ValueChanged
        ' Like applied-on, the batch value is stored through implicit conversion from the
        ' control's decimal.
        strBatch = nudBatch.Value
        PropertyValueChanged("OFFSET", strType & "," & strBatch & "," & strAppliedOn & "," & strXr & "," & strYr & "," & strX & "," & strY)
    End Sub

    Private Sub cmbTypeOffset_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbTypeOffset.GotFocus
        ' Clicking through GenBlock_Click selects the block and can move focus away, so focus is
        ' handed back to the combo box.
        If Not Me.Selected Then
            GenBlock_Click(sender, e)
            cmbTypeOffset.Focus()
        End If
    End Sub

    Private Sub nudAppliedOn_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudAppliedOn.GotFocus
        If Not Me.Selected Then
            GenBlock_Click(sender, e)
            nudAppliedOn.Focus()
        End If
        ' nupEnter runs on every focus, whether or not the block was already selected.
        nupEnter(sender, e)
    End Sub

    Private Sub nudBatch_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudBatch.GotFocus
        If Not Me.Selected Then
            GenBlock_Click(sender, e)
            nudBatch.Focus()
        End If
        nupEnter(sender, e)
    End Sub

    Private Sub nudX_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudX.GotFocus
        If Not Me.Selected Then
            GenBlock_Click(sender, e)
            nudX.Focus()
        End If
        nupEnter(sender, e)
    End Sub

    Private Sub nudXr_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudXr.GotFocus
        If Not Me.Selected Then
            GenBlock_Click(sender, e)
            nudXr.Focus()
        End If
        nupEnter(sender, e)
    End Sub

    Private Sub nudY_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudY.GotFocus
        If Not Me.Selected Then
            GenBlock_Click(sender, e)
            nudY.Focus()
        End If
        nupEnter(sender, e)
    End Sub

    Private Sub nudYr_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudYr.GotFocus
        If Not Me.Selected Then
            GenBlock_Click(sender, e)
            nudYr.Focus()
        End If
        nupEnter(sender, e)
    End Sub

    ''' <summary>
    ''' Every direct child control is enabled only in admin mode, read from m_ApplicationParameters
    ''' set in the constructor rather than from the argument.
    ''' </summary>
    Public Overrides Sub ManageAccess(ByVal ApplicationParam As CommonStructure.ApplicationParameters)
        Dim i As Integer

        For i = 0 To Me.Controls.Count - 1
            Me.Controls.Item(i).Enabled = m_ApplicationParameters.AdminMode
        Next

    End Sub

End Class
