' Shows and edits the application's startup, display, folder and recent-file preferences, keeping
' each one in a shared parameters object and in the registry configuration key. The constructor
' keeps the passed parameters and localises the form. Load copies every value into the controls,
' and Apply, which OK also runs, copies them back, writes each to the registry and resizes the
' recent-files list to the chosen maximum. Export dumps every value of the configuration key into
' an ini file, and Import writes such a file back into the registry, then closes the dialog with
' Retry. The read-only properties report the stored parameters, so they show applied values and
' not edits left in the controls.
Imports System.IO
Imports Microsoft.Win32
Imports System.Text
Imports System.Windows.Forms
Imports NorteDor

''' <summary>
''' Modal preferences dialog whose result is OK after OK, Cancel after Cancel and Retry after a
''' successful import.
''' </summary>
Public Class frmPreferences


#Region "Private"

#Region "Methods"

    ''' <summary>
    ''' Supplies the translated texts used by SetInterfaceLanguage, both for the whole form and for
    ''' single keys.
    ''' </summary>
    Private Globalizer As New CGlobalize

#End Region

#End Region

#Region "Public"

#Region " "
#Region "Constructor"
    ''' <summary>
    ''' Keeps the caller's parameters for Load to display and for Apply to update, then localises
    ''' the controls. InitializeComponent must run first so the controls exist before their texts
    ''' are set.
    ''' </summary>
    Public Sub New(ByRef ApplicationParams As CommonStructure.ApplicationParameters)
        MyBase.New()
        InitializeComponent()
        m_ApplicationParameters = ApplicationParams

        SetInterfaceLanguage()
    End Sub
#End Region

#Region "Methods"

#Region "Variables"

    ''' <summary>
    ''' Each property below returns the stored parameter as it stands. A value changed in a control
    ''' appears here only after Apply or OK has copied it in.
    ''' </summary>
    Public ReadOnly Property OpenDirectory() As String
        Get
            OpenDirectory = m_ApplicationParameters.OpeningFolder
        End Get
    End Property

    Public ReadOnly Property SaveDirectory() As String
        Get
            SaveDirectory = m_ApplicationParameters.SavingFolder
        End Get
    End Property

    Public ReadOnly Property FontsDirectory() As String
        Get
            FontsDirectory = m_ApplicationParameters.FontsFolder
        End Get
    End Property

    Public ReadOnly Property LogosDirectory() As String
        Get
            LogosDirectory = m_ApplicationParameters.LogosFolder
        End Get
    End Property

    Public ReadOnly Property ShowMarkingProgressWindow() As Boolean
        Get
            ShowMarkingProgressWindow = m_ApplicationParameters.ShowMarkingProgressWindow
        End Get
    End Property

    Public ReadOnly Property ShowChrono() As Boolean
        Get
            ShowChrono = m_ApplicationParameters.ShowChrono
        End Get
    End Property

    Public ReadOnly Property UseTabNavigation() As Boolean
        Get
            UseTabNavigation = m_ApplicationParameters.UseMouseSkillsOnTab
        End Get
    End Property

    Public ReadOnly Property SelectedBlockColor() As Color
        Get
            SelectedBlockColor = m_ApplicationParameters.clrBlockColor
        End Get
    End Property

    Public ReadOnly Property UnselectedBlockColor() As Color
        Get
            UnselectedBlockColor = m_ApplicationParameters.clrUnselectedBlockColor
        End Get
    End Property

    Public ReadOnly Property StartAccessMode() As String
        Get
            StartAccessMode = m_ApplicationParameters.StartupAccessMode
        End Get
    End Property

    Public ReadOnly Property StartFile() As String
        Get
            StartFile = m_ApplicationParameters.StartupMarkingFile
        End Get
    End Property

    Public ReadOnly Property LightMainToolbar() As String
        Get
            LightMainToolbar = m_ApplicationParameters.LightMainToolbar
        End Get
    End Property

    Public ReadOnly Property SynchronizeDateHour() As String
        Get
            SynchronizeDateHour = m_ApplicationParameters.StartupSynchronizeDateTime
        End Get
    End Property

    Public ReadOnly Property DisplayDeactivatedBlocks() As String
        Get
            DisplayDeactivatedBlocks = m_ApplicationParameters.DisplayDeactivatedBlocks
        End Get
    End Property

    Public ReadOnly Property DisplayBlockNumberLabel() As String
        Get
            DisplayBlockNumberLabel = m_ApplicationParameters.DisplayBlockNumberLabel
        End Get
    End Property

    Public ReadOnly Property VirtualCCUStartup() As String
        Get
            VirtualCCUStartup = m_ApplicationParameters.StartupVrtualMachine
        End Get
    End Property

    Public ReadOnly Property Units() As String
        Get
            Units = m_ApplicationParameters.Units
        End Get
    End Property

    Public ReadOnly Property MaxRecentFiles() As Integer
        Get
            MaxRecentFiles = m_ApplicationParameters.MaxRecentFiles
        End Get
    End Property
#End Region

    ''' <summary>
    ''' Runs the form-wide translation first and then sets the two group box captions from their own
    ''' keys, so these two texts are the ones left showing whatever the first pass put there.
    ''' </summary>
    Public Sub SetInterfaceLanguage()
        'Form Name
        Globalizer.Globalize(Me)
        'Groupbox Name
        gbMode.Text = Globalizer.GetString("grbMode")
        'Groupbox Name
        gbMarkingFile.Text = Globalizer.GetString("MarkingFile")
    End Sub

#End Region

#End Region

#Region "Variables"
    ''' <summary>
    ''' Parameters read by Load and the properties and overwritten by Apply; each write in Apply is
    ''' matched by a registry write, keeping the configuration key in step with it.
    ''' </summary>
    Private m_ApplicationParameters As CommonStructure.ApplicationParameters

#End Region

#End Region

#Region "Form Methods"
    ''' <summary>
    ''' Fills every control from the stored parameters when the form opens; nothing is written until
    ''' Apply.
    ''' </summary>
    Private Sub frmPreferences_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'On successful connection, show list of registred virtual machine availables to choose which one should be the default one
        txtSpecificPath.DataBindings.Add("Enabled", rdbSpecificStartFile, "Checked")
        ' With the binding above, the path box and this browse button are enabled only while the
        ' specific-file option is checked, and the machine list only while its checkbox is
        ' checked.
        btnBrowseSpecific.DataBindings.Add("Enabled", rdbSpecificStartFile, "Checked")
        cmbStartVirtualMachine.DataBindings.Add("Enabled", chkStartVirtualMachine, "Checked")
        ' One entry per subkey name of the machines key; with no subkeys the list stays empty.
        cmbStartVirtualMachine.Items.AddRange(CommonStructure.RegEdit.keyMachines.GetSubKeyNames)
        chkStartVirtualMachine.Checked = (m_ApplicationParameters.StartupVrtualMachine <> String.Empty AndAlso cmbStartVirtualMachine.FindStringExact(m_ApplicationParameters.StartupVrtualMachine) <> ListBox.NoMatches)
        ' The saved machine counts only if it is non-empty and still a subkey. Otherwise the box
        ' is unchecked and the first name in sorted order, if any, is shown.
        If m_ApplicationParameters.StartupVrtualMachine = String.Empty OrElse cmbStartVirtualMachine.FindStringExact(m_ApplicationParameters.StartupVrtualMachine) = ListBox.NoMatches Then
            If cmbStartVirtualMachine.Items.Count > 0 Then cmbStartVirtualMachine.SelectedIndex = 0
        Else
            ' This branch runs only after the test above found the saved name among the items, so
            ' selecting it succeeds.
            cmbStartVirtualMachine.SelectedItem = m_ApplicationParameters.StartupVrtualMachine
        End If

        'Get startup access mode
        Select Case m_ApplicationParameters.StartupAccessMode
            ' Apply stores Last as 2, Admin as 0 and anything else as 1. A stored value matching
            ' none of these cases changes no radio button here.
            Case CommonStructure.StartupAccessModeEnum.Last 'Last mode
                rdbStartLastMode.Checked = True
            Case CommonStructure.StartupAccessModeEnum.Admin
                rdbStartAdminMode.Checked = True
            Case CommonStructure.StartupAccessModeEnum.[Operator]
                rdbStartOperatorMode.Checked = True
        End Select

        'Get Startup file
        txtSpecificPath.Text = ""
        ' The empty string means no start file and the literal "Blank" means a new blank file. Any
        ' other text is taken as a path and shown in the box. Apply writes back the same encoding.
        Select Case m_ApplicationParameters.StartupMarkingFile
            Case String.Empty
                rdbNoStartFile.Checked = True
            Case "Blank"
                rdbNewStartFile.Checked = True
            Case Else
                rdbSpecificStartFile.Checked = True
                txtSpecificPath.Text = m_ApplicationParameters.StartupMarkingFile
        End Select

        'Synchronize date / hour
        chkSynchronizeCUPCDateHour.Checked = m_ApplicationParameters.StartupSynchronizeDateTime

        'Get block color
        pctSelectedBlockColor.BackColor = m_ApplicationParameters.clrBlockColor
        pctUnselectedBlockColor.BackColor = m_ApplicationParameters.clrUnselectedBlockColor

        txtOpenFolder.Text = m_ApplicationParameters.OpeningFolder
        txtSaveFolder.Text = m_ApplicationParameters.SavingFolder
        txtFontsFolder.Text = m_ApplicationParameters.FontsFolder
        txtLogosFolder.Text = m_ApplicationParameters.LogosFolder
        chkDisplayBlockNumberLabel.Checked = m_ApplicationParameters.DisplayBlockNumberLabel
        chkDisplayDeactivatedBlocks.Checked = m_ApplicationParameters.DisplayDeactivatedBlocks
        chkMarkingProgressWindow.Checked = m_ApplicationParameters.ShowMarkingProgressWindow
        chkShowChrono.Checked = m_ApplicationParameters.ShowChrono
        chkUseTabNavig.Checked = m_ApplicationParameters.UseMouseSkillsOnTab
        chkLightMainToolbar.Checked = m_ApplicationParameters.LightMainToolbar

        cmbUnits.SelectedItem = m_ApplicationParameters.Units
        ' The stored count must lie within the up-down control's minimum and maximum, or setting
        ' Value throws.
        nudRecentFile.Value = m_ApplicationParameters.MaxRecentFiles

        'Hide default values
        TabControl1.TabPages.Remove(tabDefaultValues)

        ' The header picture and the button panel both take the application's main colour.
        pctPreferences.BackColor = m_ApplicationParameters.MainColor
        pnlOkApplyCancel.BackColor = m_ApplicationParameters.MainColor
    End Sub

#Region "OK / Cancel / Apply"
    ''' <summary>
    ''' Runs Apply first, so OK saves exactly what Apply would, then closes with OK.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.btnApply.PerformClick()
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Closes without reading the controls. Values saved by an earlier Apply stay in the parameters
    ''' and the registry.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Copies each control back into the parameters and writes the same value to the configuration
    ''' key, then trims or pads the recent-files key to the new maximum.
    ''' </summary>
    Private Sub btnApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApply.Click
        'If checkbox checked application will start with user defined machine style if no machine is connected
        m_ApplicationParameters.StartupVrtualMachine = IIf(chkStartVirtualMachine.Checked, cmbStartVirtualMachine.Text, String.Empty)
        ' An unchecked box stores an empty name, which Load reads back as no startup machine.
        CommonStructure.RegEdit.keyConfiguration.SetValue("StartupVirtualMachine", m_ApplicationParameters.StartupVrtualMachine)

        'Read startup access mode
        m_ApplicationParameters.StartupAccessMode = IIf(rdbStartLastMode.Checked, 2, IIf(rdbStartAdminMode.Checked, 0, 1))
        ' Radio order decides the code: Last gives 2, Admin gives 0, and otherwise Operator gives
        ' 1.
        CommonStructure.RegEdit.keyConfiguration.SetValue("StartupAccessMode", m_ApplicationParameters.StartupAccessMode)

        'Read the startup file
        m_ApplicationParameters.StartupMarkingFile = IIf(rdbNoStartFile.Checked, String.Empty, IIf(rdbNewStartFile.Checked, "Blank", txtSpecificPath.Text))
        ' Encoded as Load decodes it: none is empty, new is "Blank", and specific is the box's
        ' text, which can itself be empty.
        CommonStructure.RegEdit.keyConfiguration.SetValue("StartupMarkingFile", m_ApplicationParameters.StartupMarkingFile)

        'If checkbox checked application will synchronize CCU date / hour on PC date / hour 
        m_ApplicationParameters.StartupSynchronizeDateTime = chkSynchronizeCUPCDateHour.Checked
        CommonStructure.RegEdit.keyConfiguration.SetValue("StartupSynchronizeDateTime", m_ApplicationParameters.StartupSynchronizeDateTime)

        'Read the selected block color
        m_ApplicationParameters.clrBlockColor = pctSelectedBlockColor.BackColor
        ' The colour is saved as decimal red, green and blue joined by commas, and alpha is
        ' dropped. For example, orange (255, 128, 0) is written as "255,128,0".
        CommonStructure.RegEdit.keyConfiguration.SetValue("SelectedBlockColor", pctSelectedBlockColor.BackColor.R.ToString + "," + pctSelectedBlockColor.BackColor.G.ToString + "," + pctSelectedBlockColor.BackColor.B.ToString)

        'Read the unselected block color
        m_ApplicationParameters.clrUnselectedBlockColor = pctUnselectedBlockColor.BackColor
        CommonStructure.RegEdit.keyConfiguration.SetValue("UnselectedBlockColor", pctUnselectedBlockColor.BackColor.R.ToString + "," + pctUnselectedBlockColor.BackColor.G.ToString + "," + pctUnselectedBlockColor.BackColor.B.ToString)
        'Read the path for open directory
        m_ApplicationParameters.OpeningFolder = txtOpenFolder.Text
        CommonStructure.RegEdit.keyConfiguration.SetValue("OpeningFolder", m_ApplicationParameters.OpeningFolder)

        'Read the path for saved files directory
        m_ApplicationParameters.SavingFolder = txtSaveFolder.Text
        CommonStructure.RegEdit.keyConfiguration.SetValue("SavingFolder", m_ApplicationParameters.SavingFolder)

        'Read the path for fonts files
        m_ApplicationParameters.FontsFolder = txtFontsFolder.Text
        CommonStructure.RegEdit.keyConfiguration.SetValue("FontsFolder", m_ApplicationParameters.FontsFolder)

        'Read the path for logos files
        m_ApplicationParameters.LogosFolder = txtLogosFolder.Text
        CommonStructure.RegEdit.keyConfiguration.SetValue("LogosFolder", m_ApplicationParameters.LogosFolder)

        'If checkbox checked block numeber and label will be display
        m_ApplicationParameters.DisplayBlockNumberLabel = chkDisplayBlockNumberLabel.Checked
        CommonStructure.RegEdit.keyConfiguration.SetValue("DisplayBlockNumberAndLabel", m_ApplicationParameters.DisplayBlockNumberLabel)

        'If checkbox checked deactivated block will be display
        m_ApplicationParameters.DisplayDeactivatedBlocks = chkDisplayDeactivatedBlocks.Checked
        CommonStructure.RegEdit.keyConfiguration.SetValue("DisplayDeactivatedBlock", m_ApplicationParameters.DisplayDeactivatedBlocks)

        'If checkbox checked marking progress window will be display
        m_ApplicationParameters.ShowMarkingProgressWindow = chkMarkingProgressWindow.Checked
        CommonStructure.RegEdit.keyConfiguration.SetValue("ShowMarkingProgressWindow", m_ApplicationParameters.ShowMarkingProgressWindow)

        'If checkbox checked chronometer will be display
        m_ApplicationParameters.ShowChrono = chkShowChrono.Checked
        CommonStructure.RegEdit.keyConfiguration.SetValue("ShowChronometer", m_ApplicationParameters.ShowChrono)

        'If checkbox checked use double click for closing tab and creating new file
        m_ApplicationParameters.UseMouseSkillsOnTab = chkUseTabNavig.Checked
        CommonStructure.RegEdit.keyConfiguration.SetValue("UseMouseSkillsOnTab", m_ApplicationParameters.UseMouseSkillsOnTab)

        'If checkbox checked main toolbar will be light
        m_ApplicationParameters.LightMainToolbar = chkLightMainToolbar.Checked
        CommonStructure.RegEdit.keyConfiguration.SetValue("LightMainToolbar", m_ApplicationParameters.LightMainToolbar)

        m_ApplicationParameters.Units = cmbUnits.Text
        CommonStructure.RegEdit.keyConfiguration.SetValue("Units", m_ApplicationParameters.Units)

        ' The up-down Value is a Decimal and is narrowed to the integer count here.
        m_ApplicationParameters.MaxRecentFiles = nudRecentFile.Value
        CommonStructure.RegEdit.keyConfiguration.SetValue("MaxRecentFile", m_ApplicationParameters.MaxRecentFiles)


        Dim i As Integer
        ' The recent-files key holds values named by index, "0" up to count minus one. Lowering
        ' the maximum from 8 to 5 with eight values present deletes "5", "6" and "7". The loop's
        ' upper limit is evaluated once, so the deletions do not shorten it.
        If nudRecentFile.Value < CommonStructure.RegEdit.keyRecentFiles.ValueCount Then
            For i = nudRecentFile.Value To CommonStructure.RegEdit.keyRecentFiles.ValueCount - 1
                CommonStructure.RegEdit.keyRecentFiles.DeleteValue(i.ToString)
            Next
        End If

        ' Raising the maximum from 5 to 8 with five values present adds empty values "5", "6" and
        ' "7", so the key ends with as many values as the maximum.
        If nudRecentFile.Value > CommonStructure.RegEdit.keyRecentFiles.ValueCount Then
            For i = CommonStructure.RegEdit.keyRecentFiles.ValueCount To nudRecentFile.Value - 1
                CommonStructure.RegEdit.keyRecentFiles.SetValue(i.ToString, "")
            Next
        End If
    End Sub
#End Region

#Region "Startup"
    ''' <summary>
    ''' Seeds the dialog with the current swatch and changes the swatch only on OK. The colour
    ''' reaches the parameters and the registry only on Apply.
    ''' </summary>
    Private Sub pctSelectedBlockColor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pctSelectedBlockColor.Click
        MyColorDialog.Color = pctSelectedBlockColor.BackColor

        If MyColorDialog.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            pctSelectedBlockColor.BackColor = MyColorDialog.Color
        End If
    End Sub

    ''' <summary>
    ''' Works like the selected-colour swatch, for the unselected block colour.
    ''' </summary>
    Private Sub pctUnselectedBlockColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pctUnselectedBlockColor.Click
        MyColorDialog.Color = pctUnselectedBlockColor.BackColor

        If MyColorDialog.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            pctUnselectedBlockColor.BackColor = MyColorDialog.Color
        End If
    End Sub
#End Region
#Region "Import/Export"
    ''' <summary>
    ''' Writes a section header chosen by the software name, then one name=value line for each value
    ''' in the configuration key, with each value turned into text by concatenation.
    ''' </summary>
    Private Sub btnExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExport.Click
        Dim SaveFile As New SaveFileDialog()

        SaveFile.AddExtension = True
        SaveFile.DefaultExt = ".ini"
        SaveFile.Filter = "(*.ini)|*.ini"
        ' The default file name and the header written below follow the same software-name test.
        SaveFile.FileName = IIf(m_ApplicationParameters.SoftwareName = "T500W", "T500WPreferences", "PW05Preferences")
        SaveFile.Title = btnExport.Text
        If SaveFile.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim swExport As New StreamWriter(SaveFile.FileName)
            swExport.WriteLine("[" & IIf(m_ApplicationParameters.SoftwareName = "T500W", "T500WPreferences", "PW05Preferences") & "]")

            Dim ValuesNames As String() = CommonStructure.RegEdit.keyConfiguration.GetValueNames
            For i As Integer = 0 To ValuesNames.GetUpperBound(0)
                swExport.WriteLine(ValuesNames(i) & "=" & CommonStructure.RegEdit.keyConfiguration.GetValue(ValuesNames(i)))
            Next

            swExport.Close()

            MsgBox("OK", MsgBoxStyle.Information, btnExport.Text)
        End If
    End Sub

    ''' <summary>
    ''' Reads an ini file back into the configuration key only. The controls and the parameters are
    ''' not refreshed here, so the dialog closes with Retry.
    ''' </summary>
    Private Sub btnImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImport.Click
        Dim OpenFile As New OpenFileDialog()

        OpenFile.Filter = "(*.ini)|*.ini"
        OpenFile.Multiselect = False
        OpenFile.Title = btnImport.Text
        If OpenFile.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim srImport As New StreamReader(OpenFile.FileName)

            Dim Line As String = srImport.ReadLine
            ' Either header is accepted whichever software is running. An empty file or any other
            ' first line is rejected before anything is written.
            If Line Is Nothing OrElse (Line <> "[T500WPreferences]" AndAlso Line <> "[PW05Preferences]") Then
                srImport.Close()
                MsgBox("Ini file format is not correct", MsgBoxStyle.Critical, btnImport.Text)
            Else
                Dim Values As String()
                Line = srImport.ReadLine
                Do While Not Line Is Nothing
                    ' Lines without "=", such as blank lines or further headers, are skipped.
                    If Not Line.IndexOf("=") = -1 Then
                        ' Split breaks at the first "=" only, so "Name=a=b" stores "a=b". Each
                        ' value is written as a string whatever kind it was before, and names are
                        ' not checked against the ones this dialog knows.
                        Values = Line.Split(New Char() {"="c}, 2)
                        CommonStructure.RegEdit.keyConfiguration.SetValue(Values(0), Values(1))
                    End If
                    Line = srImport.ReadLine
                Loop

                srImport.Close()

                MsgBox("OK", MsgBoxStyle.Information, btnImport.Text)
                ' Retry distinguishes an import close from OK and Cancel.
                Me.DialogResult = Windows.Forms.DialogResult.Retry
                Me.Close()
            End If
        End If
    End Sub
#End Region

#Region "File/Folder Browse"


    ''' <summary>
    ''' Picks the start file, opening in the stored opening folder rather than a folder typed in the
    ''' box but not yet applied.
    ''' </summary>
    Private Sub btnBrowseSpecific_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowseSpecific.Click
        Dim BrowseForFile As New OpenFileDialog()
        BrowseForFile.DefaultExt = "renrenia"
        BrowseForFile.Filter = "RENRENIA (*.renrenia)|*.renrenia"
        BrowseForFile.InitialDirectory = m_ApplicationParameters.OpeningFolder
        If BrowseForFile.ShowDialog = Windows.Forms.DialogResult.OK Then
            txtSpecificPath.Text = BrowseForFile.FileName
        Else
            ' If the user cancels while no path is set, the choice falls back to no start file.
            ' Through the bindings, that also disables the path box and this button.
            If txtSpecificPath.Text = String.Empty Then
                rdbNoStartFile.Checked = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Each folder button fills its box only on OK. A cancelled browse keeps the typed path, and
    ''' nothing is stored before Apply.
    ''' </summary>
    Private Sub btnBrowseOpenFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowseOpenFolder.Click
        Dim BrowseForFolder As New FolderBrowserDialog()

        If BrowseForFolder.ShowDialog = Windows.Forms.DialogResult.OK Then
            txtOpenFolder.Text = BrowseForFolder.SelectedPath
        End If
    End Sub

    Private Sub btnBrowseSaveFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowseSaveFolder.Click
        Dim BrowseForFolder As New FolderBrowserDialog()

        If BrowseForFolder.ShowDialog = Windows.Forms.DialogResult.OK Then
            txtSaveFolder.Text = BrowseForFolder.SelectedPath
        End If
    End Sub

    Private Sub btnBrowseLogosFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowseLogosFolder.Click
        Dim BrowseForFolder As New FolderBrowserDialog()

        If BrowseForFolder.ShowDialog = Windows.Forms.DialogResult.OK Then
            txtLogosFolder.Text = BrowseForFolder.SelectedPath
        End If
    End Sub

    Private Sub btnBrowseFontsFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowseFontsFolder.Click
        Dim BrowseForFolder As New FolderBrowserDialog()

        If BrowseForFolder.ShowDialog = Windows.Forms.DialogResult.OK Then
            txtFontsFolder.Text = BrowseForFolder.SelectedPath
        End If
    End Sub

#End Region

#End Region

End Class
