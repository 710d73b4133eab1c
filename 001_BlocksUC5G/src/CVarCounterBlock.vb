' Edits one var-counter block whose settings live in a DataRow. The Load event calls LoadData,
' which fills the controls from the row's columns. While it does so, the change handlers are
' detached so that filling the controls does not write back to the row. Afterwards, the
' counter-number controls report edits through PropertyValueChanged. The counter number is a plain
' digit, or an "f"-prefixed file-counter slot formed from the checkbox and the numeric box
' together. The block text is edited in a dialog and written straight into the row as
' form-feed-terminated items.
Partial Public Class CVarCounterBlock
    Private VarValue As String
    Private DataCol As New Collection

    Public Sub New(ByVal oUC As UCTranslation.Uc, ByRef myrow As DataRow, ByVal iTotalNumberOfBlocks As Integer, ByVal ApplicationParam As CommonStructure.ApplicationParameters, Optional ByRef dtFileCounters As DataTable = Nothing)
        MyBase.New(oUC, ApplicationParam)
        ' Cet appel est requis par le concepteur.
        InitializeComponent()

        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().
        m_UC = oUC
        m_Machine = m_UC.m_Machine
        m_ApplicationParameters = ApplicationParam
        m_row = myrow
        m_iTotalNumberOfBlocks = iTotalNumberOfBlocks
        ' BLOCKPOSITION is zero-based here. LoadData adds 1 for display, so a block at position 2
        ' of 5 shows "3/5".
        m_iBlockPosition = CType(m_row.Item("BLOCKPOSITION"), Integer)
        m_bDisposing = False
        Font = New Font("Arial", 8)
        ' The file-counter table is not read by this class. It is only handed on to the
        ' text-editing dialog.
        m_dtFileCounters = dtFileCounters
    End Sub

    Public Overrides Sub LoadData()

        ' Detaching these handlers stops the assignments below from firing change events that
        ' would push the loaded values back as edits.
        RemoveHandler chkActive.CheckedChanged, AddressOf chkActive_CheckedChanged
        RemoveHandler txtLabel.TextChanged, AddressOf txtLabel_TextChanged

        chkActive.Checked = m_row.Item("STATE") = "ON"
        txtBlockPosition.BackColor = IIf(chkActive.Checked, clrBlockActivated, clrBlockDeactivated)
        txtBlockPosition.Text = CStr(m_row.Item("BLOCKPOSITION") + 1) & "/" & m_iTotalNumberOfBlocks.ToString
        txtLabel.Text = m_row.Item("LABEL")
        pbPause.Visible = (m_row.Item("PAUSE") = CommonStructure.PAUSE.PAUSE(CommonStructure.RENRENIAWritingMode.HumanReadable))

        AddHandler chkActive.CheckedChanged, AddressOf chkActive_CheckedChanged
        AddHandler txtLabel.TextChanged, AddressOf txtLabel_TextChanged

        LoadBlockType()

        SetFunctionsListVisible = True
        SetFunctionName = "Var Counter"

        ' This handler stays detached until the text is loaded, so setting Maximum and Value below
        ' raises no edit.
        RemoveHandler nupCounter.ValueChanged, AddressOf nupVariable_ValueChanged
        ' A leading "f" in either case marks a file counter, and the rest is its slot: "f3" gives
        ' the box checked and value 3. Maximum (4 or 9) is set before Value is assigned, because
        ' a stored number beyond that range throws.
        RemoveHandler chkFileCounters.CheckedChanged, AddressOf chkFileCounters_CheckedChanged
        If CStr(m_row.Item("VARCOUNTERNUMBER")).ToLower.StartsWith("f") Then
            chkFileCounters.Checked = True
            nupCounter.Maximum = 4
            nupCounter.Value = CType(CStr(m_row.Item("VARCOUNTERNUMBER")).Substring(1), Integer)
        Else
            chkFileCounters.Checked = False
            nupCounter.Maximum = 9
            nupCounter.Value = CType(m_row.Item("VARCOUNTERNUMBER"), Integer)
        End If
        AddHandler chkFileCounters.CheckedChanged, AddressOf chkFileCounters_CheckedChanged

        btnText.TextAlign = IIf(m_ApplicationParameters.RightToLeftWritingLanguage, ContentAlignment.MiddleRight, ContentAlignment.MiddleLeft)

        ' DataCol holds the block text split into items. btnText_Click replaces it and rebuilds
        ' the column from it.
        DataCol = m_UC.BlockTextToDataCollection(m_row.Item("VARCOUNTERTEXT"))
        btnText.Text = m_UC.DataCollectionToDisplayedBlockText(DataCol, False)

        AddHandler nupCounter.ValueChanged, AddressOf nupVariable_ValueChanged

        ' SmallHeight records the control's height as laid out at load time.
        SmallHeight = Height
        For Each ctrl As Control In Controls


            If ctrl.AccessibleName IsNot Nothing Then
                HelpTips.SetToolTip(ctrl, Globalizer.GetString(ctrl.AccessibleName))
            End If
        Next

        ' The availability check runs only while the machine is connected. The block is then
        ' marked unavailable when bUC8 is false and the VarCounter option is absent.
        If m_UC.m_Machine.Connected Then
            If Not m_UC.m_Machine.bUC8 AndAlso Not m_UC.m_Machine.AvailableOptions.VarCounter Then
                SetBlockNotAvalaible()
            End If
        End If
    End Sub

    Private Sub CVarSetBlock_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        LoadData()
    End Sub


    ''' <summary>
    ''' The stored form depends on the checkbox: checked with value 3 gives "f3", unchecked gives
    ''' "3".
    ''' </summary>
    Private Sub nupVariable_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nupCounter.ValueChanged
        If chkFileCounters.Checked Then
            PropertyValueChanged("VARCOUNTERNUMBER", "f" & CStr(nupCounter.Value))
        Else
            PropertyValueChanged("VARCOUNTERNUMBER", CStr(nupCounter.Value))
        End If
    End Sub

    Private Sub nupVariable_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles nupCounter.GotFocus, nupCounter.Click, nupCounter.Enter
        ' The first click or focus on the numeric box of an unselected block selects the block
        ' through GenBlock_Click. Focus is then returned to the box.
        If Not Me.Selected Then
            GenBlock_Click(sender, e)
            nupCounter.Focus()
        End If
        nupEnter(sender, e)
    End Sub

    Public Overloads Overrides Sub ManageAccess(ByVal ApplicationParam As CommonStructure.ApplicationParameters)
        Dim i As Integer
        ' The parameter is not used. Every child control is enabled or disabled from the stored
        ' m_ApplicationParameters.AdminMode.
        For i = 0 To Me.Controls.Count - 1
            Me.Controls(i).Enabled = m_ApplicationParameters.AdminMode
        Next
    End Sub

    Private Sub btnText_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnText.Click

        Dim sTitle As String = "VAR COUNTER - " & Globalizer.GetString("VARCOUNTER.txtText.Help")
        Dim frmTxtEdit As New frmComposedTextBlock(sTitle, m_UC, DataCol, m_dtFileCounters, m_ApplicationParameters.RightToLeftWritingLanguage)

        If frmTxtEdit.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim TextOfBlocks As String = ""
            Dim iCount As Integer
            btnText.Text = frmTxtEdit.DisplayedText
            DataCol = frmTxtEdit.GetDataCollection
            ' Collection indexes start at 1. Each item is followed by a form feed, the last one
            ' included, so items "A" and "B" give "A", FF, "B", FF. The row is written directly,
            ' not through PropertyValueChanged.
            For iCount = 1 To DataCol.Count
                TextOfBlocks = TextOfBlocks & (DataCol.Item(iCount) & ControlChars.FormFeed)
            Next
            m_row.Item("VARCOUNTERTEXT") = TextOfBlocks
        End If
        ' The dialog is disposed on every outcome. On cancel, DataCol and the row keep their
        ' previous contents.
        frmTxtEdit.Dispose()
    End Sub

    Private Sub chkFileCounters_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFileCounters.CheckedChanged
        ' The current value is re-sent with or without the "f" before the range changes. With
        ' value 7, checking first writes "f7", then Maximum 4 clamps Value to 4, whose
        ' ValueChanged writes "f4".
        If chkFileCounters.Checked Then
            PropertyValueChanged("VARCOUNTERNUMBER", "f" & CStr(nupCounter.Value))
            nupCounter.Maximum = 4
        Else
            PropertyValueChanged("VARCOUNTERNUMBER", CStr(nupCounter.Value))
            nupCounter.Maximum = 9
        End If
    End Sub
End Class
