' A Windows Forms block editor that shows and edits one "Write Line" step stored in a DataRow. The
' constructor stores the UC, its machine, the row, the block count and an optional file-counter
' table. The Load event then calls LoadData, which copies row columns into the controls with their
' change handlers detached. Later user edits flow back into the row, either through
' PropertyValueChanged or, for the composed text and file name, by writing the row directly after
' a dialog returns OK.
Imports UCTranslation
Imports CommonStructure
Imports System.Windows.Forms
Imports TorroZa
Imports NorteDor

Public Class CWriteLineBlock
    Inherits GenBlock
#Region "Variables"

    ' Member variables corresponding to the blocks properties.
    Private strPort As String
    Private strVar As String
    Private strBatch As String
    Private strChecksum As String
    Private strFileName As String
    Private strTextToWrite As String
    ''' <summary>
    ''' Holds the parts of the text to write. LoadData and the dialog result replace it, and it is
    ''' passed to the dialog as its starting content.
    ''' </summary>
    Private DataColText As New Collection
    Private DataColFileName As New Collection

#End Region

#Region "Form routines"

    ''' <summary>
    ''' dtFileCounters defaults to Nothing and is only passed on to the text and file-name dialogs.
    ''' </summary>
    Public Sub New(ByVal oUC As Uc, ByRef myrow As DataRow, ByVal iTotalNumberOfBlocks As Integer, ByVal ApplicationParam As ApplicationParameters, Optional ByRef dtFileCounters As DataTable = Nothing)
        MyBase.New(oUC, ApplicationParam)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        m_UC = oUC
        m_Machine = m_UC.m_Machine
        m_ApplicationParameters = ApplicationParam
        m_row = myrow
        m_iTotalNumberOfBlocks = iTotalNumberOfBlocks
        ' BLOCKPOSITION is zero-based. LoadData adds one for display.
        m_iBlockPosition = CInt(m_row("BLOCKPOSITION"))
        m_bDisposing = False
        Font = New System.Drawing.Font("Arial", 8.0!)
        m_dtFileCounters = dtFileCounters
    End Sub
#End Region

    Public Overrides Sub LoadData()

        ' Handlers are detached so that setting Checked and Text from the row does not fire
        ' handlers that would write the same values back. They are reattached once loading ends.
        RemoveHandler chkActive.CheckedChanged, AddressOf chkActive_CheckedChanged
        RemoveHandler txtLabel.TextChanged, AddressOf txtLabel_TextChanged
        ' The block counts as active only when STATE equals "ON".
        chkActive.Checked = m_row("STATE") = "ON"
        txtBlockPosition.BackColor = IIf(chkActive.Checked, clrBlockActivated, clrBlockDeactivated)
        ' For example, position 0 in a list of 5 blocks shows "1/5".
        txtBlockPosition.Text = CStr(m_row("BLOCKPOSITION") + 1) & "/" & m_iTotalNumberOfBlocks.ToString
        txtLabel.Text = m_row("LABEL")

        pbPause.Visible = m_row("PAUSE") = PAUSE.PAUSE(RENRENIAWritingMode.HumanReadable)
        AddHandler chkActive.CheckedChanged, AddressOf chkActive_CheckedChanged
        AddHandler txtLabel.TextChanged, AddressOf txtLabel_TextChanged


        Me.LoadBlockType()
        SetFunctionsListVisible = True
        SetFunctionName = "Write Line"

        RemoveHandler cmbMode.SelectedIndexChanged, AddressOf cmbMode_SelectedIndexChanged
        ' Mode letters map A→0, U→1, H→2. Any other value leaves the combo selection as it was.
        Select Case Convert.ToString(m_row("WRITELINEMODE"))
            Case "A"
                cmbMode.SelectedIndex = 0
            Case "U"
                cmbMode.SelectedIndex = 1
            Case "H"
                cmbMode.SelectedIndex = 2
        End Select
        AddHandler cmbMode.SelectedIndexChanged, AddressOf cmbMode_SelectedIndexChanged


        btnText.TextAlign = IIf(m_ApplicationParameters.RightToLeftWritingLanguage, ContentAlignment.MiddleRight, ContentAlignment.MiddleLeft)
        ' The UC parses the stored WRITELINETEXT into a collection, and the button caption is
        ' rendered from that collection.
        DataColText = m_UC.BlockTextToDataCollection(m_row("WRITELINETEXT"))
        btnText.Text = m_UC.DataCollectionToDisplayedBlockText(DataColText, False)

        btnFilename.TextAlign = IIf(m_ApplicationParameters.RightToLeftWritingLanguage, ContentAlignment.MiddleRight, ContentAlignment.MiddleLeft)
        DataColFileName = m_UC.BlockTextToDataCollection(m_row("WRITELINEFILENAME"))
        btnFilename.Text = m_UC.DataCollectionToDisplayedBlockText(DataColFileName, False)


        RemoveHandler nudLines.ValueChanged, AddressOf nudLines_ValueChanged
        ' NumericUpDown throws ArgumentOutOfRangeException if the stored count lies outside its
        ' Minimum and Maximum.
        nudLines.Value = CDbl(m_row("WRITELINENUMBERLINES"))
        AddHandler nudLines.ValueChanged, AddressOf nudLines_ValueChanged


        ' Records the height after loading as the block's collapsed height.
        SmallHeight = Height

        For Each oControl As Control In Me.Controls
            ' A control's AccessibleName serves as the lookup key for its translated tooltip.
            If oControl.AccessibleName IsNot Nothing Then HelpTips.SetToolTip(oControl, Globalizer.GetString(oControl.AccessibleName))
        Next

        ' The option check runs only while the machine is connected and bUC8 is false. Otherwise
        ' the block stays available.
        If m_UC.m_Machine.Connected AndAlso Not m_UC.m_Machine.bUC8 Then
            If Not m_UC.m_Machine.AvailableOptions.WriteLine Then
                SetBlockNotAvalaible()
            End If
        End If
    End Sub

    Private Sub CGoToBlock_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        LoadData()

    End Sub

    Private Sub cmbMode_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbMode.SelectedIndexChanged
        ' The reverse of the load mapping. Any index other than 0 to 2 writes nothing.
        Select Case cmbMode.SelectedIndex
            Case 0
                PropertyValueChanged("WRITELINEMODE", "A")
            Case 1
                PropertyValueChanged("WRITELINEMODE", "U")
            Case 2
                PropertyValueChanged("WRITELINEMODE", "H")
        End Select
    End Sub

    Private Sub nudLines_ValueChanged(sender As Object, e As EventArgs) Handles nudLines.ValueChanged
        PropertyValueChanged("WRITELINENUMBERLINES", CStr(nudLines.Value))
    End Sub

    Private Sub btnText_Click(sender As Object, e As EventArgs) Handles btnText.Click
        Dim sTitle As String = "WRITELINE - " & Globalizer.GetString("WRITELINE.dtxtText.Help")
        Dim oForm As New frmComposedTextBlock(sTitle, m_UC, DataColText, m_dtFileCounters, m_ApplicationParameters.RightToLeftWritingLanguage)

        ' Only OK updates the caption, the collection and the row. Cancel leaves all three
        ' unchanged.
        If oForm.ShowDialog() = DialogResult.OK Then
            Dim sText As String = ""
            Dim i As Integer
            btnText.Text = oForm.DisplayedText
            DataColText = oForm.GetDataCollection
            For i = 1 To DataColText.Count
                ' Every item gets a trailing form feed, so items "a" and "b" are stored as
                ' "a\fb\f".
                sText &= DataColText.Item(i) & ControlChars.FormFeed
            Next
            m_row("WRITELINETEXT") = sText
        End If
        ' The dialog is disposed whether or not it returned OK.
        oForm.Dispose()
    End Sub

    Private Sub btnFilename_Click(sender As Object, e As EventArgs) Handles btnFilename.Click
        Dim sTitle As String = "WRITELINE - " & Globalizer.GetString("WRITELINE.dtxFileName.Help")
        Dim oForm As New frmComposedTextBlock(sTitle, m_UC, DataColFileName, m_dtFileCounters, m_ApplicationParameters.RightToLeftWritingLanguage)

        If oForm.ShowDialog() = DialogResult.OK Then
            Dim sText As String = ""
            Dim i As Integer
            btnFilename.Text = oForm.DisplayedText
            DataColFileName = oForm.GetDataCollection
            For i = 1 To DataColFileName.Count
                ' Same encoding as the text: each file-name part is followed by a form feed.
                sText &= DataColFileName.Item(i) & ControlChars.FormFeed
            Next
            m_row("WRITELINEFILENAME") = sText
        End If
        oForm.Dispose()
    End Sub

    Private Sub cmbMode_Click(sender As Object, e As EventArgs) Handles cmbMode.Click
        ' Clicking a control in an unselected block first selects the block, then returns focus to
        ' the combo.
        If Not Selected Then
            GenBlock_Click(sender, e)
            cmbMode.Focus()
        End If
    End Sub

    Private Sub nudLines_Click(sender As Object, e As EventArgs) Handles nudLines.Click
        If Not Selected Then
            GenBlock_Click(sender, e)
            nudLines.Focus()
        End If
        ' nupEnter runs on every click, whether or not the block was already selected.
        nupEnter(sender, e)
    End Sub

    Private Sub btnText_MouseDown(sender As Object, e As MouseEventArgs) Handles btnText.MouseDown
        If Not Selected Then GenBlock_Click(sender, e)
    End Sub

    Private Sub btnFilename_MouseDown(sender As Object, e As MouseEventArgs) Handles btnFilename.MouseDown
        If Not Selected Then GenBlock_Click(sender, e)
    End Sub

    Public Overrides Sub ManageAccess(ByVal ApplicationParam As ApplicationParameters)
        Dim k As Integer
        For k = 0 To Me.Controls.Count - 1
            ' Every child control is enabled only in admin mode, as read from the parameters
            ' stored at construction.
            Me.Controls(k).Enabled = m_ApplicationParameters.AdminMode
        Next
    End Sub
End Class
