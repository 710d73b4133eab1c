Imports CommonStructure.ApplicationParameters

''' <summary>
''' Nothing here writes back the settings; the edited values stay in the public controls for the
''' caller to read after an OK result.
''' </summary>
Public Class frmSeldelioGeneralConfiguration

    ''' <summary>
    ''' Initialise and load the configuration
    ''' </summary>
    ''' <param name="m_ApplicationParameters">Structure which contains the general configuration</param>
    Public Sub New(ByVal m_ApplicationParameters As CommonStructure.ApplicationParameters)
        InitializeComponent()

        txtODBCModuleName.Text = CommonStructure.Seldelio_SP19074.ODBCModuleName
        ' The timeout box only accepts 1 to 60, so a stored value outside that range throws here.
        nudTimeout.Value = CommonStructure.Seldelio_SP19074.WaitingResultFileTimeout
        txtExchangeFolder.Text = CommonStructure.Seldelio_SP19074.ExchangeFolder
        txtUsageHisto.Text = CommonStructure.Seldelio_SP19074.HistoFolder

    End Sub

    ''' <summary>
    ''' Confirm the configuration
    ''' </summary>
    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Cancel the current dialog
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Manage the call of the dialog which enables to modify the folder exhange path
    ''' </summary>
    Private Sub btnModifyExchangeFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnModifyExchangeFolder.Click

        Dim fbdExchangeFolder As New FolderBrowserDialog
        ' The folder boxes are read-only, so this browser is the only way to change them. Starting
        ' it at the current path, and keeping the text when cancelled, leaves the setting
        ' unchanged unless a folder is chosen.
        fbdExchangeFolder.SelectedPath = txtExchangeFolder.Text
        If (fbdExchangeFolder.ShowDialog() = Windows.Forms.DialogResult.OK) Then
            txtExchangeFolder.Text = fbdExchangeFolder.SelectedPath
        End If

    End Sub

    ''' <summary>
    ''' Manage the call of the dialog which enables to modify the folder which contains the usage histories
    ''' </summary>
    Private Sub btnModifyUsageHistoFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnModifyUsageHistoFolder.Click

        Dim fbdUsageHistoFolder As New FolderBrowserDialog
        fbdUsageHistoFolder.SelectedPath = txtUsageHisto.Text

        If (fbdUsageHistoFolder.ShowDialog() = Windows.Forms.DialogResult.OK) Then
            txtUsageHisto.Text = fbdUsageHistoFolder.SelectedPath
        End If

    End Sub

End Class
