' A configuration screen in which each side button builds a new settings panel from the shared Uc
' object and the application parameters, then hands it to RefreshInformations, which disposes
' whatever pnlInformations held and docks the new panel there. The IO panel alone is kept in a
' field, so it can be disposed when the IO button is clicked again, when any other button is
' clicked, or when another panel is swapped in. ManageAccess decides which buttons are visible and
' enabled from the operator rights, the machine and the connection. Both ManageAccess and the Load
' event end by clicking About, so About is the panel shown first.
Imports NorteDor
Imports CommonStructure

Partial Public Class ctrlParametersConfiguration
    Inherits System.Windows.Forms.UserControl
    ''' <summary>
    ''' Passed to every panel this control creates; ManageAccess also reads its m_Machine to decide
    ''' whether the IO and Options buttons appear.
    ''' </summary>
    Dim m_Uc As UCTranslation.Uc

    Public m_ApplicationParameters As ApplicationParameters

    Public Sub New(ByRef oUC As UCTranslation.Uc, ByVal ApplicationParam As ApplicationParameters, ByRef dtrFile As DataRow)
        MyBase.New()
        InitializeComponent()


        ' These fields must be set before SetInterfaceLanguage runs and before any button can
        ' build a panel from them.
        m_Uc = oUC
        m_ApplicationParameters = ApplicationParam

        Application.EnableVisualStyles()


        ' SetInterfaceLanguage est utilisé pour la gestion multilangue
        SetInterfaceLanguage()

        pnlParameters.BackColor = Color.Snow
        ' Only the "Gallelio" name replaces the button images; any other name leaves them as they
        ' were.
        Select Case m_ApplicationParameters.SoftwareName
            Case "Gallelio"
                btnAbout.Image = My.Resources.Images.info
                btnVariables.Image = My.Resources.Images.variables
                btnCounters.Image = My.Resources.Images.counters
                btnShifts.Image = My.Resources.Images.shifts
                btnCCUDateHour.Image = My.Resources.Images.datehour
                btnTimeCodes.Image = My.Resources.Images.calendar
                btnMemory.Image = My.Resources.Images.memory
                btnIO.Image = My.Resources.Images.io
                btnOptions.Image = My.Resources.Images.options
        End Select
    End Sub

#Region "Multi-Language Section"

    ''' <summary>
    ''' Runs from the constructor after InitializeComponent, so every control to translate already
    ''' exists.
    ''' </summary>
    Public Sub SetInterfaceLanguage()
        Dim myGlobalization As New CGlobalize
        ' Globalize translates components
        myGlobalization.Globalize(Me)

        ' Globalize translates other string not affected by Globalize
        ' These translations are only valid in this form
        btnOptions.Text = myGlobalization.GetString("Options")
    End Sub

#End Region

    Private Sub btnAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAbout.Click
        Dim Info As UCConfiguration.UCAbout
        Info = New UCConfiguration.UCAbout(m_Uc, m_ApplicationParameters)

        RefreshInformations(Info)

    End Sub

    Private Sub btnVariables_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVariables.Click
        Dim Info As UCConfiguration.UCVariablesConfiguration
        Info = New UCConfiguration.UCVariablesConfiguration(m_Uc, m_ApplicationParameters)

        RefreshInformations(Info)
    End Sub

    Private Sub btnCounters_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCounters.Click
        Dim Info As UCConfiguration.UCCountersConfiguration
        Info = New UCConfiguration.UCCountersConfiguration(m_Uc, m_ApplicationParameters)

        RefreshInformations(Info)
    End Sub

    Private Sub btnShifts_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShifts.Click
        Dim Info As UCConfiguration.UCShiftsCodesConfiguration
        Info = New UCConfiguration.UCShiftsCodesConfiguration(m_Uc, m_ApplicationParameters)

        RefreshInformations(Info)
    End Sub


    Private Sub btnCCUDateHour_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCCUDateHour.Click
        Dim Info As UCConfiguration.UCDateHourConfiguration
        Info = New UCConfiguration.UCDateHourConfiguration(m_Uc, m_ApplicationParameters)

        RefreshInformations(Info)
    End Sub


    Private Sub btnTimeCodes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTimeCodes.Click
        Dim Info As UCConfiguration.UCDateCodesConfiguration
        Info = New UCConfiguration.UCDateCodesConfiguration(m_Uc, m_ApplicationParameters)


        RefreshInformations(Info)
    End Sub

    Private Sub btnMemory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMemory.Click
        Dim Info As UCConfiguration.UCFileTransfer
        Info = New UCConfiguration.UCFileTransfer(m_Uc, m_ApplicationParameters)

        RefreshInformations(Info)
    End Sub

    ''' <summary>
    ''' The only panel kept in a field, so that later clicks on any button can dispose it.
    ''' </summary>
    Private IO As UCConfiguration.UCIOConfiguration
    Private Sub btnIO_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnIO.Click
        ' A second click on IO first disposes the previous IO panel, so two IO panels never exist
        ' at once.
        If Not IO Is Nothing Then IO.Dispose()
        IO = New UCConfiguration.UCIOConfiguration(m_Uc, m_ApplicationParameters)
        RefreshInformations(IO)
    End Sub

    Private Sub btnOptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOptions.Click
        Dim Info As UCConfiguration.UCOptions
        Info = New UCConfiguration.UCOptions(m_Uc, m_ApplicationParameters)

        RefreshInformations(Info)
    End Sub

    ''' <summary>
    ''' Handles the Click of every button except IO, alongside each button's own handler, and
    ''' releases the IO panel and clears the field so that later checks see it is gone.
    ''' </summary>
    Private Sub StopReadInputsTimer(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
        btnCCUDateHour.Click, btnMemory.Click, btnTimeCodes.Click, btnShifts.Click, btnCounters.Click, _
        btnVariables.Click, btnAbout.Click, btnOptions.Click
        If Not IO Is Nothing Then
            Me.IO.Dispose()
            IO = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Called by every button handler with a new, undocked panel; the panel becomes owned by
    ''' pnlInformations until the next swap disposes it.
    ''' </summary>
    Private Sub RefreshInformations(ByVal Info As UserControl)

        If Not IO Is Nothing Then
            If Info.Name <> "UCIOConfiguration" Then Me.IO.Dispose()
        End If


        ' The panel stays hidden while the old content is removed and the new content added, so
        ' the swap appears in a single step.
        pnlInformations.Visible = False

        ' Disposing a child control removes it from its parent's Controls collection, so Count
        ' drops each pass and the loop ends once the panel is empty.
        While pnlInformations.Controls.Count > 0
            pnlInformations.Controls(0).Dispose()
        End While
        pnlInformations.Controls.Clear()

        Info.Dock = DockStyle.Fill
        pnlInformations.Controls.Add(Info)
        pnlInformations.Visible = True

    End Sub

    ''' <summary>
    ''' Opening the About panel on load means pnlInformations is never empty when the control is
    ''' first shown.
    ''' </summary>
    Private Sub ctrlParametersConfiguration_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        btnAbout.PerformClick()
    End Sub

    Public Sub ManageAccess(ByVal pApplicationParams As ApplicationParameters, Optional ByVal bConnectionIsMaster As Boolean = True)

        btnAbout.Visible = True
        ' Each button appears in admin mode or when the operator has the matching right; About is
        ' always shown.
        btnVariables.Visible = (pApplicationParams.AdminMode OrElse pApplicationParams.OperatorAccess.Variables)
        btnCounters.Visible = (pApplicationParams.AdminMode OrElse pApplicationParams.OperatorAccess.Counters)
        btnShifts.Visible = (pApplicationParams.AdminMode OrElse pApplicationParams.OperatorAccess.Shifts)
        btnCCUDateHour.Visible = (pApplicationParams.AdminMode OrElse pApplicationParams.OperatorAccess.CCUDateTime)
        ' Any one of the five date and time code rights is enough to show the time codes button.
        btnTimeCodes.Visible = (pApplicationParams.AdminMode OrElse pApplicationParams.OperatorAccess.YearsCodes OrElse pApplicationParams.OperatorAccess.MonthsCodes OrElse pApplicationParams.OperatorAccess.DaysCodes OrElse pApplicationParams.OperatorAccess.DaysOfMonthCodes OrElse pApplicationParams.OperatorAccess.HoursCodes)
        btnMemory.Visible = (pApplicationParams.AdminMode OrElse pApplicationParams.OperatorAccess.MarkingFilesTransfer OrElse pApplicationParams.OperatorAccess.LogosTransfer OrElse pApplicationParams.OperatorAccess.FontsTransfer)

        ' Besides the rights, the machine needs at least one input or output, and its Tete must
        ' not contain "impact" in any case. For example, Entrees 0, Sorties 2 and Tete "Impact 3"
        ' lowercase to "impact 3", where IndexOf returns 0, so the button stays hidden.
        btnIO.Visible = (pApplicationParams.AdminMode OrElse pApplicationParams.OperatorAccess.IO) AndAlso (m_Uc.m_Machine.Entrees > 0 OrElse m_Uc.m_Machine.Sorties > 0) AndAlso m_Uc.m_Machine.Tete.ToLower.IndexOf("impact") <= -1
        btnOptions.Visible = (pApplicationParams.AdminMode OrElse pApplicationParams.OperatorAccess.Options) AndAlso (Not m_Uc.m_Machine.bUC8 AndAlso Not m_Uc.m_Machine.bUC500Legacy)

        ' On a connection that is not master, the buttons stay visible but cannot be clicked;
        ' About is never disabled.
        btnVariables.Enabled = bConnectionIsMaster
        btnCounters.Enabled = bConnectionIsMaster
        btnShifts.Enabled = bConnectionIsMaster
        btnCCUDateHour.Enabled = bConnectionIsMaster
        btnTimeCodes.Enabled = bConnectionIsMaster
        btnMemory.Enabled = bConnectionIsMaster
        btnIO.Enabled = bConnectionIsMaster
        btnOptions.Enabled = bConnectionIsMaster

        ' Clicking About again replaces any panel that the new rights may now forbid.
        btnAbout.PerformClick()
    End Sub

    Private Sub MarkingError(ByVal strCodeError As String, ByVal strError As String, ByVal strDiagnostics() As String, ByVal strSolutions() As String, ByVal iBlockNumber As Integer)
    End Sub

End Class
