' Provides an editor control for one block whose figure is a line, bound to a single DataRow. The
' constructor stores the row, the total block count and the parameters, and the form's Load event
' then calls LoadData. LoadData fills the controls from the row while their change handlers are
' detached, sets the tooltips and fills the figure-type list. Picking a figure type writes its
' keyword to FIGURETYPE and then calls FigureTypeChanged. ManageAccess locks all editing controls.
Imports CommonStructure

Public Class CLineBlock
    Inherits GenBlock

#Region "New"
    Public Sub New(ByVal oUC As UCTranslation.Uc, _
                   ByRef myrow As DataRow, _
                   ByVal iTotalNumberOfBlocks As Integer, _
                   ByVal ApplicationParam As ApplicationParameters, _
                   Optional ByRef dtFileCounters As DataTable = Nothing)
        MyBase.New(oUC, ApplicationParam)

        ' Cet appel est requis par le concepteur.
        InitializeComponent()

        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().
        m_UC = oUC
        m_Machine = m_UC.m_Machine

        m_ApplicationParameters = ApplicationParam
        m_row = myrow
        m_iTotalNumberOfBlocks = iTotalNumberOfBlocks
        ' The row must hold a BLOCKPOSITION value, which is zero-based.
        m_iBlockPosition = m_row("BLOCKPOSITION")
        m_bDisposing = False

        Me.Font = New Font("Arial", 8)

        m_dtFileCounters = dtFileCounters
    End Sub
#End Region

#Region "Private procedures"
    Public Overrides Sub LoadData()

        ' Handlers are removed while values are loaded so that filling the controls does not fire
        ' change events that write back to the row.
        RemoveHandler chkActive.CheckedChanged, AddressOf chkActive_CheckedChanged
        RemoveHandler txtLabel.TextChanged, AddressOf txtLabel_TextChanged

        chkActive.Checked = (m_row("STATE") = "ON")
        txtBlockPosition.BackColor = IIf(chkActive.Checked, clrBlockActivated, clrBlockDeactivated)
        ' Shown one-based: a BLOCKPOSITION of 0 with 5 blocks displays "1/5".
        txtBlockPosition.Text = CStr(m_row("BLOCKPOSITION") + 1) + "/" + m_iTotalNumberOfBlocks.ToString
        txtLabel.Text = m_row("LABEL")

        pbPause.Visible = (m_row("PAUSE") = PAUSE.PAUSE(RENRENIAWritingMode.HumanReadable))

        AddHandler chkActive.CheckedChanged, AddressOf chkActive_CheckedChanged
        AddHandler txtLabel.TextChanged, AddressOf txtLabel_TextChanged

        LoadBlockType()

        For Each ctrl As Control In Me.Controls
            If Not ctrl.AccessibleName Is Nothing Then
                HelpTips.SetToolTip(ctrl, Globalizer.GetString(ctrl.AccessibleName))
            End If
            ' The exact full type name is compared, so only ComboBoxWithImage controls get their
            ' Tips set, not subclasses.
            If (ctrl.GetType.FullName = "BlocksUC5G.ComboBoxWithImage") Then
                DirectCast(ctrl, ComboBoxWithImage).Tips = Globalizer.GetString(ctrl.AccessibleName)
            End If
        Next

        RemoveHandler cmbFigureType.SelectedIndexChanged, AddressOf cmbFigureType_SelectedIndexChanged
        cmbFigureType.Items.Add(Resources.GetString("Logo"))
        cmbFigureType.Items.Add(Resources.GetString("Circle"))
        cmbFigureType.Items.Add(Resources.GetString("Line"))
        ' Index 2 is "Line", and it is selected while the handler is detached, so loading does not
        ' write FIGURETYPE.
        cmbFigureType.SelectedIndex = 2
        AddHandler cmbFigureType.SelectedIndexChanged, AddressOf cmbFigureType_SelectedIndexChanged

        ' The figure combo sits 15 pixels right of the block-type combo, and the control is sized
        ' to end 4 pixels past it.
        cmbFigureType.Left = cmbBlockType.Left + cmbBlockType.Width + 15
        Me.Width = cmbFigureType.Left + cmbFigureType.Width + 4
        SmallHeight = Me.Height
    End Sub

#End Region

    Private Sub CLineBlock_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        LoadData()
    End Sub

    Private Sub cmbFigureType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbFigureType.SelectedIndexChanged
        Dim value As String = ""
        ' These indexes follow the order in which LoadData adds the items.
        Select Case cmbFigureType.SelectedIndex
            Case 0
                value = "LOGO"
            Case 1
                value = "CIRCLE"
            Case 2
                value = "LINE"
        End Select
        PropertyValueChanged("FIGURETYPE", value)
        FigureTypeChanged()
    End Sub

    Public Overrides Sub ManageAccess(ByVal ApplicationParam As ApplicationParameters)
        ' The parameter is not read, and every editing control is disabled.
        chkActive.Enabled = False
        txtLabel.Enabled = False
        cmbBlockType.Enabled = False
        cmbFigureType.Enabled = False
    End Sub
End Class
