' A block control that edits one DataRow describing a chuck open or close step. The constructor
' keeps the row and the parameters, and the Load event then calls LoadData. LoadData fills the
' controls from the row's STATE, BLOCKPOSITION, LABEL, PAUSE and DMCCHUCK fields. Afterwards, the
' radio buttons write "O" or "C" back through PropertyValueChanged, and ManageAccess enables the
' child controls only in admin mode.
Imports TorroZa.CCustomDrawing
Imports CommonStructure.CommonConst
Imports UCTranslation.CTranslate
Imports System.Math

Public Class CDMCChuckBlock
    Inherits GenBlock
    Dim strPort As String
    Dim strVar As String
    Dim strBatch As String
    Dim strChecksum As String

    ''' <summary>
    ''' The row is kept by reference. BLOCKPOSITION is read at once, so a missing or non-numeric
    ''' value throws here.
    ''' </summary>
    Public Sub New(ByVal oUC As UCTranslation.Uc, _
                                    ByRef myrow As DataRow, _
                                    ByVal iTotalNumberOfBlocks As Integer, _
                                    ByVal ApplicationParam As CommonStructure.ApplicationParameters, _
                                    Optional ByRef dtFileCounters As DataTable = Nothing)
        MyBase.New(oUC, ApplicationParam)
        InitializeComponent()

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

        ' Handlers are detached while the row's values are applied, so loading does not fire
        ' change events that would write back to the row.
        RemoveHandler chkActive.CheckedChanged, AddressOf chkActive_CheckedChanged
        RemoveHandler txtLabel.TextChanged, AddressOf txtLabel_TextChanged

        chkActive.Checked = (m_row("STATE") = "ON")

        txtBlockPosition.BackColor = CType(IIf(chkActive.Checked, clrBlockActivated, clrBlockDeactivated), System.Drawing.Color)

        ' BLOCKPOSITION is zero-based, so position 0 of 5 blocks shows "1/5".
        txtBlockPosition.Text = CStr(m_row("BLOCKPOSITION") + 1) & "/" & m_iTotalNumberOfBlocks.ToString

        txtLabel.Text = CStr(m_row("LABEL"))

        pbPause.Visible = (m_row("PAUSE") = CommonStructure.PAUSE.PAUSE(CommonStructure.RENRENIAWritingMode.HumanReadable))

        AddHandler chkActive.CheckedChanged, AddressOf chkActive_CheckedChanged
        AddHandler txtLabel.TextChanged, AddressOf txtLabel_TextChanged

        LoadBlockType()

        Me.SetFunctionsListVisible = True

        Me.SetFunctionName = "PN Chuck"

        ' Only rdbOpenChuck's handler writes DMCCHUCK, so it is the one detached. A value other
        ' than "O" or "C" leaves both buttons unchanged.
        RemoveHandler rdbOpenChuck.CheckedChanged, AddressOf rdbOpenChuck_CheckedChanged

        Select Case m_row("DMCCHUCK")
            Case "O"
                rdbOpenChuck.Checked = True
            Case "C"
                rdbCloseChuck.Checked = True
        End Select

        AddHandler rdbOpenChuck.CheckedChanged, AddressOf rdbOpenChuck_CheckedChanged
        SetInterfaceLanguage()

        ' The block is marked unavailable only when the machine is connected and has an empty
        ' DMCName.
        If m_UC.m_Machine.Connected Then
            If m_UC.m_Machine.DMCName = "" Then
                SetBlockNotAvalaible()
            End If
        End If

        ' If you want to change the height of Block when it is lighted, change the value of SmallHeight
        SmallHeight = Height

    End Sub

    Public Sub SetInterfaceLanguage()
        Globalizer.Globalize(Me)
    End Sub

    Private Sub CDMCChuckBlock_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        LoadData()
    End Sub

    ''' <summary>
    ''' This runs on both check and uncheck, so unchecking the open button stores "C".
    ''' </summary>
    Private Sub rdbOpenChuck_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdbOpenChuck.CheckedChanged

        If rdbOpenChuck.Checked Then
            Me.PropertyValueChanged("DMCCHUCK", "O")
        Else
            Me.PropertyValueChanged("DMCCHUCK", "C")
        End If

    End Sub

    ''' <summary>
    ''' Clicking a radio button on an unselected block first selects the block.
    ''' </summary>
    Private Sub rdbCloseChuck_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdbCloseChuck.MouseClick
        If Not Selected Then
            GenBlock_Click(sender, e)
        End If
    End Sub

    Private Sub rdbOpenChuck_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdbOpenChuck.MouseClick
        If Not Selected Then
            GenBlock_Click(sender, e)
        End If
    End Sub
    ''' <summary>
    ''' Each direct child control follows AdminMode from the stored m_ApplicationParameters.
    ''' </summary>
    Public Overrides Sub ManageAccess(ByVal ApplicationParam As CommonStructure.ApplicationParameters)
        Dim i As Integer
        For i = 0 To Me.Controls.Count - 1
            Me.Controls(i).Enabled = m_ApplicationParameters.AdminMode
        Next
    End Sub

End Class
