''' <summary>
''' Edits one "Fault" block whose settings live in a DataRow shared with the caller: the constructor
''' stores the row, the translation object, its machine, the parameters and the block count, and the
''' form's Load event runs LoadData to fill the controls from the row's STATE, BLOCKPOSITION, LABEL,
''' PAUSE and DEFAULTBLOCK columns. Edits flow back through PropertyValueChanged, with DEFAULTBLOCK
''' kept wrapped in double quotes in the row but shown without them. ManageAccess enables every
''' direct child control only in admin mode.
''' </summary>
Public Class CDefaultBlock
    Inherits GenBlock


    Private strPort As String
    Private strVar As String
    Private strBatch As String
    Private strChecksum As String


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
        ' BLOCKPOSITION is zero-based; LoadData adds 1 only for display.
        m_iBlockPosition = CInt(m_row("BLOCKPOSITION"))
        m_bDisposing = False
        Me.Font = New Font("Arial", 8)
        m_dtFileCounters = dtFileCounters
    End Sub


    Public Overrides Sub LoadData()
        ' The handlers are detached so that filling these controls from the row does not fire
        ' their change handlers; they are reattached once the values are in place.
        RemoveHandler chkActive.CheckedChanged, AddressOf chkActive_CheckedChanged
        RemoveHandler txtLabel.TextChanged, AddressOf txtLabel_TextChanged
        chkActive.Checked = (m_row("STATE") = "ON")
        txtBlockPosition.BackColor = CType(IIf(chkActive.Checked, clrBlockActivated, clrBlockDeactivated), System.Drawing.Color)
        ' For example, BLOCKPOSITION 0 in a program of 5 blocks shows "1/5".
        txtBlockPosition.Text = CStr(m_row("BLOCKPOSITION") + 1) & "/" & m_iTotalNumberOfBlocks.ToString
        txtLabel.Text = CStr(m_row("LABEL"))
        pbPause.Visible = (m_row("PAUSE") = CommonStructure.PAUSE.PAUSE(CommonStructure.RENRENIAWritingMode.HumanReadable))
        AddHandler chkActive.CheckedChanged, AddressOf chkActive_CheckedChanged
        AddHandler txtLabel.TextChanged, AddressOf txtLabel_TextChanged

        ' Load the block type in the Block Name Combo Box
        LoadBlockType()

        ' Setting the block Id
        SetFunctionsListVisible = True
        SetFunctionName = "Fault"

        Dim mystrdefault As String
        ' Trim removes every leading and trailing double quote, so a stored "abc" shows as abc.
        mystrdefault = Convert.ToString(m_row("DEFAULTBLOCK")).Trim(CType("""", Char))
        ' txtDefault's handler is bound by Handles and is not detached, so this assignment can
        ' fire txtDefault_TextChanged and write the value back in quoted form.
        txtDefault.Text = mystrdefault




        ' Default height of the block when displayed without parameters
        SmallHeight = Me.Height

        ' Manage the tooltips
        Dim c As Windows.Forms.Control
        For Each c In Me.Controls
            ' Only controls that have an AccessibleName get a tooltip, and that name is the key
            ' for the localized text.
            If c.AccessibleName IsNot Nothing Then
                HelpTips.SetToolTip(c, Globalizer.GetString(c.AccessibleName))
            End If
        Next
    End Sub


    Private Sub CGoToBlock_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LoadData()
    End Sub


    Private Sub txtDefault_TextChanged(sender As Object, e As EventArgs) Handles txtDefault.TextChanged
        ' Adds back the quotes that LoadData strips, so the row always keeps the quoted form.
        PropertyValueChanged("DEFAULTBLOCK", """" & txtDefault.Text & """")
    End Sub

    'Bug on selection blocks in acquisition case
    Private Sub txtDefault_Click(sender As Object, e As EventArgs) Handles txtDefault.Click
        ' A click on an unselected block first selects the whole block, then gives focus back to
        ' the text box.
        If Selected = False Then
            GenBlock_Click(sender, e)
            txtDefault.Focus()
        End If
    End Sub

#Region "ManageAccess"
    Overrides Sub ManageAccess(ByVal ApplicationParam As CommonStructure.ApplicationParameters)
        Dim iControlsCount As Integer
        For iControlsCount = 0 To (Me.Controls.Count - 1)
            ' AdminMode is read from the parameters stored by the constructor.
            Me.Controls.Item(iControlsCount).Enabled = m_ApplicationParameters.AdminMode
        Next
    End Sub
#End Region

End Class
