' Edits a "GoTo Block" step held in a DataRow. The constructor stores the row, the total block
' count and the zero-based position. LoadData runs on Load and fills the controls from the STATE,
' LABEL, PAUSE and GOTOBLOCK columns, and also fills the list of jump targets. Choosing a target
' reports GOTOBLOCK through PropertyValueChanged. ManageAccess enables the controls only in admin
' mode.
Imports System.Windows.Forms
Imports System.Drawing
Imports CommonStructure
Imports System.Text
Imports Qualavik.Win
Imports System.Resources
Public Class CGotoBlock
#Region "declarations"
    Private strPort As String
    Private strVar As String
    Private strBatch As String
    Private strChecksum As String

#End Region
#Region "Initialization"


    Sub New(ByVal oUC As UCTranslation.Uc, ByRef myrow As DataRow, ByVal iTotalNumberOfBlocks As Integer, ByVal ApplicationParam As ApplicationParameters, Optional ByRef dtFileCounters As DataTable = Nothing)
        MyBase.New(oUC, ApplicationParam)


        InitializeComponent()

        m_UC = oUC
        m_Machine = m_UC.m_Machine
        m_ApplicationParameters = ApplicationParam
        m_row = myrow
        m_iTotalNumberOfBlocks = iTotalNumberOfBlocks


        ' BLOCKPOSITION is zero-based; LoadData adds one for display.
        m_iBlockPosition = CInt(m_row.Item("BLOCKPOSITION"))
        m_bDisposing = False
        Me.Font = New Drawing.Font("Arial", 8)
        m_dtFileCounters = dtFileCounters
    End Sub
#End Region
#Region "Default Function"
    Public Overrides Sub LoadData()
        ' Handlers are detached while row values are written to the controls, so loading does not
        ' report them as user edits.
        RemoveHandler chkActive.CheckedChanged, AddressOf chkActive_CheckedChanged
        RemoveHandler txtLabel.TextChanged, AddressOf txtLabel_TextChanged
        chkActive.Checked = (m_row.Item("STATE") = "ON")

        txtBlockPosition.BackColor = CType(IIf(chkActive.Checked, clrBlockActivated, clrBlockDeactivated), Color)

        ' For example, position 2 with 5 blocks shows "3/5".
        txtBlockPosition.Text = CStr(m_row.Item("BLOCKPOSITION") + 1) & "/" & m_iTotalNumberOfBlocks.ToString
        txtLabel.Text = m_row.Item("LABEL")
        pbPause.Visible = (m_row.Item("PAUSE") = PAUSE.PAUSE(RENRENIAWritingMode.HumanReadable))
        AddHandler chkActive.CheckedChanged, AddressOf chkActive_CheckedChanged
        AddHandler txtLabel.TextChanged, AddressOf txtLabel_TextChanged
        LoadBlockType()
        SetFunctionsListVisible = True
        SetFunctionName = "GoTo Block"



        RemoveHandler cmbBlockNumber.SelectedIndexChanged, AddressOf cmbBlockNumber_SelectedIndexChanged
        cmbBlockNumber.Items.Clear()
        cmbBlockNumber.Items.Add("0")
        ' Only later blocks are offered, numbered from one. For example, position 1 with 5 blocks
        ' gives "0", "3", "4", "5".
        For i As Integer = m_iBlockPosition + 2 To m_iTotalNumberOfBlocks
            cmbBlockNumber.Items.Add(i.ToString)
        Next
        ' The first forward target is preselected when one exists. The stored GOTOBLOCK written to
        ' Text below then replaces that default.
        If cmbBlockNumber.Items.Count > 1 Then
            cmbBlockNumber.SelectedIndex = 1
        End If
        AddHandler cmbBlockNumber.SelectedIndexChanged, AddressOf cmbBlockNumber_SelectedIndexChanged
        Dim strGOTOBLOCK As String = Convert.ToString(m_row.Item("GOTOBLOCK"))
        cmbBlockNumber.Text = strGOTOBLOCK
        SmallHeight = Me.Height

        ' Each control's AccessibleName is used as a resource key for its localized tooltip.
        For Each myctrl As Control In Me.Controls

            If Not myctrl.AccessibleName Is Nothing Then
                HelpTips.SetToolTip(myctrl, Globalizer.GetString(myctrl.AccessibleName))

            End If
        Next
    End Sub

    Private Sub CGoToBlock_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LoadData()
    End Sub

    Private Sub cmbBlockNumber_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbBlockNumber.SelectedIndexChanged
        PropertyValueChanged("GOTOBLOCK", cmbBlockNumber.Text)
    End Sub

#End Region


    ''' <summary>
    ''' Clicking the list on an unselected block first selects the block, then gives focus back to
    ''' the list.
    ''' </summary>
    Private Sub cmbBlockNumber_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbBlockNumber.Click
        If Not Selected Then
            GenBlock_Click(sender, e)
            cmbBlockNumber.Focus()
        End If
    End Sub

    ''' <summary>
    ''' The stored m_ApplicationParameters decides AdminMode; the argument is not read.
    ''' </summary>
    Public Overrides Sub ManageAccess(ByVal ApplicationParam As ApplicationParameters)

        For i As Integer = 0 To Controls.Count - 1
            Controls(i).Enabled = m_ApplicationParameters.AdminMode
        Next
    End Sub
End Class
