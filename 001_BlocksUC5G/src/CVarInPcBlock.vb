' Provides an editor block for a "READVARPC" setting that is stored as one comma-separated string:
' a variable index, a batch number and a quoted comment. The constructor keeps the data row and
' the parameters, and the Load event runs LoadData, which fills the controls from the row and
' pushes the rebuilt string back. After that, each editor's handler updates its own part and
' rebuilds the whole string from the stored parts plus the comment box text.
Imports CommonStructure

Public Class CVarInPcBlock
    Inherits GenBlock
    ''' <summary>
    ''' Parts of the READVARPC value kept between edits, so that one editor can rebuild the full
    ''' string without re-reading the others.
    ''' </summary>
    Dim strVar As String
    Dim strBatch As String
    Dim strComment As String

    'Constructeur
    Public Sub New(ByVal oUC As UCTranslation.Uc, ByRef myrow As DataRow, ByVal iTotalNumberOfBlocks As Integer, ByVal ApplicationParam As CommonStructure.ApplicationParameters, Optional ByRef dtFileCounters As DataTable = Nothing)
        MyBase.New(oUC, ApplicationParam)
        InitializeComponent()

        m_UC = oUC
        m_Machine = m_UC.m_Machine
        m_ApplicationParameters = ApplicationParam

        'Sauvegarde des paramètres
        m_row = myrow
        m_iTotalNumberOfBlocks = iTotalNumberOfBlocks
        ' The row's block position is zero-based; LoadData shows it plus one against the total,
        ' e.g. 0 of 5 shows "1/5".
        m_iBlockPosition = m_row.Item("BLOCKPOSITION")
        m_bDisposing = False

        'Paramètres de police
        Me.Font = New Font("Arial", 8)

        m_dtFileCounters = dtFileCounters
    End Sub

    Public Overrides Sub LoadData()
        'Remove the EventHandler during initial load
        RemoveHandler chkActive.CheckedChanged, AddressOf chkActive_CheckedChanged
        RemoveHandler txtLabel.TextChanged, AddressOf txtLabel_TextChanged
        'Chargement des valeurs
        chkActive.Checked = m_row.Item("STATE") = "ON"
        txtBlockPosition.BackColor = IIf(chkActive.Checked, clrBlockActivated, clrBlockDeactivated)
        txtBlockPosition.Text = CStr(m_row.Item("BLOCKPOSITION") + 1) & "/" & m_iTotalNumberOfBlocks.ToString
        txtLabel.Text = CStr(m_row.Item("LABEL"))
        'Pause 
        pbPause.Visible = m_row.Item("PAUSE") = PAUSE.PAUSE(RENRENIAWritingMode.HumanReadable)
        'Put the EventHandler back
        AddHandler chkActive.CheckedChanged, AddressOf chkActive_CheckedChanged
        AddHandler txtLabel.TextChanged, AddressOf txtLabel_TextChanged

        'Mettre ici les instructions du chargement propre au CVarInPcBlock
        LoadBlockType()
        PropertyValueChanged("PAUSE", PAUSE.PAUSE(RENRENIAWritingMode.HumanReadable))

        SetFunctionsListVisible = True
        SetFunctionName = "Var In PC"

        Dim splitedParam() As String
        ' The split is capped at three parts so commas inside the comment stay in the third part,
        ' e.g. 4,12,"a,b" gives "4", "12" and "a,b" once the quotes are trimmed.
        splitedParam = Convert.ToString(m_row.Item("READVARPC")).Split(New Char() {","c}, 3)

        strVar = splitedParam(0)
        strBatch = splitedParam(1)
        strComment = splitedParam(2).Trim(Chr(34))
        nupVariable.Minimum = 0
        ' The maximum is the last zero-based index of the machine's variables, so 10 variables
        ' allow 0 to 9.
        nupVariable.Maximum = m_UC.m_Machine.Variables.Count - 1
        nupVariable.Value = Convert.ToDecimal(strVar)
        nupBatch.Minimum = 0
        nupBatch.Maximum = 9999
        nupBatch.Value = Convert.ToDecimal(strBatch)
        txtComment.Text = strComment

        PropertyValueChanged("PAUSE", PAUSE.PAUSE(RENRENIAWritingMode.HumanReadable))
        ' Writes the value back in the form built from the controls, e.g. 4,12,"a,b".
        PropertyValueChanged("READVARPC", nupVariable.Value.ToString & "," & nupBatch.Value.ToString & ",""" & txtComment.Text & """")
        SmallHeight = Me.Height

        ' Each control with an AccessibleName gets a tooltip from the globalized string keyed by
        ' that name.
        For Each ctl As Control In Me.Controls
            If Not (ctl.AccessibleName Is Nothing) Then
                HelpTips.SetToolTip(ctl, Globalizer.GetString(ctl.AccessibleName))
            End If

        Next

    End Sub

    Private Sub nupVariable_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nupVariable.ValueChanged

        strVar = Convert.ToString(nupVariable.Value)

        Dim strUpdatedValue As String
        ' The comment is taken from the text box, so a comment edit that has not yet been
        ' committed is included in the rebuilt value.
        strUpdatedValue = strVar & "," & strBatch & ",""" & txtComment.Text & """"
        PropertyValueChanged("READVARPC", strUpdatedValue)
    End Sub

    Private Sub nupBatch_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nupBatch.ValueChanged
        strBatch = Convert.ToString(nupBatch.Value)

        Dim strUpdatedValue As String
        strUpdatedValue = strVar & "," & strBatch & ",""" & txtComment.Text & """"
        PropertyValueChanged("READVARPC", strUpdatedValue)
    End Sub

    ''' <summary>
    ''' The comment is committed only when the box loses focus, not on each keystroke.
    ''' </summary>
    Private Sub txtComment_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtComment.Leave
        strComment = txtComment.Text

        Dim strUpdatedValue As String
        strUpdatedValue = strVar & "," & strBatch & ",""" & txtComment.Text & """"
        PropertyValueChanged("READVARPC", strUpdatedValue)
    End Sub

    Private Sub CVarInPcBlock_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        LoadData()
    End Sub

    Private Sub nupBatch_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles nupBatch.GotFocus
        ' Focusing an editor on an unselected block first selects the block through GenBlock_Click
        ' and then focuses the editor again, so input goes to it.
        If Not Selected Then
            GenBlock_Click(sender, e)
            nupBatch.Focus()
        End If
        nupEnter(sender, e)
    End Sub

    Private Sub nupVariable_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles nupVariable.GotFocus
        If Not Selected Then
            GenBlock_Click(sender, e)
            nupVariable.Focus()
        End If
        nupEnter(sender, e)
    End Sub

    Private Sub txtComment_Click(ByVal sender As Object, ByVal e As EventArgs) Handles txtComment.Click
        If Not Selected Then
            GenBlock_Click(sender, e)
        End If
        txtComment.Focus()
    End Sub

    Public Overrides Sub ManageAccess(ByVal ApplicationParam As CommonStructure.ApplicationParameters)
        ' Each child control is enabled only in admin mode, read from the parameters stored by the
        ' constructor.
        For i As Integer = 0 To Me.Controls.Count - 1
            Me.Controls(i).Enabled = m_ApplicationParameters.AdminMode
        Next
    End Sub

End Class
