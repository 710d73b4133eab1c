''' <summary>
''' Edits one yes/no dialog block held in a DataRow: the question text is stored in
''' DIALOGYESNOQUESTiON and a block number is stored in DIALOGYESNO. LoadData runs on Load and fills
''' the common controls. It parses the stored question into DataColQuestion, shows that on
''' btnQuestion, and lists the block numbers 0 up to the total count in cmbBlockNumber. Choosing a
''' number writes it back through PropertyValueChanged. Clicking the question button opens
''' frmComposedTextBlock modally. On OK, the returned collection replaces DataColQuestion and is
''' joined back into the row string.
''' </summary>
Public Class CDialogYesNoBlock
    Inherits GenBlock

    Private strQuestion As String
    ''' <summary>
    ''' Holds the question as a sequence of items. It is replaced in LoadData and after the dialog
    ''' returns OK. It is turned back into text by joining items with form-feed terminators.
    ''' </summary>
    Private DataColQuestion As New Collection



    Public Sub New(ByVal oUC As UCTranslation.Uc, ByRef myrow As DataRow, ByVal iTotalNumberOfBlocks As Integer, _
        ByVal ApplicationParam As CommonStructure.ApplicationParameters, Optional ByRef dtFileCounters As DataTable = Nothing)


        MyBase.New(oUC, ApplicationParam)

        ' Cet appel est requis par le concepteur.
        InitializeComponent()

        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().

        m_UC = oUC
        m_Machine = m_UC.m_Machine
        m_ApplicationParameters = ApplicationParam
        m_row = myrow
        m_iTotalNumberOfBlocks = iTotalNumberOfBlocks
        m_iBlockPosition = CInt(m_row("BLOCKPOSITION"))
        m_bDisposing = False
        Me.Font = New Font("Arial", 8)
        m_dtFileCounters = dtFileCounters


    End Sub


    Public Overrides Sub LoadData()
        Dim i As Integer

        RemoveHandler chkActive.CheckedChanged, AddressOf chkActive_CheckedChanged
        RemoveHandler txtLabel.TextChanged, AddressOf txtLabel_TextChanged
        chkActive.Checked = (m_row("STATE") = "ON")
        txtBlockPosition.BackColor = CType(IIf(chkActive.Checked, clrBlockActivated, clrBlockDeactivated), System.Drawing.Color)
        txtBlockPosition.Text = CStr(m_row("BLOCKPOSITION") + 1) & "/" & m_iTotalNumberOfBlocks.ToString
        txtLabel.Text = CStr(m_row("LABEL"))
        pbPause.Visible = (m_row("PAUSE") = CommonStructure.PAUSE.PAUSE(CommonStructure.RENRENIAWritingMode.HumanReadable))
        AddHandler chkActive.CheckedChanged, AddressOf chkActive_CheckedChanged
        AddHandler txtLabel.TextChanged, AddressOf txtLabel_TextChanged

        ' Load the block type in the Block Name Combo Box
        LoadBlockType()


        SetFunctionsListVisible = True
        SetFunctionName = "DialogYesNo"


        ' In right-to-left languages the question text is aligned to the right, otherwise to the
        ' left.
        btnQuestion.TextAlign = CType(IIf(m_ApplicationParameters.RightToLeftWritingLanguage, ContentAlignment.MiddleRight, ContentAlignment.MiddleLeft), System.Drawing.ContentAlignment)

        DataColQuestion = m_UC.BlockTextToDataCollection(CStr(m_row("DIALOGYESNOQUESTiON")))

        btnQuestion.Text = m_UC.DataCollectionToDisplayedBlockText(DataColQuestion, False)

        ' The handler is detached while the list is cleared and refilled, so rebuilding the items
        ' does not write DIALOGYESNO.
        RemoveHandler cmbBlockNumber.SelectedIndexChanged, AddressOf cmbBlockNumber_SelectedIndexChanged
        cmbBlockNumber.Items.Clear()
        ' The loop bound is inclusive. With 5 blocks the items are "0" through "5", which makes
        ' six entries.
        For i = 0 To m_iTotalNumberOfBlocks
            cmbBlockNumber.Items.Add(i.ToString)
        Next
        AddHandler cmbBlockNumber.SelectedIndexChanged, AddressOf cmbBlockNumber_SelectedIndexChanged
        ' The handler is already reattached here. If setting Text selects a matching item,
        ' cmbBlockNumber_SelectedIndexChanged writes the same value back to the row.
        cmbBlockNumber.Text = Convert.ToString(m_row("DIALOGYESNO"))

        ' Default height of the block when displayed without parameters
        SmallHeight = Me.Height

        ' Manage the tooltips
        Dim c As Windows.Forms.Control
        For Each c In Me.Controls
            If c.AccessibleName IsNot Nothing Then
                HelpTips.SetToolTip(c, Globalizer.GetString(c.AccessibleName))
            End If
        Next
    End Sub


    Private Sub CGoToBlock_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LoadData()
    End Sub


    Private Sub cmbBlockNumber_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbBlockNumber.SelectedIndexChanged
        ' The item's text is stored, not its index.
        PropertyValueChanged("DIALOGYESNO", cmbBlockNumber.Text)
    End Sub

    'Bug on selection blocks in acquisition case
    Private Sub cmbBlockNumber_GotFocus(sender As Object, e As EventArgs) Handles cmbBlockNumber.GotFocus
        ' If the block is not yet selected, focusing the combo selects the whole block first and
        ' then returns focus to the combo.
        If Selected = False Then
            GenBlock_Click(sender, e)
            cmbBlockNumber.Focus()
        End If
    End Sub

    Private Sub btnQuestion_GotFocus(sender As Object, e As EventArgs) Handles btnQuestion.GotFocus
        'Bug on selection blocks in acquisition case
        If Selected = False Then
            ' For the question button the block is only selected. Its Click handler then opens the
            ' editor.
            GenBlock_Click(sender, e)
        End If
    End Sub

#Region "ManageAccess"
    Overrides Sub ManageAccess(ByVal ApplicationParam As CommonStructure.ApplicationParameters)
        Dim iControlsCount As Integer
        For iControlsCount = 0 To (Me.Controls.Count - 1)
            Me.Controls.Item(iControlsCount).Enabled = m_ApplicationParameters.AdminMode
        Next
    End Sub
#End Region

    ' Display the form frmComposedTextBlock which allow saving modifications
    Private Sub btnQuestion_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnQuestion.Click

        Dim strTitle As String = "DIALOGYESNO - " & Globalizer.GetString("DIALOGYESNO.txtQuestion.Help")
        ' The dialog receives the current question items and the file counters, so the editor
        ' starts from what is already stored.
        Dim frm As New frmComposedTextBlock(strTitle, m_UC, DataColQuestion, m_dtFileCounters, m_ApplicationParameters.RightToLeftWritingLanguage)


        ' Any result other than OK leaves the button text, DataColQuestion and the row unchanged.
        If frm.ShowDialog() = System.Windows.Forms.DialogResult.OK Then

            Dim strToStoreInDB As String
            Dim i As Integer
            strToStoreInDB = ""

            btnQuestion.Text = frm.DisplayedText
            DataColQuestion = frm.GetDataCollection

            ' Rebuilding of the string to be stored directly in the DB

            For i = 1 To DataColQuestion.Count
                ' Every item is followed by a form feed, including the last. For example, items
                ' "A" and "B" give "A", FF, "B", FF.
                strToStoreInDB = strToStoreInDB & (DataColQuestion.Item(i) & ControlChars.FormFeed)
            Next i
            ' This writes straight into the row, whereas the block number goes through
            ' PropertyValueChanged.
            m_row("DIALOGYESNOQUESTiON") = strToStoreInDB
        End If
        ' The form is disposed whatever the result, after its DisplayedText and collection have
        ' been read.
        frm.Dispose()

    End Sub
End Class
