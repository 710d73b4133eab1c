Imports System.Windows.Forms
Imports System.ComponentModel
Imports CommonStructure

Public Class CBranchBlock

    Public Sub New(ByVal oUC As UCTranslation.Uc, ByRef myrow As System.Data.DataRow, ByVal iTotalNumberOfBlocks As Integer, _
                    ByVal ApplicationParam As ApplicationParameters, Optional ByRef dtFileCounters As DataTable = Nothing)
        MyBase.New(oUC, ApplicationParam)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        m_UC = oUC
        m_Machine = m_UC.m_Machine
        m_ApplicationParameters = ApplicationParam
        m_row = myrow
        m_iTotalNumberOfBlocks = iTotalNumberOfBlocks
        m_iBlockPosition = m_row("BLOCKPOSITION")
        m_bDisposing = False
        Me.Font = New Font("Arial", 8.0F)

        m_dtFileCounters = dtFileCounters

    End Sub

#Region "Load Data"

    Public Overrides Sub LoadData()
        ' The handlers are detached while the row is copied into the controls, so loading is not
        ' treated as a user edit. They are reattached below.
        RemoveHandler chkActive.CheckedChanged, AddressOf chkActive_CheckedChanged
        RemoveHandler txtLabel.TextChanged, AddressOf txtLabel_TextChanged

        chkActive.Checked = (m_row("STATE") = "ON")
        txtBlockPosition.BackColor = IIf(chkActive.Checked, clrBlockActivated, clrBlockDeactivated)
        ' BLOCKPOSITION is zero-based, so position 0 of 5 blocks shows "1/5".
        txtBlockPosition.Text = (m_row("BLOCKPOSITION") + 1).ToString & "/" & m_iTotalNumberOfBlocks.ToString
        txtLabel.Text = m_row("LABEL")
        pbPause.Visible = (m_row("PAUSE") = PAUSE.PAUSE(RENRENIAWritingMode.HumanReadable))

        AddHandler chkActive.CheckedChanged, AddressOf chkActive_CheckedChanged
        AddHandler txtLabel.TextChanged, AddressOf txtLabel_TextChanged

        Me.LoadBlockType()
        SetFunctionsListVisible = True
        SetFunctionName = "Branch"

        ' these lines are to set the decimal places, the maximum and minimum of the iostop and iostart combos
        nupStart.DecimalPlaces = 0
        ' The limits must be set before Value, because a NumericUpDown throws when given a value
        ' outside Minimum and Maximum.
        nupStart.Minimum = 0
        nupStart.Maximum = 7
        nupStart.Increment = 1
        nupStop.DecimalPlaces = 0
        nupStop.Minimum = 0
        nupStop.Maximum = 7
        nupStop.Increment = 1


        'they are input... convert them in string in order to have one nuphp.value
        Dim tmpIOBranch() As String = Convert.ToString(m_row("IOBRANCH")).Split(",")
        'convert them in Decimal.
        nupStart.Value = Convert.ToDecimal(tmpIOBranch(0))
        ' IOBRANCH must hold two comma-separated numbers from 0 to 7, such as "2,5". A missing
        ' second part or a value outside that range throws here.
        nupStop.Value = Convert.ToDecimal(tmpIOBranch(1))

        ' These are attached only after the stored values are shown, so loading does not save them
        ' back.
        AddHandler nupStart.ValueChanged, AddressOf nupIOValueChanged
        AddHandler nupStop.ValueChanged, AddressOf nupIOValueChanged

        For Each obj As Control In Me.Controls
            If obj.AccessibleName IsNot Nothing Then
                HelpTips.SetToolTip(obj, Globalizer.GetString(obj.AccessibleName))
            End If
        Next

        ' If m_UC.m_Machine.Connected and Uc is not UC8 check Available Options
        If m_UC.m_Machine.Connected AndAlso Not m_UC.m_Machine.bUC8 AndAlso Not m_UC.m_Machine.AvailableOptions.IO Then
            SetBlockNotAvalaible()
        End If

        MyBase.SmallHeight = Me.Height
    End Sub

#End Region

    Private Sub CBranchBlock_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        LoadData() 'PER FAR CARICARE LE INFO ALL'ATTO DEL LOAD PRESSAPOCO COME GENSTART
    End Sub

    Private Sub CBranchBlock_Paint(ByVal sender As System.Object, ByVal e As PaintEventArgs) Handles MyBase.Paint

    End Sub

    ''' <summary>
    ''' Keeps stop at or above start. With stop at 4, raising start to 6 sets stop to 6, which
    ''' re-enters this handler, so "6,6" is saved twice.
    ''' </summary>
    Private Sub nupIOValueChanged(ByVal sender As Object, ByVal e As EventArgs)
        If Not Selected Then
            GenBlock_Click(sender, e)
        End If
        'Hp values confront
        If nupStart.Value > nupStop.Value Then nupStop.Value = nupStart.Value
        CType(sender, NumericUpDown).Focus()
        nupEnter(sender, e)

        ' they are input... convert them in string in order to have one nup
        Dim tmpIOBranch As String = nupStart.Value.ToString + "," + nupStop.Value.ToString
        PropertyValueChanged("IOBRANCH", tmpIOBranch)

    End Sub

    Private Sub nup_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles nupStart.GotFocus, nupStop.GotFocus
        If Not Selected Then
            GenBlock_Click(sender, e)
            CType(sender, NumericUpDown).Focus()
        End If
        'make click consideting not only press but also wheel.
        nupEnter(sender, e)
    End Sub

    Public Overrides Sub ManageAccess(ByVal ApplicationParam As ApplicationParameters)
        For index = 0 To Me.Controls.Count - 1
            ' Every child control, pictures included, is enabled only in administrator mode.
            Me.Controls.Item(index).Enabled = m_ApplicationParameters.AdminMode
        Next index
    End Sub
End Class
