''' <summary>
''' Edits one FTP get-file block held as a data row: whether it is active, its label, a file type
''' picked from a list, a composed file name and a batch number. The constructor stores the row, the
''' owning translation control and the parameters. The Load event then calls LoadData, which fills
''' the controls with their change handlers detached. Type and batch edits go through
''' PropertyValueChanged, while the file name is composed in a dialog and written straight into the
''' row.
''' </summary>
Public Class CFTPGetFileBlock

#Region "Déclarations"

    Private Text1, Text2 As String

    ''' <summary>
    ''' Filename pieces as a 1-based Collection, parsed from the row in LoadData and replaced by the
    ''' dialog result.
    ''' </summary>
    Private DataColFileName As New Collection

#End Region

#Region "Initialisation"

    '**********************************************************
    '* Procédure New: creéation des objets
    '**********************************************************
    Public Sub New(ByVal oUC As UCTranslation.Uc, ByRef myrow As DataRow, ByVal iTotalNumberOfBlocks As Integer, ByVal ApplicationParam As CommonStructure.ApplicationParameters, Optional ByRef dtFileCounters As DataTable = Nothing)
        MyBase.New(oUC, ApplicationParam)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        m_UC = oUC
        m_Machine = m_UC.m_Machine

        m_ApplicationParameters = ApplicationParam

        m_row = myrow
        m_iTotalNumberOfBlocks = iTotalNumberOfBlocks
        m_iBlockPosition = CInt(m_row("BLOCKPOSITION"))

        m_bDisposing = False

        Font = New System.Drawing.Font("Arial", 8)

        m_dtFileCounters = dtFileCounters

    End Sub

    '************************************************************************
    '* LoadData: chargement des donnes necessaires a l'initialisation du UC
    '************************************************************************
    Public Overrides Sub LoadData()

        RemoveHandler chkActive.CheckedChanged, AddressOf chkActive_CheckedChanged
        RemoveHandler txtLabel.TextChanged, AddressOf txtLabel_TextChanged

        chkActive.Checked = (m_row("STATE") = "ON")
        txtBlockPosition.BackColor = CType(IIf(chkActive.Checked, clrBlockActivated, clrBlockDeactivated), Color)
        ' Shows the one-based position over the total, so BLOCKPOSITION 2 in a program of 5 blocks
        ' reads 3/5.
        txtBlockPosition.Text = CStr(m_row("BLOCKPOSITION") + 1) & "/" & m_iTotalNumberOfBlocks.ToString
        txtLabel.Text = CStr(m_row("LABEL"))

        ' The pause icon shows only when the PAUSE column holds the human-readable pause value.
        pbPause.Visible = (m_row("PAUSE") = CommonStructure.PAUSE.PAUSE(CommonStructure.RENRENIAWritingMode.HumanReadable))

        AddHandler chkActive.CheckedChanged, AddressOf chkActive_CheckedChanged
        AddHandler txtLabel.TextChanged, AddressOf txtLabel_TextChanged

        'Choix de la fonction
        LoadBlockType()

        SetFunctionsListVisible = True
        SetFunctionName = "FTP Get File"


        RemoveHandler cmbType.SelectedIndexChanged, AddressOf cmbType_SelectedIndexChanged
        ' The stored type is an index into RENRENIA, PO3, LO3, CSV, LOG, so that item order must not
        ' change. A value outside -1 to 4 throws.
        cmbType.SelectedIndex = CInt(m_row("FTPGETFILETYPE"))
        AddHandler cmbType.SelectedIndexChanged, AddressOf cmbType_SelectedIndexChanged

        btnTextFilename.TextAlign = IIf(m_ApplicationParameters.RightToLeftWritingLanguage, ContentAlignment.MiddleRight, ContentAlignment.MiddleLeft)
        ' The stored filename text is split into pieces, which are then rendered back as the
        ' button caption.
        DataColFileName = m_UC.BlockTextToDataCollection(CStr(m_row("FTPGETFILEFILENAME")))

        btnTextFilename.Text = m_UC.DataCollectionToDisplayedBlockText(DataColFileName, False)

        RemoveHandler nudBatch.ValueChanged, AddressOf nudBatch_ValueChanged
        ' No clamping is done here, so the stored batch must lie within the spinner's Minimum and
        ' Maximum, because NumericUpDown throws on an out-of-range Value.
        nudBatch.Value = CDec(m_row("FTPGETFILEFILEBATCH"))
        AddHandler nudBatch.ValueChanged, AddressOf nudBatch_ValueChanged

        SmallHeight = Me.Height

        For Each oCtrl As Control In Me.Controls
            If oCtrl.AccessibleName IsNot Nothing Then
                HelpTips.SetToolTip(oCtrl, Globalizer.GetString(oCtrl.AccessibleName))
            End If
        Next

        ' Si le système ne supporte pas cette fonctionneltié
        If m_UC.m_Machine.Connected AndAlso Not m_UC.m_Machine.bUC8 AndAlso Not m_UC.m_Machine.AvailableOptions.FTP Then
            Me.SetBlockNotAvalaible()
        End If

    End Sub

#End Region

#Region "Evènements"

    '**********************************************************
    '* Evènement Load UC
    '**********************************************************
    Private Sub CIfBlock_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        LoadData()
    End Sub

    '***************************************************
    '* Choix de la variable de résultat à sauvegarder
    '***************************************************
    Private Sub cmbType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbType.SelectedIndexChanged

        PropertyValueChanged("FTPGETFILETYPE", CStr(cmbType.SelectedIndex))

    End Sub

    '***************************************************
    '* Choix du  filenam
    '***************************************************
    Private Sub btnTextFilename_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnTextFilename.Click
        ' The dialog starts from the current pieces and the file counters table, which is Nothing
        ' when none was passed to the constructor.
        Dim fTextBox As New frmComposedTextBlock("FTP GET FUNCTION", m_UC, DataColFileName, m_dtFileCounters, m_ApplicationParameters.RightToLeftWritingLanguage)
        If fTextBox.ShowDialog() = DialogResult.OK Then
            Dim strTextFileName As String = ""
            btnTextFilename.Text = fTextBox.DisplayedText
            DataColFileName = fTextBox.GetDataCollection
            ' Each piece is followed by Chr(12), so pieces A and B are stored as A, Chr(12), B,
            ' Chr(12), with a trailing separator.
            For i As Integer = 1 To DataColFileName.Count
                strTextFileName &= DataColFileName.Item(i) & Chr(12)
            Next
            ' Unlike the type and batch edits, this bypasses PropertyValueChanged and changes the
            ' row directly.
            m_row("FTPGETFILEFILENAME") = strTextFileName
        End If
        ' The dialog is disposed whether it returned OK or not.
        fTextBox.Dispose()
    End Sub

#End Region

#Region "SI BLOC NON SELECTIONNE"

    '***************************************************
    '* Sélection Bloc dans panel si clic sur Titre
    '***************************************************
    Private Sub cmbFunctionType_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        ' Routes the click to GenBlock_Click only while the block is unselected.
        If Not Selected Then GenBlock_Click(sender, e)

    End Sub

    Private Sub cmbType_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmbType.Click
        If Not Selected Then GenBlock_Click(sender, e)
    End Sub

    ''' <summary>
    ''' A second handler on the same Click, which also runs and selects the block when it is not yet
    ''' selected.
    ''' </summary>
    Private Sub btnText1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnTextFilename.Click
        If Not Selected Then GenBlock_Click(sender, e)
    End Sub

    Private Sub nudBatch_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles nudBatch.ValueChanged
        PropertyValueChanged("FTPGETFILEFILEBATCH", nudBatch.Value.ToString)
    End Sub


#End Region

    Public Overrides Sub ManageAccess(ByVal ApplicationParam As CommonStructure.ApplicationParameters)
        ' Each direct child control is enabled only in admin mode, read from the parameters stored
        ' at construction.
        For i As Integer = 0 To Controls.Count - 1
            Controls(i).Enabled = m_ApplicationParameters.AdminMode
        Next
    End Sub

End Class
