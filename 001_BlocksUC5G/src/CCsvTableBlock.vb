' Shows one CSV-table block of a program as a panel of controls and writes each edit back into the
' block's DataRow. The constructor stores the row, the block count and the shared objects, and the
' base Load event then calls LoadData to fill the controls from the row's CSVTABLE columns. While
' LoadData fills the controls, their change handlers are detached so that loading writes nothing
' back. Once they are attached again, each handler passes its column name and the value as text to
' PropertyValueChanged. The two text buttons instead open a composing dialog and write the joined
' result straight into the row.
Imports CommonStructure
Imports UCTranslation.Uc

Public Class CCsvTableBlock
    Inherits BlocksUC5G.GenBlock
    Private strFilename As String
    Private strTextToAdd As String
    ''' <summary>
    ''' Holds the parts of the CSVTABLEFILENAME column as returned by BlockTextToDataCollection. It
    ''' is passed to the composing dialog and replaced by the dialog's collection when the user
    ''' confirms.
    ''' </summary>
    Private DataColFilename As New Collection
    Private DataColTxtAppend As New Collection

    ''' <summary>
    ''' The row is expected to hold every CSVTABLE column read by LoadData, plus BLOCKPOSITION,
    ''' STATE, LABEL and PAUSE. dtFileCounters is only kept here and later handed to the composing
    ''' dialogs.
    ''' </summary>
    Public Sub New(ByVal oUC As UCTranslation.Uc, ByRef myrow As System.Data.DataRow, ByVal iTotalNumberOfBlocks As Integer,
                   ByVal ApplicationParam As ApplicationParameters, Optional ByRef dtFileCounters As DataTable = Nothing)
        MyBase.New(oUC, ApplicationParam)

        ' Cet appel est requis par le concepteur.
        InitializeComponent()
        m_UC = oUC
        m_Machine = m_UC.m_Machine
        m_ApplicationParameters = ApplicationParam
        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().
        m_row = myrow
        m_iTotalNumberOfBlocks = iTotalNumberOfBlocks

        ' The stored position is zero-based, and LoadData adds one when it displays it.
        m_iBlockPosition = CInt(m_row("BLOCKPOSITION"))
        m_bDisposing = False

        Me.Font = New System.Drawing.Font("Arial", 8)
        m_dtFileCounters = dtFileCounters

    End Sub

#Region "Methods"
    ''' <summary>
    ''' Load data to displayed them on graphic interface
    ''' </summary>
    ''' <remarks></remarks>
    Public Overrides Sub LoadData()
        ' The handlers are removed first so that setting the controls from the row does not call
        ' PropertyValueChanged and write the same values back.
        RemoveHandler chkActive.CheckedChanged, AddressOf chkActive_CheckedChanged
            RemoveHandler txtLabel.TextChanged, AddressOf txtLabel_TextChanged

        Me.chkActive.Checked = m_row("STATE") = "ON"
        Me.txtBlockPosition.BackColor() = IIf(chkActive.Checked, clrBlockActivated, clrBlockDeactivated)
        ' A BLOCKPOSITION of 0 in a program of 5 blocks displays as "1/5".
        Me.txtBlockPosition.Text = CStr(m_row("BLOCKPOSITION") + 1) & "/" & m_iTotalNumberOfBlocks.ToString

        Me.txtLabel.Text = m_row("LABEL")

        Me.pbPause.Visible = (m_row("PAUSE") = PAUSE.PAUSE)
        AddHandler chkActive.CheckedChanged, AddressOf chkActive_CheckedChanged
            AddHandler txtLabel.TextChanged, AddressOf txtLabel_TextChanged

        LoadBlockType()
        Me.SetFunctionsListVisible = True
        Me.SetFunctionName = "CsvTable"

        RemoveHandler rbAddText.CheckedChanged, AddressOf rbAddText_CheckedChanged
        RemoveHandler chkBatch.CheckedChanged, AddressOf chkBatch_CheckedChanged
        RemoveHandler rbDelete.CheckedChanged, AddressOf rbDelete_CheckedChanged
        RemoveHandler chkFileVariablesRead.CheckedChanged, AddressOf chkFileVariablesRead_CheckedChanged
        RemoveHandler chkFileVariablesSearch.CheckedChanged, AddressOf chkFileVariablesSearch_CheckedChanged
        RemoveHandler chkErrorContinue.CheckedChanged, AddressOf chkErrorContinue_CheckedChanged
        RemoveHandler nudBatch.ValueChanged, AddressOf nudBatch_ValueChanged
        RemoveHandler nudFirstLine.ValueChanged, AddressOf nudFirstLine_ValueChanged
        RemoveHandler nudReadColumn.ValueChanged, AddressOf nudReadColumn_ValueChanged
        RemoveHandler nudSearchColumn.ValueChanged, AddressOf nudSearchColumn_ValueChanged
        RemoveHandler nudVariableRead.ValueChanged, AddressOf nudVariableRead_ValueChanged
        RemoveHandler nudVariableSearch.ValueChanged, AddressOf nudVariableSearch_ValueChanged
        RemoveHandler txtSeparator.TextChanged, AddressOf txtSeparator_TextChanged

        ' A stored batch value above zero means batching is on. The minimum of 1 keeps an enabled
        ' batch from being set to 0, while 0 stays reachable when batching is off.
        chkBatch.Checked = m_row("CSVTABLEBATCH") > 0
        nudBatch.Value = CInt(m_row("CSVTABLEBATCH"))
        If chkBatch.Checked Then
            nudBatch.Minimum = 1
        Else
            nudBatch.Minimum = 0
        End If

        btnFilename.TextAlign = IIf(m_ApplicationParameters.RightToLeftWritingLanguage, ContentAlignment.MiddleRight, ContentAlignment.MiddleLeft)
        DataColFilename = m_UC.BlockTextToDataCollection(m_row("CSVTABLEFILENAME"))
        btnFilename.Text = m_UC.DataCollectionToDisplayedBlockText(DataColFilename, False)

        btnTxtAppend.TextAlign = IIf(m_ApplicationParameters.RightToLeftWritingLanguage, ContentAlignment.MiddleRight, ContentAlignment.MiddleLeft)
        DataColTxtAppend = m_UC.BlockTextToDataCollection(m_row("CSVTABLETXTAPPEND"))
        btnTxtAppend.Text = m_UC.DataCollectionToDisplayedBlockText(DataColTxtAppend, False)

        ' The separator is stored wrapped in double quotes, so a stored value of ";" in quotes
        ' displays as a bare semicolon.
        txtSeparator.Text = CStr(m_row("CSVTABLESEPARATOR")).Trim(Chr(34))

        nudFirstLine.Value = CInt(m_row("CSVTABLESTARTLINE"))

        rbDelete.Checked = (m_row("CSVTABLELINEDEL") = "Y")
        rbAddText.Checked = (m_row("CSVTABLEADDTXT") = "Y")

        nudSearchColumn.Value = CInt(m_row("CSVTABLEROWSEEK"))
        ' A value that starts with "f" is a prefixed number. For example, "f3" checks the box,
        ' sets the selector to 3 and caps it at 4, while a plain "7" leaves the box unchecked and
        ' uses 7 directly.
        If CStr(m_row("CSVTABLEVARSEEK")).ToLower.StartsWith("f") Then
            chkFileVariablesSearch.Checked = True
            nudVariableSearch.Value = CInt(CStr(m_row("CSVTABLEVARSEEK")).Substring(1))
            nudVariableSearch.Maximum = 4
        Else
            chkFileVariablesSearch.Checked = False
            nudVariableSearch.Value = CInt(m_row("CSVTABLEVARSEEK"))
        End If

        nudReadColumn.Value = CInt(m_row("CSVTABLEROWOUT"))
        If CStr(m_row("CSVTABLEVAROUT")).ToLower.StartsWith("f") Then
            chkFileVariablesRead.Checked = True
            nudVariableRead.Value = CInt(CStr(m_row("CSVTABLEVAROUT")).Substring(1))
            nudVariableRead.Maximum = 4
        Else
            chkFileVariablesRead.Checked = False
            nudVariableRead.Value = CInt(m_row("CSVTABLEVAROUT"))
        End If

        ' The stored value is assigned straight to the Boolean property, so it relies on Visual
        ' Basic's implicit conversion. The handler writes it back as "1" or "0".
        chkErrorContinue.Checked = m_row("CSVTABLECONTINUE")

        AddHandler rbAddText.CheckedChanged, AddressOf rbAddText_CheckedChanged
        AddHandler chkBatch.CheckedChanged, AddressOf chkBatch_CheckedChanged
        AddHandler rbDelete.CheckedChanged, AddressOf rbDelete_CheckedChanged
        AddHandler chkFileVariablesRead.CheckedChanged, AddressOf chkFileVariablesRead_CheckedChanged
        AddHandler chkFileVariablesSearch.CheckedChanged, AddressOf chkFileVariablesSearch_CheckedChanged
        AddHandler chkErrorContinue.CheckedChanged, AddressOf chkErrorContinue_CheckedChanged
        AddHandler nudBatch.ValueChanged, AddressOf nudBatch_ValueChanged
        AddHandler nudFirstLine.ValueChanged, AddressOf nudFirstLine_ValueChanged
        AddHandler nudReadColumn.ValueChanged, AddressOf nudReadColumn_ValueChanged
        AddHandler nudSearchColumn.ValueChanged, AddressOf nudSearchColumn_ValueChanged
        AddHandler nudVariableRead.ValueChanged, AddressOf nudVariableRead_ValueChanged
        AddHandler nudVariableSearch.ValueChanged, AddressOf nudVariableSearch_ValueChanged
        AddHandler txtSeparator.TextChanged, AddressOf txtSeparator_TextChanged


        ' The current height is recorded as SmallHeight after the controls have been filled.
        SmallHeight = Me.Height

        ' Each direct child control that has an AccessibleName gets a tooltip looked up with that
        ' name as the Globalizer key.
        For Each ctrl As Control In Me.Controls
            If Not ctrl.AccessibleName Is Nothing Then
                Me.HelpTips.SetToolTip(ctrl, Globalizer.GetString(ctrl.AccessibleName))
            End If
        Next

        ' The block is marked not available only when a machine is connected, it is not flagged
        ' bUC8, and its options lack CsvFile. When no machine is connected, the block stays
        ' editable.
        If m_UC.m_Machine.Connected AndAlso Not m_UC.m_Machine.bUC8 AndAlso Not m_UC.m_Machine.AvailableOptions.CsvFile Then
            SetBlockNotAvalaible()
        End If
    End Sub

#Region "Control events"

    Private Sub CCsvTableBlock_Load(ByVal sender As Object, _
  ByVal e As System.EventArgs) Handles MyBase.Load

        LoadData()
    End Sub

    ''' <summary>
    ''' The order of the steps matters, because a NumericUpDown throws when its Value is set below
    ''' its Minimum. When the box is checked, a value of 0 is raised to 1 before the minimum becomes
    ''' 1. When it is unchecked, the minimum drops to 0 before the value is set to 0. The final call
    ''' writes the result in both cases, including the "0" that nudBatch_ValueChanged skips while
    ''' the box is unchecked.
    ''' </summary>
    Private Sub chkBatch_CheckedChanged(ByVal sender As Object, _
                ByVal e As System.EventArgs) Handles chkBatch.CheckedChanged
        If chkBatch.Checked Then
            If nudBatch.Value = 0 Then
                nudBatch.Value = 1
            End If
            nudBatch.Minimum = 1
        Else
            nudBatch.Minimum = 0
            nudBatch.Value = 0
        End If
        PropertyValueChanged("CSVTABLEBATCH", CStr(nudBatch.Value))

    End Sub

    ''' <summary>
    ''' The value is written before the maximum changes. Lowering Maximum below the current value
    ''' makes the NumericUpDown clamp it and raise ValueChanged, so checking the box with 7 selected
    ''' writes "f7" here and then "f4" from nudVariableRead_ValueChanged. Unchecking raises the cap
    ''' back to 9 and writes the plain number.
    ''' </summary>
    Private Sub chkFileVariablesRead_CheckedChanged(ByVal sender As Object, _
                                                    ByVal e As System.EventArgs) _
                                                    Handles chkFileVariablesRead.CheckedChanged
        If chkFileVariablesRead.Checked Then
            PropertyValueChanged("CSVTABLEVAROUT", "f" & CStr(nudVariableRead.Value))
            nudVariableRead.Maximum = 4
        Else
            PropertyValueChanged("CSVTABLEVAROUT", CStr(nudVariableRead.Value))
            nudVariableRead.Maximum = 9
        End If
    End Sub

    ''' <summary>
    ''' This works the same as the read variable, on CSVTABLEVARSEEK: a checked box gives an "f"
    ''' prefix and a cap of 4, and an unchecked box gives a plain number and a cap of 9. A value
    ''' above 4 is clamped and written again through nudVariableSearch_ValueChanged.
    ''' </summary>
    Private Sub chkFileVariablesSearch_CheckedChanged(ByVal sender As Object, _
                                                    ByVal e As System.EventArgs) _
                                                    Handles chkFileVariablesSearch.CheckedChanged
        If chkFileVariablesSearch.Checked Then
            PropertyValueChanged("CSVTABLEVARSEEK", "f" & CStr(nudVariableSearch.Value))
            nudVariableSearch.Maximum = 4
        Else
            PropertyValueChanged("CSVTABLEVARSEEK", CStr(nudVariableSearch.Value))
            nudVariableSearch.Maximum = 9
        End If
    End Sub

    Private Sub chkErrorContinue_CheckedChanged(ByVal sender As Object, _
                                                    ByVal e As System.EventArgs) _
                                                    Handles chkErrorContinue.CheckedChanged
        If chkErrorContinue.Checked Then
            PropertyValueChanged("CSVTABLECONTINUE", "1")
        Else
            PropertyValueChanged("CSVTABLECONTINUE", "0")
        End If
    End Sub

    ''' <summary>
    ''' The value is written only while batching is on. Turning batching off is handled by
    ''' chkBatch_CheckedChanged, which stores 0 itself.
    ''' </summary>
    Private Sub nudBatch_ValueChanged(ByVal sender As Object, _
ByVal e As System.EventArgs) Handles nudBatch.ValueChanged
        If chkBatch.Checked Then
            PropertyValueChanged("CSVTABLEBATCH", CStr(nudBatch.Value))
        End If
    End Sub

    Private Sub nudFirstLine_ValueChanged(ByVal sender As Object, _
                ByVal e As System.EventArgs) Handles nudFirstLine.ValueChanged

        PropertyValueChanged("CSVTABLESTARTLINE", CStr(nudFirstLine.Value))

    End Sub

    Private Sub nudReadColumn_ValueChanged(ByVal sender As Object, _
                ByVal e As System.EventArgs) Handles nudReadColumn.ValueChanged

        PropertyValueChanged("CSVTABLEROWOUT", CStr(nudReadColumn.Value))

    End Sub

    Private Sub nudSearchColumn_ValueChanged(ByVal sender As Object, _
            ByVal e As System.EventArgs) Handles nudSearchColumn.ValueChanged

        PropertyValueChanged("CSVTABLEROWSEEK", CStr(nudSearchColumn.Value))

    End Sub

    ''' <summary>
    ''' The "f" prefix follows the current state of chkFileVariablesRead, so the stored form always
    ''' matches the checkbox.
    ''' </summary>
    Private Sub nudVariableRead_ValueChanged(ByVal sender As Object, _
            ByVal e As System.EventArgs) Handles nudVariableRead.ValueChanged
        If chkFileVariablesRead.Checked Then
            PropertyValueChanged("CSVTABLEVAROUT", "f" & CStr(nudVariableRead.Value))
        Else
            PropertyValueChanged("CSVTABLEVAROUT", CStr(nudVariableRead.Value))
        End If
    End Sub

    Private Sub nudVariableSearch_ValueChanged(ByVal sender As Object, _
    ByVal e As System.EventArgs) Handles nudVariableSearch.ValueChanged
        If chkFileVariablesSearch.Checked Then
            PropertyValueChanged("CSVTABLEVARSEEK", "f" & CStr(nudVariableSearch.Value))
        Else
            PropertyValueChanged("CSVTABLEVARSEEK", CStr(nudVariableSearch.Value))
        End If
    End Sub

    ''' <summary>
    ''' Every keystroke stores the text wrapped in double quotes, the reverse of the trim in
    ''' LoadData. An empty box is stored as a pair of empty quotes until Leave replaces it.
    ''' </summary>
    Private Sub txtSeparator_TextChanged(ByVal sender As Object, _
            ByVal e As System.EventArgs) Handles txtSeparator.TextChanged

        PropertyValueChanged("CSVTABLESEPARATOR", """" & txtSeparator.Text & """")
    End Sub

    ''' <summary>
    ''' An empty separator becomes ";" when focus leaves the box. Setting Text raises TextChanged,
    ''' which stores the semicolon in quotes.
    ''' </summary>
    Private Sub txtSeparator_Leave(ByVal sender As Object, _
            ByVal e As System.EventArgs) Handles txtSeparator.Leave
        If txtSeparator.Text = "" Then
            txtSeparator.Text = ";"
        End If
    End Sub

    ''' <summary>
    ''' The dialog edits a copy of the current filename parts. On OK, the button text and the
    ''' collection are replaced, and the row value is rebuilt by following each item with Chr(12).
    ''' For example, the items "a" and "b" become "a", Chr(12), "b", Chr(12). The value is written
    ''' straight into m_row, not through PropertyValueChanged. The dialog is disposed whether or not
    ''' it was confirmed.
    ''' </summary>
    Private Sub btnFilename_Click(ByVal sender As System.Object, _
           ByVal e As System.EventArgs) Handles btnFilename.Click

        Dim strTitle As String
        strTitle = "CSVLIST - " & Globalizer.GetString("CSVLIST.txtFilename.Help")
        Dim FormText As New frmComposedTextBlock(strTitle, m_UC, DataColFilename, m_dtFileCounters, m_ApplicationParameters.RightToLeftWritingLanguage)

        If FormText.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            Dim strText As String = ""
            btnFilename.Text = FormText.DisplayedText
            DataColFilename = FormText.GetDataCollection
            ' A VB Collection is indexed from 1, so the loop runs from 1 to Count. An empty
            ' collection leaves the column as an empty string.
            For i As Integer = 1 To DataColFilename.Count
                strText &= DataColFilename(i) & Chr(12)
            Next
            Me.m_row("CSVTABLEFILENAME") = strText
        End If
        FormText.Dispose()
    End Sub

    ''' <summary>
    ''' This follows the same flow as btnFilename_Click, but for the CSVTABLETXTAPPEND column and
    ''' its own collection.
    ''' </summary>
    Private Sub btnTxtAppend_Click(ByVal sender As System.Object, _
           ByVal e As System.EventArgs) Handles btnTxtAppend.Click

        Dim strTitle As String
        strTitle = "CSVLIST - " & Globalizer.GetString("CSVLIST.txtTxtAppend.Help")
        Dim FormText As New frmComposedTextBlock(strTitle, m_UC, DataColTxtAppend, m_dtFileCounters, m_ApplicationParameters.RightToLeftWritingLanguage)

        If FormText.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            Dim strText As String = ""
            btnTxtAppend.Text = FormText.DisplayedText
            DataColTxtAppend = FormText.GetDataCollection
            For i As Integer = 1 To DataColTxtAppend.Count
                strText &= DataColTxtAppend(i) & Chr(12)
            Next
            Me.m_row("CSVTABLETXTAPPEND") = strText
        End If
        FormText.Dispose()
    End Sub

    ''' <summary>
    ''' When any inner control gets focus, the block is first selected through GenBlock_Click if it
    ''' is not already selected. The same rule holds for the GotFocus handlers below.
    ''' </summary>
    Private Sub rbAddText_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbAddText.GotFocus
        If Not Selected Then
            Call GenBlock_Click(sender, e)
        End If
    End Sub

    Private Sub chkBatch_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkBatch.GotFocus
        If Not Selected Then
            Call GenBlock_Click(sender, e)
        End If
    End Sub

    Private Sub rbDelete_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbDelete.GotFocus
        If Not Selected Then
            Call GenBlock_Click(sender, e)
        End If
    End Sub

    Private Sub chkFileVariablesRead_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkFileVariablesRead.GotFocus
        If Not Selected Then
            Call GenBlock_Click(sender, e)
        End If
    End Sub

    Private Sub chkErrorContinue_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkErrorContinue.GotFocus
        If Not Selected Then
            Call GenBlock_Click(sender, e)
        End If
    End Sub

    Private Sub chkFileVariablesSearch_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkFileVariablesSearch.GotFocus
        If Not Selected Then
            Call GenBlock_Click(sender, e)
        End If
    End Sub


    Private Sub cmbFunctionType_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        If Not Selected Then
            Call GenBlock_Click(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' The numeric fields also call nupEnter after the block has been selected.
    ''' </summary>
    Private Sub nudBatch_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudBatch.GotFocus
        If Not Selected Then
            Call GenBlock_Click(sender, e)
        End If
        nupEnter(sender, e)
    End Sub

    Private Sub nudFirstLine_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudFirstLine.GotFocus
        If Not Selected Then
            Call GenBlock_Click(sender, e)
        End If
        nupEnter(sender, e)
    End Sub

    Private Sub nudReadColumn_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudReadColumn.GotFocus
        If Not Selected Then
            Call GenBlock_Click(sender, e)
        End If
        nupEnter(sender, e)
    End Sub

    Private Sub nudSearchColumn_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudSearchColumn.GotFocus
        If Not Selected Then
            Call GenBlock_Click(sender, e)
        End If
        nupEnter(sender, e)
    End Sub

    Private Sub nudVariableRead_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudVariableRead.GotFocus
        If Not Selected Then
            Call GenBlock_Click(sender, e)
        End If
        nupEnter(sender, e)
    End Sub

    Private Sub nudVariableSearch_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudVariableSearch.GotFocus
        If Not Selected Then
            Call GenBlock_Click(sender, e)
        End If
        nupEnter(sender, e)
    End Sub

    ''' <summary>
    ''' A mouse press on the separator box selects the block and then moves focus to the box.
    ''' Without that, focus could stay elsewhere after the block is selected.
    ''' </summary>
    Private Sub txtSeparator_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtSeparator.MouseDown
        If Not Selected Then
            Call GenBlock_Click(sender, e)
        End If
        txtSeparator.Focus()
    End Sub

    Private Sub btnFilename_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFilename.GotFocus
        If Not Selected Then
            Call GenBlock_Click(sender, e)
        End If
    End Sub

    Private Sub btnTxtAppend_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnTxtAppend.GotFocus
        If Not Selected Then
            Call GenBlock_Click(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' The option state is stored as "Y" or "N", which LoadData compares with "Y" when it reloads.
    ''' </summary>
    Private Sub rbDelete_CheckedChanged(ByVal sender As Object, _
                ByVal e As System.EventArgs) Handles rbDelete.CheckedChanged
        If rbDelete.Checked Then
            PropertyValueChanged("CSVTABLELINEDEL", "Y")
        Else
            PropertyValueChanged("CSVTABLELINEDEL", "N")
        End If
    End Sub

    Private Sub rbAddText_CheckedChanged(ByVal sender As Object, _
            ByVal e As System.EventArgs) Handles rbAddText.CheckedChanged
        If rbAddText.Checked Then
            PropertyValueChanged("CSVTABLEADDTXT", "Y")
        Else
            PropertyValueChanged("CSVTABLEADDTXT", "N")
        End If
    End Sub

#End Region

#End Region
    ''' <summary>
    ''' Each direct child control is enabled only when m_ApplicationParameters.AdminMode is true.
    ''' The value comes from the field set in the constructor, not from the ApplicationParam
    ''' argument.
    ''' </summary>
    Public Overrides Sub ManageAccess(ByVal ApplicationParam As ApplicationParameters)

        For i As Integer = 0 To Me.Controls.Count - 1
            Me.Controls(i).Enabled = m_ApplicationParameters.AdminMode
        Next

    End Sub

End Class
