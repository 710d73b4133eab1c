' A block control that shows and edits one row's VARBRANCH setting, a string like "3,I" or "f2,F":
' a variable number, an optional "f" prefix for file variables, and an ID or name choice. LoadData
' fills the controls from the row with their change handlers detached, so loading does not write
' anything back. After loading, each change to the variable number, the file-variable checkbox or
' the ID option rebuilds the whole string and sends it to PropertyValueChanged. The GotFocus
' handlers select the block before letting its controls take input.
Option Explicit On
Imports System.Windows.Forms
Imports CommonStructure


Public Class CVarBranchBlock
    Inherits GenBlock

    Dim strPort As String
    Dim strVar As String
    Dim strBatch As String
    Dim strChecksum As String

    Sub SetInterfaceLanguage()
        Globalizer.Globalize(Me)
    End Sub

    ''' <summary>
    ''' Stores the row and position data that LoadData reads later.
    ''' </summary>
    Public Sub New(ByVal oUC As UCTranslation.Uc, ByRef myrow As System.Data.DataRow, ByVal iTotalNumberOfBlocks As Integer, ByVal ApplicationParam As ApplicationParameters, Optional ByRef dtFileCounters As System.Data.DataTable = Nothing)
        MyBase.New(oUC, ApplicationParam)

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().

        m_UC = oUC
        m_Machine = m_UC.m_Machine
        m_ApplicationParameters = ApplicationParam
        m_row = myrow
        m_iTotalNumberOfBlocks = iTotalNumberOfBlocks
        ' BLOCKPOSITION is zero-based in the row and is shown one-based in LoadData.
        m_iBlockPosition = CInt(m_row("BLOCKPOSITION"))
        m_bDisposing = False
        Me.Font = New System.Drawing.Font("Arial", 8)
        m_dtFileCounters = dtFileCounters
    End Sub
    Public Overrides Sub LoadData()

        ' Handlers are detached while the row's values are copied in, so that filling the controls
        ' does not write them back through PropertyValueChanged.
        RemoveHandler chkActive.CheckedChanged, AddressOf chkActive_CheckedChanged
        RemoveHandler txtLabel.TextChanged, AddressOf txtLabel_TextChanged
        chkActive.Checked = m_row("STATE") = "ON"
        txtBlockPosition.BackColor = CType(IIf(chkActive.Checked, clrBlockActivated, clrBlockDeactivated), System.Drawing.Color)
        ' With BLOCKPOSITION 2 and 5 blocks in total, the text reads "3/5".
        txtBlockPosition.Text = m_row("BLOCKPOSITION") + 1 & "/" & m_iTotalNumberOfBlocks.ToString
        txtLabel.Text = CStr(m_row("LABEL"))
        pbPause.Visible = (m_row("PAUSE") = PAUSE.PAUSE)
        AddHandler chkActive.CheckedChanged, AddressOf chkActive_CheckedChanged
        AddHandler txtLabel.TextChanged, AddressOf txtLabel_TextChanged

        LoadBlockType()

        SetFunctionsListVisible = True
        SetFunctionName = "Var Branch"

        RemoveHandler nupVariable.ValueChanged, AddressOf nupVariable_ValueChanged
        RemoveHandler chkUseFileVariables.CheckedChanged, AddressOf chkUseFileVariables_CheckedChanged
        RemoveHandler rdbID.CheckedChanged, AddressOf rdbID_CheckedChanged

        ' For "f3,I", element 0 is "f3", giving a maximum of 4, a value of 3 and the checkbox
        ' checked; for "7,F", the maximum is 9 and the value is 7. The string must contain a
        ' comma, or element 1 does not exist.
        Dim sVarBranch() As String = Convert.ToString(m_row("VARBRANCH")).Split(","c)
        If sVarBranch(0).StartsWith("f") Then
            ' Maximum is set before Value, because a NumericUpDown rejects a value above its
            ' current maximum.
            nupVariable.Maximum = 4
            nupVariable.Value = CInt(sVarBranch(0).Substring(1))
            chkUseFileVariables.Checked = True
        Else
            nupVariable.Maximum = 9
            nupVariable.Value = CInt(sVarBranch(0))
            chkUseFileVariables.Checked = False
        End If
        ' Any suffix other than "I" selects the name option.
        If sVarBranch(1) = "I" Then
            rdbID.Checked = True
            rdbName.Checked = False
        Else
            rdbID.Checked = False
            rdbName.Checked = True
        End If
        AddHandler nupVariable.ValueChanged, AddressOf nupVariable_ValueChanged
        AddHandler chkUseFileVariables.CheckedChanged, AddressOf chkUseFileVariables_CheckedChanged
        AddHandler rdbID.CheckedChanged, AddressOf rdbID_CheckedChanged

        ' The height is captured after the controls are filled.
        SmallHeight = Me.Height

        'Add tooltips to help the user interface
        For Each ctr As Control In Controls
            If ctr.AccessibleName IsNot Nothing Then
                HelpTips.SetToolTip(ctr, Globalizer.GetString(ctr.AccessibleName))
            End If
        Next

        ' The option check runs only on a connected machine that is not a UC8; the block is marked
        ' unavailable when the VarBranch option is missing.
        If m_UC.m_Machine.Connected Then
            If Not m_UC.m_Machine.bUC8 Then
                If Not m_UC.m_Machine.AvailableOptions.VarBranch Then
                    SetBlockNotAvalaible()
                End If
            End If
        End If

        SetInterfaceLanguage()

    End Sub

    Private Sub CVarBranchBlock_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LoadData()
    End Sub

    Private Sub chkUseFileVariables_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkUseFileVariables.CheckedChanged
        Dim sValue As String
        If chkUseFileVariables.Checked Then
            'switch to file variables (values 0..4)
            If nupVariable.Value > 4 Then nupVariable.Value = 4
            nupVariable.Maximum = 4
            If rdbID.Checked Then
                sValue = "f" & nupVariable.Value.ToString & ",I"
            Else
                sValue = "f" & nupVariable.Value.ToString & ",F"
            End If
        Else
            'switch to regular variables (values 0..9)
            nupVariable.Maximum = 9
            If rdbID.Checked Then
                sValue = nupVariable.Value.ToString & ",I"
            Else
                sValue = nupVariable.Value.ToString & ",F"
            End If
        End If

        PropertyValueChanged("VARBRANCH", sValue)

    End Sub

    Private Sub nupVariable_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nupVariable.ValueChanged
        Dim sValue As String
        If rdbID.Checked Then
            sValue = nupVariable.Value.ToString & ",I"
        Else
            sValue = nupVariable.Value.ToString & ",F"
        End If
        If chkUseFileVariables.Checked Then
            ' The prefix goes in front of the finished pair, so value 2 with the name option and
            ' file variables gives "f2,F".
            sValue = "f" & sValue
        End If

        PropertyValueChanged("VARBRANCH", sValue)
     
    End Sub

    Private Sub rdbID_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbID.CheckedChanged
        Dim sValue As String
        ' rdbName has no change handler here, so changes to the ID or name choice reach VARBRANCH
        ' only through rdbID's event.
        If rdbID.Checked Then
            sValue = nupVariable.Value.ToString & ",I"
        Else
            sValue = nupVariable.Value.ToString & ",F"
        End If
        If chkUseFileVariables.Checked Then
            sValue = "f" & sValue
        End If

        PropertyValueChanged("VARBRANCH", sValue)
    End Sub

    Private Sub nupVariable_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nupVariable.GotFocus
        ' An unselected block is selected first, and focus is then put back on the control that
        ' received it.
        If Not Selected Then
            GenBlock_Click(sender, e)
            nupVariable.Focus()
        End If
        ' nupEnter runs whether or not the block was already selected.
        nupEnter(sender, e)
    End Sub
    Private Sub chkUseFileVariables_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkUseFileVariables.GotFocus
        If Not Selected Then
            GenBlock_Click(sender, e)
            chkUseFileVariables.Focus()
        End If
    End Sub

    Private Sub rdbID_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbID.GotFocus
        If Not Selected Then
            GenBlock_Click(sender, e)
            rdbID.Focus()
        End If
    End Sub

    Private Sub rdbName_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbName.GotFocus
        If Not Selected Then
            GenBlock_Click(sender, e)
            rdbName.Focus()
        End If
    End Sub

    Public Overrides Sub ManageAccess(ByVal ApplicationParam As ApplicationParameters)
        Dim index As Integer
        ' Every child control is enabled only in admin mode.
        For index = 0 To Controls.Count - 1
            Controls.Item(index).Enabled = m_ApplicationParameters.AdminMode
        Next index
    End Sub


End Class
