' A dialog for one marking file's parameters, holding that file's DataRow plus its variable and
' counter tables. Each button opens a modal sub-dialog and hands it these same objects, so edits
' made there land in the caller's row and tables. Load enables buttons from admin mode or
' per-operator access flags, then fills the database profile combo. The combo and the
' application's current profile stay tied to the row's DatabaseProfile column.
Imports CommonStructure
Imports Database

Public Class frmUC5GFileParameters
    'private members
    Dim m_uc As UCTranslation.Uc
    Dim m_ApplicationParameters As CommonStructure.ApplicationParameters

    'tables Variables
    Dim m_dtrFile As System.Data.DataRow
    Dim m_dtFileVariables As DataTable
    Dim m_dtFileCounters As DataTable

    Dim m_SoftwareName As String

    Private Globalizer As New NorteDor.CGlobalize

    ''' <summary>
    ''' Only references are stored here; the title comes from the "F12" globalized string and the
    ''' background from the application's main color.
    ''' </summary>
    Sub New(ByVal oUC As UCTranslation.Uc, ByVal oApplicationParameters As CommonStructure.ApplicationParameters, ByRef dtrFile As DataRow, ByRef dtFileVariables As DataTable, ByRef dtFileCounters As DataTable)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        m_uc = oUC
        m_ApplicationParameters = oApplicationParameters
        m_dtrFile = dtrFile
        m_dtFileVariables = dtFileVariables
        m_dtFileCounters = dtFileCounters

        m_SoftwareName = m_ApplicationParameters.SoftwareName

        Me.Text = Globalizer.GetString("F12")
        Me.BackColor = m_ApplicationParameters.MainColor

    End Sub

    ''' <summary>
    ''' Reads back the profile that Load and the combo handler keep writing into the application
    ''' parameters.
    ''' </summary>
    Public ReadOnly Property DatabaseProfile() As String
        Get
            Return m_ApplicationParameters.DatabaseCurrentProfile
        End Get
    End Property

    Private Sub frmUC5GFileParameters_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Each control is enabled when admin mode is on or its matching operator access flag is
        ' set.
        btnMarkingHead.Enabled = m_ApplicationParameters.AdminMode OrElse m_ApplicationParameters.OperatorAccess.XYAxis
        btnZAxis.Enabled = m_ApplicationParameters.AdminMode OrElse m_ApplicationParameters.OperatorAccess.ZAxis
        btnDMC.Enabled = m_ApplicationParameters.AdminMode OrElse m_ApplicationParameters.OperatorAccess.RotaryDevice
        btnFileVariables.Enabled = m_ApplicationParameters.AdminMode OrElse m_ApplicationParameters.OperatorAccess.FileVariables
        btnFileCounters.Enabled = m_ApplicationParameters.AdminMode OrElse m_ApplicationParameters.OperatorAccess.FileCounters
        cmbDatabaseProfile.Enabled = m_ApplicationParameters.AdminMode OrElse m_ApplicationParameters.OperatorAccess.DatabaseProfile

        ' Machines that are connected, not bUC8, and at version 1 up to but not including 2.39
        ' lose variables and counters. Exiting here also skips the profile list below.
        If (m_uc.m_Machine.Connected = True) AndAlso (m_uc.m_Machine.bUC8 = False) AndAlso (m_uc.m_Machine.iVersion >= 1) AndAlso (m_uc.m_Machine.iVersion < 2.39) Then
            btnFileVariables.Enabled = False
            btnFileCounters.Enabled = False
            Exit Sub
        End If

        gbDatabaseProfile.Text = Globalizer.GetString("mnuDatabaseProfile").Trim("&"c)

        ' Detached while filling so that Clear and the SelectedIndex assignment cannot write back
        ' into the row. If the stored profile is missing and "Default" is chosen instead, the row
        ' keeps its original value.
        RemoveHandler cmbDatabaseProfile.SelectedIndexChanged, AddressOf cmbDatabaseProfile_SelectedIndexChanged

        cmbDatabaseProfile.Items.Clear()
        Dim i As Integer
        For i = 0 To m_ApplicationParameters.DatabaseProfiles.GetUpperBound(0)
            cmbDatabaseProfile.Items.Add(m_ApplicationParameters.DatabaseProfiles(i).Name)
        Next
        ' If the row holds "Line2" and that name is at index 1, index 1 is selected. If it is
        ' absent, the index of "Default" is used. If that is absent too, -1 clears the selection
        ' and Text is empty.
        cmbDatabaseProfile.SelectedIndex = IIf(cmbDatabaseProfile.FindStringExact(CType(m_dtrFile.Item("DatabaseProfile"), String)) > -1, cmbDatabaseProfile.FindStringExact(CType(m_dtrFile.Item("DatabaseProfile"), String)), cmbDatabaseProfile.FindStringExact("Default"))

        ' Needed because the handler was off when the selection was set.
        m_ApplicationParameters.DatabaseCurrentProfile = cmbDatabaseProfile.Text

        ' From here on, only user changes reach the row.
        AddHandler cmbDatabaseProfile.SelectedIndexChanged, AddressOf cmbDatabaseProfile_SelectedIndexChanged
    End Sub

    Private Sub btnMarkingHead_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMarkingHead.Click
        Dim frm As New frmMarkingHeadFileParameters(m_uc, m_dtrFile, m_ApplicationParameters)
        ' ShowDialog blocks until the sub-form closes. Modal forms are not disposed on close,
        ' hence the explicit Dispose.
        frm.ShowDialog(Me)
        frm.Dispose()
    End Sub

    Private Sub btnDMC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDMC.Click
        Dim frm As New frmDMCFileParameters(m_uc, m_SoftwareName, m_dtrFile)
        frm.ShowDialog(Me)
        frm.Dispose()
    End Sub

    Private Sub frmUC5GFileParameters_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    Private Sub btnFileVariables_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFileVariables.Click
        Dim frm As New frmFileVariablesParameters(m_uc, m_dtrFile, m_dtFileVariables, m_ApplicationParameters)
        frm.ShowDialog(Me)
        frm.Dispose()
    End Sub

    Private Sub btnFileCounters_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFileCounters.Click
        ' This dialog gets a fixed "fr" argument instead of the application parameters.
        Dim frm As New frmFileCountersParameters(m_uc, m_dtrFile, m_dtFileCounters, "fr")
        frm.ShowDialog(Me)
        frm.Dispose()
    End Sub

    Private Sub btnZAxis_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnZAxis.Click
        Dim frm As New frmZFileParameters(m_uc, m_SoftwareName, m_dtrFile)
        frm.ShowDialog(Me)
        frm.Dispose()
    End Sub

    Private Sub cmbDatabaseProfile_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbDatabaseProfile.SelectedIndexChanged
        ' The row and the current profile get the same text, so DatabaseProfile reports what is
        ' shown.
        m_dtrFile.Item("DatabaseProfile") = cmbDatabaseProfile.Text
        m_ApplicationParameters.DatabaseCurrentProfile = cmbDatabaseProfile.Text
    End Sub
End Class
