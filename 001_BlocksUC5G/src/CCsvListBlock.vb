' A WinForms editor block for a CSV-list command that shows one DataRow's CSVTABLE* columns in
' check boxes, spinners, a separator text box and two composed-text buttons, and sends each user
' edit back to the row. LoadData detaches the change handlers while it fills the controls, so
' loading does not write values back, and then reattaches them. Most handlers pass one column
' value to PropertyValueChanged. The two composed-text buttons instead write their joined
' collections into m_row directly. The batch and variable spinners keep their Minimum and Maximum
' in step with their check boxes. GotFocus handlers select the block through GenBlock_Click before
' the control is edited.
Option Explicit On
Imports NorteDor

Public Class CCsvListBlock
    Inherits GenBlock
    Dim strFilename, strTextToAdd As String
    ''' <summary>
    ''' Parsed pieces of CSVTABLEFILENAME; LoadData fills it, it seeds the composed-text dialog, and
    ''' it is replaced when that dialog returns OK.
    ''' </summary>
    Dim DataColFilename As New Collection

    ''' <summary>
    ''' Parsed pieces of CSVTABLETXTAPPEND, kept the same way as DataColFilename for the append-text
    ''' dialog.
    ''' </summary>
    Dim DataColTxtAppend As New Collection

    ''' <summary>
    ''' The row must have a BLOCKPOSITION column because it is read here; dtFileCounters is only
    ''' stored and later passed to both composed-text dialogs.
    ''' </summary>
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
        m_iBlockPosition = m_row("BLOCKPOSITION")
        m_bDisposing = False

        Me.Font = New Font("Arial", 8)
        m_dtFileCounters = dtFileCounters
    End Sub

    Public Overrides Sub LoadData()
        'DO NOT TRIGGER PROPERTY CHANGE WHILE UPDATING
        RemoveHandler chkActive.CheckedChanged, AddressOf chkActive_CheckedChanged
        RemoveHandler txtLabel.TextChanged, AddressOf txtLabel_TextChanged
        ' The block counts as active only when STATE is exactly "ON"; any other value leaves it
        ' unchecked and colours the position box as deactivated.
        chkActive.Checked = m_row("STATE") = "ON"
        txtBlockPosition.BackColor = IIf(chkActive.Checked, clrBlockActivated, clrBlockDeactivated)
        ' BLOCKPOSITION is shown one-based, so position 0 in a list of 5 blocks reads "1/5".
        txtBlockPosition.Text = m_row("BLOCKPOSITION") + 1 & "/" & m_iTotalNumberOfBlocks.ToString
        txtLabel.Text = m_row("LABEL")
        ' The pause icon shows only when PAUSE equals the human-readable pause token.
        pbPause.Visible = (m_row("PAUSE") = CommonStructure.PAUSE.PAUSE(CommonStructure.RENRENIAWritingMode.HumanReadable))
        AddHandler chkActive.CheckedChanged, AddressOf chkActive_CheckedChanged
        AddHandler txtLabel.TextChanged, AddressOf txtLabel_TextChanged
        LoadBlockType()

        SetFunctionsListVisible = True
        SetFunctionName = "CsvList"

        'DO NOT TRIGGER PROPERTY CHANGE WHILE UPDATING
        RemoveHandler chkBatch.CheckedChanged, AddressOf chkBatch_CheckedChanged
        RemoveHandler rbAddText.CheckedChanged, AddressOf rbAddText_CheckedChanged
        RemoveHandler rbDelete.CheckedChanged, AddressOf rbDelete_CheckedChanged
        RemoveHandler chkFileVariables.CheckedChanged, AddressOf chkFileVariables_CheckedChanged
        RemoveHandler nudBatch.ValueChanged, AddressOf nudBatch_ValueChanged
        RemoveHandler nudFirstLine.ValueChanged, AddressOf nudFirstLine_ValueChanged
        RemoveHandler nudColumn.ValueChanged, AddressOf nudColumn_ValueChanged
        RemoveHandler nudVariable.ValueChanged, AddressOf nudVariable_ValueChanged
        RemoveHandler txtSeparator.TextChanged, AddressOf txtSeparator_TextChanged
        RemoveHandler chkErrorContinue.CheckedChanged, AddressOf chkErrorContinue_CheckedChanged


        'READ DATAROW AND INITIALIZE COMMAND
        chkBatch.Checked = m_row("CSVTABLEBATCH") > 0
        ' A batch size above zero means batching is on: 3 gives a checked box with Minimum 1, and
        ' 0 gives an unchecked box with Minimum 0.
        nudBatch.Value = CInt(m_row("CSVTABLEBATCH"))
        If chkBatch.Checked Then
            nudBatch.Minimum = 1
        Else
            nudBatch.Minimum = 0
        End If

        btnFilename.TextAlign = IIf(m_ApplicationParameters.RightToLeftWritingLanguage, ContentAlignment.MiddleRight, ContentAlignment.MiddleLeft)
        ' The stored text is turned into a collection, kept for the dialog, and the button shows
        ' its display form.
        DataColFilename = m_UC.BlockTextToDataCollection(m_row("CSVTABLEFILENAME"))
        btnFilename.Text = m_UC.DataCollectionToDisplayedBlockText(DataColFilename, False)

        btnTxtAppend.TextAlign = IIf(m_ApplicationParameters.RightToLeftWritingLanguage, ContentAlignment.MiddleRight, ContentAlignment.MiddleLeft)
        DataColTxtAppend = m_UC.BlockTextToDataCollection(m_row("CSVTABLETXTAPPEND"))
        btnTxtAppend.Text = m_UC.DataCollectionToDisplayedBlockText(DataColTxtAppend, False)


        ' The separator is stored wrapped in double quotes by txtSeparator_TextChanged, so the
        ' quotes are trimmed for display; a stored value of ";" in quotes shows as a bare ;.
        txtSeparator.Text = CStr(m_row("CSVTABLESEPARATOR")).Trim(""""c)
        nudFirstLine.Value = CInt(m_row("CSVTABLESTARTLINE"))
        rbDelete.Checked = m_row("CSVTABLELINEDEL") = "Y"
        rbAddText.Checked = m_row("CSVTABLEADDTXT") = "Y"

        nudColumn.Value = CInt(m_row("CSVTABLEROWOUT"))
        ' A value starting with "f" or "F" selects a file variable numbered up to 4, otherwise a
        ' plain variable up to 9: "f3" gives the box checked and value 3, and "7" gives it
        ' unchecked and value 7. Maximum is set before Value so the assignment stays in range.
        If CStr(m_row("CSVTABLEVAROUT")).ToLower.StartsWith("f") Then
            chkFileVariables.Checked = True
            nudVariable.Maximum = 4
            nudVariable.Value = CInt(CStr(m_row("CSVTABLEVAROUT")).Substring(1))
        Else
            chkFileVariables.Checked = False
            nudVariable.Maximum = 9
            nudVariable.Value = CInt(m_row("CSVTABLEVAROUT"))
        End If

        ' chkErrorContinue_CheckedChanged writes this column as "1" or "0".
        chkErrorContinue.Checked = m_row("CSVTABLECONTINUE")

        'RE-ENABLE EVENTS
        AddHandler rbAddText.CheckedChanged, AddressOf rbAddText_CheckedChanged
        AddHandler chkBatch.CheckedChanged, AddressOf chkBatch_CheckedChanged
        AddHandler rbDelete.CheckedChanged, AddressOf rbDelete_CheckedChanged
        AddHandler chkFileVariables.CheckedChanged, AddressOf chkFileVariables_CheckedChanged
        AddHandler nudBatch.ValueChanged, AddressOf nudBatch_ValueChanged
        AddHandler nudFirstLine.ValueChanged, AddressOf nudFirstLine_ValueChanged
        AddHandler nudColumn.ValueChanged, AddressOf nudColumn_ValueChanged
        AddHandler nudVariable.ValueChanged, AddressOf nudVariable_ValueChanged
        AddHandler txtSeparator.TextChanged, AddressOf txtSeparator_TextChanged
        AddHandler chkErrorContinue.CheckedChanged, AddressOf chkErrorContinue_CheckedChanged

        'SAVE LOADED HEIGHT FOR SMALL HEIGHT
        SmallHeight = Me.Height

        'SET HELP FOR ALL CONTROLS
        Dim ctl As Control
        ' Only direct children get tooltips, and each AccessibleName is used as the resource key
        ' for its help text.
        For Each ctl In Me.Controls
            If Not ctl.AccessibleName Is Nothing Then HelpTips.SetToolTip(ctl, Globalizer.GetString(ctl.AccessibleName))
        Next

        ' Set block Not available For Not expected Blocktype / firmware
        If m_UC.m_Machine.Connected AndAlso Not m_UC.m_Machine.bUC8 AndAlso Not m_UC.m_Machine.AvailableOptions.CsvFile Then
            ' The block is disabled only while a machine is connected that is neither bUC8 nor has
            ' the CsvFile option; with no connection it stays available.
            SetBlockNotAvalaible()
        End If

    End Sub

    ''' <summary>
    ''' Loading the control is what fills it from the row.
    ''' </summary>
    Private Sub CCsvListBlock_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        LoadData()
    End Sub

    ''' <summary>
    ''' nudBatch_ValueChanged writes only while the box is checked, so when batching is turned off
    ''' the zero reaches the row only through the explicit call at the end. When it is turned on,
    ''' raising the value from 0 to 1 also fires that handler, and the row ends up holding 1.
    ''' </summary>
    Private Sub chkBatch_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkBatch.CheckedChanged
        'UPDATE m_row FROM UI ELEMENT VALUE
        If chkBatch.Checked Then
            If nudBatch.Value = 0 Then nudBatch.Value = 1
            nudBatch.Minimum = 1
        Else
            nudBatch.Minimum = 0
            nudBatch.Value = 0
        End If

        'SET COMMAND VALUE
        PropertyValueChanged("CSVTABLEBATCH", nudBatch.Value)
    End Sub

    ''' <summary>
    ''' The column is written before Maximum changes. Switching to file variables with value 7 first
    ''' writes "f7". Lowering Maximum to 4 then clamps the value to 4, which fires
    ''' nudVariable_ValueChanged and leaves "f4" in the row.
    ''' </summary>
    Private Sub chkFileVariables_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkFileVariables.CheckedChanged
        If chkFileVariables.Checked Then
            PropertyValueChanged("CSVTABLEVAROUT", "f" & nudVariable.Value)
            nudVariable.Maximum = 4
        Else
            PropertyValueChanged("CSVTABLEVAROUT", nudVariable.Value)
            nudVariable.Maximum = 9
        End If
    End Sub

    ''' <summary>
    ''' Only a checked batch box sends its value here; the zero set while unchecking is stored by
    ''' chkBatch_CheckedChanged instead.
    ''' </summary>
    Private Sub nudBatch_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudBatch.ValueChanged
        'SET COMMAND VALUE
        If chkBatch.Checked Then
            PropertyValueChanged("CSVTABLEBATCH", nudBatch.Value)
        End If
    End Sub

    Private Sub nudFirstLine_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudFirstLine.ValueChanged
        'SET COMMAND VALUE
        PropertyValueChanged("CSVTABLESTARTLINE", nudFirstLine.Value)
    End Sub

    Private Sub nudColumn_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudColumn.ValueChanged
        'SET COMMAND VALUE
        PropertyValueChanged("CSVTABLEROWOUT", nudColumn.Value)
    End Sub

    ''' <summary>
    ''' The "f" prefix marks a file variable, matching the format LoadData parses, for example "f2"
    ''' versus "2".
    ''' </summary>
    Private Sub nudVariable_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudVariable.ValueChanged
        'SET COMMAND VALUE
        If chkFileVariables.Checked Then
            PropertyValueChanged("CSVTABLEVAROUT", "f" & nudVariable.Value)
        Else
            PropertyValueChanged("CSVTABLEVAROUT", nudVariable.Value)
        End If
    End Sub

    Private Sub txtSeparator_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSeparator.TextChanged
        ' Every keystroke stores the text wrapped in quotes, so a comma is stored as "," in
        ' quotes, and an empty box stores just two quote characters.
        PropertyValueChanged("CSVTABLESEPARATOR", """" & txtSeparator.Text & """")
    End Sub

    Private Sub txtSeparator_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSeparator.Leave
        ' An empty separator is replaced with ";" when focus leaves, and that change fires
        ' TextChanged, which stores the quoted ";".
        If txtSeparator.Text = "" Then
            txtSeparator.Text = ";"
        End If
    End Sub

    ''' <summary>
    ''' The flag is stored as the strings "1" and "0", which LoadData reads back into the check box.
    ''' </summary>
    Private Sub chkErrorContinue_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkErrorContinue.CheckedChanged
        'SET COMMAND VALUE
        If chkErrorContinue.Checked Then
            PropertyValueChanged("CSVTABLECONTINUE", "1")
        Else
            PropertyValueChanged("CSVTABLECONTINUE", "0")
        End If
    End Sub


    ''' <summary>
    ''' On OK the button text, the kept collection and the row column are all replaced, while Cancel
    ''' changes none of them; the dialog is disposed in both cases.
    ''' </summary>
    Private Sub btnFilename_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFilename.Click
        Dim strTemp As String = "CSVLIST - " & Globalizer.GetString("CSVLIST.txtFilename.Help")
        Dim frmTextFilename As New frmComposedTextBlock(strTemp, m_UC, DataColFilename, Me.m_dtFileCounters, m_ApplicationParameters.RightToLeftWritingLanguage)
        If frmTextFilename.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim strD As String = ""
            Me.btnFilename.Text = frmTextFilename.DisplayedText
            DataColFilename = frmTextFilename.GetDataCollection
            ' Each item is followed by Chr(12), including the last one, so items A and B become A,
            ' Chr(12), B, Chr(12).
            For i As Integer = 1 To DataColFilename.Count
                strD = strD & DataColFilename.Item(i) & Chr(12)
            Next
            ' This writes the row directly instead of calling PropertyValueChanged.
            m_row("CSVTABLEFILENAME") = strD
        End If
        frmTextFilename.Dispose()
    End Sub

    ''' <summary>
    ''' Works like btnFilename_Click, but for the text-to-append column and DataColTxtAppend.
    ''' </summary>
    Private Sub btnTxtAppend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTxtAppend.Click
        Dim strTemp As String = "CSVLIST - " & Globalizer.GetString("CSVLIST.txtTxtAppend.Help")
        Dim frmTextFilename As New frmComposedTextBlock(strTemp, m_UC, DataColTxtAppend, Me.m_dtFileCounters, m_ApplicationParameters.RightToLeftWritingLanguage)
        If frmTextFilename.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim strD As String = ""
            Me.btnTxtAppend.Text = frmTextFilename.DisplayedText
            DataColTxtAppend = frmTextFilename.GetDataCollection
            ' The items are joined with a trailing Chr(12) after each one, in the same format as
            ' the file name.
            For i As Integer = 1 To DataColTxtAppend.Count
                strD = strD & DataColTxtAppend.Item(i) & Chr(12)
            Next
            m_row("CSVTABLETXTAPPEND") = strD
        End If
        frmTextFilename.Dispose()
    End Sub

#Region "GotFocus Handlers"


    ''' <summary>
    ''' Entering a control of an unselected block first selects the block through GenBlock_Click,
    ''' then puts focus back on the control the user entered.
    ''' </summary>
    Private Sub rbAddText_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbAddText.GotFocus
        If Me.Selected = False Then
            Me.GenBlock_Click(sender, e)
            Me.rbAddText.Focus()
        End If
    End Sub
    Private Sub chkBatch_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkBatch.GotFocus
        If Me.Selected = False Then
            Me.GenBlock_Click(sender, e)
            Me.chkBatch.Focus()
        End If
    End Sub
    Private Sub rbDelete_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbDelete.GotFocus
        If Me.Selected = False Then
            Me.GenBlock_Click(sender, e)
            Me.rbDelete.Focus()
        End If
    End Sub
    Private Sub chkFileVariables_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkFileVariables.GotFocus
        If Me.Selected = False Then
            Me.GenBlock_Click(sender, e)
            Me.chkFileVariables.Focus()
        End If

    End Sub

    ''' <summary>
    ''' nupEnter runs on every focus, whether or not the block was already selected.
    ''' </summary>
    Private Sub nudBatch_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudBatch.GotFocus
        If Me.Selected = False Then
            Me.GenBlock_Click(sender, e)
            Me.nudBatch.Focus()
        End If
        nupEnter(sender, e)
    End Sub
    Private Sub nudFirstLine_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudFirstLine.GotFocus
        If Me.Selected = False Then
            Me.GenBlock_Click(sender, e)
            Me.nudFirstLine.Focus()
        End If
        nupEnter(sender, e)
    End Sub

    Private Sub nudColumn_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudColumn.GotFocus
        If Me.Selected = False Then
            Me.GenBlock_Click(sender, e)
            Me.nudColumn.Focus()
        End If
        nupEnter(sender, e)
    End Sub
    Private Sub nudVariable_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudVariable.GotFocus
        If Me.Selected = False Then
            Me.GenBlock_Click(sender, e)
            Me.nudVariable.Focus()
        End If
        nupEnter(sender, e)
    End Sub

    Private Sub txtSeparator_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSeparator.GotFocus
        If Me.Selected = False Then
            Me.GenBlock_Click(sender, e)
            Me.txtSeparator.Focus()
        End If
    End Sub

    ''' <summary>
    ''' The check box and the two buttons only select the block and do not set focus back on
    ''' themselves afterward.
    ''' </summary>
    Private Sub chkErrorContinue_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkErrorContinue.GotFocus
        If Me.Selected = False Then
            Me.GenBlock_Click(sender, e)
        End If
    End Sub
    Private Sub btnFilename_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFilename.GotFocus
        If Me.Selected = False Then
            Me.GenBlock_Click(sender, e)
        End If
    End Sub
    Private Sub btnTxtAppend_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnTxtAppend.GotFocus
        If Me.Selected = False Then
            Me.GenBlock_Click(sender, e)
        End If
    End Sub
    ''' <summary>
    ''' The column is stored as "Y" or "N", which LoadData compares against "Y".
    ''' </summary>
    Private Sub rbDelete_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbDelete.CheckedChanged
        If rbDelete.Checked Then
            PropertyValueChanged("CSVTABLELINEDEL", "Y")
        Else
            PropertyValueChanged("CSVTABLELINEDEL", "N")
        End If
    End Sub

    Private Sub rbAddText_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbAddText.CheckedChanged
        If rbAddText.Checked Then
            PropertyValueChanged("CSVTABLEADDTXT", "Y")
        Else
            PropertyValueChanged("CSVTABLEADDTXT", "N")
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Every direct child control is enabled only in admin mode, and AdminMode is read from
    ''' m_ApplicationParameters stored by the constructor.
    ''' </summary>
    Public Overrides Sub ManageAccess(ByVal ApplicationParam As CommonStructure.ApplicationParameters)
        Dim i As Integer
        For i = 0 To Me.Controls.Count - 1
            Me.Controls(i).Enabled = m_ApplicationParameters.AdminMode
        Next
    End Sub

End Class
