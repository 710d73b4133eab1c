Imports System.IO
Imports System.Drawing.Printing
Imports ExternalData
Imports Communication
Imports Database
Imports MarkingFile


Imports System.Data.OleDb
Imports Microsoft.Win32

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Runs the whole start-up in a fixed order: fixed application parameters, splash screen,
    ''' registry key tree, stored settings, culture, data path, login, screen scaling, connections
    ''' and units, language choice, then the start file and any spec-specific cycle. Most steps read
    ''' values an earlier step set, so moving a step can leave it working on defaults.
    ''' </summary>
    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim frmLanguage As frmLanguage
        Dim m_InitialSize As Size
        Dim VMaint As Integer

        ' FormLoad stays True for the whole of Load and is cleared only at its end; bClosing
        ' starts False here and is set True in the Closing handler.
        FormLoad = True
        bClosing = False

        ' A fixed culture is set before any setting is read, and its decimal separator is forced
        ' to "." so numbers formatted during start-up, such as the version in the title, use a
        ' dot.
        System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo(1036, True)
        System.Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator = "."

        'Param Config
        m_ApplicationParameters.SoftwareName = "PW05"
        ' With SpecName empty, no spec case below matches: VMaint is 0, OldT500WVersion becomes
        ' 3.01, bBetaVersion is False because 3.01 is not above 3.01, and NewBlockTextInput and
        ' SaveOnlyOnModifications are True because 3.01 exceeds 2.0.
        m_ApplicationParameters.SpecName = "" ' CommandLine

        Select Case m_ApplicationParameters.SpecName
            Case "OBTANIX YT612906 / YT639173", "WELVEDEX YT605661", "YT509170 / YT641978"
                VMaint = 1
            Case Else
                VMaint = 0
        End Select

        ' VMaint is an Integer used as a condition, so any nonzero value counts as True.
        If VMaint Then
            m_ApplicationParameters.OldT500WVersion = 2.01
        Else
            Select Case m_ApplicationParameters.SpecName
                Case "ZALNOLIA MARKSN"
                    m_ApplicationParameters.OldT500WVersion = 2.03
                Case Else
                    m_ApplicationParameters.OldT500WVersion = 3.01
            End Select
        End If

        ' Beta is derived from the version alone: only a version above 3.01 is labelled beta in
        ' the splash screen and title.
        m_ApplicationParameters.bBetaVersion = IIf(m_ApplicationParameters.OldT500WVersion <= 3.01, False, True)
        m_ApplicationParameters.NewBlockTextInput = IIf(m_ApplicationParameters.SpecName = "GALTATO D13186", False, True)
        m_ApplicationParameters.RightToLeftWritingLanguage = False

        m_ApplicationParameters.AutomaticallyLaunchMarking = (m_ApplicationParameters.SpecName = "EDL Impacts")
        m_ApplicationParameters.MarkingDataInputAvalaible = True

        m_ApplicationParameters.SaveOnlyOnModifications = (m_ApplicationParameters.OldT500WVersion > 2.0 OrElse m_ApplicationParameters.SpecName = "OBTANIX YT612906 / YT639173" OrElse m_ApplicationParameters.SpecName = "WELVEDEX YT605661")

        'Splashscreen
        Me.Text = m_ApplicationParameters.SoftwareName & " v" & Format(m_ApplicationParameters.OldT500WVersion, "Fixed")
        Dim frmSplash As New frmSplashScreen
        ' Format with "Fixed" shows two decimals, so 3.01 gives "v3.01" and 2.1 would give
        ' "v2.10".
        frmSplash.lblSoftwareNameVersion.Text = m_ApplicationParameters.SoftwareName & " v" & Format(m_ApplicationParameters.OldT500WVersion, "Fixed") & IIf(m_ApplicationParameters.bBetaVersion, " beta", "")

        ' Only these three names set a main colour and splash image; any other name leaves both at
        ' their previous values.
        Select Case m_ApplicationParameters.SoftwareName
            Case "T500W"
                m_ApplicationParameters.MainColor = Color.FromArgb(45, 85, 150)
                frmSplash.pbSplash.Image = Image.FromFile(IO.Path.Combine(Application.StartupPath, "splashscreen_technifor.jpg"))
            Case "PW05"
                m_ApplicationParameters.MainColor = Color.FromArgb(0, 140, 170)
                frmSplash.pbSplash.Image = Image.FromFile(IO.Path.Combine(Application.StartupPath, "splashscreen_velsatra.jpg"))
            Case "G5000W"
                m_ApplicationParameters.MainColor = Color.FromArgb(220, 40, 30)
                frmSplash.pbSplash.Image = Image.FromFile(IO.Path.Combine(Application.StartupPath, "splashscreen_belnovel.jpg"))
        End Select
        frmSplash.Show()

        frmSplash.lblProgression.Text = "Dongle Verification"
        frmSplash.Refresh()
        Select Case m_ApplicationParameters.SpecName
            Case "TABW8", "IXVITOR Preview Logos"
                m_ApplicationParameters.DemoMode = False
            Case Else
                ' Versions below 3 start in demo mode and create a lowest-priority dongle thread,
                ' which is started only near the end of Load, after the splash screen is gone and
                ' the units exist.
                If m_ApplicationParameters.OldT500WVersion < 3 Then
                    'Pour compatibilite lancer sans dongle On force le mode demo
                    m_ApplicationParameters.DemoMode = True

                    DongleThread = New Threading.Thread(AddressOf ReadDongleContinuous)
                    DongleThread.Priority = System.Threading.ThreadPriority.Lowest
                Else
                    m_ApplicationParameters.DemoMode = False
                End If
        End Select

        frmSplash.lblProgression.Text = "Reading Application Configuration"
        frmSplash.Refresh()

        'Read general configuration
        m_ApplicationParameters.PassFile = Application.StartupPath & "\ps.ps"
        ReadPass()

        ' keyCompanyName is set only for these three names, and every key below is built under it.
        Select Case m_ApplicationParameters.SoftwareName
            Case "T500W"
                CommonStructure.RegEdit.keyCompanyName = CommonStructure.RegEdit.keyCurrentUserSoftware.CreateSubKey("Technifor")
            Case "PW05"
                CommonStructure.RegEdit.keyCompanyName = CommonStructure.RegEdit.keyCurrentUserSoftware.CreateSubKey("Velsatra")
            Case "G5000W"
                CommonStructure.RegEdit.keyCompanyName = CommonStructure.RegEdit.keyCurrentUserSoftware.CreateSubKey("Belnovel")
        End Select

        ' The key name ends in " v2.xx" whatever OldT500WVersion is, so with version 3.01 the
        ' settings still live under the " v2.xx" key.
        CommonStructure.RegEdit.keySoftwareName = CommonStructure.RegEdit.keyCompanyName.CreateSubKey(m_ApplicationParameters.SoftwareName & " v2.xx")

        ' RegistryKey.CreateSubKey opens a key that exists and creates it otherwise, so this tree
        ' is rebuilt on every start without losing stored values. All keys are opened here, before
        ' any Read routine further down runs.
        CommonStructure.RegEdit.keyConfiguration = CommonStructure.RegEdit.keySoftwareName.CreateSubKey("Configuration")
        CommonStructure.RegEdit.keyOperatorAccess = CommonStructure.RegEdit.keySoftwareName.CreateSubKey("OperatorAccess")
        CommonStructure.RegEdit.keyDatabaseProfiles = CommonStructure.RegEdit.keySoftwareName.CreateSubKey("DatabaseProfiles")
        CommonStructure.RegEdit.keyDatabaseProfiles.CreateSubKey("Default")
        CommonStructure.RegEdit.keyProduction = CommonStructure.RegEdit.keySoftwareName.CreateSubKey("Production")
        CommonStructure.RegEdit.keyProductionAccess = CommonStructure.RegEdit.keyProduction.CreateSubKey("Access")
        CommonStructure.RegEdit.keyProductionExcel = CommonStructure.RegEdit.keyProduction.CreateSubKey("Excel")
        CommonStructure.RegEdit.keyProductionASCII = CommonStructure.RegEdit.keyProduction.CreateSubKey("ASCII")
        CommonStructure.RegEdit.keyProductionBarcode = CommonStructure.RegEdit.keyProduction.CreateSubKey("Barcode")
        CommonStructure.RegEdit.keyProductionInputs = CommonStructure.RegEdit.keyProduction.CreateSubKey("Inputs")
        CommonStructure.RegEdit.keyProductionInputsAssociations = CommonStructure.RegEdit.keyProductionInputs.CreateSubKey("Associations")
        CommonStructure.RegEdit.keyProductionManual = CommonStructure.RegEdit.keyProduction.CreateSubKey("Manual")
        CommonStructure.RegEdit.keyProductionByFolderScanning = CommonStructure.RegEdit.keyProduction.CreateSubKey("FolderScanning")
        CommonStructure.RegEdit.keyproductionManualMarkingFiles = CommonStructure.RegEdit.keyProductionManual.CreateSubKey("MarkingFiles")
        CommonStructure.RegEdit.keyLogFile = CommonStructure.RegEdit.keySoftwareName.CreateSubKey("LogFile")
        CommonStructure.RegEdit.keyRecentFiles = CommonStructure.RegEdit.keySoftwareName.CreateSubKey("RecentFiles")
        CommonStructure.RegEdit.keyMachines = CommonStructure.RegEdit.keySoftwareName.CreateSubKey("Machines")
        CommonStructure.RegEdit.keyOperators = CommonStructure.RegEdit.keySoftwareName.CreateSubKey("Operators")
        CommonStructure.RegEdit.keyConnections = CommonStructure.RegEdit.keySoftwareName.CreateSubKey("Connections")
        CommonStructure.RegEdit.keyRS232 = CommonStructure.RegEdit.keyConnections.CreateSubKey("RS232")
        CommonStructure.RegEdit.keyEthernet = CommonStructure.RegEdit.keyConnections.CreateSubKey("Ethernet")
        CommonStructure.RegEdit.keyUIDCustom = CommonStructure.RegEdit.keySoftwareName.CreateSubKey("UIDCustom")
        CommonStructure.RegEdit.keyUIDCustom05 = CommonStructure.RegEdit.keyUIDCustom.CreateSubKey("05")
        CommonStructure.RegEdit.keyUIDCustom06 = CommonStructure.RegEdit.keyUIDCustom.CreateSubKey("06")
        CommonStructure.RegEdit.keyUIDCustom12 = CommonStructure.RegEdit.keyUIDCustom.CreateSubKey("12")
        CommonStructure.RegEdit.keyUIDCustomDD = CommonStructure.RegEdit.keyUIDCustom.CreateSubKey("DD")
        CommonStructure.RegEdit.keyMarkingDataInput = CommonStructure.RegEdit.keySoftwareName.CreateSubKey("MarkingDataInput")

        ' Spec-specific keys are created and read in the same step, so each Read call has its key
        ' ready.
        Select Case m_ApplicationParameters.SpecName
            Case "BRAROVIA"
                CommonStructure.RegEdit.keyBrarovia = CommonStructure.RegEdit.keySoftwareName.CreateSubKey("Brarovia")
                CommonStructure.RegEdit.keyBraroviaEtiquFileFolders = CommonStructure.RegEdit.keyBrarovia.CreateSubKey("EtiquFileFolders")
                ReadBrarovia()

            Case "YT509170 / YT641978"
                CommonStructure.RegEdit.keyBelbefen = CommonStructure.RegEdit.keySoftwareName.CreateSubKey("Belbefen")
                ReadBelbefen()

            Case "SYMERIO Caminhões Brasil"
                CommonStructure.RegEdit.keyRalnoTiaBrazil = CommonStructure.RegEdit.keySoftwareName.CreateSubKey("SYMERIOCaminhoesBrasil")
                ReadRalnoTiaBrazil()

                ' The external label application is launched only when its configured path exists
                ' and no process named "pltf" is already running.
                If File.Exists(m_ApplicationParameters.RalnoTiaBrazil.GravoSTylePath) Then
                    Dim AllPRocesses() As Process = Process.GetProcesses
                    Dim p As Process
                    For Each p In AllPRocesses

                        ' Gestion de l'application externe de création d'étiquettes
                        If p.ProcessName.ToLower = "pltf" Then
                            ' Exit Select leaves the enclosing Select Case straight from inside
                            ' the loop, so the Shell call below is skipped and no second copy
                            ' starts.
                            Exit Select
                        End If
                    Next

                    ' Shell starts the program minimised with focus and returns without waiting
                    ' for it.
                    Shell(m_ApplicationParameters.RalnoTiaBrazil.GravoSTylePath & " -NOSPLASH", AppWinStyle.MinimizedFocus)
                Else
                    MsgBox("Favor Checar o caminho do arquivo LaserStyle.exe" & vbCrLf & m_ApplicationParameters.RalnoTiaBrazil.GravoSTylePath, vbInformation, "LaserStyle não pode ser lançado")
                End If

            Case "OBTANIX YT612906 / YT639173"
                CommonStructure.RegEdit.keyObtanix = CommonStructure.RegEdit.keySoftwareName.CreateSubKey("Obtanix_YT612906")
                ReadObtanixYT612906()

            Case "WELVEDEX YT605661"
                CommonStructure.RegEdit.keyAGCOYT605661 = CommonStructure.RegEdit.keySoftwareName.CreateSubKey("WELVEDEX_YT605661")
                ReadAGCOYT605661()

                ' Set after the Read call, so this flag is True whatever value was stored.
                m_ApplicationParameters.AGCOYT605661.GravageCorrect = True

            Case "PRIDERIO ON48805/ON49286"
                CommonStructure.RegEdit.keyJALDANIA48805 = CommonStructure.RegEdit.keySoftwareName.CreateSubKey("PRIDERIO_ON48805")
                ReadJALDANIA48805()

            Case "MIVAZA SQY YT686110"
                CommonStructure.RegEdit.keySNECMAYT686110 = CommonStructure.RegEdit.keySoftwareName.CreateSubKey("MIVAZA_SQY_YT686110")
                ReadSNECMAYT686110()

            Case "TELDATIX ON52095"
                m_ApplicationParameters.TELDATIX_ON52095.bTeldatixMarkingProcess = False

        End Select

        Select Case m_ApplicationParameters.SoftwareName
            Case "T500W"
                GetTechniforMachines()
            Case "PW05"
                GetVelsatraMachines()
            Case "G5000W"
                GetBelnovelMachines()
        End Select

        ReadSotwareConfigurationAndPreferences()
        ReadOperators()
        ReadOperatorAccess()
        ReadDatabaseProfiles()
        ReadRecentFiles()
        ' The log configuration is read only for versions above 1.46.
        If m_ApplicationParameters.OldT500WVersion > 1.46 Then
            ReadLogFileConfiguration()
        End If
        ReadProductionModeConfiguration()
        ReadMarkingDataInputConfiguration()
        ReadUIDCustom()

        ' Language 0 means no language has been chosen yet; &H809 is used until the user picks one
        ' once a unit exists.
        Dim iLCID As Integer
        If m_ApplicationParameters.Language = 0 Then
            iLCID = &H809
        Else
            iLCID = m_ApplicationParameters.Language
        End If
        System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(iLCID, True)
        System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo(iLCID, True)
        ' The separators are forced after the culture is built, so every language uses "." for
        ' decimals and "," for groups; with a digit-grouping format 1234.5 shows as 1,234.5.
        System.Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator = "."
        System.Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.NumberGroupSeparator = ","
        System.Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.PercentDecimalSeparator = "."
        System.Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.PercentGroupSeparator = ","
        System.Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.CurrencyDecimalSeparator = "."
        System.Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.CurrencyGroupSeparator = ","

        'Get Application Dir
        Select Case m_ApplicationParameters.SoftwareName
            ' Only two software names set DataPath here; for any other name it keeps its previous
            ' value unless the override below applies.
            Case "PW05"
                m_ApplicationParameters.DataPath = Database.CDatabase.CommonFilesDir & "\Velsatra\Common\"

            Case "T500W"
                m_ApplicationParameters.DataPath = Database.CDatabase.CommonFilesDir & "\Technifor\Common\"

        End Select

        ' This override wins over the choice above: with version 3.01 the data folder is "Common"
        ' under the startup folder.
        If m_ApplicationParameters.OldT500WVersion > 2.01 OrElse m_ApplicationParameters.SpecName = "OBTANIX YT612906 / YT639173" OrElse m_ApplicationParameters.SpecName = "YT509170 / YT641978" Then
            m_ApplicationParameters.DataPath = Application.StartupPath & "\Common\"
        End If

        'Determination du mode Admin.
        m_ApplicationParameters.AdminMode = True
        ' Access starts as admin; Login runs only when access management is activated, and since
        ' no dialog is asked for it may switch to operator mode from the stored startup access
        ' mode.
        m_ApplicationParameters.ConnectedUserName = "Admin"
        If m_ApplicationParameters.AccessParameters.ManagementActivated Then
            Login(False)
        End If

        ' Resolution detection
        frmSplash.lblProgression.Text = "Resolution Detection"
        frmSplash.Refresh()

        ' Scaling is relative to a 1280 x 1024 layout. On a 1920 x 1080 screen XFactor is 1.5,
        ' YFactor is 1.0546875 and the font becomes about 8.70 points.
        m_InitialSize.Width = 1280
        m_InitialSize.Height = 1024
        m_ApplicationParameters.ScreenResolution = Screen.PrimaryScreen.Bounds.Size
        m_ApplicationParameters.XFactor = m_ApplicationParameters.ScreenResolution.Width / m_InitialSize.Width
        m_ApplicationParameters.YFactor = m_ApplicationParameters.ScreenResolution.Height / m_InitialSize.Height
        m_ApplicationParameters.FontCaracteristics = New Font("Arial", 8.25 * m_ApplicationParameters.YFactor)

        ' A stored True is kept; otherwise the light toolbar is used only on screens narrower than
        ' 1280 pixels.
        If Not m_ApplicationParameters.LightMainToolbar Then
            m_ApplicationParameters.LightMainToolbar = m_ApplicationParameters.ScreenResolution.Width < m_InitialSize.Width
        End If

        frmSplash.lblProgression.Text = "Collecting CCU Infos"
        frmSplash.Refresh()

        ReadConnections()

        DisplayCUForms(False)

        ' When no unit exists at all, a virtual unit is offered: the reset message takes priority
        ' over the no-machine message, and if neither flag is set no dialog is shown.
        If Not MachineConnected And Not VirtualCUCreated Then
            If bResetDefault Then
                ' In the reset case, retrying the real connections is offered only when
                ' bNoneMachineConnected is False.
                ForceVirtualCUChoice(Not bNoneMachineConnected, Globalizer.GetString("ResetOpened"))
            ElseIf bNoneMachineConnected Then
                ForceVirtualCUChoice(bNoneMachineConnected, Globalizer.GetString("NoMachineConnected"))
            End If

            If Not CCUControl Is Nothing Then
                ' ForceVirtualCUChoice appends units at the end, so the last index makes the most
                ' recently added unit current.
                m_iCurrentCCU = CCUControl.GetUpperBound(0)

                CCUControl(0).AccessManagement(m_ApplicationParameters)
            End If
        End If

        ' The language list comes from the current unit, so the choice can be offered only once a
        ' unit exists.
        If m_ApplicationParameters.Language = 0 AndAlso Not CCUControl Is Nothing Then

            'Selection du language
            frmLanguage = New frmLanguage(CCUControl(m_iCurrentCCU).m_UC.strLanguages)
            ' Cancelling keeps the default language for this session and stores nothing, so
            ' Language stays 0 and the choice is offered again at the next start.
            If frmLanguage.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                iLCID = CCUControl(m_iCurrentCCU).m_UC.strLanguagesLCID(frmLanguage.SelectedLanguageIndex)

                m_ApplicationParameters.Language = iLCID
                CommonStructure.RegEdit.keyConfiguration.SetValue("Language", iLCID)
            End If
            ' The culture is rebuilt with the same forced separators as above, now for the chosen
            ' language.
            System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(iLCID, True)
            System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo(iLCID, True)
            System.Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator = "."
            System.Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.NumberGroupSeparator = ","
            System.Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.PercentDecimalSeparator = "."
            System.Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.PercentGroupSeparator = ","
            System.Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.CurrencyDecimalSeparator = "."
            System.Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.CurrencyGroupSeparator = ","
        End If

        If Not CCUControl Is Nothing Then
            ' The unit receives the parameters before the form's SetInterfaceLanguage copies them
            ' back from the current unit; in the other order the form would take back the unit's
            ' older copy.
            CCUControl(m_iCurrentCCU).ApplicationParameters = m_ApplicationParameters
            CCUControl(m_iCurrentCCU).SetInterfaceLanguage("")
        End If

        SetInterfaceLanguage()

        ' The splash screen is disposed only after every progress step has been shown.
        frmSplash.Dispose()
        frmSplash = Nothing

        If MachineConnected Then
            RefreshTitle()
        End If
        RefreshRecentFiles()

        ' The bound check keeps m_iCurrentCCU inside the UC array before its machine is read.
        If Not UC Is Nothing AndAlso UC.GetUpperBound(0) >= m_iCurrentCCU AndAlso UC(m_iCurrentCCU).m_Machine.AutonomousModeActive Then
            MachineInIndependentMode()
        End If

        'Start Dongle Thread
        If Not DongleThread Is Nothing Then
            DongleThread.Start()
        End If

        'Checking if there's a marking file in the command line
        If DefaultMarkingFileInCommandLine <> "" Then
            ' A marking file given on the command line takes priority over the configured startup
            ' file.
            Me.CCUControl(Me.m_iCurrentCCU).OpenSpecificStartFile(DefaultMarkingFileInCommandLine)
        Else
            Select Case m_ApplicationParameters.StartupMarkingFile
                ' "None" opens nothing, "Blank" creates a new file only with a machine connected,
                ' and any other value is taken as a path, opened only if the file exists; a
                ' missing file is passed over without a message.
                Case "None"
                Case "Blank"
                    If MachineConnected Then
                        Me.CCUControl(m_iCurrentCCU).mnuNew.PerformClick()
                    End If
                Case Else
                    If System.IO.File.Exists(m_ApplicationParameters.StartupMarkingFile) Then
                        Me.CCUControl(m_iCurrentCCU).OpenSpecificStartFile(m_ApplicationParameters.StartupMarkingFile)
                    End If
            End Select

        End If

        'Zodiac
        If (m_ApplicationParameters.SpecName = "ZODIAC" OrElse m_ApplicationParameters.SpecName = "ZODIAC ESPAGNE YT479710") AndAlso MachineConnected Then
            ' These spec-specific cycles are shown only with a machine connected.
            Me.CCUControl(m_iCurrentCCU).DisplayZodiacCycle()
        End If

        If m_ApplicationParameters.SpecName = "BRAROVIA" AndAlso MachineConnected Then
            Me.CCUControl(m_iCurrentCCU).DisplayBraroviaCycle()
        End If

        ' The folder scan starts by itself only for an operator, not an admin; AndAlso checks that
        ' units exist before the current unit's machine is read.
        If m_ApplicationParameters.SpecName = "OBTANIX YT612906 / YT639173" AndAlso Not m_ApplicationParameters.AdminMode _
            AndAlso Not CCUControl Is Nothing AndAlso Me.CCUControl(Me.m_iCurrentCCU).m_UC.m_Machine.Connected Then
            Me.CCUControl(m_iCurrentCCU).btnStartExchangeFolderScan.PerformClick()
        End If

        ' From here on, FormLoad no longer marks the form as loading.
        FormLoad = False

    End Sub

    ''' <summary>
    ''' Key presses go to the current unit's handlers; with no unit they are dropped.
    ''' </summary>
    Private Sub frmMain_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If Not CCUControl Is Nothing Then
            CCUControl(m_iCurrentCCU).CCUControl_KeyDown(sender, e)
        End If
    End Sub

    Private Sub frmMain_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        If Not CCUControl Is Nothing Then
            CCUControl(m_iCurrentCCU).CCUControl_KeyUp(sender, e)
        End If
    End Sub

    Private Sub frmMain_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        Dim c As Integer

        ' bClosing is set first, so it is True even when the close is cancelled below.
        bClosing = True

        If m_ApplicationParameters.SpecName = "SELDELIO YT439537" Then
            ' IIf returns Object, so the mode is cast back to the enum: Manual if its menu item is
            ' checked, else ODBC if that one is, else the standard mode.
            WriteSeldelioModeIni(CType(IIf(CCUControl(m_iCurrentCCU).mnuSeldelioManualMode.Checked, CommonStructure.Seldelio_YT439537.SeldelioMode.Manual, _
                                             IIf(CCUControl(m_iCurrentCCU).mnuSeldelioODBCMode.Checked, CommonStructure.Seldelio_YT439537.SeldelioMode.ODBC, _
                                                 CommonStructure.Seldelio_YT439537.SeldelioMode.StandardT500W)), CommonStructure.Seldelio_YT439537.SeldelioMode))
        End If


        If Not CCUControl Is Nothing Then
            ' Units are asked in index order to save their files; the first that returns False
            ' cancels the close and ends the handler, so later units are not asked and
            ' LastAccessAdmin is not written. For this spec no unit is asked.
            For c = 0 To CCUControl.GetUpperBound(0)
                If m_ApplicationParameters.SpecName <> "SELDELIO YT439537" Then
                    If Not CCUControl(c).SaveAllFilesBeforeClosing Then
                        e.Cancel = True
                        Exit Sub
                    End If
                End If
            Next

            'Store Parameter of the last CCU
            If Not CCUControl(0) Is Nothing Then
                ' The parameters are taken from the first unit, not the current one, before
                ' LastAccessAdmin is stored from AdminMode.
                m_ApplicationParameters = CCUControl(0).ApplicationParameters

                CommonStructure.RegEdit.keyConfiguration.SetValue("LastAccessAdmin", m_ApplicationParameters.AdminMode)
            End If

        End If

    End Sub
End Class
