Public Class CDelayBlock
    Inherits GenBlock


    Public Sub New(ByVal oUC As UCTranslation.Uc, ByRef myrow As DataRow, ByVal iTotalNumberOfBlocks As Integer, _
        ByVal ApplicationParam As CommonStructure.ApplicationParameters, Optional ByRef dtFileCounters As DataTable = Nothing)


        MyBase.New(oUC, ApplicationParam)

        ' Cet appel est requis par le concepteur.
        InitializeComponent()

        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().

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


    Private Sub CDelayBlock_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LoadData()
    End Sub


    Public Overrides Sub LoadData()

        ' Handlers are detached during loading so copying the row into the controls does not write
        ' it back.
        RemoveHandler chkActive.CheckedChanged, AddressOf chkActive_CheckedChanged
        RemoveHandler txtLabel.TextChanged, AddressOf txtLabel_TextChanged
        chkActive.Checked = (m_row("STATE") = "ON")
        txtBlockPosition.BackColor = CType(IIf(chkActive.Checked, clrBlockActivated, clrBlockDeactivated), System.Drawing.Color)
        ' The row position is zero-based and shown one-based, e.g. 2 of 10 shows "3/10".
        txtBlockPosition.Text = CStr(m_row("BLOCKPOSITION") + 1) & "/" & m_iTotalNumberOfBlocks.ToString
        txtLabel.Text = CStr(m_row("LABEL"))
        pbPause.Visible = (m_row("PAUSE") = CommonStructure.PAUSE.PAUSE(CommonStructure.RENRENIAWritingMode.HumanReadable))
        AddHandler chkActive.CheckedChanged, AddressOf chkActive_CheckedChanged
        AddHandler txtLabel.TextChanged, AddressOf txtLabel_TextChanged

        ' Load the block type in the Block Name Combo Box
        LoadBlockType()
        ' Setting the block Id

        SetFunctionsListVisible = True
        SetFunctionName = "Delay"

        ' Init (change) the level
        nupDelay.Minimum = 0

        ' Trimming to the maximum value of the numericupdown component
        nupDelay.Value = CDec(IIf(Convert.ToDecimal(m_row("DELAY")) > nupDelay.Maximum, nupDelay.Maximum, Convert.ToDecimal(m_row("DELAY"))))


        ' Default height of the block when displayed without parameters
        SmallHeight = Me.Height

        ' Manage the tooltips
        Dim c As Windows.Forms.Control
        For Each c In Me.Controls
            If c.AccessibleName IsNot Nothing Then
                HelpTips.SetToolTip(c, Globalizer.GetString(c.AccessibleName))
            End If
        Next
    End Sub

    ' Call when a value is changed in the numericupdown "Delay"
    Private Sub nupDelay_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nupDelay.ValueChanged
        ' This also runs when LoadData sets the value, since this handler is never detached, so a
        ' capped delay is written back as the capped number.
        PropertyValueChanged("DELAY", nupDelay.Value.ToString)
    End Sub

    'Bug on selection blocks in acquisition case
    Private Sub nupDelay_Click(sender As Object, e As EventArgs) Handles nupDelay.Click
        If Selected = False Then
            GenBlock_Click(sender, e)
            nupDelay.Focus()
        End If
        ' nupEnter runs on every click, whether or not the block was already selected.
        nupEnter(sender, e)
    End Sub

#Region "ManageAccess"
    Overrides Sub ManageAccess(ByVal ApplicationParam As CommonStructure.ApplicationParameters)
        Dim iControlsCount As Integer
        For iControlsCount = 0 To (Me.Controls.Count - 1)
            Me.Controls.Item(iControlsCount).Enabled = m_ApplicationParameters.AdminMode
        Next
    End Sub
#End Region


End Class
