' Edits one "If" block of a block list: LoadData fills the controls from a DataRow, and user
' changes are written back to that row. The IFFUNCTION column holds three comma-separated fields:
' the condition index, the sign index (plus 256 when chkTailleEnChiffres is checked) and the
' target block number text. LoadData detaches the change handlers while it fills the controls, so
' loading does not trigger PropertyValueChanged, and then attaches them again. The two text
' buttons open a composition dialog and store its result in IFFUNCTIONTEXT1 or IFFUNCTIONTEXT2.
' Clicks on the inner controls first select the block through GenBlock_Click.
Option Strict Off
Option Explicit On
Imports System.ComponentModel
Imports CommonStructure
Public Class CIfBlock
	Inherits GenBlock

    Dim strPort As String
    Dim strVar As String
    Dim strBatch As String
    Dim strChecksum As String

    Dim Text1 As String
    Dim Text2 As String
    ''' <summary>
    ''' The stored sign is an index into one of these arrays, so their order fixes the meaning of
    ''' saved rows. Condition 0 offers only the two text signs, and conditions 1 and 2 offer all
    ''' six.
    ''' </summary>
    Dim TextCompSigns() As String = {"=", "≠"}
    Dim LenCompSigns() As String = {"=", "≠", ">", ">=", "<", "<="}
    ''' <summary>
    ''' Holds the current content of each text operand. It is filled in LoadData, handed to the
    ''' dialog as its starting content, and replaced only when the dialog returns OK.
    ''' </summary>
    Dim DataColText1 As New Collection
    Dim DataColText2 As New Collection

    Public Sub New(ByVal oUC As UCTranslation.Uc, ByRef myrow As DataRow, ByVal iTotalNumberOfBlocks As Integer, ByVal ApplicationParam As ApplicationParameters, Optional ByRef dtFileCounters As DataTable = Nothing)

        MyBase.New(oUC, ApplicationParam)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        m_UC = oUC
        m_Machine = m_UC.m_Machine
        m_ApplicationParameters = ApplicationParam
        m_row = myrow
        m_iTotalNumberOfBlocks = iTotalNumberOfBlocks
        m_iBlockPosition = CInt(m_row.Item("BLOCKPOSITION"))
        m_bDisposing = False

        Me.Font = New System.Drawing.Font("Arial", 8)
        m_dtFileCounters = dtFileCounters
    End Sub

    Public Overrides Sub LoadData()
        Dim i As Integer

        RemoveHandler chkActive.CheckedChanged, AddressOf chkActive_CheckedChanged
        RemoveHandler txtLabel.TextChanged, AddressOf txtLabel_TextChanged


        ' The handlers above are detached so that setting Checked and Text here does not run the
        ' change handlers and write the values straight back.
        chkActive.Checked = (m_row.Item("STATE") = "ON")

        txtBlockPosition.BackColor = IIf(chkActive.Checked, clrBlockActivated, clrBlockDeactivated)
        ' BLOCKPOSITION is zero-based and the display is one-based. For example, position 2 of 10
        ' blocks shows "3/10".
        txtBlockPosition.Text = m_row.Item("BLOCKPOSITION") + 1 & "/" & m_iTotalNumberOfBlocks.ToString

        txtLabel.Text = m_row.Item("LABEL")

        pbPause.Visible = (m_row.Item("PAUSE") = CommonStructure.PAUSE.PAUSE(RENRENIAWritingMode.HumanReadable))

        AddHandler chkActive.CheckedChanged, AddressOf chkActive_CheckedChanged
        AddHandler txtLabel.TextChanged, AddressOf txtLabel_TextChanged

        ' load FunctionType List and select proper item
        LoadBlockType()

        SetFunctionsListVisible = True
        SetFunctionName = "If"

        ' The column must hold at least three comma-separated fields, because indexes 0, 1 and 2
        ' are read below.
        Dim dataarr() As String = Convert.ToString(m_row.Item("IFFUNCTION")).Split(",")

        RemoveHandler cmbCondition.SelectedIndexChanged, AddressOf cmbCondition_SelectedIndexChanged
        RemoveHandler cmbSign.SelectedIndexChanged, AddressOf cmbSign_SelectedIndexChanged
        RemoveHandler chkTailleEnChiffres.CheckedChanged, AddressOf chkTailleEnChiffres_CheckedChanged

        ' The cmbCondition handler is detached at this point, so setting the index does not
        ' rebuild the sign list. The list is therefore rebuilt here to match the condition.
        cmbCondition.SelectedIndex = dataarr(0)
        cmbSign.Items.Clear()
        Select Case cmbCondition.SelectedIndex
            Case 0
                cmbSign.Items.AddRange(TextCompSigns)
            Case 1, 2
                cmbSign.Items.AddRange(LenCompSigns)
        End Select
        chkTailleEnChiffres.Visible = (cmbCondition.SelectedIndex = 1)

        ' A stored sign of 256 or more means the checkbox is checked. For example, "1,258,5" gives
        ' condition 1, sign 258-256=2 (">") with the box checked, and target "5".
        If dataarr(1) >= 256 Then
            cmbSign.SelectedIndex = CInt(dataarr(1) - 256)
            chkTailleEnChiffres.Checked = True
        Else
            cmbSign.SelectedIndex = dataarr(1)
            chkTailleEnChiffres.Checked = False
        End If

        ' The handlers are attached again only after all three fields are set, so no intermediate
        ' value is saved.
        AddHandler chkTailleEnChiffres.CheckedChanged, AddressOf chkTailleEnChiffres_CheckedChanged
        AddHandler cmbCondition.SelectedIndexChanged, AddressOf cmbCondition_SelectedIndexChanged
        AddHandler cmbSign.SelectedIndexChanged, AddressOf cmbSign_SelectedIndexChanged

        ' Right-to-left languages align the operand text to the right.
        btnText1.TextAlign = IIf(m_ApplicationParameters.RightToLeftWritingLanguage, Drawing.ContentAlignment.MiddleRight, Drawing.ContentAlignment.MiddleLeft)
        DataColText1 = m_UC.BlockTextToDataCollection(m_row.Item("IFFUNCTIONTEXT1"))
        btnText1.Text = m_UC.DataCollectionToDisplayedBlockText(DataColText1, False)

        btnText2.TextAlign = IIf(m_ApplicationParameters.RightToLeftWritingLanguage, Drawing.ContentAlignment.MiddleRight, Drawing.ContentAlignment.MiddleLeft)
        DataColText2 = m_UC.BlockTextToDataCollection(m_row.Item("IFFUNCTIONTEXT2"))
        btnText2.Text = m_UC.DataCollectionToDisplayedBlockText(DataColText2, False)

        RemoveHandler cmbBlockNumber.SelectedIndexChanged, AddressOf cmbBlockNumber_SelectedIndexChanged
        cmbBlockNumber.Items.Clear()
        cmbBlockNumber.Items.Add("0")
        ' The list holds "0" followed by the one-based numbers of the blocks after this one. For
        ' example, with a zero-based position of 3 and 7 blocks in total, the items are "0", "5",
        ' "6" and "7".
        For i = m_iBlockPosition + 2 To m_iTotalNumberOfBlocks
            cmbBlockNumber.Items.Add(i.ToString)
        Next i
        ' The first following block is preselected, and then the stored target text replaces what
        ' is displayed.
        If cmbBlockNumber.Items.Count > 1 Then cmbBlockNumber.SelectedIndex = 1
        cmbBlockNumber.Text = dataarr(2)
        AddHandler cmbBlockNumber.SelectedIndexChanged, AddressOf cmbBlockNumber_SelectedIndexChanged

        SmallHeight = Me.Height

        'Set tooltip texts
        Dim ctl As System.Windows.Forms.Control
        For Each ctl In Me.Controls
            ' Each control's AccessibleName is used as the resource key for its tooltip text.
            If ctl.AccessibleName IsNot Nothing Then HelpTips.SetToolTip(ctl, Globalizer.GetString(ctl.AccessibleName))
        Next

        ' The check runs only when a machine is connected. A connected non-bUC8 machine without
        ' the IfFunction option marks the block as not available.
        If m_UC.m_Machine.Connected Then
            If Not m_UC.m_Machine.bUC8 Then
                If Not m_UC.m_Machine.AvailableOptions.IfFunction Then
                    SetBlockNotAvalaible()
                End If
            End If
        End If
    End Sub


    Private Sub CIfBlock_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        LoadData()
    End Sub

    Private Sub btnText1_Click(sender As System.Object, e As System.EventArgs) Handles btnText1.Click
        Dim Titlefrm As String

        Titlefrm = "IF - " & Globalizer.GetString("IFFUNCTION.dtxtText1.Help")

        ' The dialog works on the current collection. Cancelling leaves the button text, the
        ' collection and the row unchanged, and the dialog is disposed in both cases.
        Dim Txt_Frm As frmComposedTextBlock = New frmComposedTextBlock(Titlefrm, m_UC, DataColText1, m_dtFileCounters, m_ApplicationParameters.RightToLeftWritingLanguage)

        If Txt_Frm.ShowDialog = DialogResult.OK Then
            Dim sTemp As String = ""

            btnText1.Text = Txt_Frm.DisplayedText
            DataColText1 = Txt_Frm.GetDataCollection
            ' Collection indexes start at 1, and each item is followed by Chr(12). For example,
            ' "A" and "B" become "A"&Chr(12)&"B"&Chr(12). The row is written directly here, not
            ' through PropertyValueChanged.
            For i As Integer = 1 To DataColText1.Count
                sTemp &= DataColText1.Item(i) & Chr(12)
            Next

            m_row.Item("IFFUNCTIONTEXT1") = sTemp
        End If
        Txt_Frm.Dispose()

    End Sub

    Private Sub btnText2_Click(sender As System.Object, e As System.EventArgs) Handles btnText2.Click
        Dim Titlefrm As String

        Titlefrm = "IF - " & Globalizer.GetString("IFFUNCTION.dtxtText2.Help")

        Dim Txt_Frm As frmComposedTextBlock = New frmComposedTextBlock(Titlefrm, m_UC, DataColText2, m_dtFileCounters, m_ApplicationParameters.RightToLeftWritingLanguage)

        If Txt_Frm.ShowDialog = DialogResult.OK Then
            Dim sTemp As String = ""

            btnText2.Text = Txt_Frm.DisplayedText
            DataColText2 = Txt_Frm.GetDataCollection
            For i As Integer = 1 To DataColText2.Count
                sTemp &= DataColText2.Item(i) & Chr(12)
            Next

            m_row.Item("IFFUNCTIONTEXT2") = sTemp
        End If
        Txt_Frm.Dispose()

    End Sub
    ''' <summary>
    ''' Changing the condition resets the sign to the first entry and clears the checkbox. Both of
    ''' those assignments can run their own attached handlers, which save intermediate values, so
    ''' the call at the end records the final state.
    ''' </summary>
    Private Sub cmbCondition_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbCondition.SelectedIndexChanged
        Dim sProp As String

        cmbSign.Items.Clear()
        Select Case cmbCondition.SelectedIndex
            Case 0
                cmbSign.Items.AddRange(TextCompSigns)
            Case 1, 2
                cmbSign.Items.AddRange(LenCompSigns)
        End Select
        chkTailleEnChiffres.Visible = (cmbCondition.SelectedIndex = 1)
        cmbSign.SelectedIndex = 0
        chkTailleEnChiffres.Checked = False
        sProp = cmbCondition.SelectedIndex.ToString & "," & cmbSign.SelectedIndex.ToString & "," & cmbBlockNumber.Text

        PropertyValueChanged("IFFUNCTION", sProp)
    End Sub

    Private Sub chkTailleEnChiffres_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkTailleEnChiffres.CheckedChanged
        Dim sProp As String

        If chkTailleEnChiffres.Checked Then
            ' Adds 256 to the sign index as the flag that LoadData later reads back.
            sProp = cmbCondition.SelectedIndex.ToString & "," & (cmbSign.SelectedIndex + 256).ToString & "," & cmbBlockNumber.Text
        Else
            sProp = cmbCondition.SelectedIndex.ToString & "," & cmbSign.SelectedIndex.ToString & "," & cmbBlockNumber.Text
        End If
        PropertyValueChanged("IFFUNCTION", sProp)

    End Sub

    Private Sub cmbBlockNumber_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbBlockNumber.SelectedIndexChanged
        Dim sProp As String
        ' The 256 flag is added only when the checkbox is both visible (condition 1) and checked.
        ' A checked box that is hidden adds nothing.
        sProp = cmbCondition.SelectedIndex.ToString & "," & (cmbSign.SelectedIndex + If(chkTailleEnChiffres.Visible AndAlso chkTailleEnChiffres.Checked, 256, 0)).ToString & "," & cmbBlockNumber.Text
        PropertyValueChanged("IFFUNCTION", sProp)
    End Sub

    Private Sub cmbSign_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbSign.SelectedIndexChanged
        Dim sProp As String

        ' Follows the same rule as the block-number handler: the flag counts only while the
        ' checkbox is visible.
        If chkTailleEnChiffres.Visible Then
            If chkTailleEnChiffres.Checked Then
                sProp = cmbCondition.SelectedIndex.ToString & "," & (cmbSign.SelectedIndex + 256).ToString & "," & cmbBlockNumber.Text
            Else
                sProp = cmbCondition.SelectedIndex.ToString & "," & cmbSign.SelectedIndex.ToString & "," & cmbBlockNumber.Text
            End If
        Else
            sProp = cmbCondition.SelectedIndex.ToString & "," & cmbSign.SelectedIndex.ToString & "," & cmbBlockNumber.Text
        End If
        PropertyValueChanged("IFFUNCTION", sProp)
    End Sub

    Private Sub cmbFunctionType_Click(ByVal sender As Object, ByVal e As EventArgs)
        If Not Selected Then GenBlock_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Clicking any inner control first selects the block when it is not already selected, just as
    ''' a click on the block itself does.
    ''' </summary>
    Private Sub cmbBlockNumber_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmbBlockNumber.Click
        If Not Selected Then GenBlock_Click(sender, e)
    End Sub

    Private Sub cmbCondition_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmbCondition.Click
        If Not Selected Then GenBlock_Click(sender, e)
    End Sub

    Private Sub cmbSign_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmbSign.Click
        If Not Selected Then GenBlock_Click(sender, e)
    End Sub

    Private Sub btnText1_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles btnText1.GotFocus, btnText2.GotFocus
        If Not Selected Then GenBlock_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Every child control is enabled only in admin mode. The decision uses the stored
    ''' m_ApplicationParameters, not the ApplicationParam argument.
    ''' </summary>
    Public Overrides Sub ManageAccess(ByVal ApplicationParam As ApplicationParameters)
        Dim ctrlnb As Integer

        For ctrlnb = 0 To Me.Controls.Count - 1
            Me.Controls(ctrlnb).Enabled = m_ApplicationParameters.AdminMode
        Next ctrlnb
    End Sub

End Class
