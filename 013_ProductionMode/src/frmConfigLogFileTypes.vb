' Dialog for editing the ASCII and Excel history log settings of the configuration passed to the
' constructor. Load copies the configuration fields into the controls and ties each control's
' Enabled state to a radio button. OK writes the controls back into the held configuration and
' closes with DialogResult.OK. Cancel closes without writing anything back.
Imports NorteDor
Imports CommonStructure

Public Class frmConfigLogFileTypes

    ' Globalization
    Private Globalizer As New CGlobalize

    ''' <summary>
    ''' Read in Load and written only by btnOk_Click.
    ''' </summary>
    Private m_ProductionModeConfig As ProductionModeConfiguration

    Public Sub New(ByRef pProductionModeConfig As ProductionModeConfiguration)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        ' ProductionMode configuration
        m_ProductionModeConfig = pProductionModeConfig
    End Sub


    Private Sub frmConfigLogFileTypes_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetInterfaceLanguage()

        ' Add controls to the databinding
        txtASCIIFilename.DataBindings.Add("Enabled", rdbSingleLogFile, "Checked")
        ' Enabled follows the radio button's Checked state, so the frequency combo and its file
        ' name box are greyed out unless several log files is selected.
        cmbFilesType.DataBindings.Add("Enabled", rdbSeveralLogFiles, "Checked")
        txtASCIILogsFilename.DataBindings.Add("Enabled", rdbSeveralLogFiles, "Checked")

        ' The width spinner can be edited only while fixed-width columns are chosen.
        nudFixedWidth.DataBindings.Add("Enabled", rdbFixed, "Checked")

        ' These bindings follow the same pattern as the ASCII ones.
        txtExcelFilename.DataBindings.Add("Enabled", rdbSingleSpreadsheet, "Checked")
        cmbSpreadsheetsType.DataBindings.Add("Enabled", rdbSeveralSpreadsheets, "Checked")
        txtExcelLogsFilename.DataBindings.Add("Enabled", rdbSeveralSpreadsheets, "Checked")

        ' Set the log file types parameters

        ' ASCII
        txtASCIIAccessPath.Text = m_ProductionModeConfig.strHistoASCIIFilePath
        txtASCIIFilename.Text = m_ProductionModeConfig.strHistoASCIIFileName
        ' The stored frequency is used directly as the item index, so it must match an entry in
        ' the combo list.
        cmbFilesType.SelectedIndex = m_ProductionModeConfig.iASCIILogFileFrequency

        txtASCIIFieldSeparator.Text = m_ProductionModeConfig.cHistoSeparator
        ' A column length of -1 means variable width, and any other value selects fixed width.
        If (m_ProductionModeConfig.iHistoColumnLength = -1) Then
            rdbVariable.Checked = True
        Else
            rdbFixed.Checked = True
            ' The value is clamped to the spinner's range so that an out-of-range stored width
            ' cannot throw. For example, with a range of 1 to 100, a stored 250 shows as 100 and a
            ' stored 0 shows as 1.
            nudFixedWidth.Value = Math.Min(nudFixedWidth.Maximum, Math.Max(nudFixedWidth.Minimum, CDec(m_ProductionModeConfig.iHistoColumnLength)))
        End If
        chkASCIIHeader.Checked = m_ProductionModeConfig.bASCIIHistoHeader

        ' Excel
        txtExcelAccessPath.Text = m_ProductionModeConfig.strHistoExcelFilePath
        txtExcelFilename.Text = m_ProductionModeConfig.strHistoExcelFileName
        cmbSpreadsheetsType.SelectedIndex = m_ProductionModeConfig.iExcelLogFileFrequency
        chkExcelHeader.Checked = m_ProductionModeConfig.bExcelHistoHeader
    End Sub

    Private Sub SetInterfaceLanguage()
        ' Globalization
        Globalizer.Globalize(Me)
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click

        ' Retrieve the histo log file parameters from the dialog

        ' ASCII
        m_ProductionModeConfig.strHistoASCIIFilePath = txtASCIIAccessPath.Text
        m_ProductionModeConfig.strHistoASCIIFileName = txtASCIIFilename.Text
        m_ProductionModeConfig.iASCIILogFileFrequency = cmbFilesType.SelectedIndex
        ' Only the first character of the text is kept as the separator.
        m_ProductionModeConfig.cHistoSeparator = CChar(txtASCIIFieldSeparator.Text)
        ' The variable-width choice stores -1 again, which is the marker Load tests for. IIf
        ' returns Object, so CInt converts the chosen value back to an Integer.
        m_ProductionModeConfig.iHistoColumnLength = CInt(IIf(rdbVariable.Checked, _
                                                        -1, _
                                                        nudFixedWidth.Value))
        m_ProductionModeConfig.bASCIIHistoHeader = chkASCIIHeader.Checked

        ' Excel
        m_ProductionModeConfig.strHistoExcelFilePath = txtExcelAccessPath.Text
        m_ProductionModeConfig.strHistoExcelFileName = txtExcelFilename.Text
        m_ProductionModeConfig.iExcelLogFileFrequency = cmbSpreadsheetsType.SelectedIndex
        m_ProductionModeConfig.bExcelHistoHeader = chkExcelHeader.Checked

        ' Setting DialogResult tells the caller of ShowDialog that the settings were saved.
        DialogResult = Windows.Forms.DialogResult.OK
        Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Close()
    End Sub

    ''' <summary>
    ''' The folder boxes are read-only, so a log folder is chosen only through these buttons.
    ''' </summary>
    Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowseASCII.Click, btnBrowseExcel.Click
        ' Both browse buttons share this handler, and the sender decides which folder box gets
        ' updated.
        Dim txtPath As TextBox = CType(IIf(sender Is btnBrowseASCII, txtASCIIAccessPath, txtExcelAccessPath), TextBox)
        Dim FileBrowser As New FolderBrowserDialog
        ' The browser opens at the folder that is currently shown.
        FileBrowser.SelectedPath = txtPath.Text
        If FileBrowser.ShowDialog = DialogResult.OK Then
            txtPath.Text = FileBrowser.SelectedPath
        End If
        ' The text box changes only when the dialog returns OK.
        FileBrowser.Dispose()
    End Sub
End Class
