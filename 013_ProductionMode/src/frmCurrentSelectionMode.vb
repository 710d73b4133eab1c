' Lets the operator choose how production mode picks its marking file (manual, barcode, Access,
' Excel, ASCII, inputs or folder scanning) and edit the folder, auto-start, auto-save and
' retry-interval settings. The constructor keeps the caller's configuration object, and Load
' copies its values into the controls. Each Settings button opens a per-mode dialog on that same
' object and restores the object's fields if that dialog is cancelled. Only OK writes the control
' values back into the object and into the production registry key; Cancel just closes.
Imports CommonStructure

Public Class frmCurrentSelectionMode

    '**********************************************************
    Private SelectionModeConfiguration As frmSelectionModeConfiguration
    '**********************************************************
    Private Globalizer As New NorteDor.CGlobalize
    Private m_ProductionModeConfig As ProductionModeConfiguration
    ''' <summary>
    ''' Not used by this form itself; it is only passed on to each per-mode settings dialog.
    ''' </summary>
    Private iNumberOfInputs As Integer

    Public Sub New(ByRef pProductionModeConfig As ProductionModeConfiguration, ByVal pNumberOfInputs As Integer, ByVal pSpecName As String)

        Me.InitializeComponent()

        m_ProductionModeConfig = pProductionModeConfig
        iNumberOfInputs = pNumberOfInputs
        ' For this one spec name the mode group box and the automatic-start checkbox are disabled,
        ' so the loaded values are still shown and OK still saves them, but the user cannot change
        ' them.
        Me.gbProductionModeSelection.Enabled = (pSpecName <> "WELVEDEX YT605661")
        Me.chkAutomaticStart.Enabled = (pSpecName <> "WELVEDEX YT605661")

    End Sub

    Private Sub frmCurrentSelectionMode_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        Me.SetInterfaceLanguage()

        ' Each binding keeps a Settings button enabled only while its matching radio button is
        ' checked; Manual has no settings button.
        Me.btnSettingAccess.DataBindings.Add("Enabled", rdbAccess, "Checked")
        Me.btnSettingExcel.DataBindings.Add("Enabled", rdbExcel, "Checked")
        Me.btnSettingBarcode.DataBindings.Add("Enabled", rdbBarcode, "Checked")
        Me.btnSettingASCII.DataBindings.Add("Enabled", rdbASCII, "Checked")
        Me.btnSettingInputs.DataBindings.Add("Enabled", rdbInputs, "Checked")
        Me.btnSettingFolderScanning.DataBindings.Add("Enabled", rbFolderScanning, "Checked")

        ' There is no Case Else, so a stored mode matching none of these leaves every radio
        ' unchecked, and OK then falls through to its Else branch and saves Manual.
        Select Case m_ProductionModeConfig.iSelectionMode
            Case SelectionModeEnum.Manual
                Me.rdbManual.Checked = True
            Case SelectionModeEnum.Barcode
                Me.rdbBarcode.Checked = True
            Case SelectionModeEnum.Access
                Me.rdbAccess.Checked = True
            Case SelectionModeEnum.Excel
                Me.rdbExcel.Checked = True
            Case SelectionModeEnum.ASCII
                Me.rdbASCII.Checked = True
            Case SelectionModeEnum.Inputs
                Me.rdbInputs.Checked = True
            Case SelectionModeEnum.FolderScanning
                Me.rbFolderScanning.Checked = True
        End Select

        Me.txtMarkingFilesDirectory.Text = m_ProductionModeConfig.strMarkingFilesFolder
        Me.chkAutomaticStart.Checked = m_ProductionModeConfig.bAutomaticallyLaunchOpenedMarkingFile
        Me.chkAutomaticSave.Checked = m_ProductionModeConfig.bAutomaticallySaveMarkingFileOnClosing
        ' NumericUpDown throws if the stored interval lies outside the control's Minimum to
        ' Maximum range.
        Me.nudIntervalAttempts.Value = m_ProductionModeConfig.iIntervalBetweenTwoReadingAttempts

    End Sub

    Private Sub SetInterfaceLanguage()

        ' Translation
        Globalizer.Globalize(Me)

        Me.Text = Globalizer.GetString("mnuCurrentSelectionMode")
        Me.btnSettingAccess.Text = Globalizer.GetString("Settings")
        Me.btnSettingASCII.Text = Globalizer.GetString("Settings")
        Me.btnSettingBarcode.Text = Globalizer.GetString("Settings")
        Me.btnSettingExcel.Text = Globalizer.GetString("Settings")
        Me.btnSettingInputs.Text = Globalizer.GetString("Settings")
        Me.btnSettingFolderScanning.Text = Globalizer.GetString("Settings")

    End Sub

    Private Sub btnBrowseMarkingFilesDirectory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowseMarkingFilesDirectory.Click
        Dim FileBrowser As New FolderBrowserDialog
        ' The browser starts from the saved folder, not from the text box, so a folder picked
        ' earlier in this session but not yet confirmed with OK is not the starting point.
        FileBrowser.SelectedPath = m_ProductionModeConfig.strMarkingFilesFolder
        If FileBrowser.ShowDialog = DialogResult.OK Then
            Me.txtMarkingFilesDirectory.Text = FileBrowser.SelectedPath
        End If
        FileBrowser.Dispose()
        FileBrowser = Nothing
    End Sub

    Private Sub btnSettingAccess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSettingAccess.Click
        Setting_Click(SelectionModeEnum.Access)
    End Sub

    Private Sub btnSettingExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSettingExcel.Click
        Setting_Click(SelectionModeEnum.Excel)
    End Sub

    Private Sub btnSettingBarcode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSettingBarcode.Click
        Setting_Click(SelectionModeEnum.Barcode)
    End Sub

    Private Sub btnSettingASCII_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSettingASCII.Click
        Setting_Click(SelectionModeEnum.ASCII)
    End Sub

    Private Sub btnSettingInputs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSettingInputs.Click
        Setting_Click(SelectionModeEnum.Inputs)
    End Sub

    Private Sub btnSettingFolderScanning_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSettingFolderScanning.Click
        Setting_Click(SelectionModeEnum.FolderScanning)
    End Sub

    Private Sub Setting_Click(ByVal sm As SelectionModeEnum)

        ' The backup is taken before the settings dialog is even constructed, so it also covers
        ' any change the dialog's constructor makes.
        Dim ConfBackup As ProductionModeConfiguration = m_ProductionModeConfig.ShallowCopy

        SelectionModeConfiguration = New frmSelectionModeConfiguration(m_ProductionModeConfig, iNumberOfInputs, sm)

        If SelectionModeConfiguration.ShowDialog(Me) = DialogResult.Cancel Then
            ' The backup is taken before the settings dialog can edit the shared
            ' configuration; on Cancel its values are copied back into the shared object, so
            ' a later OK saves the pre-dialog values.
            For Each f As System.Reflection.FieldInfo In GetType(ProductionModeConfiguration).GetFields()
                ' GetFields() with no binding flags returns only public fields, so only those are
                ' restored; anything else the dialog changed keeps its new value.
                f.SetValue(m_ProductionModeConfig, f.GetValue(ConfBackup))
            Next
        End If

        SelectionModeConfiguration = Nothing
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click

        ' The first checked radio button in this order wins, and if none is checked the Else
        ' branch falls back to Manual.
        If Me.rdbAccess.Checked Then
            m_ProductionModeConfig.iSelectionMode = CommonStructure.SelectionModeEnum.Access
        ElseIf Me.rdbExcel.Checked Then
            m_ProductionModeConfig.iSelectionMode = CommonStructure.SelectionModeEnum.Excel
        ElseIf Me.rdbBarcode.Checked Then
            m_ProductionModeConfig.iSelectionMode = CommonStructure.SelectionModeEnum.Barcode
        ElseIf Me.rdbASCII.Checked Then
            m_ProductionModeConfig.iSelectionMode = CommonStructure.SelectionModeEnum.ASCII
        ElseIf Me.rdbInputs.Checked Then
            m_ProductionModeConfig.iSelectionMode = CommonStructure.SelectionModeEnum.Inputs
        ElseIf Me.rdbManual.Checked Then
            m_ProductionModeConfig.iSelectionMode = CommonStructure.SelectionModeEnum.Manual
        ElseIf Me.rbFolderScanning.Checked Then
            m_ProductionModeConfig.iSelectionMode = CommonStructure.SelectionModeEnum.FolderScanning
        Else
            m_ProductionModeConfig.iSelectionMode = CommonStructure.SelectionModeEnum.Manual
        End If
        ' The mode is stored as the enum member's name through ToString, for example "Barcode"
        ' rather than its numeric value.
        RegEdit.keyProduction.SetValue("SelectionMode", m_ProductionModeConfig.iSelectionMode.ToString)

        ' The in-memory configuration and the registry are both updated from the same control
        ' values, so the two match once OK has run.
        m_ProductionModeConfig.strMarkingFilesFolder = txtMarkingFilesDirectory.Text
        RegEdit.keyProduction.SetValue("MarkingFilesFolder", txtMarkingFilesDirectory.Text)

        m_ProductionModeConfig.bAutomaticallyLaunchOpenedMarkingFile = chkAutomaticStart.Checked
        m_ProductionModeConfig.bAutomaticallySaveMarkingFileOnClosing = chkAutomaticSave.Checked
        m_ProductionModeConfig.iIntervalBetweenTwoReadingAttempts = CInt(Me.nudIntervalAttempts.Value)
        RegEdit.keyProduction.SetValue("AutomaticallyLaunchOpenedMarkingFile", chkAutomaticStart.Checked)
        RegEdit.keyProduction.SetValue("AutomaticallySaveMarkingFileOnClosing", chkAutomaticSave.Checked)
        RegEdit.keyProduction.SetValue("IntervalBetweenAttempts", nudIntervalAttempts.Value)

        ' Setting DialogResult before Close makes the caller's ShowDialog return OK, which is how
        ' the caller can tell the new settings were saved.
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        ' Nothing is written back here, but settings accepted earlier in a per-mode dialog are
        ' already in the configuration object and are not undone by this Cancel.
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

End Class
