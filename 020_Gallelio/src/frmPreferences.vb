' Edits application preferences in a dialog that mirrors an ApplicationParameters object and the
' registry configuration key. The constructor stores the parameters, and Load copies them into the
' controls. Apply copies the controls back into the same object and writes each one under
' keyConfiguration; OK runs Apply before closing. The read-only properties read straight from that
' object, so after the dialog closes the caller sees whatever the last Apply stored. Export and
' Import move the whole configuration key to and from a text file of name=value lines behind a
' fixed header line, and Import writes only to the registry and closes the dialog with Retry.
Imports CommonStructure
Imports System.IO
Imports System.threading
Imports NorteDor

Public Class frmPreferences

#Region " Properties "

    ''' <summary>
    ''' Each property below reads straight through to m_ApplicationParameters, so its value changes
    ''' only after Apply (or OK) has run; before that it returns what the constructor received.
    ''' </summary>
    Public ReadOnly Property OpenDirectory() As String
        Get
            Return m_ApplicationParameters.OpeningFolder
        End Get
    End Property

    Public ReadOnly Property SaveDirectory() As String
        Get
            Return m_ApplicationParameters.SavingFolder
        End Get
    End Property

    Public ReadOnly Property FontsDirectory() As String
        Get
            Return m_ApplicationParameters.FontsFolder
        End Get
    End Property

    Public ReadOnly Property LogosDirectory() As String
        Get
            Return m_ApplicationParameters.LogosFolder
        End Get
    End Property

    Public ReadOnly Property ShowMarkingProgressWindow() As Boolean
        Get
            Return m_ApplicationParameters.ShowMarkingProgressWindow
        End Get
    End Property

    Public ReadOnly Property ShowChrono() As Boolean
        Get
            Return m_ApplicationParameters.ShowChrono
        End Get
    End Property

    Public ReadOnly Property UseTabNavigation() As Boolean
        Get
            Return m_ApplicationParameters.UseMouseSkillsOnTab
        End Get
    End Property

    Public ReadOnly Property SelectedBlockColor() As System.Drawing.Color
        Get
            Return m_ApplicationParameters.clrBlockColor
        End Get
    End Property

    Public ReadOnly Property UnselectedBlockColor() As System.Drawing.Color
        Get
            Return m_ApplicationParameters.clrUnselectedBlockColor
        End Get
    End Property

    Public ReadOnly Property StartAccessMode() As String
        Get
            Return m_ApplicationParameters.StartupAccessMode
        End Get
    End Property

    Public ReadOnly Property StartFile() As String
        Get
            Return m_ApplicationParameters.StartupMarkingFile
        End Get
    End Property

    Public ReadOnly Property LightMainToolbar() As String
        Get
            Return m_ApplicationParameters.LightMainToolbar
        End Get
    End Property

    Public ReadOnly Property SynchronizeDateHour() As String
        Get
            Return m_ApplicationParameters.StartupSynchronizeDateTime
        End Get
    End Property

    Public ReadOnly Property DisplayDeactivatedBlocks() As String
        Get
            Return m_ApplicationParameters.DisplayDeactivatedBlocks
        End Get
    End Property

    Public ReadOnly Property DisplayBlockNumberLabel() As String
        Get
            Return m_ApplicationParameters.DisplayBlockNumberLabel
        End Get
    End Property

    Public ReadOnly Property VirtualCCUStartup() As String
        Get
            Return m_ApplicationParameters.StartupVrtualMachine
        End Get
    End Property

    Public ReadOnly Property Units() As String
        Get
            Return m_ApplicationParameters.Units
        End Get
    End Property

    Public ReadOnly Property MaxRecentFiles() As Integer
        Get
            Return m_ApplicationParameters.MaxRecentFiles
        End Get
    End Property

#End Region

#Region " Constructor "

    ''' <summary>
    ''' Order matters here: InitializeComponent must create the controls before the language and
    ''' colour setters touch them, and m_ApplicationParameters must be set before SetInterfaceColors
    ''' reads MainColor and SecondaryColor from it.
    ''' </summary>
    Public Sub New(ByRef ApplicationParams As ApplicationParameters)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        m_ApplicationParameters = ApplicationParams

        SetInterfaceLanguage()
        SetInterfaceColors()
    End Sub

#End Region

#Region " Form Members "

    ''' <summary>
    ''' Shared by Load, Apply and the properties: Load reads it into the controls, Apply writes the
    ''' controls back into it, and the properties expose it to the caller.
    ''' </summary>
    Private m_ApplicationParameters As ApplicationParameters ' contains parameters
    Private Globalizer As New NorteDor.CGlobalize
    ''' <summary>
    ''' Exact first line written by Export and required by Import; a file whose first line differs
    ''' in any character is rejected.
    ''' </summary>
    Private strSaveFileHeader As String = "[GALLELIO]"

#End Region

#Region " Form Initializer "

    ''' <summary>
    ''' Globalize(Me) sets texts for the form as a whole, then the two group boxes are set
    ''' afterwards from their own keys, so these two override whatever Globalize gave them. Being
    ''' public, it can be called again on a form that is already open.
    ''' </summary>
    Public Sub SetInterfaceLanguage()

        ' mise en place du langage
        Globalizer.Globalize(Me)

        ' initialize label values for language
        gbMode.Text = Globalizer.GetString("grbMode")
        gbMarkingFile.Text = Globalizer.GetString("MarkingFile")

    End Sub

    ' set form colors
    Private Sub SetInterfaceColors()

        ' change colors
        pctPreferences.BackColor = m_ApplicationParameters.MainColor
        ' MainColor goes to the header picture and the button panel, SecondaryColor to each button
        ' listed below; btnExport and btnImport are not recoloured here.
        pnlOkApplyCancel.BackColor = m_ApplicationParameters.MainColor
        btnOK.BackColor = m_ApplicationParameters.SecondaryColor
        btnApply.BackColor = m_ApplicationParameters.SecondaryColor
        btnCancel.BackColor = m_ApplicationParameters.SecondaryColor
        btnBrowseSpecific.BackColor = m_ApplicationParameters.SecondaryColor
        btnBrowseOpenFolder.BackColor = m_ApplicationParameters.SecondaryColor
        btnBrowseSaveFolder.BackColor = m_ApplicationParameters.SecondaryColor
        btnBrowseLogosFolder.BackColor = m_ApplicationParameters.SecondaryColor
        btnBrowseFontsFolder.BackColor = m_ApplicationParameters.SecondaryColor
    End Sub

#End Region

#Region " Form Events "

    ''' <summary>
    ''' Fills every control from m_ApplicationParameters; nothing is written back until Apply, so
    ''' browsing or toggling on this form changes only the controls.
    ''' </summary>
    Private Sub frmPreferences_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' bind controls to current data
        txtSpecificPath.DataBindings.Add("Enabled", rdbSpecificStartFile, "Checked")
        ' These bindings make each control's Enabled follow the Checked state of a radio button or
        ' check box, so the specific-path box and its Browse button are usable only while
        ' rdbSpecificStartFile is checked, and the machine list only while chkStartVirtualMachine
        ' is checked.
        btnBrowseSpecific.DataBindings.Add("Enabled", rdbSpecificStartFile, "Checked")
        cmbStartVirtualMachine.DataBindings.Add("Enabled", chkStartVirtualMachine, "Checked")

        ' set values to instance
        cmbStartVirtualMachine.Items.AddRange(RegEdit.keyMachines.GetSubKeyNames)
        ' The list is filled from the subkey names under keyMachines before these checks, because
        ' FindStringExact searches that list. The box is checked only when a machine name is
        ' stored and is still among the subkeys; a stored name that is no longer present clears
        ' the box and selects the first entry instead, or nothing if the list is empty.
        chkStartVirtualMachine.Checked = (m_ApplicationParameters.StartupVrtualMachine <> String.Empty) AndAlso (cmbStartVirtualMachine.FindStringExact(m_ApplicationParameters.StartupVrtualMachine) <> -1)
        If (m_ApplicationParameters.StartupVrtualMachine = String.Empty) OrElse (cmbStartVirtualMachine.FindStringExact(m_ApplicationParameters.StartupVrtualMachine) = -1) Then
            If cmbStartVirtualMachine.Items.Count > 0 Then cmbStartVirtualMachine.SelectedIndex = 0
        Else
            cmbStartVirtualMachine.SelectedItem = m_ApplicationParameters.StartupVrtualMachine
        End If

        ' initialize mode to start
        Select Case m_ApplicationParameters.StartupAccessMode
            ' If StartupAccessMode matches none of the three cases, no mode radio button is
            ' checked here.
            Case StartupAccessModeEnum.Last
                rdbStartLastMode.Checked = True
            Case StartupAccessModeEnum.Admin
                rdbStartAdminMode.Checked = True
            Case StartupAccessModeEnum.[Operator]
                rdbStartOperatorMode.Checked = True
        End Select

        ' initialize marking file to start
        txtSpecificPath.Text = ""
        ' Three encodings share one string: empty means no file, the literal "Blank" means a new
        ' blank file, and anything else is a path. Apply writes the same three encodings back, so
        ' the two places must change together. The path box is cleared first so that it stays
        ' empty in the first two cases.
        Select Case m_ApplicationParameters.StartupMarkingFile
            Case String.Empty
                rdbNoStartFile.Checked = True
            Case "Blank"
                rdbNewStartFile.Checked = True
            Case Else
                rdbSpecificStartFile.Checked = True
                txtSpecificPath.Text = m_ApplicationParameters.StartupMarkingFile
        End Select

        ' initialize synchronize date / heure UC
        chkSynchronizeCUPCDateHour.Checked = m_ApplicationParameters.StartupSynchronizeDateTime

        ' initialize colors
        pctSelectedBlockColor.BackColor = m_ApplicationParameters.clrBlockColor
        pctUnselectedBlockColor.BackColor = m_ApplicationParameters.clrUnselectedBlockColor

        ' initialize folders
        txtOpenFolder.Text = m_ApplicationParameters.OpeningFolder
        txtSaveFolder.Text = m_ApplicationParameters.SavingFolder
        txtFontsFolder.Text = m_ApplicationParameters.FontsFolder
        txtLogosFolder.Text = m_ApplicationParameters.LogosFolder

        ' initialize preview options
        chkDisplayBlockNumberLabel.Checked = m_ApplicationParameters.DisplayBlockNumberLabel
        chkDisplayDeactivatedBlocks.Checked = m_ApplicationParameters.DisplayDeactivatedBlocks

        ' initialize marking options
        chkMarkingProgressWindow.Checked = m_ApplicationParameters.ShowMarkingProgressWindow
        chkShowChrono.Checked = m_ApplicationParameters.ShowChrono

        ' initialize general options
        chkUseTabNavig.Checked = m_ApplicationParameters.UseMouseSkillsOnTab
        chkLightMainToolbar.Checked = m_ApplicationParameters.LightMainToolbar
        ' Load selects by item while Apply reads Text; if the stored Units matches no item, the
        ' combo stays unselected.
        cmbUnits.SelectedItem = m_ApplicationParameters.Units
        ' NumericUpDown throws if MaxRecentFiles lies outside the control's Minimum and Maximum.
        nudRecentFile.Value = m_ApplicationParameters.MaxRecentFiles

        ' hide "Defaul values" tab
        TabControl1.TabPages.Remove(tabDefaultValues)
        ' Both tabs are only removed from the tab control, not disposed, so their controls still
        ' exist but are never shown.
        TabControl1.TabPages.Remove(tabMarkingCycle)

    End Sub

    ''' <summary>
    ''' Apply runs through PerformClick so OK stores exactly what Apply would, then the form closes
    ''' with DialogResult OK.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        ' affect values to instance
        btnApply.PerformClick()
        DialogResult = DialogResult.OK
        Close()
    End Sub

    ''' <summary>
    ''' Cancel only closes; anything an earlier Apply already wrote to the parameters and the
    ''' registry stays.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        DialogResult = DialogResult.Cancel
        Close()

    End Sub

    ''' <summary>
    ''' Each setting follows the same two steps: copy from its control into m_ApplicationParameters,
    ''' then write that value under a fixed name in keyConfiguration. Those registry names are what
    ''' Export writes and Import reads back, so renaming one also changes the file format.
    ''' </summary>
    Private Sub btnApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApply.Click

        ' save in registry start CUPC
        m_ApplicationParameters.StartupVrtualMachine = IIf(chkStartVirtualMachine.Checked, cmbStartVirtualMachine.Text, String.Empty)
        RegEdit.keyConfiguration.SetValue("StartupVirtualMachine", m_ApplicationParameters.StartupVrtualMachine)
        ' save in registry start mode
        m_ApplicationParameters.StartupAccessMode = IIf(rdbStartLastMode.Checked, StartupAccessModeEnum.Last, IIf(rdbStartAdminMode.Checked, StartupAccessModeEnum.Admin, StartupAccessModeEnum.[Operator]))
        RegEdit.keyConfiguration.SetValue("StartupAccessMode", m_ApplicationParameters.StartupAccessMode)
        ' save in registry start marking file
        m_ApplicationParameters.StartupMarkingFile = IIf(rdbNoStartFile.Checked, String.Empty, IIf(rdbNewStartFile.Checked, "Blank", txtSpecificPath.Text))
        RegEdit.keyConfiguration.SetValue("StartupMarkingFile", m_ApplicationParameters.StartupMarkingFile)
        ' save in registry startup synchronize date / heure Universal Control
        m_ApplicationParameters.StartupSynchronizeDateTime = chkSynchronizeCUPCDateHour.Checked
        RegEdit.keyConfiguration.SetValue("StartupSynchronizeDateTime", m_ApplicationParameters.StartupSynchronizeDateTime)
        ' save in registry selected block color
        m_ApplicationParameters.clrBlockColor = pctSelectedBlockColor.BackColor
        ' Colours are stored as decimal "R,G,B" text without alpha; for example, orange
        ' (255,128,0) is stored as 255,128,0.
        RegEdit.keyConfiguration.SetValue("SelectedBlockColor", pctSelectedBlockColor.BackColor.R.ToString & "," & pctSelectedBlockColor.BackColor.G.ToString & "," & pctSelectedBlockColor.BackColor.B.ToString)
        ' save in registry unselected block color
        m_ApplicationParameters.clrUnselectedBlockColor = pctUnselectedBlockColor.BackColor
        RegEdit.keyConfiguration.SetValue("UnselectedBlockColor", pctUnselectedBlockColor.BackColor.R.ToString & "," & pctUnselectedBlockColor.BackColor.G.ToString & "," & pctUnselectedBlockColor.BackColor.B.ToString)
        ' save in registry opening folder
        m_ApplicationParameters.OpeningFolder = txtOpenFolder.Text
        RegEdit.keyConfiguration.SetValue("OpeningFolder", m_ApplicationParameters.OpeningFolder)
        ' save in registry saving folder
        m_ApplicationParameters.SavingFolder = txtSaveFolder.Text
        RegEdit.keyConfiguration.SetValue("SavingFolder", m_ApplicationParameters.SavingFolder)
        ' save in registry fonts folder
        m_ApplicationParameters.FontsFolder = txtFontsFolder.Text
        RegEdit.keyConfiguration.SetValue("FontsFolder", m_ApplicationParameters.FontsFolder)
        ' save in registry logos folder
        m_ApplicationParameters.LogosFolder = txtLogosFolder.Text
        RegEdit.keyConfiguration.SetValue("LogosFolder", m_ApplicationParameters.LogosFolder)
        ' save in registry display block number and label preview option
        m_ApplicationParameters.DisplayBlockNumberLabel = chkDisplayBlockNumberLabel.Checked
        RegEdit.keyConfiguration.SetValue("DisplayBlockNumberAndLabel", m_ApplicationParameters.DisplayBlockNumberLabel)
        ' save in registry display deactivated block preview option
        m_ApplicationParameters.DisplayDeactivatedBlocks = chkDisplayDeactivatedBlocks.Checked
        RegEdit.keyConfiguration.SetValue("DisplayDeactivatedBlock", m_ApplicationParameters.DisplayDeactivatedBlocks)
        ' save in registry marking progress window displaying option
        m_ApplicationParameters.ShowMarkingProgressWindow = chkMarkingProgressWindow.Checked
        RegEdit.keyConfiguration.SetValue("ShowMarkingProgressWindow", m_ApplicationParameters.ShowMarkingProgressWindow)
        ' save in registry chornometer displaying option
        m_ApplicationParameters.ShowChrono = chkShowChrono.Checked
        RegEdit.keyConfiguration.SetValue("ShowChronometer", m_ApplicationParameters.ShowChrono)
        ' save in registry Use tab navigation
        m_ApplicationParameters.UseMouseSkillsOnTab = chkUseTabNavig.Checked
        RegEdit.keyConfiguration.SetValue("UseMouseSkillsOnTab", m_ApplicationParameters.UseMouseSkillsOnTab)
        ' save in registry Light main toolbar
        m_ApplicationParameters.LightMainToolbar = chkLightMainToolbar.Checked
        RegEdit.keyConfiguration.SetValue("LightMainToolbar", m_ApplicationParameters.LightMainToolbar)
        ' save in registry units
        m_ApplicationParameters.Units = cmbUnits.Text
        RegEdit.keyConfiguration.SetValue("Units", m_ApplicationParameters.Units)
        ' save in registry max recent files list
        m_ApplicationParameters.MaxRecentFiles = nudRecentFile.Value
        RegEdit.keyConfiguration.SetValue("MaxRecentFile", m_ApplicationParameters.MaxRecentFiles)
        ' Recent-file entries are registry values named "0", "1" and so on, and their count is
        ' brought to the new maximum. The For bounds are evaluated once, before any deletion.
        ' Example: a maximum of 5 with 8 values deletes "5", "6" and "7".
        If nudRecentFile.Value < RegEdit.keyRecentFiles.ValueCount Then
            For iIndex As Integer = nudRecentFile.Value To RegEdit.keyRecentFiles.ValueCount - 1
                RegEdit.keyRecentFiles.DeleteValue(iIndex.ToString)
            Next
        End If
        ' The opposite case pads with empty entries; for example, a maximum of 10 with 8 values
        ' adds "8" and "9" holding empty strings. When the counts already match, neither branch
        ' runs.
        If nudRecentFile.Value > RegEdit.keyRecentFiles.ValueCount Then
            For iIndex As Integer = RegEdit.keyRecentFiles.ValueCount To nudRecentFile.Value - 1
                RegEdit.keyRecentFiles.SetValue(iIndex.ToString, "")
            Next
        End If

    End Sub

    ''' <summary>
    ''' The dialog opens on the current swatch colour. The swatch changes only on OK, and nothing
    ''' reaches the parameters until Apply.
    ''' </summary>
    Private Sub pctSelectedBlockColor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pctSelectedBlockColor.Click

        MyColorDialog.Color = pctSelectedBlockColor.BackColor
        If MyColorDialog.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            pctSelectedBlockColor.BackColor = MyColorDialog.Color
        End If

    End Sub

    ''' <summary>
    ''' Same pattern as the selected-block swatch, sharing the same MyColorDialog.
    ''' </summary>
    Private Sub pctUnselectedBlockColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pctUnselectedBlockColor.Click

        MyColorDialog.Color = pctUnselectedBlockColor.BackColor
        If MyColorDialog.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            pctUnselectedBlockColor.BackColor = MyColorDialog.Color
        End If

    End Sub

    ''' <summary>
    ''' Writes the header line, then one name=value line for each value under keyConfiguration, in
    ''' the order GetValueNames returns them. Each value becomes text through string concatenation,
    ''' so the file holds only text whatever the registry type.
    ''' </summary>
    Private Sub btnExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExport.Click

        ' display save file dialog
        Dim MyDialog As New SaveFileDialog
        MyDialog.AddExtension = True
        MyDialog.DefaultExt = ".conf"
        MyDialog.Filter = "(*.conf)|*.conf"
        ' The default name is GALLELIO_ followed by today's date as year, month and day digits.
        MyDialog.FileName = "GALLELIO_" & Format(Now, "yyyyMMdd")
        MyDialog.Title = btnExport.Text

        ' export
        If MyDialog.ShowDialog = Windows.Forms.DialogResult.OK Then

            ' write file
            Dim SW As New StreamWriter(MyDialog.FileName)

            ' write header
            SW.WriteLine(strSaveFileHeader)

            ' write others values
            Dim values() As String = RegEdit.keyConfiguration.GetValueNames
            ' GetUpperBound(0) is -1 for a key with no values, so in that case only the header is
            ' written.
            For iIndex As Integer = 0 To values.GetUpperBound(0)
                SW.WriteLine(values(iIndex) & "=" & RegEdit.keyConfiguration.GetValue(values(iIndex)))
            Next

            ' close file
            SW.Close()

            MsgBox("OK", MsgBoxStyle.Information, btnExport.Text)

        End If

    End Sub

    ''' <summary>
    ''' Accepts a file only if its first line equals strSaveFileHeader exactly. Every later line
    ''' containing "=" is written straight into keyConfiguration as a string value;
    ''' m_ApplicationParameters and the controls are not updated. The form then closes with
    ''' DialogResult Retry, distinct from the OK and Cancel set by the other buttons.
    ''' </summary>
    Private Sub btnImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImport.Click

        ' Déclencher la boite de dialogue d'ouverture
        Dim MyDialog As New OpenFileDialog
        MyDialog.Filter = "(*.conf)|*.conf"
        MyDialog.Multiselect = False
        MyDialog.Title = btnImport.Text

        ' Ouvrir le document selectionné
        If MyDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then

            ' ouverture du fichier
            Dim SW As StreamReader = New StreamReader(MyDialog.FileName)

            ' lecture de la première ligne
            Dim strLine As String = SW.ReadLine()
            If (strLine IsNot Nothing) AndAlso (strLine = strSaveFileHeader) Then

                Dim values() As String
                ' Split with a limit of 2 cuts only at the first "=", so the line "Name=a=b" gives
                ' the name "Name" and the value "a=b".
                Do
                    ' lecture suivante
                    strLine = SW.ReadLine()

                    ' controle la fin
                    If strLine Is Nothing Then Exit Do

                    ' check if blank line
                    If strLine.IndexOf("=") = -1 Then Continue Do

                    ' split
                    values = strLine.Split(New Char() {"="c}, 2)

                    ' convert
                    RegEdit.keyConfiguration.SetValue(values(0), values(1))

                Loop

                ' fermeture du fichier
                SW.Close()

                MsgBox("OK", MsgBoxStyle.Information, btnImport.Text)

                ' auto close
                Me.DialogResult = Windows.Forms.DialogResult.Retry
                Me.Close()

            Else
                ' fermeture du fichier
                SW.Close()

                ' display error message box
                MsgBox("Ini file format is not correct", MsgBoxStyle.Critical, btnImport.Text)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Cancelling the file dialog while the path is still empty falls back to the no-file option,
    ''' which through the Load bindings also disables the path box and this button.
    ''' </summary>
    Private Sub btnBrowseSpecific_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowseSpecific.Click

        Dim OD As New OpenFileDialog
        OD.DefaultExt = "renrenia"
        OD.Filter = "RENRENIA (*.renrenia)|*.renrenia"
        ' The dialog starts in the opening folder held in the parameters, not in txtOpenFolder, so
        ' a folder changed on this form is used here only after Apply.
        OD.InitialDirectory = m_ApplicationParameters.OpeningFolder
        If OD.ShowDialog = Windows.Forms.DialogResult.OK Then
            txtSpecificPath.Text = OD.FileName
        ElseIf txtSpecificPath.Text = String.Empty Then
            rdbNoStartFile.Checked = True
        End If

    End Sub

    ''' <summary>
    ''' The four folder buttons work alike: each click creates a fresh FolderBrowserDialog, the text
    ''' box changes only on OK, and the value reaches the parameters at Apply.
    ''' </summary>
    Private Sub btnBrowseOpenFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowseOpenFolder.Click

        Dim myFolderBrowserDialog As New FolderBrowserDialog
        If myFolderBrowserDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
            txtOpenFolder.Text = myFolderBrowserDialog.SelectedPath
        End If

    End Sub

    Private Sub btnBrowseSaveFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowseSaveFolder.Click

        Dim myFolderBrowserDialog As New FolderBrowserDialog
        If myFolderBrowserDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
            txtSaveFolder.Text = myFolderBrowserDialog.SelectedPath
        End If

    End Sub

    Private Sub btnBrowseLogosFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowseLogosFolder.Click

        Dim myFolderBrowserDialog As New FolderBrowserDialog
        If myFolderBrowserDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
            txtLogosFolder.Text = myFolderBrowserDialog.SelectedPath
        End If

    End Sub

    Private Sub btnBrowseFontsFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowseFontsFolder.Click

        Dim myFolderBrowserDialog As New FolderBrowserDialog
        If myFolderBrowserDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
            txtFontsFolder.Text = myFolderBrowserDialog.SelectedPath
        End If

    End Sub

#End Region

End Class
