' A WinForms block edits one DataRow that holds a composed marking file name and five text slots,
' numbered 0 to 4, each with its own line, position and text columns. LoadData copies the row into
' the controls, and cmbPlage chooses which slot the line, position and text controls show. User
' edits go back through PropertyValueChanged, keyed by the column name with the slot index as its
' suffix. Composed values are edited in frmComposedTextBlock and stored as their items joined by
' form feeds. Event handlers are detached while the code sets control values, so loading never
' writes back into the row.
Imports UCTranslation.Uc
Imports NorteDor
Imports CommonStructure

Public Class CVarRENRENIABlock
    Inherits GenBlock

    ''' <summary>
    ''' Items of the composed file name. LoadData fills it from VARTMLFILENAME and the dialog
    ''' replaces it, and its items joined by form feeds become the new VARTMLFILENAME value.
    ''' </summary>
    Private DataColFileName As New Collection
    ''' <summary>
    ''' Items of the text for the slot shown in cmbPlage. It is reloaded on each slot change and
    ''' handed to the dialog in btnText_Click, whose result is written to that slot's VARTMLTEXT
    ''' column.
    ''' </summary>
    Private DataColText As New Collection


#Region "NEW - INITIALISE BLOCK"

    ''' <summary>
    ''' The constructor stores the row and parameters but does not fill any controls; that happens
    ''' in LoadData on the Load event. CInt throws if BLOCKPOSITION is DBNull or not numeric. When
    ''' dtFileCounters is omitted, Nothing is passed on to every dialog.
    ''' </summary>
    Public Sub New(ByVal oUC As UCTranslation.Uc, ByRef myrow As DataRow, ByVal ApplicationParam As ApplicationParameters, Optional ByRef dtFileCounters As DataTable = Nothing)
        MyBase.new(oUC, ApplicationParam)

        InitializeComponent()

        m_UC = oUC
        m_Machine = m_UC.m_Machine
        m_ApplicationParameters = ApplicationParam
        m_row = myrow
        m_iBlockPosition = CInt(m_row.Item("BLOCKPOSITION"))
        Me.m_bDisposing = False
        Me.Font = New Font("Arial", 8.0)
        m_dtFileCounters = dtFileCounters

    End Sub

#End Region

#Region "LOAD DATA OF TREEVIEW ROW INTO CURRENT BLOCK"
    ''' <summary>
    ''' Copies the row into the controls. Each group of assignments runs with its change handlers
    ''' detached, because a programmatic change would otherwise reach PropertyValueChanged and
    ''' rewrite the row it was just read from.
    ''' </summary>
    Public Overrides Sub LoadData()

        RemoveHandler chkActive.CheckedChanged, AddressOf chkActive_CheckedChanged
        RemoveHandler txtLabel.TextChanged, AddressOf txtLabel_TextChanged

        ' Only the exact value "ON" checks the box; any other value leaves it unchecked.
        chkActive.Checked = (m_row.Item("STATE") = "ON")
        txtBlockPosition.BackColor = IIf(chkActive.Checked, clrBlockActivated, clrBlockDeactivated)
        ' The stored position is shown one-based against the total, so BLOCKPOSITION 2 with 5
        ' blocks displays "3/5".
        txtBlockPosition.Text = CStr(m_row.Item("BLOCKPOSITION") + 1) + "/" + m_iTotalNumberOfBlocks.ToString()
        txtLabel.Text = m_row.Item("LABEL")
        ' The pause picture is shown only when PAUSE equals the human-readable pause value.
        pbPause.Visible = (m_row.Item("PAUSE") = PAUSE.PAUSE(RENRENIAWritingMode.HumanReadable))

        AddHandler chkActive.CheckedChanged, AddressOf chkActive_CheckedChanged
        AddHandler txtLabel.TextChanged, AddressOf txtLabel_TextChanged

        LoadBlockType()
        Me.SetFunctionsListVisible = True
        Me.SetFunctionName = "Var RENRENIA"

        btnBrowseMarkingFile.Enabled = False
        Me.btnMarkingFile.TextAlign = IIf(m_ApplicationParameters.RightToLeftWritingLanguage, ContentAlignment.MiddleRight, ContentAlignment.MiddleLeft)

        ' The file name is stored as one block text, split into items, then rendered for the
        ' button without the extra option (False).
        DataColFileName = m_UC.BlockTextToDataCollection(m_row.Item("VARTMLFILENAME"))
        btnMarkingFile.Text = m_UC.DataCollectionToDisplayedBlockText(DataColFileName, False)

        ' These handlers stay detached until a branch below re-adds them. Otherwise setting
        ' SelectedIndex or the up-down values would fire the slot handlers and write the loaded
        ' values back.
        RemoveHandler cmbPlage.SelectedIndexChanged, AddressOf cmbPlage_SelectedIndexChanged
        RemoveHandler nudLineNumber.ValueChanged, AddressOf nudLineNumber_ValueChanged
        RemoveHandler nudPosition.ValueChanged, AddressOf nudPosition_ValueChanged

        ' The first slot, by lowest index, whose VARTMLTEXT is non-empty is selected. For example,
        ' if TEXT0 and TEXT1 are empty and TEXT2 is set, slot 2 is shown with LINE2 and POSITION2.
        ' CDbl throws on a non-numeric line or position, and the up-down controls throw if a value
        ' lies outside their range.
        cmbPlage.SelectedIndex = 0
        If m_row.Item("VARTMLTEXT0") <> "" Then
            cmbPlage.SelectedIndex = 0
            nudLineNumber.Value = CDbl(m_row.Item("VARTMLLINE0"))
            nudPosition.Value = CDbl(m_row.Item("VARTMLPOSITION0"))
            AddHandler cmbPlage.SelectedIndexChanged, AddressOf cmbPlage_SelectedIndexChanged
            AddHandler nudLineNumber.ValueChanged, AddressOf nudLineNumber_ValueChanged
            AddHandler nudPosition.ValueChanged, AddressOf nudPosition_ValueChanged

            btnText.TextAlign = IIf(m_ApplicationParameters.RightToLeftWritingLanguage, ContentAlignment.MiddleRight, ContentAlignment.MiddleLeft)

            DataColText = m_UC.BlockTextToDataCollection(m_row.Item("VARTMLTEXT0"))

            btnText.Text = m_UC.DataCollectionToDisplayedBlockText(DataColText, False)

        ElseIf m_row.Item("VARTMLTEXT1") <> "" Then
            cmbPlage.SelectedIndex = 1
            nudLineNumber.Value = CDbl(m_row.Item("VARTMLLINE1"))
            nudPosition.Value = CDbl(m_row.Item("VARTMLPOSITION1"))
            AddHandler cmbPlage.SelectedIndexChanged, AddressOf cmbPlage_SelectedIndexChanged
            AddHandler nudLineNumber.ValueChanged, AddressOf nudLineNumber_ValueChanged
            AddHandler nudPosition.ValueChanged, AddressOf nudPosition_ValueChanged

            btnText.TextAlign = IIf(m_ApplicationParameters.RightToLeftWritingLanguage, ContentAlignment.MiddleRight, ContentAlignment.MiddleLeft)

            DataColText = m_UC.BlockTextToDataCollection(m_row.Item("VARTMLTEXT1"))

            btnText.Text = m_UC.DataCollectionToDisplayedBlockText(DataColText, False)

        ElseIf m_row.Item("VARTMLTEXT2") <> "" Then
            cmbPlage.SelectedIndex = 2
            nudLineNumber.Value = CDbl(m_row.Item("VARTMLLINE2"))
            nudPosition.Value = CDbl(m_row.Item("VARTMLPOSITION2"))
            AddHandler cmbPlage.SelectedIndexChanged, AddressOf cmbPlage_SelectedIndexChanged
            AddHandler nudLineNumber.ValueChanged, AddressOf nudLineNumber_ValueChanged
            AddHandler nudPosition.ValueChanged, AddressOf nudPosition_ValueChanged

            btnText.TextAlign = IIf(m_ApplicationParameters.RightToLeftWritingLanguage, ContentAlignment.MiddleRight, ContentAlignment.MiddleLeft)

            DataColText = m_UC.BlockTextToDataCollection(m_row.Item("VARTMLTEXT2"))

            btnText.Text = m_UC.DataCollectionToDisplayedBlockText(DataColText, False)

        ElseIf m_row.Item("VARTMLTEXT3") <> "" Then
            cmbPlage.SelectedIndex = 3
            nudLineNumber.Value = CDbl(m_row.Item("VARTMLLINE3"))
            nudPosition.Value = CDbl(m_row.Item("VARTMLPOSITION3"))
            AddHandler cmbPlage.SelectedIndexChanged, AddressOf cmbPlage_SelectedIndexChanged
            AddHandler nudLineNumber.ValueChanged, AddressOf nudLineNumber_ValueChanged
            AddHandler nudPosition.ValueChanged, AddressOf nudPosition_ValueChanged

            btnText.TextAlign = IIf(m_ApplicationParameters.RightToLeftWritingLanguage, ContentAlignment.MiddleRight, ContentAlignment.MiddleLeft)

            DataColText = m_UC.BlockTextToDataCollection(m_row.Item("VARTMLTEXT3"))

            btnText.Text = m_UC.DataCollectionToDisplayedBlockText(DataColText, False)

        ElseIf m_row.Item("VARTMLTEXT4") <> "" Then
            cmbPlage.SelectedIndex = 4
            nudLineNumber.Value = CDbl(m_row.Item("VARTMLLINE4"))
            nudPosition.Value = CDbl(m_row.Item("VARTMLPOSITION4"))
            AddHandler cmbPlage.SelectedIndexChanged, AddressOf cmbPlage_SelectedIndexChanged
            AddHandler nudLineNumber.ValueChanged, AddressOf nudLineNumber_ValueChanged
            AddHandler nudPosition.ValueChanged, AddressOf nudPosition_ValueChanged

            btnText.TextAlign = IIf(m_ApplicationParameters.RightToLeftWritingLanguage, ContentAlignment.MiddleRight, ContentAlignment.MiddleLeft)

            DataColText = m_UC.BlockTextToDataCollection(m_row.Item("VARTMLTEXT4"))

            btnText.Text = m_UC.DataCollectionToDisplayedBlockText(DataColText, False)
        Else
            ' When all five texts are empty, slot 0's line and position are shown, but btnText and
            ' DataColText keep their previous contents.
            nudLineNumber.Value = CDbl(m_row.Item("VARTMLLINE0"))
            nudPosition.Value = CDbl(m_row.Item("VARTMLPOSITION0"))
            AddHandler cmbPlage.SelectedIndexChanged, AddressOf cmbPlage_SelectedIndexChanged
            AddHandler nudLineNumber.ValueChanged, AddressOf nudLineNumber_ValueChanged
            AddHandler nudPosition.ValueChanged, AddressOf nudPosition_ValueChanged
        End If

        SmallHeight = Me.Height

        'set tooltip control
        For Each ctl As Control In Me.Controls
            ' Only direct children of the block get tooltips: each control with an AccessibleName
            ' gets the globalized string for that name. Controls nested inside containers are not
            ' visited.
            If ctl.AccessibleName IsNot Nothing Then
                HelpTips.SetToolTip(ctl, Globalizer.GetString(ctl.AccessibleName))
            End If
        Next

        ' Availability is checked only while connected. bUC8 machines skip the VarRENRENIA option
        ' check.
        If m_UC.m_Machine.Connected AndAlso _
               Not m_UC.m_Machine.bUC8 AndAlso _
               Not m_UC.m_Machine.AvailableOptions.VarRENRENIA Then
            SetBlockNotAvalaible()
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Filling on Load means the controls reflect the row the first time the block is shown.
    ''' </summary>
    Private Sub CVarRENRENIABlock_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LoadData()
    End Sub

#Region "BROWSE MARKING FILES"
    Private Sub btnBrowseMarkingFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowseMarkingFile.Click
    End Sub

#End Region

    ''' <summary>
    ''' Opens the composer on the current file-name items. On OK, the button, the collection and the
    ''' VARTMLFILENAME column are updated. On Cancel, nothing changes. The form is disposed in both
    ''' cases.
    ''' </summary>
    Private Sub btnMarkingFile_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnMarkingFile.Click
        Dim oFrm As New frmComposedTextBlock("VARTML", m_UC, DataColFileName, m_dtFileCounters, m_ApplicationParameters.RightToLeftWritingLanguage)
        Dim sVarData As String = ""
        Dim n As Integer
        If oFrm.ShowDialog() = Windows.Forms.DialogResult.OK Then
            btnMarkingFile.Text = oFrm.DisplayedText
            DataColFileName = oFrm.GetDataCollection
            ' Collection indexes start at 1. Each item is followed by a form feed, the last one
            ' included, so items "A" and "B" give "A", form feed, "B", form feed. An empty
            ' collection gives an empty string.
            For n = 1 To DataColFileName.Count
                sVarData = sVarData & DataColFileName(n) & vbFormFeed
            Next n
            PropertyValueChanged("VARTMLFILENAME", sVarData)
        End If
        oFrm.Dispose()
    End Sub

    ''' <summary>
    ''' Shows the newly selected slot's line, position and text, read from the row. An index outside
    ''' 0 to 4 changes none of the controls.
    ''' </summary>
    Private Sub cmbPlage_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbPlage.SelectedIndexChanged
        'Update Text associated to combobox selection

        ' Ne pas utiliser la value changed property pour ne pas effectuer deux fois la ligne de traitement
        RemoveHandler nudLineNumber.ValueChanged, AddressOf nudLineNumber_ValueChanged
        RemoveHandler nudPosition.ValueChanged, AddressOf nudPosition_ValueChanged

        ' Slot index N reads the columns with suffix N, the same mapping the ValueChanged and
        ' btnText handlers use to write.
        Select Case cmbPlage.SelectedIndex
            Case 0
                nudLineNumber.Value = CDbl(m_row.Item("VARTMLLINE0"))
                nudPosition.Value = CDbl(m_row.Item("VARTMLPOSITION0"))
                DataColText = m_UC.BlockTextToDataCollection(m_row.Item("VARTMLTEXT0"))
                btnText.Text = m_UC.DataCollectionToDisplayedBlockText(DataColText, False)
            Case 1
                nudLineNumber.Value = CDbl(m_row.Item("VARTMLLINE1"))
                nudPosition.Value = CDbl(m_row.Item("VARTMLPOSITION1"))
                DataColText = m_UC.BlockTextToDataCollection(m_row.Item("VARTMLTEXT1"))
                btnText.Text = m_UC.DataCollectionToDisplayedBlockText(DataColText, False)
            Case 2
                nudLineNumber.Value = CDbl(m_row.Item("VARTMLLINE2"))
                nudPosition.Value = CDbl(m_row.Item("VARTMLPOSITION2"))
                DataColText = m_UC.BlockTextToDataCollection(m_row.Item("VARTMLTEXT2"))
                btnText.Text = m_UC.DataCollectionToDisplayedBlockText(DataColText, False)
            Case 3
                nudLineNumber.Value = CDbl(m_row.Item("VARTMLLINE3"))
                nudPosition.Value = CDbl(m_row.Item("VARTMLPOSITION3"))
                DataColText = m_UC.BlockTextToDataCollection(m_row.Item("VARTMLTEXT3"))
                btnText.Text = m_UC.DataCollectionToDisplayedBlockText(DataColText, False)
            Case 4
                nudLineNumber.Value = CDbl(m_row.Item("VARTMLLINE4"))
                nudPosition.Value = CDbl(m_row.Item("VARTMLPOSITION4"))
                DataColText = m_UC.BlockTextToDataCollection(m_row.Item("VARTMLTEXT4"))
                btnText.Text = m_UC.DataCollectionToDisplayedBlockText(DataColText, False)
        End Select

        AddHandler nudLineNumber.ValueChanged, AddressOf nudLineNumber_ValueChanged
        AddHandler nudPosition.ValueChanged, AddressOf nudPosition_ValueChanged

    End Sub

    ''' <summary>
    ''' Writes the line value into the VARTMLLINE column of the selected slot as text; LoadData and
    ''' cmbPlage read it back with CDbl. Writes are skipped while LoadData or
    ''' cmbPlage_SelectedIndexChanged have this handler detached.
    ''' </summary>
    Private Sub nudLineNumber_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudLineNumber.ValueChanged

        Select Case cmbPlage.SelectedIndex
            Case 0
                PropertyValueChanged("VARTMLLINE0", nudLineNumber.Value.ToString)
            Case 1
                PropertyValueChanged("VARTMLLINE1", nudLineNumber.Value.ToString)
            Case 2
                PropertyValueChanged("VARTMLLINE2", nudLineNumber.Value.ToString)
            Case 3
                PropertyValueChanged("VARTMLLINE3", nudLineNumber.Value.ToString)
            Case 4
                PropertyValueChanged("VARTMLLINE4", nudLineNumber.Value.ToString)
        End Select


    End Sub

    ''' <summary>
    ''' Writes the position value into the selected slot's VARTMLPOSITION column, under the same
    ''' detach rules as the line handler.
    ''' </summary>
    Private Sub nudPosition_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudPosition.ValueChanged

        Select Case cmbPlage.SelectedIndex
            Case 0
                PropertyValueChanged("VARTMLPOSITION0", nudPosition.Value.ToString)
            Case 1
                PropertyValueChanged("VARTMLPOSITION1", nudPosition.Value.ToString)
            Case 2
                PropertyValueChanged("VARTMLPOSITION2", nudPosition.Value.ToString)
            Case 3
                PropertyValueChanged("VARTMLPOSITION3", nudPosition.Value.ToString)
            Case 4
                PropertyValueChanged("VARTMLPOSITION4", nudPosition.Value.ToString)
        End Select

    End Sub


    ''' <summary>
    ''' Works like btnMarkingFile_Click but on the selected slot's text: the dialog starts from
    ''' DataColText, and on OK the form-feed-joined items go to the VARTMLTEXT column matching
    ''' cmbPlage.SelectedIndex.
    ''' </summary>
    Private Sub btnText_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnText.Click
        Dim oFrm As New frmComposedTextBlock("VARTML", m_UC, DataColText, m_dtFileCounters, m_ApplicationParameters.RightToLeftWritingLanguage)
        Dim sVarData As String = ""
        Dim n As Integer
        If oFrm.ShowDialog() = Windows.Forms.DialogResult.OK Then
            btnText.Text = oFrm.DisplayedText
            DataColText = oFrm.GetDataCollection
            For n = 1 To DataColText.Count
                sVarData = sVarData & DataColText(n) & vbFormFeed
            Next n

            Select Case cmbPlage.SelectedIndex
                Case 0
                    PropertyValueChanged("VARTMLTEXT0", sVarData)
                Case 1
                    PropertyValueChanged("VARTMLTEXT1", sVarData)
                Case 2
                    PropertyValueChanged("VARTMLTEXT2", sVarData)
                Case 3
                    PropertyValueChanged("VARTMLTEXT3", sVarData)
                Case 4
                    PropertyValueChanged("VARTMLTEXT4", sVarData)
            End Select

        End If
        oFrm.Dispose()
    End Sub


    ''' <summary>
    ''' When a child control takes focus and the block is not selected, GenBlock_Click runs first,
    ''' so any edit happens on the selected block.
    ''' </summary>
    Private Sub btnBrowseMarkingFile_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBrowseMarkingFile.GotFocus
        If Not Selected Then GenBlock_Click(sender, e)
    End Sub

    Private Sub btnMarkingFile_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMarkingFile.GotFocus
        If Not Selected Then GenBlock_Click(sender, e)
    End Sub
    Private Sub btnText_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnText.GotFocus
        If Not Selected Then GenBlock_Click(sender, e)
    End Sub

    Private Sub cmbFunctionType_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        If Not Selected Then GenBlock_Click(sender, e)
    End Sub

    Private Sub cmbPlage_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPlage.GotFocus
        If Not Selected Then GenBlock_Click(sender, e)
    End Sub

    ''' <summary>
    ''' The numeric fields also call nupEnter after the block has been selected.
    ''' </summary>
    Private Sub nudLineNumber_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudLineNumber.GotFocus
        If Not Selected Then GenBlock_Click(sender, e)
        nupEnter(sender, e)
    End Sub

    Private Sub nudPosition_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudPosition.GotFocus
        If Not Selected Then GenBlock_Click(sender, e)
        nupEnter(sender, e)
    End Sub

#Region "Manage Users access"
    ''' <summary>
    ''' Every direct child control is enabled in admin mode and disabled otherwise. The decision
    ''' reads the stored m_ApplicationParameters, not the ApplicationParam argument.
    ''' </summary>
    Public Overrides Sub ManageAccess(ByVal ApplicationParam As CommonStructure.ApplicationParameters)
        Dim i As Integer

        For i = 0 To Me.Controls.Count - 1
            Me.Controls.Item(i).Enabled = m_ApplicationParameters.AdminMode
        Next
    End Sub
#End Region

End Class
